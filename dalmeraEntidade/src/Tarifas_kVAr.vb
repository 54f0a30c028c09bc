''' <summary>
''' The tariff of the reactive demand of a group A invoice, now and before (values per kWh or kW, as TarifaProporcional gives them).
''' </summary>
Public Class Tarifas_kVAr
    Public Property aplicacao As Double
    Public Property aplicacao_antiga As Double
End Class
