Imports dalmera.ENTIDADE

Namespace Repositorio
    ''' <summary>
    ''' The table `temp_hist_fatura_nf3e_a`: the consumption history of the group A NF3e.
    ''' </summary>
    Public Class repositorioTempHistFaturaNF3EA
        Inherits repositorioBase

        ''' <summary>Writes the consumption history of the NF3e NUMNF for the user MESANO6 (see repositorioTempHistFaturaA.Gravar).</summary>
        Public Sub Execute(obj As entidadeTempHistFaturaNF3EA)
            repositorioTempHistFaturaA.Gravar("temp_hist_fatura_nf3e_a", obj.NUMNF, obj.MESANO1, obj.MESANO2, obj.MESANO3, obj.MESANO4, obj.MESANO5, obj.MESANO6)
        End Sub

        ''' <summary>Deletes the history rows of the invoices that are not in LISTENVIADONF3E (the ones already sent, "1,2,3"; all
        ''' rows when it is empty), before the screen writes them again.</summary>
        Public Sub Delete(obj As entidadeTempHistFaturaNF3EA)
            Executar("DELETE FROM `temp_hist_fatura_nf3e_a`" & If(String.IsNullOrEmpty(obj.LISTENVIADONF3E), "", " WHERE `numnf` NOT IN (" & obj.LISTENVIADONF3E & ")"))
        End Sub
    End Class
End Namespace
