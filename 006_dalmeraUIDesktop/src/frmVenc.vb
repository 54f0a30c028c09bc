''' <summary>
''' The menu's "Total de Vencidos e a Vencer": the open invoices (neither paid nor cancelled) on a base
''' date, counted and summed apart as overdue (due before it) and still to fall due, by group.
''' </summary>
Public Class frmVenc
    Inherits frmConsultaSimples

    Friend WithEvents dtpData As DateTimePicker

    Public Sub New()
        dtpData = New DateTimePicker With {.Name = "dtpData", .Format = DateTimePickerFormat.Short, .Width = 110}
        AdicionaFiltros(New Label With {.Text = "Data base:", .AutoSize = True, .Margin = New Padding(3, 7, 3, 3)}, dtpData)
        Name = "frmVenc"
        Text = "Total de Vencidos e a Vencer"
    End Sub

    Private Sub cmdConsultar_Click(sender As Object, e As EventArgs) Handles cmdConsultar.Click
        MostraConsulta("SELECT IF(`datavenc` < @data, 'Vencidos', 'A vencer') AS `Situação`, LEFT(`grupo`, 1) AS `Grupo`, " &
                       "       COUNT(*) AS `Faturas`, SUM(IFNULL(`valortot`, 0)) AS `Valor` " &
                       "  FROM `nf` WHERE IFNULL(`flgst`, '') NOT IN ('P', 'C') AND `datavenc` IS NOT NULL " &
                       " GROUP BY IF(`datavenc` < @data, 'Vencidos', 'A vencer'), LEFT(`grupo`, 1) ORDER BY 1 DESC, 2",
                       New With {.data = dtpData.Value.Date}, "Valor")
    End Sub

End Class
