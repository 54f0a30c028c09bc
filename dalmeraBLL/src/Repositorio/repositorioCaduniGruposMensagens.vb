Imports dalmera.ENTIDADE

Namespace Repositorio
    ''' <summary>
    ''' The table `caduni_grupos_mensagens`: the register-update messages of each group and process.
    ''' </summary>
    Public Class repositorioCaduniGruposMensagens
        Inherits repositorioBase

        ''' <summary>The messages of the year, group, process and message type set.</summary>
        Public Function [Select](obj As entidadeCaduniGruposMensagens) As List(Of entidadeCaduniGruposMensagens)
            Return Selecionar(Of entidadeCaduniGruposMensagens)("caduni_grupos_mensagens", obj, "ORDER BY `id`")
        End Function
    End Class
End Namespace
