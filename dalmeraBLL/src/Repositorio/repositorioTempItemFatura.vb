Imports dalmera.ENTIDADE

Namespace Repositorio
    ''' <summary>
    ''' The table `temp_item_fatura`: the items of the invoices laid out for print.
    ''' </summary>
    Public Class repositorioTempItemFatura
        Inherits repositorioItensImpressao

        ''' <summary>Writes the items of the invoice NUMNF of MESANO (ANOMES_FAT) into this table (repositorioNf.Execute).</summary>
        Public Sub Execute(obj As entidadeTempItemFatura)
            Call New repositorioNf().Execute(Nota(obj.NUMNF, obj.MESANO, obj.ANOMES_FAT))
        End Sub

        ''' <summary>The items of the invoice NUMNF of MESANO (ANOMES_FAT when set), as the report's table.</summary>
        Public Function [Select](obj As entidadeTempItemFatura) As DataTable
            Return Itens("temp_item_fatura", obj)
        End Function

        Public Function Select_1(obj As entidadeTempItemFatura) As DataTable
            Return [Select](obj)
        End Function

        ''' <summary>One row, one column: how many items the invoice NUMNF of MESANO (ANOMES_FAT) has.</summary>
        Public Function SelectCount(obj As entidadeTempItemFatura) As DataTable
            Return Contar("temp_item_fatura", obj)
        End Function

        Public Sub Delete(obj As entidadeTempItemFatura)
            Excluir("temp_item_fatura", obj)
        End Sub
    End Class
End Namespace
