''' <summary>
''' A row of `log_nf` (what a screen did to an invoice: screen, unit, user, invoice number and value, month, group, note, type, when).
''' </summary>
Public Class entidadeLog_NF
    Public Property Tela As String
    Public Property Zona As String
    Public Property Livro As String
    Public Property Conta As String
    Public Property Usuario As String
    Public Property NumeroNota As Decimal?
    Public Property ValorNota As Decimal?
    Public Property AnoMes As Integer?
    Public Property Grupo As String
    Public Property Observacao As String
    Public Property Tipo As String
    Public Property DataHora As Date?
End Class
