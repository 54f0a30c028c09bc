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
    End Class
End Namespace
