Imports dalmera.ENTIDADE

Namespace Repositorio
    ''' <summary>
    ''' The table `gd_compensacao`: a unit's distributed-generation balance a billing month.
    ''' </summary>
    Public Class repositorioGDCompensacao
        Inherits repositorioBase

        Private Shared ReadOnly Chaves() As String = {"ZONA", "LIVRO", "CONTA", "CONS_ID", "UNID_ID", "ANOMES_FAT"}

        Private Shared Function Filtro(obj As entidadeGDCompensacao) As Object
            Return New With {obj.ZONA, obj.LIVRO, obj.CONTA, obj.CONS_ID, obj.UNID_ID, obj.ANOMES_FAT}
        End Function

        ''' <summary>The unit's months (of ANOMES_FAT when set), by month.</summary>
        Public Function [Select](obj As entidadeGDCompensacao) As List(Of entidadeGDCompensacao)
            Return Selecionar(Of entidadeGDCompensacao)("gd_compensacao", Filtro(obj), "ORDER BY `anomes_fat`")
        End Function

        ''' <summary>One row, one column: whether the unit has the month ANOMES_FAT.</summary>
        Public Function SelectCount(obj As entidadeGDCompensacao) As DataTable
            Return Contar("gd_compensacao", Filtro(obj))
        End Function

        Public Sub Insert(obj As entidadeGDCompensacao)
            Inserir("gd_compensacao", obj)
        End Sub

        Public Sub Insert_2(obj As entidadeGDCompensacao)
            Inserir("gd_compensacao", obj)
        End Sub

        Public Sub Update(obj As entidadeGDCompensacao)
            Atualizar("gd_compensacao", obj, Chaves)
        End Sub

        Public Sub Update_2(obj As entidadeGDCompensacao)
            Atualizar("gd_compensacao", obj, Chaves)
        End Sub

        ''' <summary>The columns campos (names or expressions) of the rows the conditions regras choose ("AND zona='1'", as the screen builds them).</summary>
        Public Shared Function SelectBase(obj As entidadeGDCompensacao, campos As List(Of String), regras As List(Of String)) As DataTable
            Return ConsultarTabela("SELECT " & String.Join(", ", campos) & " FROM `gd_compensacao` WHERE 1 = 1 " & String.Join(" ", regras) & " ORDER BY `anomes_fat`, `zona`, `livro`, `conta`")
        End Function

        ''' <summary>Writes the assignments campos ("saldo_atual='10'") over the rows the conditions regras choose.</summary>
        Public Shared Sub UpdateBase(obj As entidadeGDCompensacao, campos As List(Of String), regras As List(Of String))
            Executar("UPDATE `gd_compensacao` SET " & String.Join(", ", campos) & " WHERE 1 = 1 " & String.Join(" ", regras))
        End Sub
    End Class
End Namespace
