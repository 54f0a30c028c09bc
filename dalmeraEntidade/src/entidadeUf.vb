''' <summary>
''' A row of `uf` (states). Minimal: only the members that entidadeBairro's readers use (another range writes it whole).
''' </summary>
Public Class entidadeUf
    Public Property CODNUM As Integer?
    Public Property UF As String
End Class
