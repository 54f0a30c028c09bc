''' <summary>
''' A low-income benefit number of a consumer: a row of `nis` (NIS, CPF, EVENTO "I" included, "D" deactivated). A field left Nothing is no filter.
''' </summary>
Public Class entidadeNis
    Public Property ID As Integer?
    Public Property ZONA As String
    Public Property LIVRO As String
    Public Property CONTA As String
    Public Property CONS_ID As Integer?
    Public Property UNID_ID As Integer?
    Public Property NIS As String
    Public Property CPF As String
    Public Property EVENTO As String
    Public Property NOME_NIS As String
    Public Property ATIVO As Integer?
End Class
