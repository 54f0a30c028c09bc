Imports dalmera.ENTIDADE

Namespace Repositorio
    ''' <summary>
    ''' The table `controle_utrp_devol`: overrun and refund control items of the consumer units.
    ''' </summary>
    Public Class repositorioControleUtrpDevol
        Inherits repositorioBase

        ''' <summary>The items that match the key set (CONS_ID, UNID_ID, REFERENCIA, CODIGO), each with its code's description; the screen's 0, 01/01/0001 and "" are no filter.</summary>
        Public Function [Select](obj As entidadeControleUtrpDevol) As List(Of entidadeControleUtrpDevol)
            Dim tabela = ConsultarTabela("SELECT `u`.*, `c`.`descri` AS `codigo_descri` FROM `controle_utrp_devol` `u` LEFT JOIN `codigos` `c` ON `c`.`num` = `u`.`codigo` " &
                                         "WHERE (@CONS_ID = 0 OR `u`.`cons_id` = @CONS_ID) AND (@UNID_ID = 0 OR `u`.`unid_id` = @UNID_ID) AND " &
                                         "(YEAR(@REFERENCIA) = 1 OR `u`.`referencia` = @REFERENCIA) AND (@CODIGO = '' OR `u`.`codigo` = @CODIGO) " &
                                         "ORDER BY `u`.`referencia`, `u`.`codigo`", New With {obj.CONS_ID, obj.UNID_ID, obj.REFERENCIA, obj.CODIGO})
            Dim lista = Mapear(Of entidadeControleUtrpDevol)(tabela)
            For i = 0 To lista.Count - 1
                lista(i).entidadeCODIGO.DESCRI = If(IsDBNull(tabela.Rows(i)("codigo_descri")), Nothing, CStr(tabela.Rows(i)("codigo_descri")))
            Next
            Return lista
        End Function

        Public Sub Insert(obj As entidadeControleUtrpDevol)
            Inserir("controle_utrp_devol", New With {obj.CONS_ID, obj.UNID_ID, obj.REFERENCIA, obj.CODIGO, obj.VALOR, obj.TA})
        End Sub

        ''' <summary>Writes the item over the row whose key was CONS_ID_OLD, UNID_ID_OLD, REFERENCIA_OLD, CODIGO_OLD (the key may change).</summary>
        Public Sub Update(obj As entidadeControleUtrpDevol)
            Executar("UPDATE `controle_utrp_devol` SET `cons_id` = @CONS_ID, `unid_id` = @UNID_ID, `referencia` = @REFERENCIA, `codigo` = @CODIGO, `valor` = @VALOR, " &
                     "`ta` = @TA WHERE `cons_id` = @CONS_ID_OLD AND `unid_id` = @UNID_ID_OLD AND `referencia` = @REFERENCIA_OLD AND `codigo` = @CODIGO_OLD", obj)
        End Sub

        Public Sub Delete(obj As entidadeControleUtrpDevol)
            Excluir("controle_utrp_devol", New With {obj.CONS_ID, obj.UNID_ID, obj.REFERENCIA, obj.CODIGO})
        End Sub
    End Class
End Namespace
