Imports dalmera.ENTIDADE

Namespace Repositorio
    ''' <summary>
    ''' The table `temp_hist_fatura_nf3e_a`: the consumption history of the group A NF3e.
    ''' </summary>
    Public Class repositorioTempHistFaturaNF3EA
        Inherits repositorioBase
    End Class
End Namespace
