Imports dalmera.ENTIDADE

Namespace Repositorio
    ''' <summary>
    ''' The table `indicecm`: monetary correction indexes, a value a month.
    ''' </summary>
    Public Class repositorioIndiceCM
        Inherits repositorioBase

        ''' <summary>Every index value (the register passes none), latest month first.</summary>
        Public Function [Select](obj As entidadeIndiceCM) As List(Of entidadeIndiceCM)
            Return Selecionar(Of entidadeIndiceCM)("indicecm", Nothing, "ORDER BY `mesano` DESC, `indice`")
        End Function

        Public Sub Insert(obj As entidadeIndiceCM)
            Inserir("indicecm", New With {obj.INDICE, obj.VLRINDICE, obj.MESANO})
        End Sub

        ''' <summary>Writes index, value and month over the row CODIGO of the month MESANO_OLD.</summary>
        Public Sub Update(obj As entidadeIndiceCM)
            Executar("UPDATE `indicecm` SET `indice` = @INDICE, `vlrindice` = @VLRINDICE, `mesano` = @MESANO WHERE `codigo` = @CODIGO AND DATE(`mesano`) = DATE(@MESANO_OLD)", obj)
        End Sub

        Public Sub Delete(obj As entidadeIndiceCM)
            Excluir("indicecm", New With {obj.CODIGO})
        End Sub
    End Class
End Namespace
