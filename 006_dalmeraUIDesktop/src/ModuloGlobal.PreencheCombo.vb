Imports dalmera.BLL.Repositorio
Imports dalmera.ENTIDADE

Partial Module ModuloGlobal

    ''' <summary>
    ''' Fills the combo with a clsItemData a row of the query: `Codigo` as ItemData, `Descricao` as the text shown,
    ''' `Apoio` (when the query has it) as Text1.
    ''' </summary>
    Public Sub PreencheCombo_clsItem(ByVal combo As ComboBox, ByVal strSQL As String)
        Dim objBD As New entidadeAtualizaBancoDados With {.QUERY_NAME = strSQL}
        Dim dt As DataTable = New repositorioAtualizaBancoDados().Consultar(objBD)
        combo.Items.Clear()
        For Each dr As DataRow In dt.Rows
            combo.Items.Add(New clsItemData With {
                .ItemData = CLng(dr("Codigo")),
                .Text = Convert.ToString(dr("Descricao")),
                .Text1 = If(dt.Columns.Contains("Apoio"), Convert.ToString(dr("Apoio")), String.Empty)})
        Next
    End Sub

    ''' <summary>The value of the item astrCodigo in an invoice's itensserv text: moduleGlobal's BuscaVlrItem, arguments swapped.</summary>
    Public Function ChecaItensServ(ByVal astrCodigo As String, ByVal astrItensServ As String) As Double
        Return moduleGlobal.BuscaVlrItem(astrItensServ, astrCodigo)
    End Function

End Module
