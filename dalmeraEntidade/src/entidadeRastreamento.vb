''' <summary>
''' An entry of the user activity trail (`rastreamento` of the login database).
''' </summary>
Public Class entidadeRastreamento
    Public Property ID As Integer?
    Public Property DATA As Date?
    Public Property DESCRICAO As String
    Public Property COD_USUARIO As Integer?
    Public Property LOGIN_USUARIO As String
    Public Property NOME_COMPUTADOR As String
    Public Property MAC_ADDRESS As String
    Public Property VERSAO As String
End Class
