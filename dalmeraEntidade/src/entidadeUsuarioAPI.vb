''' <summary>
''' A user of the web API (table usuario_api of table_selteza): the login (USUARIO, SENHA) and the
''' database settings that UserSecurityService puts in memory for that user.
''' </summary>
Public Class entidadeUsuarioAPI
    Public Property ID As Integer?
    Public Property USUARIO As String
    Public Property SENHA As String
    Public Property USER_BD As String
    Public Property PASSWORD_BD As String
    Public Property SERVER_BD As String
    Public Property PORT_BD As String
    Public Property TABLE_BD As String
End Class
