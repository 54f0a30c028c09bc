''' <summary>
''' An invoice published on the company's site (`selteza_faturasnet`). A field left Nothing is no filter.
''' </summary>
Public Class entidadeSeltezaFaturasNet
    Public Property ID_ANO_MES As Integer?
    Public Property ID_NUMERO_FISCAL As Double?
    Public Property MESANO As String
    Public Property NUMNF As Double?
End Class
