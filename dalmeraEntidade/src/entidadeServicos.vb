''' <summary>
''' A row of `servicos`: one run of a service job (IDSERVICO 1 bank return, 2 bank write-off), its name, date, whether it
''' ended (EXECUTADO) and how many items it found (QTDTOTAL) and settled (QTDEXECUTADO).
''' </summary>
Public Class entidadeServicos
    Public Property ID As Integer?
    Public Property IDSERVICO As Integer?
    Public Property NOME As String
    Public Property DATA As Date?
    Public Property EXECUTADO As Boolean?
    Public Property QTDTOTAL As Integer?
    Public Property QTDEXECUTADO As Integer?
End Class
