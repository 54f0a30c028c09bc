Imports dalmera.ENTIDADE

Namespace Repositorio
    ''' <summary>
    ''' The lookup `ramal_isolacao` of the service-line register.
    ''' </summary>
    Public Class repositorioRamalIsolacao
        Inherits repositorioBase

        ''' <summary>The rows that match the set fields (the line register sets ID), by id.</summary>
        Public Function [Select](obj As entidadeRamalIsolacao) As List(Of entidadeRamalIsolacao)
            Return Selecionar(Of entidadeRamalIsolacao)("ramal_isolacao", obj, "ORDER BY `id`")
        End Function
    End Class
End Namespace
