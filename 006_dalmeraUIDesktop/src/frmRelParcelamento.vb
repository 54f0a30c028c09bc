Imports dalmera.BLL.Repositorio

''' <summary>
''' The menu's "Parcelamento" report: the instalments (parcelamento) whose reference date falls in a period,
''' one line each, with the count and the sum of their values.
''' </summary>
Public Class frmRelParcelamento
    Inherits System.Windows.Forms.Form

    Friend WithEvents lblPeriodo As Label
    Friend WithEvents dtpIni As DateTimePicker
    Friend WithEvents dtpFim As DateTimePicker
    Friend WithEvents cmdListar As Button
    Friend WithEvents cmdFechar As Button
    Friend WithEvents dgvParcelas As DataGridView
    Friend WithEvents lblTotal As Label

    Public Sub New()
        lblPeriodo = New Label With {.Text = "Período:", .AutoSize = True, .Location = New Point(12, 16)}
        dtpIni = New DateTimePicker With {.Format = DateTimePickerFormat.Short, .Location = New Point(70, 12), .Width = 110,
                                          .Value = New Date(Today.Year, Today.Month, 1)}
        dtpFim = New DateTimePicker With {.Format = DateTimePickerFormat.Short, .Location = New Point(190, 12), .Width = 110}
        cmdListar = New Button With {.Text = "Listar", .Location = New Point(315, 10), .Size = New Size(90, 26)}
        cmdFechar = New Button With {.Text = "Fechar", .Location = New Point(415, 10), .Size = New Size(90, 26)}
        dgvParcelas = New DataGridView With {.Location = New Point(12, 48), .Size = New Size(760, 380), .ReadOnly = True,
                                              .AllowUserToAddRows = False, .AllowUserToDeleteRows = False, .RowHeadersVisible = False,
                                              .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells,
                                              .Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right Or AnchorStyles.Bottom}
        lblTotal = New Label With {.AutoSize = True, .Location = New Point(12, 436), .Anchor = AnchorStyles.Left Or AnchorStyles.Bottom}
        Controls.AddRange(New Control() {lblPeriodo, dtpIni, dtpFim, cmdListar, cmdFechar, dgvParcelas, lblTotal})
        ClientSize = New Size(784, 460)
        StartPosition = FormStartPosition.CenterScreen
        Text = "Relatório de Parcelamentos"
    End Sub

    Private Sub cmdListar_Click(sender As Object, e As EventArgs) Handles cmdListar.Click
        Try
            Dim dt As DataTable = repositorioBase.ConsultarTabela(
                "SELECT `codigo` AS `Código`, CONCAT(`zona`, '.', `livro`, '.', `conta`) AS `Zona/Livro/Conta`, `numero_parcela` AS `Parcela`, " &
                "       `referencia` AS `Referência`, `data_referencia` AS `Data`, `anomes_fat` AS `Faturada em`, `valor` AS `Valor` " &
                "  FROM `parcelamento` WHERE `data_referencia` >= @ini AND `data_referencia` < @fim " &
                " ORDER BY `zona`, `livro`, `conta`, `codigo`, `numero_parcela`",
                New With {.ini = dtpIni.Value.Date, .fim = dtpFim.Value.Date.AddDays(1)})
            dgvParcelas.DataSource = dt
            dgvParcelas.Columns("Valor").DefaultCellStyle.Format = "N2"
            lblTotal.Text = String.Format("{0} parcela(s), total {1:N2}", dt.Rows.Count, dt.AsEnumerable().Sum(Function(r) If(IsDBNull(r("Valor")), 0D, CDec(r("Valor")))))
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdListar_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdFechar_Click(sender As Object, e As EventArgs) Handles cmdFechar.Click
        Me.Close()
    End Sub

End Class
