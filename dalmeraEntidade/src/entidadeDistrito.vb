''' <summary>
''' A row of `distrito` (districts). Minimal: only the members that entidadeBairro's readers use (another range writes it whole).
''' </summary>
Public Class entidadeDistrito
    Public Property CODNUM As Integer?
    Public Property CODCID As String
    Public Property NOME As String
End Class
