''' <summary>
''' A row of `caduni_dados`: a social-tariff register update owed by an account (ZONA, LIVRO, CONTA) in ANO_MES, its group, reason, state and dates.
''' </summary>
Public Class entidadeCaduniDados
    Public Property ID As Integer?
    Public Property ANO_MES As Integer?
    Public Property ZONA As String
    Public Property LIVRO As String
    Public Property CONTA As String
    Public Property ID_CADUNI_GRUPOS As Integer?
    Public Property DESCRICAO_CADUNI_MOTIVOS_VALIDACOES As String
    Public Property DESCRICAO_CADUNI_ESTADOS_CADASTRAIS As String
    Public Property DATA_INICIO_MENSAGEM As Date?
    Public Property DATA_LIMITE_ATUALIZACAO As Date?
End Class
