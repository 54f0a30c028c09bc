''' <summary>
''' A row of `munic` (cities). Minimal: only the members that entidadeBairro's readers use (another range writes it whole).
''' </summary>
Public Class entidadeMunic
    Public Property CODNUM As Integer?
    Public Property CODUF As String
    Public Property NOME As String
End Class
