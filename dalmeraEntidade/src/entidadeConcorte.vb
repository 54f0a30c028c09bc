''' <summary>
''' A row of `concorte` (overdue notices and cuts): the overdue invoice (NUMNF, MESANO) of an account, its value, due date and state SIT, and the invoice that carries the notice (FAT_NUMNF, FAT_ANOMES_FAT), with its printing flag and notice deadline.
''' </summary>
Public Class entidadeConcorte
    Public Property CONS_ID As Integer?
    Public Property UNID_ID As Integer?
    Public Property ZONA As String
    Public Property LIVRO As String
    Public Property CONTA As String
    Public Property NUMNF As Double?
    Public Property MESANO As String
    Public Property VALOR As Double?
    Public Property DATAVENC As Date?
    Public Property DATAPAG As Date?
    Public Property SIT As String
    Public Property PRAZOREAV As Date?
    Public Property IMPRESSAO As Integer?
    Public Property FAT_NUMNF As Double?
    Public Property FAT_ANOMES_FAT As Integer?
End Class
