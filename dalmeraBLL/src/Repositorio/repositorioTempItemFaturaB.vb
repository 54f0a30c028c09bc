Imports dalmera.ENTIDADE

Namespace Repositorio
    ''' <summary>
    ''' The table `temp_item_fatura_b`: the items of the invoices laid out for print (second layout).
    ''' </summary>
    Public Class repositorioTempItemFaturaB
        Inherits repositorioItensImpressao

        ''' <summary>Writes the items of the invoice NUMNF of MESANO (ANOMES_FAT) into this table (repositorioNf.Execute_1).</summary>
        Public Sub Execute(obj As entidadeTempItemFaturaB)
            Call New repositorioNf().Execute_1(Nota(obj.NUMNF, obj.MESANO, obj.ANOMES_FAT))
        End Sub

        ''' <summary>One row, one column: how many items the invoice NUMNF of MESANO (ANOMES_FAT) has.</summary>
        Public Function SelectCount(obj As entidadeTempItemFaturaB) As DataTable
            Return Contar("temp_item_fatura_b", obj)
        End Function

        Public Sub Delete(obj As entidadeTempItemFaturaB)
            Excluir("temp_item_fatura_b", obj)
        End Sub
    End Class
End Namespace
