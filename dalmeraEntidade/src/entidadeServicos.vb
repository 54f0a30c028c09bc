''' <summary>
''' A run of a background job: a row of `servicos` (IDSERVICO 1: bank returns; DATA, NOME, EXECUTADO, QTDTOTAL, QTDEXECUTADO,
''' ERRO when it failed). A field left Nothing is no filter.
''' </summary>
Public Class entidadeServicos
    Public Property ID As Integer?
    Public Property IDSERVICO As Integer?
    Public Property DATA As Date?
    Public Property NOME As String
    Public Property EXECUTADO As Boolean?
    Public Property QTDTOTAL As Integer?
    Public Property QTDEXECUTADO As Integer?
    Public Property ERRO As Boolean?
End Class
