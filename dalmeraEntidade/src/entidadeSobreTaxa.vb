''' <summary>
''' A surcharge of an account: a row of `sobretaxa` (ZONA, LIVRO, CONTA, CONS_ID, UNID_ID, MESANO MM/yyyy, CODIGO of the item,
''' REFERENCIA, VALOR (text: callers give it with a decimal point), FLAG "P" pending, "F" billed). A field left Nothing is no filter.
''' </summary>
Public Class entidadeSobreTaxa
    Public Property ZONA As String
    Public Property LIVRO As String
    Public Property CONTA As String
    Public Property CONS_ID As Integer?
    Public Property UNID_ID As Integer?
    Public Property MESANO As String
    Public Property CODIGO As String
    Public Property REFERENCIA As String
    Public Property VALOR As String
    Public Property FLAG As String
End Class
