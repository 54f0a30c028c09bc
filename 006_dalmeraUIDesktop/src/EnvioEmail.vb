Imports System.Net
Imports System.Net.Mail
Imports MailKit.Net.Smtp
Imports MailKit.Security
Imports Microsoft.Graph
Imports MimeKit
Imports MimeKit.Utils

Public Class EnvioEmail

    ''' <summary>
    ''' EnviarAsync branches on this value; the second constructor always sets Graph, while the
    ''' first takes whatever the caller passes.
    ''' </summary>
    Public Enum AuthType
        SmtpSenha = 0
        SmtpOAuth2 = 1
        Graph = 2
    End Enum

    Private _email_auth As AuthType
    Private _email_smtp_Host As String
    Private _email_smtp_Port As Integer
    Private _email_From As String
    ''' <summary>
    ''' Holds the password for SmtpSenha or the OAuth2 access token for SmtpOAuth2, paired with
    ''' _email_User in both cases.
    ''' </summary>
    Private _email_Password_or_OTokenAuth2 As String
    ''' <summary>
    ''' Only the Graph constructor sets this; an instance built with the first constructor and
    ''' AuthType.Graph reaches the Graph send with Nothing here, and EnviarAsync returns False.
    ''' </summary>
    Private _email_graphClient As GraphServiceClient
    Private _email_User As String

    ''' <summary>
    ''' Criando uma instância com dados de autenticação SmtpSenha ou SmtpOAuth2
    ''' </summary>
    ''' <param name="auth"></param>
    Public Sub New(ByVal smtpHost As String,
               ByVal smtpPort As Integer,
               ByVal emailRemetente As String,
               ByVal emailUsuario As String,
               ByVal passwordtoken As String,
               ByVal auth As AuthType)

        _email_auth = auth
        _email_smtp_Host = smtpHost
        _email_smtp_Port = smtpPort
        _email_From = emailRemetente
        _email_User = emailUsuario
        _email_Password_or_OTokenAuth2 = passwordtoken

    End Sub
    ''' <summary>
    ''' Criando uma instância com dados de autenticação Graph
    ''' </summary>
    ''' <param name="graphClient"></param>
    ''' <param name="emailRemetente"></param>
    Public Sub New(ByVal graphClient As GraphServiceClient,
               ByVal emailRemetente As String)

        ' Host, port, user and secret stay unset here; _email_From serves both as sender and as
        ' the mailbox id passed to Users().
        _email_auth = AuthType.Graph
        _email_graphClient = graphClient
        _email_From = emailRemetente

    End Sub

    ''' <summary>
    ''' Sends to a single recipient address. The ssl flag is read only by the SmtpSenha branch.
    ''' Returns True when the selected branch finishes without throwing.
    ''' </summary>
    Public Async Function EnviarAsync(ByVal destinatario As String,
                                 ByVal assunto As String,
                                 ByVal ssl As Boolean,
                                 ByVal corpoTexto As String,
                                 Optional ByVal corpoHtml As String = Nothing,
                                 Optional anexos As List(Of String) = Nothing) As Task(Of Boolean)

        Dim b_EnvioOk As Boolean
        Try
            Select Case _email_auth

                Case AuthType.SmtpSenha
                    ' Send -SMTP
                    Using msg As New MailMessage(_email_From, destinatario.Trim, assunto, corpoTexto)

                    ' Formate o corpo do e-mail como HTML 
                    msg.IsBodyHtml = False

                    ' Charset do corpo HTML 
                    msg.BodyEncoding = System.Text.Encoding.UTF8

                    ' Charset do assunto 
                    msg.SubjectEncoding = System.Text.Encoding.UTF8

                    ' A non-blank corpoHtml replaces the plain text entirely: for example,
                    ' corpoTexto "Olá" with corpoHtml "<b>Olá</b>" sends only the HTML body.
                    If Not String.IsNullOrWhiteSpace(corpoHtml) Then
                        msg.Body = corpoHtml
                        ' Formate o corpo do e-mail como HTML 
                        msg.IsBodyHtml = True

                    End If

                    ' A Nothing list means no attachments, and paths that do not exist are skipped
                    ' silently; the other two branches follow the same rule.
                    If anexos IsNot Nothing Then
                        For Each path As String In anexos
                            If System.IO.File.Exists(path) Then msg.Attachments.Add(New System.Net.Mail.Attachment(path))
                        Next
                    End If

                    ' create clients with username/password credentials
                    Using mySmtpClient As New System.Net.Mail.SmtpClient(Me._email_smtp_Host, Me._email_smtp_Port)
                        ' This branch uses the caller's ssl flag; the OAuth2 branch ignores it.
                        mySmtpClient.EnableSsl = ssl ' Servidor usa SSL
                        mySmtpClient.Credentials = New System.Net.NetworkCredential(Me._email_User, Me._email_Password_or_OTokenAuth2)
                        ' The enclosing Using blocks dispose the message after the send, which
                        ' releases the open attachment files.
                        Await mySmtpClient.SendMailAsync(msg)
                    End Using
                    End Using

                Case AuthType.SmtpOAuth2
                    Dim message = New MimeMessage()
                    ' Addresses carry an empty display name; the recipient is trimmed as in the
                    ' SmtpSenha branch.
                    message.From.Add(New MailboxAddress("", _email_From))
                    message.To.Add(New MailboxAddress("", destinatario.Trim))
                    message.Subject = assunto

                    ' Crie o corpo da mensagem
                    Dim builder = New BodyBuilder()

                    ' Both paths keep the text body; when HTML is also given, BodyBuilder emits
                    ' the text and the HTML as alternatives.
                    If String.IsNullOrWhiteSpace(corpoHtml) Then
                        builder.TextBody = corpoTexto
                    Else
                        builder.TextBody = corpoTexto
                        builder.HtmlBody = corpoHtml
                    End If

                    If anexos IsNot Nothing Then
                        For Each path As String In anexos
                            If System.IO.File.Exists(path) Then
                                builder.Attachments.Add(path)
                            End If
                        Next
                    End If

                    ' Anexe o corpo ao email
                    message.Body = builder.ToMessageBody

                    Using client = New MailKit.Net.Smtp.SmtpClient
                        ' STARTTLS is always requested here, on the port given to the constructor.
                        Await client.ConnectAsync(Me._email_smtp_Host, Me._email_smtp_Port, MailKit.Security.SecureSocketOptions.StartTls)
                        ' Inclui o token OAuth 
                        Await client.AuthenticateAsync(New SaslMechanismOAuth2(_email_User, _email_Password_or_OTokenAuth2))
                        Await client.SendAsync(message)
                        ' Passing True sends QUIT before closing the connection.
                        Await client.DisconnectAsync(True)
                    End Using


                ' As in SmtpSenha, a non-blank corpoHtml wins over the text. The recipient is not
                ' trimmed in this branch.
                Case AuthType.Graph
                    ' Send -Graph
                    Dim message As Object = New Message() _
                    With {
                        .Subject = assunto,
                        .Body = New ItemBody() With {.ContentType = If(String.IsNullOrWhiteSpace(corpoHtml), BodyType.Text, BodyType.Html), .Content = If(String.IsNullOrWhiteSpace(corpoHtml), corpoTexto, corpoHtml)},
                        .ToRecipients = New List(Of Recipient) From
                                        {
                                            New Recipient() With
                                            {
                                                .EmailAddress = New EmailAddress() With
                                                {
                                                    .Address = destinatario
                                                }
                                            }
                                        },
                        .Attachments = New MessageAttachmentsCollectionPage()
                    }

                    If anexos IsNot Nothing Then
                        For Each path As String In anexos
                            If System.IO.File.Exists(path) Then
                                ' Each file is read whole into memory and sent inline in the
                                ' request.
                                Dim contentBytes As Object = System.IO.File.ReadAllBytes(path)
                                Dim fileName As Object = System.IO.Path.GetFileName(path)

                                Dim attachment As Object = New FileAttachment With {
                                    .ODataType = "#microsoft.graph.fileAttachment",
                                    .Name = fileName,
                                    .ContentBytes = contentBytes
                                }
                                ' message is typed Object, so this call is late-bound and resolved
                                ' at run time.
                                message.Attachments.Add(attachment)
                            End If
                        Next
                    End If

                    ' Posts the message as the sender's mailbox, so the Graph client must be
                    ' allowed to send as _email_From.
                    Await _email_graphClient.Users(_email_From).SendMail(message).Request().PostAsync()

            End Select
            ' This line is reached only when the selected branch completes without an exception.
            b_EnvioOk = True
        Catch ex As System.Net.Mail.SmtpException
            b_EnvioOk = False
        Catch ex As Exception
            ' Any failure, SMTP or otherwise, ends up as False with the exception discarded, so
            ' callers cannot tell the causes apart.
            b_EnvioOk = False
        End Try

        Return b_EnvioOk

    End Function

End Class
