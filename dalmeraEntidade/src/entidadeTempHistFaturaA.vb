''' <summary>
''' A row of `temp_hist_fatura_a`: the consumption history printed on a group A invoice, for the user NOMEMAQUINA. Execute
''' takes the invoice NUMNF and MESANO1 (year-month), MESANO2-4 (zone, book, account), MESANO5 (invoice table), MESANO6 (user).
''' </summary>
Public Class entidadeTempHistFaturaA
    Public Property NOMEMAQUINA As String
    Public Property MESANO1 As String
    Public Property MESANO2 As String
    Public Property MESANO3 As String
    Public Property MESANO4 As String
    Public Property MESANO5 As String
    Public Property MESANO6 As String
    Public Property NUMNF As Object
End Class
