''' <summary>
''' The tariffs of the injected (compensated) energy of a group A invoice: TE and TUSD now and before, their discounts and codes (values per kWh or kW, as TarifaProporcional gives them).
''' </summary>
Public Class Tarifas_Injetado
    Public Property percentual_desconto_te As Double
    Public Property percentual_desconto_tusd As Double
    Public Property te_positiva As Double
    Public Property te_positiva_antiga As Double
    Public Property tusd_positiva As Double
    Public Property tusd_positiva_antiga As Double
    Public Property codigo_desconto_te As String
    Public Property codigo_desconto_tusd As String
    Public Property codigo_te As String
    Public Property codigo_tusd As String
End Class
