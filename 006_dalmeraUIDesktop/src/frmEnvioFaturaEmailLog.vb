Public Class frmEnvioFaturaEmailLog
    Private _dt_nao_enviados As DataTable
    Public Sub New(dt As DataTable)
        _dt_nao_enviados = dt

        ' Esta chamada é exigida pelo designer.
        InitializeComponent()

        ' Adicione qualquer inicialização após a chamada InitializeComponent().
    End Sub
    Private Sub frmEnvioFaturaEmailLog_Load(sender As Object, e As EventArgs) Handles Me.Load
        If Me.Owner IsNot Nothing Then
            Me.Icon = Me.Owner.Icon
            ' Only a form shown with an owner disables it; FormClosing re-enables it.
            Me.Owner.Enabled = False
        End If

        dgvEnvios.DataSource = _dt_nao_enviados

        With dgvEnvios
            ' Columns exist only after the DataSource bind above; the table must have Fatura,
            ' Identificador, E-mail and Status columns, or these lookups fail.
            .Columns("Fatura").Width = 150
            .Columns("Identificador").Width = 200
            .Columns("E-mail").MinimumWidth = 100
            .Columns("E-mail").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            .Columns("Status").Width = 150
        End With


        For Each column As DataGridViewColumn In dgvEnvios.Columns
            column.SortMode = DataGridViewColumnSortMode.NotSortable
        Next
    End Sub
    Private Sub frmEnvioFaturaEmailLog_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If Me.Owner IsNot Nothing Then
            Me.Owner.Enabled = True
            ' Traz a tela "mãe" para o topo mas não retorna o foco para ele
            Me.Owner.BringToFront()
        End If

        Me.Dispose()
    End Sub
End Class
