''' <summary>
''' A user of the desktop program (table `usuario` of the database table_selteza): LOGIN and SENHA (the
''' text of the program's Crypt), NOME, ADMINISTRADOR, the menu profile PERFIL_MENU and the last access.
''' PERFIL_MENU is Object: the login screens test it with IsDBNull (a user without a profile).
''' </summary>
Public Class entidadeUsuario
    Public Property ID As Integer?
    Public Property NOME As String
    Public Property LOGIN As String
    Public Property SENHA As String
    Public Property ADMINISTRADOR As Boolean?
    Public Property PERFIL_MENU As Object
    Public Property ULTIMO_ACESSO As Date?
End Class
