''' <summary>
''' A row of `multajuros` (fine, interest and correction charged on a late invoice NUMNF of MESANO, billed in
''' MESANO_FATUR; COBRADO S/N). Select takes COBRADO as a quoted SQL list ('N').
''' </summary>
Public Class entidadeMultaJuros
    Public Property CODIGO As Integer?
    Public Property NUMNF As Object
    Public Property ANOMES_FAT As String
    Public Property VLRMULTA As Object
    Public Property VLRCM As Object
    Public Property MESANO As String
    Public Property VLRJUROS As Object
    Public Property CONTA As String
    Public Property ZONA As String
    Public Property LIVRO As String
    Public Property COBRADO As String
    Public Property ISENTO As String
    Public Property UNID_ID As Integer?
    Public Property CONS_ID As Integer?
    Public Property MESANO_FATUR As String
    Public Property DIASATRASO As Integer?
    Public Property DAT_PROCESSO As Date?
    Public Property USUARIO As String
End Class
