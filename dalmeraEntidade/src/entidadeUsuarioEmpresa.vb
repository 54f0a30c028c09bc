''' <summary>
''' A company a user may open in a system (table `usuario_empresa` of table_selteza): ID_PERMISSAO 0 denies it.
''' </summary>
Public Class entidadeUsuarioEmpresa
    Public Property ID_SISTEMA As Integer?
    Public Property ID_USUARIO As Integer?
    Public Property EMPRESA As String
    Public Property ID_PERMISSAO As Integer?
End Class
