Imports dalmera.ENTIDADE

Namespace Repositorio
    ''' <summary>
    ''' The lookup `ramal_formacao` of the service-line register.
    ''' </summary>
    Public Class repositorioRamalFormacao
        Inherits repositorioBase

        ''' <summary>The rows that match the set fields (the line register sets ID), by id.</summary>
        Public Function [Select](obj As entidadeRamalFormacao) As List(Of entidadeRamalFormacao)
            Return Selecionar(Of entidadeRamalFormacao)("ramal_formacao", obj, "ORDER BY `id`")
        End Function
    End Class
End Namespace
