Imports dalmera.ENTIDADE

Namespace Repositorio
    ''' <summary>
    ''' The lookup `proprietario` of the service-line register.
    ''' </summary>
    Public Class repositorioProprietario
        Inherits repositorioBase

        ''' <summary>The rows that match the set fields (the line register sets ID), by id.</summary>
        Public Function [Select](obj As entidadeProprietario) As List(Of entidadeProprietario)
            Return Selecionar(Of entidadeProprietario)("proprietario", obj, "ORDER BY `id`")
        End Function
    End Class
End Namespace
