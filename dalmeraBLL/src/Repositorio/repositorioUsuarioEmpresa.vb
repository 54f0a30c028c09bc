Imports dalmera.ENTIDADE

Namespace Repositorio
    ''' <summary>
    ''' The companies each user may open: table `usuario_empresa` of the database table_selteza.
    ''' </summary>
    Public Class repositorioUsuarioEmpresa
        Inherits repositorioBase

        Private Shared Function Tabela() As String
            Return NomeTabela("selteza", "usuario_empresa")
        End Function

        Public Function [Select](obj As entidadeUsuarioEmpresa) As List(Of entidadeUsuarioEmpresa)
            Return Selecionar(Of entidadeUsuarioEmpresa)(Tabela(), obj)
        End Function

        Public Sub Insert(obj As entidadeUsuarioEmpresa)
            Inserir(Tabela(), obj)
        End Sub

        ''' <summary>Removes the companies of the user ID_USUARIO in the system ID_SISTEMA (before they are written again).</summary>
        Public Sub Delete(obj As entidadeUsuarioEmpresa)
            Excluir(Tabela(), obj)
        End Sub
    End Class
End Namespace
