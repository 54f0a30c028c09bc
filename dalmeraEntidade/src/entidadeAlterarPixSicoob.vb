''' <summary>
''' Result of a change to a Sicoob PIX charge.
''' </summary>
Public Class entidadeAlterarPixSicoob
    Public Property MENSAGEM As String
End Class
