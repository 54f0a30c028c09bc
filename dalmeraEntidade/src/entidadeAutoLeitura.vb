''' <summary>
''' A row of `auto_leitura`: a reading the consumer reported (VL_LEITURA on DT_LEITURA) for an account.
''' </summary>
Public Class entidadeAutoLeitura
    Public Property ID As Integer?
    Public Property ZONA As String
    Public Property LIVRO As String
    Public Property CONTA As String
    Public Property CONS_ID As Integer?
    Public Property UNID_ID As Integer?
    Public Property DT_LEITURA As Date?
    Public Property VL_LEITURA As Double?
End Class
