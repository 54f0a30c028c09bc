Imports dalmera.ENTIDADE

Namespace Repositorio
    ''' <summary>
    ''' The table `log_nf`, written one row at a time.
    ''' </summary>
    Public Class repositorioLog_NF
        Inherits repositorioBase

        Public Sub Insert(obj As entidadeLog_NF)
            Inserir("log_nf", obj)
        End Sub
    End Class
End Namespace
