''' <summary>
''' A consumer: a row of `consum` (consreg, nome, documents, address). Only the fields that the invoice and unit
''' queries of this range read through entidadeNf.entidadeCONSUM; the consumer register adds the rest. A field left Nothing is no filter.
''' </summary>
Public Class entidadeConsum
    Public Property CONSREG As Integer?
    Public Property NOME As String
    Public Property CGC As String
    Public Property CPF_CNPJ As String
    Public Property INSC As String
    Public Property RG As String
    Public Property UF As String
    Public Property CEP As String
    Public Property NOME_CONJUGE As String
    Public Property MATRICULA As String
End Class
