''' <summary>
''' A row of `unidade_consumidora_ceg`: the generation plant code (CEG) of a consumer unit with its modality, type and
''' situation (each id, sigla and description as the screen copies them), connection date, power and ATIVO.
''' </summary>
Public Class entidadeUnidadeConsumidoraCeg
    Public Property ID As Long?
    Public Property GRUPO As String
    Public Property ZONA As String
    Public Property LIVRO As String
    Public Property CONTA As String
    Public Property CONS_ID As Integer?
    Public Property UNID_ID As Integer?
    Public Property NOME As String
    Public Property CPF_CNPJ As String
    Public Property TA As String
    Public Property CLAS As String
    Public Property DESCRICAO_CLAS As String
    Public Property CEG As String
    Public Property DESCRICAO As String
    Public Property SIGLA As String
    Public Property DT_CONEXAO As Date?
    Public Property POTENCIA As Decimal?
    Public Property ID_CEG_MODALIDADE As Integer?
    Public Property SIGLA_CEG_MODALIDADE As String
    Public Property DESCRICAO_CEG_MODALIDADE As String
    Public Property ID_CEG_TIPOS As Integer?
    Public Property SIGLA_CEG_TIPOS As String
    Public Property DESCRICAO_CEG_TIPOS As String
    Public Property ID_CEG_SITUACAO As Integer?
    Public Property SIGLA_CEG_SITUACAO As String
    Public Property DESCRICAO_CEG_SITUACAO As String
    Public Property DT_SITUACAO As Date?
    Public Property ATIVO As Boolean?
End Class
