Imports dalmera.ENTIDADE

Namespace Repositorio
    ''' <summary>
    ''' The service requests (`solserv`).
    ''' </summary>
    Public Class repositorioSolServ
        Inherits repositorioBase

        ''' <summary>One row, one column: how many service requests match the set fields (UNID_ID, ZLC, UNID).</summary>
        Public Function SelectCount(obj As entidadeSolServ) As DataTable
            Return Contar("solserv", obj)
        End Function
    End Class
End Namespace
