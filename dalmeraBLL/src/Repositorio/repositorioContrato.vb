Imports dalmera.ENTIDADE

Namespace Repositorio
    ''' <summary>
    ''' The table `contrato`: contracted items of the consumer units.
    ''' </summary>
    Public Class repositorioContrato
        Inherits repositorioBase

        ''' <summary>The items that match the key set (CONS_ID, UNID_ID, REFERENCIA, CODIGO); the screen's 0, 01/01/0001 and "" are no filter.</summary>
        Public Function Select2(obj As entidadeContrato) As List(Of entidadeContrato)
            Return Selecionar(Of entidadeContrato)("contrato", New With {.CONS_ID = If(obj.CONS_ID = 0, Nothing, obj.CONS_ID), .UNID_ID = If(obj.UNID_ID = 0, Nothing, obj.UNID_ID),
                                                   .REFERENCIA = If(obj.REFERENCIA = Date.MinValue, Nothing, obj.REFERENCIA), .CODIGO = If(obj.CODIGO = "", Nothing, obj.CODIGO)}, "ORDER BY `referencia`, `codigo`")
        End Function

        Public Sub Insert(obj As entidadeContrato)
            Inserir("contrato", New With {obj.CONS_ID, obj.UNID_ID, obj.REFERENCIA, obj.CODIGO, obj.DESCRI, obj.VALOR, obj.TA})
        End Sub

        ''' <summary>Writes the item over the row whose key was CONS_ID_OLD, UNID_ID_OLD, REFERENCIA_OLD, CODIGO_OLD (the key may change).</summary>
        Public Sub Update(obj As entidadeContrato)
            Executar("UPDATE `contrato` SET `cons_id` = @CONS_ID, `unid_id` = @UNID_ID, `referencia` = @REFERENCIA, `codigo` = @CODIGO, `descri` = @DESCRI, " &
                     "`valor` = @VALOR, `ta` = @TA WHERE `cons_id` = @CONS_ID_OLD AND `unid_id` = @UNID_ID_OLD AND `referencia` = @REFERENCIA_OLD AND `codigo` = @CODIGO_OLD", obj)
        End Sub

        Public Sub Delete(obj As entidadeContrato)
            Excluir("contrato", New With {obj.CONS_ID, obj.UNID_ID, obj.REFERENCIA, obj.CODIGO})
        End Sub
    End Class
End Namespace
