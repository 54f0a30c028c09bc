''' <summary>
''' The consumption history of an NF3e of group A: Execute takes the invoice NUMNF and MESANO1 (year-month), MESANO2-4
''' (zone, book, account), MESANO5 (invoice table), MESANO6 (user).
''' </summary>
Public Class entidadeTempHistFaturaNF3EA
    Public Property MESANO1 As String
    Public Property MESANO2 As String
    Public Property MESANO3 As String
    Public Property MESANO4 As String
    Public Property MESANO5 As String
    Public Property MESANO6 As String
    Public Property NUMNF As Object
    Public Property LISTENVIADONF3E As String
End Class
