Imports dalmera.ENTIDADE

Namespace Repositorio
    ''' <summary>
    ''' The lookup `ramal_tensao_isolacao` of the service-line register.
    ''' </summary>
    Public Class repositorioRamalTensaoIsolacao
        Inherits repositorioBase

        ''' <summary>The rows that match the set fields (the line register sets ID), by id.</summary>
        Public Function [Select](obj As entidadeRamalTensaoIsolacao) As List(Of entidadeRamalTensaoIsolacao)
            Return Selecionar(Of entidadeRamalTensaoIsolacao)("ramal_tensao_isolacao", obj, "ORDER BY `id`")
        End Function
    End Class
End Namespace
