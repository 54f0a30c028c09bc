''' <summary>
''' A row of `arrecadacao_automatica`: a payment or cancellation that the bank return and write-off jobs recorded for an invoice (NUMNF, MESANO): TIPO ("L" settled, "D" duplicate, "B" written off), bank (BANARREC code, BANIDENT name), value and date.
''' </summary>
Public Class entidadeArrecadacaoAutomatica
    Public Property NUMNF As Double?
    Public Property MESANO As String
    Public Property ZONA As String
    Public Property LIVRO As String
    Public Property CONTA As String
    Public Property VALOR As Decimal?
    Public Property DATA As Date?
    Public Property TIPO As String
    Public Property BANARREC As Integer?
    Public Property BANIDENT As String
    Public Property UF As String
    Public Property EXECUTADO_SISTEMA As String
    Public Property ID_SERVICO As Long?
    Public Property REF As String
End Class
