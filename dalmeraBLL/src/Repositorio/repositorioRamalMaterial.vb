Imports dalmera.ENTIDADE

Namespace Repositorio
    ''' <summary>
    ''' The lookup `ramal_material` of the service-line register.
    ''' </summary>
    Public Class repositorioRamalMaterial
        Inherits repositorioBase

        ''' <summary>The rows that match the set fields (the line register sets ID), by id.</summary>
        Public Function [Select](obj As entidadeRamalMaterial) As List(Of entidadeRamalMaterial)
            Return Selecionar(Of entidadeRamalMaterial)("ramal_material", obj, "ORDER BY `id`")
        End Function
    End Class
End Namespace
