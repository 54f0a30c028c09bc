Imports dalmera.ENTIDADE

Namespace Repositorio
    ''' <summary>
    ''' The systems of the suite (`sistema` of the login database).
    ''' </summary>
    Public Class repositorioSistema
        Inherits repositorioBase

        ''' <summary>The system whose tables carry the prefix PREFIXO_TABELAS.</summary>
        Public Function [Select](obj As entidadeSistema) As List(Of entidadeSistema)
            Return Selecionar(Of entidadeSistema)(NomeTabela("selteza", "sistema"), obj)
        End Function
    End Class
End Namespace
