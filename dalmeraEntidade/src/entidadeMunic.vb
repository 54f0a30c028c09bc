''' <summary>
''' A row of `munic` (cities): COD is the full code, UF (2) city (4); CODNUM the city's number, CODUF its
''' state's. The register's list also shows the city's state (entidadeUF).
''' </summary>
Public Class entidadeMunic
    Public Property COD As String
    Public Property CODNUM As Integer?
    Public Property CODUF As String
    Public Property NOME As String
    Public Property IBGE As String
    Public Property ZONA As String
    Public Property CONTA_FATURAMENTO As String
    Public Property entidadeUF As New entidadeUf
End Class
