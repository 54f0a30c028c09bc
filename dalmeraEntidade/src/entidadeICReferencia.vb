''' <summary>
''' A row of `ic_referencia` (the continuity targets of a year, tension and region: DEC and FEC annual in ID_DEC
''' and ID_FEC, quarterly and monthly, and the targets table ID_IC_DICFICDMIC that goes with them).
''' </summary>
Public Class entidadeICReferencia
    Public Property ID As Integer?
    Public Property ANO As Integer?
    Public Property ID_TENSAO As Integer?
    Public Property ID_REGIAO As Integer?
    Public Property ID_DEC As Object
    Public Property ID_FEC As Object
    Public Property DEC_TRIMESTRAL As Object
    Public Property FEC_TRIMESTRAL As Object
    Public Property DEC_MENSAL As Object
    Public Property FEC_MENSAL As Object
    Public Property ID_IC_DICFICDMIC As Integer?
End Class
