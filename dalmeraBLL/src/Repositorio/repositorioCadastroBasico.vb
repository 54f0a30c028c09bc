Namespace Repositorio
    ''' <summary>
    ''' The registers of simple codes (ID, DESCRICAO, SITUACAO "Ativo" or "Inativo", IDUSUARIOS) whose screens load a row by
    ''' ID, read back the highest ID after saving, and deactivate a row when Delete fails: one table each.
    ''' </summary>
    Public MustInherit Class repositorioCadastroBasico(Of T As New)
        Inherits repositorioBase

        Private ReadOnly tabela As String

        Protected Sub New(tabela As String)
            Me.tabela = tabela
        End Sub

        ''' <summary>The rows that match the set fields (the register loads one by ID); an ID of 0 is no filter (the reports list them all).</summary>
        Public Function [Select](obj As T) As List(Of T)
            Return Selecionar(Of T)(tabela, CamposDefinidos(obj).Where(Function(c) Not (c.Key.Equals("ID", StringComparison.OrdinalIgnoreCase) AndAlso Val(c.Value) = 0)).
                                               ToDictionary(Function(c) c.Key, Function(c) c.Value))
        End Function

        ''' <summary>The row of the highest ID among those that match the set fields: the one just saved.</summary>
        Public Function SelectMax(obj As T) As List(Of T)
            Return Selecionar(Of T)(tabela, obj, "ORDER BY `id` DESC LIMIT 1")
        End Function

        Public Sub Insert(obj As T)
            Inserir(tabela, obj)
        End Sub

        ''' <summary>Writes the set fields of the row ID.</summary>
        Public Sub Update(obj As T)
            Atualizar(tabela, obj, "ID")
        End Sub

        ''' <summary>Deactivates the row ID (SITUACAO "Inativo"): the register's way out when Delete fails.</summary>
        Public Sub Update_1(obj As T)
            Atualizar(tabela, New With {.SITUACAO = "Inativo", .ID = CallByName(obj, "ID", CallType.Get)}, "ID")
        End Sub

        ''' <summary>Deletes the rows that match the set fields (the register sets ID).</summary>
        Public Sub Delete(obj As T)
            Excluir(tabela, obj)
        End Sub
    End Class
End Namespace
