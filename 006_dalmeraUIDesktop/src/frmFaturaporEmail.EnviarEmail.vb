' Drives a form that emails a PDF invoice to each recipient over SMTP, reading every mail setting
' through GetConfig each time a message is sent. On load it sets the reference month, fills the
' route list, resolves the attachment folder into sCaminhoAnexo and removes any fatura.pdf left
' there. EnviarEmail builds and sends one message with one attachment, shows progress in lblInfo
' and, when the send fails, writes a line into sTratamentoErro at the index the caller gives. The
' chkZLC box switches the form between the grbzlc filter group and the group, route and reference
' filters.
Imports System.Net.Mail

Partial Public Class frmFaturaporEmail
    Inherits System.Windows.Forms.Form
    Public WithEvents opbGrupoB As System.Windows.Forms.RadioButton
    Public WithEvents cmdLocalizaReimpressao As System.Windows.Forms.Button
    Public WithEvents txtZona As System.Windows.Forms.TextBox
    Public WithEvents txtLivro As System.Windows.Forms.TextBox
    Public WithEvents txtConta As System.Windows.Forms.TextBox
    Public WithEvents lblZlc As System.Windows.Forms.Label
    Public WithEvents lsvRotas As System.Windows.Forms.ListView
    Public WithEvents dtpMesAno As System.Windows.Forms.DateTimePicker
    Private Sub frmFaturaporEmail_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Takes seven characters starting at position 4 of the current date text. With a
            ' dd/MM/yyyy culture that is the MM/yyyy part, so the picker opens on the current
            ' month.
            dtpMesAno.Text = Mid(Date.Now, 4, 7)
            grbzlc.Enabled = False
            chkref.Checked = True
            CarregaRotas()
            ' An empty setting falls back to the application folder. A non-empty one gets a
            ' trailing backslash, so file names such as fatura.pdf can be appended directly.
            sCaminhoAnexo = GetConfig("email.anexo", Nothing, Nothing, "")
            If (sCaminhoAnexo <> "") And (Strings.Right(sCaminhoAnexo, 1) <> "\") Then
                sCaminhoAnexo = sCaminhoAnexo & "\"
            ElseIf sCaminhoAnexo = "" Then
                sCaminhoAnexo = My.Application.Info.DirectoryPath & "\"
            End If
            ' Only warns. Loading goes on with the folder as it was set.
            If Not My.Computer.FileSystem.DirectoryExists(sCaminhoAnexo) Then
                MessageBox.Show("O caminho apontado na tabela Configurações não existe, verifique também se o caminho a ser apontado possui acesso.", "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
            pnlinformacao.Visible = False
            ' Dir$ returns an empty string when the file is absent. The delete sends the file to
            ' the recycle bin and may show shell dialogs. If the user cancels, nothing is thrown.
            If Dir$(sCaminhoAnexo & "fatura.pdf") <> "" Then
                My.Computer.FileSystem.DeleteFile(sCaminhoAnexo & "fatura.pdf", FileIO.UIOption.AllDialogs, FileIO.RecycleOption.SendToRecycleBin, FileIO.UICancelOption.DoNothing)
            End If
        Catch ex As Exception
            MessageBox.Show(String.Concat("Ocorreu o Erro: ", Err.Description, " - Rotina: frmFaturaporEmail_Load"), "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub cmdFechar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFechar.Click
        Me.Close()
    End Sub


    ''' <summary>
    ''' Sends one message to email1 with sNomeArquivo attached. If the SMTP host or the sender
    ''' address is not set, a message box appears and nothing is sent. Exceptions raised before the
    ''' Try, such as from an invalid address or a missing attachment file, reach the caller. Only
    ''' failures inside the send are caught and recorded.
    ''' </summary>
    Private Sub EnviarEmail(ByVal email1 As String, ByVal email_cc() As String, ByVal sNomeArquivo As String, Optional sNomeContribuinte As String = "", Optional sMesRef As String = "", Optional sIdentificacao As String = "", Optional iCount As Integer = 0)
        Dim smtp As String
        smtp = GetConfig("email.ServidorSMTP", Nothing, Nothing, "")
        If (Trim(smtp) = "") Then
            MsgBox("Endereço SMTP não configurado, deve-se criar a configuração com a propriedade email.endereco.smtp e tentar novamente.", MsgBoxStyle.Critical)
        Else
            Dim client As SmtpClient = New SmtpClient()
            Dim email As String
            email = GetConfig("email.Endereco", Nothing, Nothing, "")
            If (Trim(email) = "") Then
                MsgBox("Endereço de Email da Empresa não configurado, deve-se criar a configuração com a propriedade email.endereco.email e tentar novamente.", MsgBoxStyle.Critical)
            Else
                Dim assunto As String
                Dim corpoEmail As String = GetConfig("email.corpo.email", Nothing, Nothing, "")

                assunto = GetConfig("email.assunto", Nothing, Nothing, "") & sMesRef

                Dim corpoEmailcomplementar As String = GetConfig("email.corpo.email.complementar", Nothing, Nothing, "")

                ' The body is built here as HTML. It greets the taxpayer by name and gives the
                ' reference month, then the complementary setting text is appended. IsBodyHtml
                ' makes the br tags render as line breaks.
                corpoEmail = "Olá " & sNomeContribuinte & "<br>"
                corpoEmail = corpoEmail & "Segue a fatura de energia - Referente a " & sMesRef & "<br><br>"
                corpoEmail = corpoEmail & corpoEmailcomplementar
                'Montagem do Email
                Dim mail As New MailMessage
                client.Host = smtp
                ' Port, credentials and SSL are set only when email.autenticacao is "S".
                ' Otherwise the client keeps what its parameterless constructor gave it.
                If (GetConfig("email.autenticacao", Nothing, Nothing, "") = "S") Then
                    Dim id As String
                    Dim senha As String

                    id = GetConfig("email.Usuario", Nothing, Nothing, "")
                    senha = GetConfig("email.Senha", Nothing, Nothing, "")

                    client.UseDefaultCredentials = False
                    client.Credentials = New System.Net.NetworkCredential(id, senha)
                    ' The setting is converted to Integer. A non-numeric value throws
                    ' here, before the Try around the send. An empty setting keeps the default port.
                    Dim porta As String = GetConfig("porta.smtp.email", Nothing, Nothing, "")
                    If Trim(porta) <> "" Then
                        client.Port = CInt(porta)
                    End If
                    client.EnableSsl = True
                End If
                mail.From = New MailAddress(email)
                mail.IsBodyHtml = True
                mail.Subject = assunto
                mail.To.Add(New MailAddress(email1))
                mail.Body = corpoEmail
                ' Only the element at index 1 is added, as a blind copy. An array of length 0 or 1
                ' adds none, and elements after index 1 are not used.
                If email_cc.Length > 1 Then
                    mail.Bcc.Add(New MailAddress(email_cc(1)))
                End If

                ' Asks the server for a delivery notice when delivery succeeds.
                mail.DeliveryNotificationOptions = DeliveryNotificationOptions.OnSuccess
                mail.Attachments.Add(New System.Net.Mail.Attachment(sNomeArquivo))
                Try
                    lblInfo.Text = "Enviando... por gentileza aguarde o término da operação."
                    client.Send(mail)
                    ' Disposing the attachments closes the stream held open on sNomeArquivo. The
                    ' success and failure paths both do it before the message itself is disposed.
                    mail.Attachments.Dispose()
                    lblInfo.Text = "Email enviado com sucesso."
                Catch s As Exception
                    mail.Attachments.Dispose()
                    lblInfo.Text = "Falha ao enviar email."
                    lblerro.Text = "Erro ao enviar"

                    ' Records the failed recipient at position iCount of sTratamentoErro. An index
                    ' outside the array's bounds throws here, outside the Catch.
                    sTratamentoErro(iCount) = "Identificação: " & sIdentificacao & " - Email: " & email1 & " - Contribuinte: " & sNomeContribuinte
                End Try
                mail.Dispose()
            End If
            client.Dispose()
        End If
    End Sub
    ''' <summary>
    ''' Checking the box enables grbzlc and disables the group, route and reference boxes, and
    ''' unchecking reverses this. Only one filter set is editable at a time, and the form loads with
    ''' grbzlc disabled.
    ''' </summary>
    Private Sub chkZLC_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkZLC.CheckedChanged
        Try
            If chkZLC.Checked Then
                grbzlc.Enabled = True
                grbGrupo.Enabled = False
                grbRota.Enabled = False
                grbRef.Enabled = False
            Else
                grbzlc.Enabled = False
                grbGrupo.Enabled = True
                grbRota.Enabled = True
                grbRef.Enabled = True
            End If
        Catch ex As Exception
            MessageBox.Show(String.Concat("Ocorreu o Erro: ", Err.Description, " - Rotina: chkZLC_CheckedChanged"), "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Fills the list view through sCarregaListView.
    ''' </summary>
    Private Sub cmdLocalizar_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLocalizar.Click
        sCarregaListView()
    End Sub
End Class
