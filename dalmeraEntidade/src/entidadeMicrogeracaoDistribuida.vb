''' <summary>
''' A row of `microgeracao_distribuida` (a generating unit, CONS_ID/UNID_ID, and a unit that receives its energy,
''' the *_D fields, with its share VALOR). CONS_ID is Object: the consumer register hands on the consumer number as typed.
''' </summary>
Public Class entidadeMicrogeracaoDistribuida
    Public Property CONS_ID As Object
    Public Property UNID_ID As Integer?
    Public Property CONS_ID_D As String
    Public Property VALOR As Object
    Public Property UNID_ID_D As String
    Public Property LIVRO_D As String
    Public Property GRUPO_D As String
    Public Property SEQUENCIA_D As String
    Public Property ZONA_D As String
    Public Property DESCRICAO_CLASSE_D As String
    Public Property ID_CLASSE_D As Integer?
    Public Property CONTA_D As String
    Public Property SUPRIDORA As String
    Public Property NOME_D As String
    Public Property GRUPO As String
    Public Property ID_CLASSE As Integer?
    Public Property LIVRO As String
    Public Property CONTA As String
    Public Property ZONA As String
    Public Property NOME As String
    Public Property DESCRICAO_CLASSE As String
    Public Property ANOMES_FAT As String
    Public Property FATURA_COMPLEMENTAR As String
End Class
