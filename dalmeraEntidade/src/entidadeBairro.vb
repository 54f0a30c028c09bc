''' <summary>
''' A row of `bairro` (neighbourhoods): COD is the full code, UF (2) city (4) district (2) neighbourhood (3);
''' CODNUM the neighbourhood's number, CODDIST its district's. The register's list also shows the
''' neighbourhood's state, city and district (entidadeUF, entidadeMUNIC, entidadeDISTRITO).
''' </summary>
Public Class entidadeBairro
    Public Property COD As String
    Public Property CODNUM As Integer?
    Public Property NOME As String
    Public Property CODDIST As String
    Public Property entidadeUF As New entidadeUf
    Public Property entidadeMUNIC As New entidadeMunic
    Public Property entidadeDISTRITO As New entidadeDistrito
End Class
