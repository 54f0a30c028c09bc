''' <summary>
''' A service request: a row of `solserv` (ZLC zona, livro and conta joined, UNID the group, UNID_ID). A field left Nothing is no filter.
''' </summary>
Public Class entidadeSolServ
    Public Property COD As Integer?
    Public Property UNID_ID As Integer?
    Public Property UNID As String
    Public Property ZLC As String
End Class
