Imports dalmera.ENTIDADE

Namespace Repositorio
    ''' <summary>
    ''' The table `temp_item_fatura_a_nf3e`: the items of the group A invoices laid out for their NF3e.
    ''' </summary>
    Public Class repositorioTempItemFaturaA_NF3e
        Inherits repositorioItensImpressao

        ''' <summary>Writes the items of the invoice NUMNF of MESANO (ANOMES_FAT) into this table (repositorioNf.Execute_A_NF3e).</summary>
        Public Sub Execute(obj As entidadeTempItemFaturaA_NF3e)
            Call New repositorioNf().Execute_A_NF3e(Nota(obj.NUMNF, obj.MESANO, obj.ANOMES_FAT))
        End Sub

        ''' <summary>One row, one column: how many items the invoice NUMNF of MESANO (ANOMES_FAT) has.</summary>
        Public Function SelectCount(obj As entidadeTempItemFaturaA_NF3e) As DataTable
            Return Contar("temp_item_fatura_a_nf3e", obj)
        End Function
    End Class
End Namespace
