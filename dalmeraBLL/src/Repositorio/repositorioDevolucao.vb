Imports dalmera.ENTIDADE

Namespace Repositorio
    ''' <summary>
    ''' The table `devolucao`: amounts to give back for an invoice.
    ''' </summary>
    Public Class repositorioDevolucao
        Inherits repositorioBase

        Public Sub Insert(obj As entidadeDevolucao)
            Inserir("devolucao", obj)
        End Sub
    End Class
End Namespace
