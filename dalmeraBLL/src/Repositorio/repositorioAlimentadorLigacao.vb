Imports dalmera.ENTIDADE

Namespace Repositorio
    ''' <summary>
    ''' The table `alimentador_ligacao`: which feeder serves a route.
    ''' </summary>
    Public Class repositorioAlimentadorLigacao
        Inherits repositorioBase

        ''' <summary>The rows of the route IDROTA.</summary>
        Public Function [Select](obj As entidadeAlimentadorLigacao) As List(Of entidadeAlimentadorLigacao)
            Return Selecionar(Of entidadeAlimentadorLigacao)("alimentador_ligacao", obj)
        End Function
    End Class
End Namespace
