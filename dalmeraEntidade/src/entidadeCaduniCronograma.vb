''' <summary>
''' A row of `caduni_cronograma`: the schedule of a register-update group (ANO, ID_CADUNI_GRUPOS) for the month whose messages start on DT_ANOMES_INICIO_MENSAGEM.
''' </summary>
Public Class entidadeCaduniCronograma
    Public Property ID As Integer?
    Public Property ANO As Integer?
    Public Property ID_CADUNI_GRUPOS As Integer?
    Public Property ID_CADUNI_PROCESSOS As Integer?
    Public Property DT_ANOMES_INICIO_MENSAGEM As Date?
    Public Property DT_LIMITE_ATUALIZACAO As Date?
    Public Property DT_ANOMES_CANCELAMENTO As Date?
End Class
