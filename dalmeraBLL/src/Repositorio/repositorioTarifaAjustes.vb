Imports dalmera.ENTIDADE

Namespace Repositorio
    ''' <summary>
    ''' The table `tarifa_ajustes`: tariff adjustments by group, class range and period.
    ''' </summary>
    Public Class repositorioTarifaAjustes
        Inherits repositorioBase

        ''' <summary>The adjustments of GRUPO whose class range holds CLASSE_INI and whose period meets the reading period (REFERENCIA_INI_OLD to REFERENCIA_FIM).</summary>
        Public Function [Select](obj As entidadeTarifaAjustes) As List(Of entidadeTarifaAjustes)
            Return Consultar(Of entidadeTarifaAjustes)("SELECT * FROM `tarifa_ajustes` WHERE `grupo` = @GRUPO AND @CLASSE_INI BETWEEN `classe_ini` AND IFNULL(`classe_fim`, `classe_ini`) " &
                                                       "AND `referencia_ini` <= @REFERENCIA_FIM AND IFNULL(`referencia_fim`, '9999-12-31') >= @REFERENCIA_INI_OLD ORDER BY `referencia_ini`",
                                                       New With {obj.GRUPO, obj.CLASSE_INI, obj.REFERENCIA_FIM, obj.REFERENCIA_INI_OLD})
        End Function
    End Class
End Namespace
