Imports dalmera.ENTIDADE

Namespace Repositorio
    ''' <summary>The API users (usuario_api of table_selteza).</summary>
    Public Class repositorioUsuarioAPI
        Inherits repositorioBase

        ''' <summary>The users whose set fields (the login) match.</summary>
        Public Function [Select](obj As entidadeUsuarioAPI) As List(Of entidadeUsuarioAPI)
            Return Selecionar(Of entidadeUsuarioAPI)(NomeTabela("selteza", "usuario_api"), obj)
        End Function
    End Class
End Namespace
