Imports dalmera.BLL.Repositorio

''' <summary>
''' The menu's "Total de Vencidos e a Vencer": the open invoices (neither paid nor cancelled) on a base
''' date, counted and summed apart as overdue (due before it) and still to fall due, by group.
''' </summary>
Public Class frmVenc
    Inherits System.Windows.Forms.Form

    Friend WithEvents lblData As Label
    Friend WithEvents dtpData As DateTimePicker
    Friend WithEvents cmdListar As Button
    Friend WithEvents cmdFechar As Button
    Friend WithEvents dgvTotais As DataGridView

    Public Sub New()
        lblData = New Label With {.Text = "Data base:", .AutoSize = True, .Location = New Point(12, 16)}
        dtpData = New DateTimePicker With {.Format = DateTimePickerFormat.Short, .Location = New Point(90, 12), .Width = 110}
        cmdListar = New Button With {.Text = "Listar", .Location = New Point(215, 10), .Size = New Size(90, 26)}
        cmdFechar = New Button With {.Text = "Fechar", .Location = New Point(315, 10), .Size = New Size(90, 26)}
        dgvTotais = New DataGridView With {.Location = New Point(12, 48), .Size = New Size(560, 250), .ReadOnly = True,
                                            .AllowUserToAddRows = False, .AllowUserToDeleteRows = False, .RowHeadersVisible = False,
                                            .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill,
                                            .Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right Or AnchorStyles.Bottom}
        Controls.AddRange(New Control() {lblData, dtpData, cmdListar, cmdFechar, dgvTotais})
        ClientSize = New Size(584, 310)
        StartPosition = FormStartPosition.CenterParent
        Text = "Total de Vencidos e a Vencer"
    End Sub

    Private Sub cmdListar_Click(sender As Object, e As EventArgs) Handles cmdListar.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            dgvTotais.DataSource = repositorioBase.ConsultarTabela(
                "SELECT IF(`datavenc` < @data, 'Vencidos', 'A vencer') AS `Situação`, LEFT(`grupo`, 1) AS `Grupo`, " &
                "       COUNT(*) AS `Faturas`, SUM(IFNULL(`valortot`, 0)) AS `Valor` " &
                "  FROM `nf` WHERE IFNULL(`flgst`, '') NOT IN ('P', 'C') AND `datavenc` IS NOT NULL " &
                " GROUP BY IF(`datavenc` < @data, 'Vencidos', 'A vencer'), LEFT(`grupo`, 1) ORDER BY 1 DESC, 2",
                New With {.data = dtpData.Value.Date})
            dgvTotais.Columns("Valor").DefaultCellStyle.Format = "N2"
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdListar_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub cmdFechar_Click(sender As Object, e As EventArgs) Handles cmdFechar.Click
        Me.Close()
    End Sub

End Class
