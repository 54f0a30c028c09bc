''' <summary>
''' The tariffs of the demand of a group A invoice (contracted and exceeded), now and before, with their codes (values per kWh or kW, as TarifaProporcional gives them).
''' The *_subvencao tariffs are the subsidy (CDE) parts the group A billing shows apart; no code sets them, so they stay 0.
''' </summary>
Public Class Tarifas_kW
    Public Property contratada As Double
    Public Property contratada_antiga As Double
    Public Property ultrapassada As Double
    Public Property ultrapassada_antiga As Double
    Public Property codigo_contratada As String
    Public Property codigo_ultrapassada As String
    Public Property contratada_subvencao As Double
    Public Property ultrapassada_subvencao As Double
End Class
