Imports dalmera.ENTIDADE

Namespace Repositorio
    ''' <summary>
    ''' The lines of the reactive power report (`reativo`).
    ''' </summary>
    Public Class repositorioReativo
        Inherits repositorioBase

        Public Sub Insert(obj As entidadeReativo)
            Inserir("reativo", obj)
        End Sub
    End Class
End Namespace
