''' <summary>
''' A row of `logra` (streets): COD is the full code, UF (2) city (4) district (2) neighbourhood (3)
''' street (4), 15 digits as the unit register keeps them; CODNUM the street's number, CODCID, CODDIST and CODBAI its city's, district's and
''' neighbourhood's. The register's list also shows where it lies (the nested entities).
''' </summary>
Public Class entidadeLogradouro
    Public Property COD As String
    Public Property CODNUM As Integer?
    Public Property NOME As String
    Public Property CEP As String
    Public Property CODCID As String
    Public Property CODDIST As String
    Public Property CODBAI As String
    Public Property entidadeUF As New entidadeUf
    Public Property entidadeMUNIC As New entidadeMunic
    Public Property entidadeDISTRITO As New entidadeDistrito
    Public Property entidadeBAIRRO As New entidadeBairro
End Class
