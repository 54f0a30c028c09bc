Imports dalmera.ENTIDADE

Namespace Repositorio
    ''' <summary>
    ''' The table `indicador`: continuity indicators a unit (or group and region) a month.
    ''' </summary>
    Public Class repositorioIndicador
        Inherits repositorioBase

        Private Shared Function Chave(obj As entidadeIndicador) As Object
            Return New With {obj.ZONA, obj.LIVRO, obj.CONTA, obj.GRUPO, obj.REGIAO, obj.MESANO, obj.TIPO}
        End Function

        ''' <summary>The unit's indicators of type TIPO in the months MESANOREF to MESANO (a year or a quarter), by month.</summary>
        Public Function [Select](obj As entidadeIndicador) As List(Of entidadeIndicador)
            Return Consultar(Of entidadeIndicador)("SELECT * FROM `indicador` WHERE `zona` = @ZONA AND `livro` = @LIVRO AND `conta` = @CONTA AND `tipo` = @TIPO " &
                                                   "AND CAST(`mesano` AS UNSIGNED) BETWEEN CAST(@MESANOREF AS UNSIGNED) AND CAST(@MESANO AS UNSIGNED) ORDER BY `mesano`",
                                                   New With {obj.ZONA, obj.LIVRO, obj.CONTA, obj.TIPO, obj.MESANOREF, obj.MESANO})
        End Function

        ''' <summary>The indicators of the group and region of the month MESANO for the reference MESANOREF (the fields set).</summary>
        Public Function Select_1(obj As entidadeIndicador) As List(Of entidadeIndicador)
            Return Selecionar(Of entidadeIndicador)("indicador", New With {obj.MESANO, obj.GRUPO, obj.REGIAO, obj.MESANOREF})
        End Function

        ''' <summary>The unit's indicators of the month (zone, book, account, group, month and type as set).</summary>
        Public Function Select_2(obj As entidadeIndicador) As List(Of entidadeIndicador)
            Return Selecionar(Of entidadeIndicador)("indicador", Chave(obj))
        End Function

        ''' <summary>One row, one column: how many indicators the unit has in the month.</summary>
        Public Function SelectCount(obj As entidadeIndicador) As DataTable
            Return Contar("indicador", Chave(obj))
        End Function

        ''' <summary>The DICRI columns of `indicador` in the billing database GRUPO: no row when they are missing (AlterTable adds them).</summary>
        Public Function SelectOthersTables(obj As entidadeIndicador) As DataTable
            Return ConsultarTabela("SELECT `COLUMN_NAME` FROM `information_schema`.`COLUMNS` WHERE `TABLE_SCHEMA` = @GRUPO AND `TABLE_NAME` = 'indicador' AND `COLUMN_NAME` = 'vdicri'",
                                   New With {obj.GRUPO})
        End Function

        ''' <summary>Adds the DICRI columns (measured, limit, paid back) to `indicador`.</summary>
        Public Sub AlterTable(obj As entidadeIndicador)
            Executar("ALTER TABLE `indicador` ADD COLUMN IF NOT EXISTS `rdicri` DECIMAL(17,4) NULL, ADD COLUMN IF NOT EXISTS `mdicri` DECIMAL(17,4) NULL, ADD COLUMN IF NOT EXISTS `vdicri` DECIMAL(17,4) NULL")
        End Sub

        Public Sub Insert(obj As entidadeIndicador)
            Inserir("indicador", obj)
        End Sub

        Public Sub Insert_1(obj As entidadeIndicador)
            Inserir("indicador", obj)
        End Sub

        ''' <summary>Writes the values over the unit's indicators of the month and type.</summary>
        Public Sub Update(obj As entidadeIndicador)
            Atualizar("indicador", obj, "ZONA", "LIVRO", "CONTA", "MESANO", "TIPO")
        End Sub

        ''' <summary>Removes the unit's indicators of the month (zone, book, account, group, month and type as set; not the region).</summary>
        Public Sub Delete(obj As entidadeIndicador)
            Excluir("indicador", New With {obj.ZONA, obj.LIVRO, obj.CONTA, obj.GRUPO, obj.MESANO, obj.TIPO})
        End Sub

        Public Sub Delete_1(obj As entidadeIndicador)
            Excluir("indicador", Chave(obj))
        End Sub
    End Class
End Namespace
