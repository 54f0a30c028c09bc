Imports dalmera.ENTIDADE

Namespace Repositorio
    ''' <summary>
    ''' The table `tarifa_antiga`: earlier tariff values by code and date in force.
    ''' </summary>
    Public Class repositorioTarifaAntiga
        Inherits repositorioBase

        ''' <summary>The row of the code NUM in force at REFERENCIA (latest referencia not after it).</summary>
        Public Function Select_4(obj As entidadeTarifaAntiga) As List(Of entidadeTarifaAntiga)
            Return Consultar(Of entidadeTarifaAntiga)("SELECT * FROM `tarifa_antiga` WHERE `num` = @NUM AND `referencia` <= @REFERENCIA ORDER BY `referencia` DESC LIMIT 1",
                                                      New With {obj.NUM, obj.REFERENCIA})
        End Function
    End Class
End Namespace
