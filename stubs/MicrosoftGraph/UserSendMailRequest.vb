' Stand-in for Microsoft.Graph v4's send-mail request: PostAsync writes the message, From the user
' named in Users(id), as <outbox>/<time>-<id>.eml. The outbox is the appSettings key GraphOutbox of the
' program's .config, else the folder "outbox" beside the program.
Imports System.Configuration
Imports System.IO
Imports System.Net.Http
Imports MimeKit

Public Class UserSendMailRequest

    Private ReadOnly _cliente As GraphServiceClient
    Private ReadOnly _usuario As String
    Private ReadOnly _mensagem As Message

    Friend Sub New(cliente As GraphServiceClient, usuario As String, mensagem As Message)
        _cliente = cliente
        _usuario = usuario
        _mensagem = mensagem
    End Sub

    Public Async Function PostAsync() As Task
        ' The request handed to the authentication delegate carries only a relative address and no
        ' body, unlike Graph, whose requests carry the full service address and the message.
        Using pedido As New HttpRequestMessage(HttpMethod.Post, "users/" & Uri.EscapeDataString(_usuario) & "/sendMail")
            Await _cliente.Autenticacao.AuthenticateRequestAsync(pedido)
        End Using

        Dim mime As New MimeMessage()
        mime.From.Add(MailboxAddress.Parse(_usuario))
        For Each destinatario In If(_mensagem.ToRecipients, Enumerable.Empty(Of Recipient)())
            mime.To.Add(MailboxAddress.Parse(destinatario.EmailAddress.Address))
        Next
        mime.Subject = _mensagem.Subject

        Dim corpo As New BodyBuilder()
        If _mensagem.Body IsNot Nothing Then
            If _mensagem.Body.ContentType = BodyType.Html Then
                corpo.HtmlBody = _mensagem.Body.Content
            Else
                corpo.TextBody = _mensagem.Body.Content
            End If
        End If
        If _mensagem.Attachments IsNot Nothing Then
            For Each anexo In _mensagem.Attachments
                corpo.Attachments.Add(anexo.Name, anexo.ContentBytes)
            Next
        End If
        mime.Body = corpo.ToMessageBody()

        Dim pasta As String = ConfigurationManager.AppSettings("GraphOutbox")
        If String.IsNullOrWhiteSpace(pasta) Then pasta = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "outbox")
        Directory.CreateDirectory(pasta)
        Dim arquivo = Path.Combine(pasta, DateTime.Now.ToString("yyyyMMdd-HHmmss-fff") & "-" & Guid.NewGuid().ToString("N").Substring(0, 8) & ".eml")
        Await mime.WriteToAsync(arquivo)
    End Function

End Class
