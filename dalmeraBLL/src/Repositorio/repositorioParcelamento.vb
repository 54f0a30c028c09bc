Imports dalmera.ENTIDADE

Namespace Repositorio
    ''' <summary>
    ''' The instalments of the debt agreements (`parcelamento`).
    ''' </summary>
    Public Class repositorioParcelamento
        Inherits repositorioBase

        ''' <summary>
        ''' The unit's instalments dated in the month of DATA_REFERENCIA not yet billed, or billed (FLG) in ANOMES_FAT.
        ''' </summary>
        Public Function [Select](obj As entidadeParcelamento) As List(Of entidadeParcelamento)
            Return Consultar(Of entidadeParcelamento)("SELECT * FROM `parcelamento` WHERE `cons_id` = @CONS_ID AND `unid_id` = @UNID_ID" &
                " AND YEAR(`data_referencia`) = YEAR(@DATA_REFERENCIA) AND MONTH(`data_referencia`) = MONTH(@DATA_REFERENCIA)" &
                " AND (IFNULL(`flg`, '') = '' OR (`flg` = @FLG AND `anomes_fat` = @ANOMES_FAT)) ORDER BY `id`",
                New With {obj.CONS_ID, obj.UNID_ID, obj.DATA_REFERENCIA, obj.FLG, obj.ANOMES_FAT})
        End Function

        ''' <summary>The instalment ID billed: FLG and ANOMES_FAT.</summary>
        Public Sub Update(obj As entidadeParcelamento)
            Executar("UPDATE `parcelamento` SET `flg` = @FLG, `anomes_fat` = @ANOMES_FAT WHERE `id` = @ID", New With {obj.FLG, obj.ANOMES_FAT, obj.ID})
        End Sub
    End Class
End Namespace
