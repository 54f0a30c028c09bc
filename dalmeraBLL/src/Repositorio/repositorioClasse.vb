Imports dalmera.ENTIDADE

Namespace Repositorio
    ''' <summary>
    ''' The table `classe`: consumer classes.
    ''' </summary>
    Public Class repositorioClasse
        Inherits repositorioBase

        ''' <summary>Every class by description; the combo's placeholder (CODIGO 0, " Selecione") is no filter.</summary>
        Public Function SelectOthersTables(obj As entidadeClasse) As List(Of entidadeClasse)
            Return Selecionar(Of entidadeClasse)("classe", Nothing, "ORDER BY `descricao`")
        End Function

        ''' <summary>The classes that match the set fields (the register passes none: all), by code.</summary>
        Public Function [Select](obj As entidadeClasse) As List(Of entidadeClasse)
            Return Selecionar(Of entidadeClasse)("classe", obj, "ORDER BY `codigo`")
        End Function

        ''' <summary>The class CODIGO.</summary>
        Public Function Select_1(obj As entidadeClasse) As List(Of entidadeClasse)
            Return Selecionar(Of entidadeClasse)("classe", New With {obj.CODIGO})
        End Function

        Public Sub Insert(obj As entidadeClasse)
            Inserir("classe", obj)
        End Sub

        ''' <summary>Writes code, description and accounts over the class whose code was GRUPOTAR (the code may change).</summary>
        Public Sub Update(obj As entidadeClasse)
            Executar("UPDATE `classe` SET `codigo` = @CODIGO, `descricao` = @DESCRICAO, `conta_faturamento` = @CONTA_FATURAMENTO, " &
                     "`conta_faturamento_parc` = @CONTA_FATURAMENTO_PARC WHERE `codigo` = @GRUPOTAR", obj)
        End Sub

        Public Sub Delete(obj As entidadeClasse)
            Excluir("classe", New With {obj.CODIGO})
        End Sub
    End Class
End Namespace
