''' <summary>
''' The menu's "Parcelamento" report: the instalments (parcelamento) whose reference date falls in a period,
''' one line each, with the count and the sum of their values.
''' </summary>
Public Class frmRelParcelamento
    Inherits frmConsultaSimples

    Friend WithEvents dtpIni As DateTimePicker
    Friend WithEvents dtpFim As DateTimePicker

    Public Sub New()
        ' The start picker defaults to the first day of the current month, and the end picker
        ' keeps its default of the current date.
        dtpIni = New DateTimePicker With {.Name = "dtpIni", .Format = DateTimePickerFormat.Short, .Width = 110, .Value = New Date(Today.Year, Today.Month, 1)}
        dtpFim = New DateTimePicker With {.Name = "dtpFim", .Format = DateTimePickerFormat.Short, .Width = 110}
        AdicionaFiltros(New Label With {.Text = "Período:", .AutoSize = True, .Margin = New Padding(3, 7, 3, 3)}, dtpIni, dtpFim)
        Name = "frmRelParcelamento"
        Text = "Relatório de Parcelamentos"
    End Sub

    Private Sub cmdConsultar_Click(sender As Object, e As EventArgs) Handles cmdConsultar.Click
        ' The end date is moved one day on and compared with "<", so the whole last day is
        ' included. An end of 31/03 becomes "< 01/04", which also catches rows timed on 31/03.
        Dim dt As DataTable = MostraConsulta(
            "SELECT `codigo` AS `Código`, CONCAT(`zona`, '.', `livro`, '.', `conta`) AS `Zona/Livro/Conta`, `numero_parcela` AS `Parcela`, " &
            "       `referencia` AS `Referência`, `data_referencia` AS `Data`, `anomes_fat` AS `Faturada em`, `valor` AS `Valor` " &
            "  FROM `parcelamento` WHERE `data_referencia` >= @ini AND `data_referencia` < @fim " &
            " ORDER BY `zona`, `livro`, `conta`, `codigo`, `numero_parcela`",
            New With {.ini = dtpIni.Value.Date, .fim = dtpFim.Value.Date.AddDays(1)}, "Valor")
        ' The footer changes only when MostraConsulta returns a table, so otherwise it keeps its
        ' previous text.
        If dt IsNot Nothing Then
            ' A NULL Valor counts as 0 in the total but still adds to the row count.
            lblRodape.Text = String.Format("{0} parcela(s), total {1:N2}", dt.Rows.Count, dt.AsEnumerable().Sum(Function(r) If(IsDBNull(r("Valor")), 0D, CDec(r("Valor")))))
        End If
    End Sub

End Class
