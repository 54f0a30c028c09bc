''' <summary>
''' A row of `distrito` (districts): COD is the full code, UF (2) city (4) district (2); CODNUM the
''' district's number, CODCID its city's. The register's list also shows its city and state.
''' </summary>
Public Class entidadeDistrito
    Public Property COD As String
    Public Property CODNUM As Integer?
    Public Property CODCID As String
    Public Property NOME As String
    Public Property entidadeMUNIC As New entidadeMunic
    Public Property entidadeUF As New entidadeUf
End Class
