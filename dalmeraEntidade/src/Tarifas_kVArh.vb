''' <summary>
''' The tariffs of the reactive energy of a group A invoice (consumption and TE B1), now and before, with their codes (values per kWh or kW, as TarifaProporcional gives them).
''' The *_subvencao tariffs are the subsidy (CDE) parts the group A billing shows apart; no code sets them, so they stay 0.
''' </summary>
Public Class Tarifas_kVArh
    Public Property consumo As Double
    Public Property consumo_antiga As Double
    Public Property teB1 As Double
    Public Property teB1_antiga As Double
    Public Property codigo_consumo As String
    Public Property codigo_teB1 As String
    Public Property consumo_subvencao As Double
    Public Property teB1_subvencao As Double
End Class
