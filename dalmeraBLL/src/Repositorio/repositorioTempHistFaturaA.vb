Imports dalmera.ENTIDADE

Namespace Repositorio
    ''' <summary>
    ''' The table `temp_hist_fatura_a`: the consumption history printed on the group A invoices of a print batch (NOMEMAQUINA).
    ''' </summary>
    Public Class repositorioTempHistFaturaA
        Inherits repositorioBase

        ''' <summary>The history of the batch NOMEMAQUINA, as the report's table.</summary>
        Public Function [Select](obj As entidadeTempHistFaturaA) As DataTable
            Return ConsultarTabela("SELECT * FROM `temp_hist_fatura_a` WHERE `nomemaquina` = @NOMEMAQUINA ORDER BY `numnf`, `id`", New With {obj.NOMEMAQUINA})
        End Function

        ''' <summary>Deletes the rows that match the set fields (the batch NOMEMAQUINA).</summary>
        Public Sub Delete(obj As entidadeTempHistFaturaA)
            Excluir("temp_hist_fatura_a", obj)
        End Sub
    End Class
End Namespace
