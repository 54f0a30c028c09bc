''' <summary>
''' The tariffs of the energy of a group A invoice (TUSD, TE, total, TUSD of the other application), now and before, with their codes (values per kWh or kW, as TarifaProporcional gives them).
''' The *_subvencao tariffs are the subsidy (CDE) parts the group A billing shows apart; no code sets them, so they stay 0.
''' </summary>
Public Class Tarifas_kWh
    Public Property te As Double
    Public Property te_antiga As Double
    Public Property total As Double
    Public Property total_antiga As Double
    Public Property tusd As Double
    Public Property tusd_antiga As Double
    Public Property tusd_ape_atual As Double
    Public Property tusd_ape_atual_antiga As Double
    Public Property tusd_aplicacao_anterior As Double
    Public Property tusd_aplicacao_anterior_antiga As Double
    Public Property codigo_te As String
    Public Property codigo_total As String
    Public Property codigo_tusd As String
    Public Property total_subvencao As Double
    Public Property tusd_subvencao As Double
End Class
