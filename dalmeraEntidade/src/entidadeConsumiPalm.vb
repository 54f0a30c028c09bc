''' <summary>
''' A row of `consumipalm`: a reading sent to or received from the handheld readers (route, sequence, account, meter, previous and current reading, occurrence, reactive meter, address and name).
''' </summary>
Public Class entidadeConsumiPalm
    Public Property UNIQUEID As Integer?
    Public Property CATEGORY As Integer?
    Public Property DIRTY As Integer?
    Public Property SECRET As Integer?
    Public Property STATUS As Integer?
    Public Property ROTA As String
    Public Property SEQ As String
    Public Property SETOR As String
    Public Property ZONA As String
    Public Property LIVRO As String
    Public Property CONTA As String
    Public Property MEDIDOR As String
    Public Property LEIT_ANT As String
    Public Property LEIT_ATUAL As String
    Public Property OCORRENC As String
    Public Property MEDKVARH As String
    Public Property KVARH As String
    Public Property KVARHATUAL As String
    Public Property ENDERECO As String
    Public Property MUNICIP As String
    Public Property DATA As Date?
    Public Property NOME As String
    Public Property MEDIA As String
    Public Property SITUACAO As String
End Class
