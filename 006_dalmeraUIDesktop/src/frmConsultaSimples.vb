Imports dalmera.BLL.Repositorio

''' <summary>
''' The plain query screen that frmVenc, frmCadUniDados and frmRelParcelamento share: their filters on a
''' bar at the top, Consultar and Fechar, the rows in a grid and a line under it.
''' </summary>
Public Class frmConsultaSimples
    Inherits System.Windows.Forms.Form

    Friend WithEvents pnlFiltros As FlowLayoutPanel
    Friend WithEvents cmdConsultar As Button
    Friend WithEvents cmdFechar As Button
    Friend WithEvents dgvDados As DataGridView
    Friend WithEvents lblRodape As Label

    Public Sub New()
        pnlFiltros = New FlowLayoutPanel With {.Name = "pnlFiltros", .Dock = DockStyle.Top, .Height = 40, .Padding = New Padding(6), .WrapContents = False}
        cmdConsultar = New Button With {.Name = "cmdConsultar", .Text = "Consultar", .Size = New Size(90, 26)}
        cmdFechar = New Button With {.Name = "cmdFechar", .Text = "Fechar", .Size = New Size(90, 26)}
        dgvDados = New DataGridView With {.Name = "dgvDados", .Dock = DockStyle.Fill, .ReadOnly = True, .AllowUserToAddRows = False, .AllowUserToDeleteRows = False,
                                           .RowHeadersVisible = False, .SelectionMode = DataGridViewSelectionMode.FullRowSelect, .MultiSelect = False,
                                           .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells}
        lblRodape = New Label With {.Name = "lblRodape", .Dock = DockStyle.Bottom, .Height = 22}
        Controls.Add(dgvDados)
        Controls.Add(lblRodape)
        Controls.Add(pnlFiltros)
        ClientSize = New Size(860, 460)
        StartPosition = FormStartPosition.CenterParent
    End Sub

    ''' <summary>The filter controls, then the two buttons, on the top bar.</summary>
    Protected Sub AdicionaFiltros(ParamArray controles() As Control)
        pnlFiltros.Controls.AddRange(controles)
        pnlFiltros.Controls.Add(cmdConsultar)
        pnlFiltros.Controls.Add(cmdFechar)
    End Sub

    ''' <summary>Shows the rows of the query (values as parameters); the columns named in colunasValor as money.</summary>
    Protected Function MostraConsulta(ByVal strSQL As String, ByVal parametros As Object, ParamArray colunasValor() As String) As DataTable
        Dim dt As DataTable = Nothing
        Try
            Me.Cursor = Cursors.WaitCursor
            dt = repositorioBase.ConsultarTabela(strSQL, parametros)
            dgvDados.DataSource = dt
            For Each coluna In colunasValor
                dgvDados.Columns(coluna).DefaultCellStyle.Format = "N2"
            Next
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & Me.Name & ".MostraConsulta", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Cursors.Default
        End Try
        Return dt
    End Function

    Private Sub cmdFechar_Click(sender As Object, e As EventArgs) Handles cmdFechar.Click
        Me.Close()
    End Sub

End Class
