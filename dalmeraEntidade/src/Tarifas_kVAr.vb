''' <summary>
''' The tariff of the reactive demand of a group A invoice, now and before (values per kWh or kW, as TarifaProporcional gives them).
''' The *_subvencao tariffs are the subsidy (CDE) parts the group A billing shows apart; no code sets them, so they stay 0.
''' </summary>
Public Class Tarifas_kVAr
    Public Property aplicacao As Double
    Public Property aplicacao_antiga As Double
    Public Property aplicacao_subvencao As Double
End Class
