''' <summary>
''' An instalment of an agreement: a row of `parcelamento` (billed in ANOMES_FAT yyyyMM with FLG "P"). A field left Nothing is no filter.
''' </summary>
Public Class entidadeParcelamento
    Public Property ID As Integer?
    Public Property CODIGO As String
    Public Property ZONA As String
    Public Property LIVRO As String
    Public Property CONTA As String
    Public Property CONS_ID As Integer?
    Public Property UNID_ID As Integer?
    Public Property ID_PARCELA As Integer?
    Public Property NUMERO_PARCELA As Integer?
    Public Property REFERENCIA As String
    Public Property VALOR As Double?
    Public Property DATA_REFERENCIA As Date?
    Public Property DT_CADASTRO As Date?
    Public Property ANOMES_FAT As String
    Public Property FLG As String
End Class
