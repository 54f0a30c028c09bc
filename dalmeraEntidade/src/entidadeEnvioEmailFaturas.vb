''' <summary>
''' A row of `envio_email_faturas` (an invoice sent by e-mail: the unit, route, invoice, address, whether it went and when).
''' </summary>
Public Class entidadeEnvioEmailFaturas
    Public Property ZONA As String
    Public Property LIVRO As String
    Public Property CONTA As String
    Public Property ROTA As String
    Public Property NUMNF As Integer?
    Public Property EMAIL As String
    Public Property ENVIOEMAIL As String
    Public Property DATAENVIO As Date?
End Class
