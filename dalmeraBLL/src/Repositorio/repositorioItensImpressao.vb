Imports dalmera.ENTIDADE

Namespace Repositorio
    ''' <summary>
    ''' The item tables of the invoices laid out for print (temp_item_fatura, _b, _a_nf3e, _b_nf3e): one row an item of
    ''' the invoice (codigo_item, valor_item, referencia), written by repositorioNf from the invoice's items. The print
    ''' reads each item with its description and class from `codigos` and the invoice's tariff group.
    ''' </summary>
    Public MustInherit Class repositorioItensImpressao
        Inherits repositorioBase

        ''' <summary>The invoice as repositorioNf's item writers take it: NUMNF of the month mesano (MM/yyyy or yyyyMM).</summary>
        Protected Shared Function Nota(numnf As Object, mesano As Object, anomesFat As Object) As entidadeNf
            Dim texto As String = Convert.ToString(mesano)
            Return New entidadeNf With {.NUMNF = CDbl(numnf), .ANOMES_FAT = If(IsNumeric(anomesFat), CType(CInt(anomesFat), Integer?), Nothing),
                                        .MESANO_REF = If(texto.Contains("/"), CInt(Right(texto, 4) & Left(texto, 2)), CInt(Val(texto)))}
        End Function

        ''' <summary>The items of tabela matching the set fields (NUMNF, MESANO, ANOMES_FAT), as the print reads them (COD, CODITEM, DESCR, REF, TA, CLASSE).</summary>
        Protected Shared Function Itens(tabela As String, filtro As Object) As DataTable
            Dim campos = CamposDefinidos(filtro)
            Return ConsultarTabela("SELECT i.*, i.`id` AS `cod`, i.`codigo_item` AS `coditem`, i.`referencia` AS `ref`, " &
                                   "(SELECT c.`descri` FROM `codigos` c WHERE c.`num` = i.`codigo_item` ORDER BY c.`datanova` DESC LIMIT 1) AS `descr`, " &
                                   "(SELECT c.`codclass` FROM `codigos` c WHERE c.`num` = i.`codigo_item` ORDER BY c.`datanova` DESC LIMIT 1) AS `classe`, " &
                                   "(SELECT n.`ta` FROM `nf` n WHERE n.`numnf` = i.`numnf` AND n.`mesano` = i.`mesano` LIMIT 1) AS `ta` FROM `" & tabela & "` i" &
                                   If(campos.Count = 0, "", " WHERE " & String.Join(" AND ", campos.Select(Function(c) "i.`" & c.Key & "` = @" & c.Key))) & " ORDER BY i.`id`", campos)
        End Function
    End Class
End Namespace
