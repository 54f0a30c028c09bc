''' <summary>
''' The tariffs of the injected (compensated) energy of a group A invoice: TE and TUSD now and before, their discounts and codes (values per kWh or kW, as TarifaProporcional gives them).
''' The discounts are fractions (the percentage / 100): the part of the positive tariff that the injected energy
''' compensates; what is left of it is billed (tusd, te, total).
''' The *_subvencao tariffs are the subsidy (CDE) parts the group A billing shows apart; no code sets them, so they stay 0.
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
    Public Property total_subvencao As Double

    ''' <summary>The compensated part of the TUSD, a credit (negative).</summary>
    Public ReadOnly Property tusd_negativa As Double
        Get
            Return -tusd_positiva * percentual_desconto_tusd
        End Get
    End Property
    ''' <summary>The compensated part of the TE, a credit (negative).</summary>
    Public ReadOnly Property te_negativa As Double
        Get
            Return -te_positiva * percentual_desconto_te
        End Get
    End Property
    ''' <summary>The TUSD still billed on compensated energy: the positive one less its compensated part.</summary>
    Public ReadOnly Property tusd As Double
        Get
            Return tusd_positiva + tusd_negativa
        End Get
    End Property
    Public ReadOnly Property te As Double
        Get
            Return te_positiva + te_negativa
        End Get
    End Property
    Public ReadOnly Property total As Double
        Get
            Return tusd + te
        End Get
    End Property
End Class
