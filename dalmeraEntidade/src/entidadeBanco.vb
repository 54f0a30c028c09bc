''' <summary>
''' A row of `bancos`: a collecting bank (BAN_ID, NRBCO, NMBCO), its branch and address, movement type (TPMOVTO "D" debit), slip file settings and accounting accounts. BAN_ID is a plain Integer: 011 (C#) reads it as int; the repositories filter by it explicitly. The register reads the sequence and the account ids as text (String.IsNullOrEmpty) and writes numbers into them: they are String.
''' </summary>
Public Class entidadeBanco
    Public Property BAN_ID As Integer
    Public Property NRBCO As String
    Public Property NMBCO As String
    Public Property TPMOVTO As String
    Public Property NRAG As String
    Public Property ENDER As String
    Public Property BAIRRO As String
    Public Property CIDADE As String
    Public Property UF As String
    Public Property CEP As String
    Public Property DDDTEL As String
    Public Property TEL As String
    Public Property TIPO As String
    Public Property CONVENIO As String
    Public Property SEQUENCIAL As String
    Public Property NMARQUIVO As String
    Public Property NMARQEXTESAO As String
    Public Property GRUPO As String
    Public Property MASC_CONTA As String
    Public Property CONTA_DEBITO As String
    Public Property CONTA_CREDITO As String
    Public Property ATIVO As String
    Public Property COMERCIO As String
    Public Property CONTABILIZA As String
    Public Property ID_CONTA_DEBITO As String
    Public Property ID_CONTA_CREDITO As String
End Class
