''' <summary>
''' A row of `empresa` (the company of the billing database: name, address, logo); from
''' repositorioEmpresa.SelectOthersTables, NOME is the name of a company's billing database.
''' </summary>
Public Class entidadeEmpresa
    Public Property CODIGO As Integer?
    Public Property NOME As String
    Public Property SIGLA As String
    Public Property CNPJ As String
    Public Property INSC As String
    Public Property ENDERECO As String
    Public Property NUMERO As String
    Public Property BAIRRO As String
    Public Property MUNICIPIO As String
    Public Property MUNICIPIO_IBGE As String
    Public Property UF As String
    Public Property UF_IBGE As String
    Public Property CEP As String
    Public Property FONE As String
    Public Property FONE2 As String
    Public Property WEBSITE As String
    Public Property LOGOTIPO As Byte()
End Class
