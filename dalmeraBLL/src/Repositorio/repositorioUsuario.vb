Imports dalmera.ENTIDADE

Namespace Repositorio
    ''' <summary>
    ''' The users of the desktop program: table `usuario` of the database that the setting
    ''' table_selteza names (read at login, before a company is chosen).
    ''' </summary>
    Public Class repositorioUsuario
        Inherits repositorioBase

        Private Shared Function Tabela() As String
            Return NomeTabela("selteza", "usuario")
        End Function

        ''' <summary>The users that match the set fields (the login screens set LOGIN).</summary>
        Public Function [Select](obj As entidadeUsuario) As List(Of entidadeUsuario)
            Return Selecionar(Of entidadeUsuario)(Tabela(), obj, "ORDER BY `id`")
        End Function

        ''' <summary>The user ID.</summary>
        Public Function Select_1(obj As entidadeUsuario) As List(Of entidadeUsuario)
            Return Selecionar(Of entidadeUsuario)(Tabela(), New With {obj.ID})
        End Function

        ''' <summary>The users of the menu profile PERFIL_MENU (a profile in use is not deleted).</summary>
        Public Function SelectCount(obj As entidadeUsuario) As List(Of entidadeUsuario)
            Return Selecionar(Of entidadeUsuario)(Tabela(), New With {obj.PERFIL_MENU}, "ORDER BY `id`")
        End Function

        Public Sub Insert(obj As entidadeUsuario)
            Inserir(Tabela(), New With {obj.NOME, obj.LOGIN, obj.SENHA, obj.ADMINISTRADOR, obj.PERFIL_MENU})
        End Sub

        ''' <summary>Writes the user ID as the login holds it, with its last access.</summary>
        Public Sub Update(obj As entidadeUsuario)
            Atualizar(Tabela(), obj, "ID")
        End Sub

        ''' <summary>Writes the user ID as the register screen edits it (name, login, password, administrator, profile).</summary>
        Public Sub Update_1(obj As entidadeUsuario)
            Atualizar(Tabela(), New With {obj.ID, obj.NOME, obj.LOGIN, obj.SENHA, obj.ADMINISTRADOR, obj.PERFIL_MENU}, "ID")
        End Sub

        Public Sub Delete(obj As entidadeUsuario)
            Excluir(Tabela(), New With {obj.ID})
        End Sub
    End Class
End Namespace
