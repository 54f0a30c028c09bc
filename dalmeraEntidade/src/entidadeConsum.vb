''' <summary>
''' A row of `consum` (consumers): CONSREG is the consumer's register number; name, documents (CGC for the CPF or CNPJ),
''' address (END, NUMERO, COMPLEMENT, ..., CODEND the address code), contacts and personal data. MATRICULA and
''' DT_NASCTO are Object: the register screen writes them as text or 0, the lists read them with IsDBNull.
''' </summary>
Public Class entidadeConsum
    Public Property CONSREG As Integer?
    Public Property MATRICULA As Object
    Public Property NOME As String
    Public Property CGC As String
    Public Property CPF_CNPJ As String
    Public Property RG As String
    Public Property INSC As String
    Public Property CTPS As String
    Public Property TITULO_ELEITOR As String
    Public Property [END] As String
    Public Property NUMERO As String
    Public Property COMPLEMENT As String
    Public Property LOTE As String
    Public Property QUADRA As String
    Public Property BAIRRO As String
    Public Property DISTRITO As String
    Public Property CIDADE As String
    Public Property UF As String
    Public Property CEP As String
    Public Property CODEND As String
    Public Property DDDTEL As String
    Public Property TELEFONE As String
    Public Property DDDCEL As String
    Public Property CEL As String
    Public Property DDDFAX As String
    Public Property FAX As String
    Public Property EMAIL As String
    Public Property NOMECONTATO As String
    Public Property TELCONTATO As String
    Public Property DT_NASCTO As Object
    Public Property DT_CADASTRO As Date?
    Public Property ESTADO_CIVIL As String
    Public Property PROFISSAO As String
    Public Property NOME_CONJUGE As String
    Public Property NOMEPAI As String
    Public Property NOMEMAE As String
    Public Property OBSERVACAO As String
    Public Property F600RETFONTE As String
    Public Property CIP As String
    Public Property ICMS As String
End Class
