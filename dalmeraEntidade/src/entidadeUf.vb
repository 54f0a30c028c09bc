''' <summary>
''' A row of `uf` (states): CODNUM the state's number, UF its letters, COD its code and DESCR its name.
''' </summary>
Public Class entidadeUf
    Public Property CODNUM As Integer?
    Public Property UF As String
    Public Property COD As String
    Public Property DESCR As String
End Class
