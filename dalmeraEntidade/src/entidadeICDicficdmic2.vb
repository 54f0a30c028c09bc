''' <summary>
''' A row of `ic_dicficdmic2` (the continuity targets table ID: DIC, FIC and DMIC limits, annual, quarterly and
''' monthly, and DICRI, for the set's target ID_CODIGO). As a filter the DIC_*/FIC_* fields hold 1 on the period asked for.
''' Values are Object: callers test them with IsDBNull.
''' </summary>
Public Class entidadeICDicficdmic2
    Public Property ID As Integer?
    Public Property ID_CODIGO As Decimal?
    Public Property DIC_ANUAL As Object
    Public Property DIC_TRIMESTRAL As Object
    Public Property DIC_MENSAL As Object
    Public Property FIC_ANUAL As Object
    Public Property FIC_TRIMESTRAL As Object
    Public Property FIC_MENSAL As Object
    Public Property DMIC_MENSAL As Object
    Public Property DICRI_MENSAL As Object
End Class
