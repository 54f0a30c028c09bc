''' <summary>
''' Shows the email send records for one invoice row handed in from another grid, reading them from
''' the envio_email_faturas table. The constructor keeps that row. On load the form copies the
''' invoice number and month/year into text boxes, disables its owner and runs LocalizaEnvios to
''' fill the grid. Closing re-enables the owner and disposes the form.
''' </summary>
Public Class frmEnvioFaturaEmailVisualizacao

    ' ----------------------------------------
    ' - Variáveis do tipo standard
    ' ----------------------------------------
    Dim _linha_grid As DataGridViewRow

    ' ----------------------------------------
    ' - Construtor
    ' ----------------------------------------
    Public Sub New(linhaGrid As DataGridViewRow)
        ' The row is only read later, in Load and LocalizaEnvios, so it must not be Nothing.
        _linha_grid = linhaGrid
        InitializeComponent()
    End Sub

    Private Sub frmEnvioFaturaEmailVisualizao_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If Me.Owner IsNot Nothing Then
            Me.Icon = Me.Owner.Icon
            ' Blocks the owner while this form is open; FormClosing turns it back on.
            Me.Owner.Enabled = False
        End If

        Me.txtFatura.Text = _linha_grid.Cells("Fatura").Value
        Me.txtMesAno.Text = _linha_grid.Cells("Mês/Ano").Value

        LocalizaEnvios()
    End Sub

    Public Sub LocalizaEnvios()
        Dim entidade As New ENTIDADE.entidadeAtualizaBancoDados
        Dim repositorio As New BLL.Repositorio.repositorioAtualizaBancoDados
        Dim dt As DataTable
        Dim sql As String = ""

        sql += " SELECT DATE_FORMAT(STR_TO_DATE(`dataenvio`, '%Y-%m-%d %H:%i:%s'), '%d/%m/%Y %H:%i:%s') AS `Data Envio`, " & vbCrLf
        sql += "        `email`                                                                         AS `E-mail`, " & vbCrLf
        sql += "        IF(`envioemail` = 0, 'NÃO ENVIADO', 'ENVIADO')                                  AS `Status` " & vbCrLf
        sql += " FROM `envio_email_faturas` " & vbCrLf
        ' Dots are stripped to match numnf, e.g. "1.234" becomes "1234"; a Nothing cell value
        ' throws here.
        sql += " WHERE `numnf` = '" & EscapaSql(_linha_grid.Cells("Fatura").Value.ToString.Replace(".", "")) & "' " & vbCrLf
        ' The Identificador cell must equal zona, livro and conta joined by two spaces each.
        sql += "   AND CONCAT(`zona`, '  ', `livro`, '  ', `conta`) IN ('" & EscapaSql(Convert.ToString(_linha_grid.Cells("Identificador").Value)) & "') " & vbCrLf

        entidade.QUERY_NAME = sql

        dt = repositorio.Consultar2(entidade)

        Me.dgvEnvios.DataSource = dt
        Me.dgvEnvios.ClearSelection()
        ' "E-mail" is the column alias from the query above, so renaming that alias breaks this
        ' line.
        Me.dgvEnvios.Columns("E-mail").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
    End Sub

    Private Function EscapaSql(valor As String) As String
        ' Doubles backslashes and single quotes for use inside the quoted SQL literals, e.g.
        ' O'Neil becomes O''Neil.
        Return valor.Replace("\", "\\").Replace("'", "''")
    End Function

    Private Sub frmEnvioFaturaEmailVisualizao_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        If Me.Owner IsNot Nothing Then
            Me.Owner.Enabled = True
            Me.Owner.BringToFront()
        End If

        Me.Dispose()
    End Sub
End Class
