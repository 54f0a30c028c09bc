Imports dalmera.ENTIDADE

Namespace Repositorio
    ''' <summary>
    ''' The table `log_servicos`: the log of each service run.
    ''' </summary>
    Public Class repositorioLogServicos
        Inherits repositorioBase

        Public Sub Insert(obj As entidadeLogServicos)
            Inserir("log_servicos", obj)
        End Sub
    End Class
End Namespace
