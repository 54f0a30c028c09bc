' Lets the user choose how outgoing e-mail authenticates: an SMTP server with a password, or an
' access token obtained through AuthHelper. Settings are read with GetConfig and written with
' SetConfig. Load fills the controls from stored settings and selects the stored mode in the
' combo. The combo's selection handler shows or collapses the rows for that mode and records the
' mode in typeAuth. Save, reauthorize and test all branch on typeAuth, and the reauthorize link
' fills the in-memory token that save writes and the test send can use. No setting is written
' until Salvar is clicked.
Imports System.Net.Mail
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports dalmera.BLL

Imports System.Threading.Tasks

Public Class frmConfiguracaoEmail
    ''' <summary>
    ''' Access token held in memory. It is loaded from email.Token, replaced by the reauthorize
    ''' link, and written back only by Salvar, and only when the mode is MFA.
    ''' </summary>
    Private token As String = ""
    ''' <summary>
    ''' Mode code, either "MFA" or "SMTP", taken from the selected combo item. It stays empty until
    ''' an item is selected, and saving in that state stores an empty mode and blanks the fields of
    ''' both modes.
    ''' </summary>
    Private typeAuth As String = ""

    Private Sub frmConfiguracaoEmail_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Builds the two combo items from a literal query. The third column holds the mode codes
        ' that the selection handler compares Text1 against.
        PreencheCombo_clsItem(cmbServidorEmail, "SELECT 1 AS `Codigo`, 'Microsoft 365 (Autentificação Moderna)' AS `Descricao`, 'MFA' AS `Apoio` " & "UNION SELECT 2 AS `Codigo`, 'Servidor SMTP (Autentificacao Básica)' AS `Descricao`, 'SMTP' AS `Apoio`;")

        ' Picks the item for the stored mode, using SMTP when nothing is stored. typeAuth and the
        ' row layout are set only by the selection handler, so they follow whatever item this
        ' leaves selected.
        cmbServidorEmail.FindItemText1(GetConfig("email.Autentificacao", "SMTP"), "", "")

        txtServidorSMTP.Text = GetConfig("email.ServidorSMTP")
        txtPorta.Text = GetConfig("email.PortaSMTP", "")
        chkSSL.Checked = GetConfig("email.SSL", False)

        txtEmailRemetente.Text = GetConfig("email.Endereco", "")
        txtSenha.Text = GetConfig("email.Senha", "")
        txtEmailTeste.Text = GetConfig("email.Teste", "")

        chkUsuario.Checked = GetConfig("email.UsarUsuarioAutentificacao", False)
        ' The stored user is shown only when the checkbox was saved as checked. Otherwise the box
        ' starts empty, matching the sender-address fallback used on save and on the test send.
        txtUsuario.Text = If(chkUsuario.Checked, GetConfig("email.Usuario"), "")

        token = GetConfig("email.Token", "")
        ' This status text also acts as state: the test send compares the exact string to decide
        ' whether MFA has a token. The wording here, in the reauthorize handler and in that check
        ' must stay identical.
        lblToken.Text = If(token = "", "Token não validado!", "Token validado!")
        pbxToken.Image = If(token = "", My.Resources.cancel, My.Resources.ok_min)
    End Sub
    Private Function EmailValido(ByVal email As String) As Boolean
        Try
            Dim addr As New MailAddress(email)
            Return (addr.Address = email)
        Catch
            Return False
        End Try
    End Function
    Private Sub cmbServidorEmail_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbServidorEmail.SelectedIndexChanged
        ' No selection, or an item that is not a clsItemData, leaves the layout and typeAuth
        ' unchanged.
        If cmbServidorEmail.SelectedIndex < 0 Then Exit Sub
        Dim itemText As clsItemData = TryCast(cmbServidorEmail.SelectedItem, clsItemData)
        If itemText Is Nothing Then Exit Sub
        Dim Value As String = itemText.Text1

        ' MFA shows row 2 and collapses rows 3 to 5, 8 and 9, and SMTP does the reverse. A row is
        ' hidden by making it Absolute with height 0 and shown by AutoSize, which ignores the
        ' stored height.
        tlpPrincipal.RowStyles(2).SizeType = If(Value = "MFA", SizeType.AutoSize, SizeType.Absolute)
        tlpPrincipal.RowStyles(3).SizeType = If(Value = "MFA", SizeType.Absolute, SizeType.AutoSize)
        tlpPrincipal.RowStyles(4).SizeType = If(Value = "MFA", SizeType.Absolute, SizeType.AutoSize)
        tlpPrincipal.RowStyles(5).SizeType = If(Value = "MFA", SizeType.Absolute, SizeType.AutoSize)

        tlpPrincipal.RowStyles(8).SizeType = If(Value = "MFA", SizeType.Absolute, SizeType.AutoSize)
        tlpPrincipal.RowStyles(9).SizeType = If(Value = "MFA", SizeType.Absolute, SizeType.AutoSize)

        ' Visible rows keep their height and hidden rows are forced to 0, so combined with the
        ' Absolute style above a hidden row takes no space.
        tlpPrincipal.RowStyles(2).Height = If(Value = "MFA", tlpPrincipal.RowStyles(2).Height, 0)
        tlpPrincipal.RowStyles(3).Height = If(Value = "MFA", 0, tlpPrincipal.RowStyles(3).Height)
        tlpPrincipal.RowStyles(4).Height = If(Value = "MFA", 0, tlpPrincipal.RowStyles(4).Height)
        tlpPrincipal.RowStyles(5).Height = If(Value = "MFA", 0, tlpPrincipal.RowStyles(5).Height)

        tlpPrincipal.RowStyles(8).Height = If(Value = "MFA", 0, tlpPrincipal.RowStyles(5).Height)
        tlpPrincipal.RowStyles(9).Height = If(Value = "MFA", 0, tlpPrincipal.RowStyles(5).Height)

        ' Token controls belong to MFA, and server, port, SSL and password controls belong to
        ' SMTP. Any other code hides both groups.
        pbxToken.Visible = (Value = "MFA")
        lblToken.Visible = (Value = "MFA")
        lblReautorizar.Visible = (Value = "MFA")

        lblServidorSMTP.Visible = (Value = "SMTP")
        lblPorta.Visible = (Value = "SMTP")
        txtServidorSMTP.Visible = (Value = "SMTP")
        txtPorta.Visible = (Value = "SMTP")
        chkSSL.Visible = (Value = "SMTP")
        lblSenha.Visible = (Value = "SMTP")
        txtSenha.Visible = (Value = "SMTP")

        typeAuth = Value
    End Sub

    ''' <summary>
    ''' Saving leaves the form open, and no field is validated here; only Cancelar closes the form.
    ''' </summary>
    Private Sub btnSalvar_Click(sender As Object, e As EventArgs) Handles btnSalvar.Click
        ' Every setting is written on each save. Fields that do not belong to the current mode are
        ' written as empty or False, so switching mode and saving clears the other mode's stored
        ' values.
        SetConfig("email.Autentificacao", "String", typeAuth, "SMTP", "Tipo da Autentificação do Servidor de E-mail.")

        SetConfig("email.Token", "String", If(typeAuth = "MFA", token, ""), "", "Token de autentificação e-mail MFA")

        SetConfig("email.ServidorSMTP", "String", If(typeAuth = "SMTP", txtServidorSMTP.Text.Trim, ""), "br78.hostgator.com.br", "Servidor SMTP.")
        SetConfig("email.PortaSMTP", "String", If(typeAuth = "SMTP", txtPorta.Text, ""), "26", "Porta SMTP.")
        SetConfig("email.SSL", "Boolean", If(typeAuth = "SMTP", chkSSL.Checked, False), "False", "Usa protocolo SSL para Autentificação.")

        SetConfig("email.Endereco", "String", txtEmailRemetente.Text, "enviafatura@empresa.example", "E-mail para envio de faturas.")

        SetConfig("email.UsarUsuarioAutentificacao", "Boolean", If(typeAuth = "SMTP", chkUsuario.Checked, False), "False", "Usa um usuario para autentificação.")
        ' Unlike the neighbouring fields, this one is not gated by mode. With the checkbox off,
        ' the sender address is stored as the user, the same fallback the SMTP test send uses.
        SetConfig("email.Usuario", "String", If(chkUsuario.Checked, txtUsuario.Text, txtEmailRemetente.Text), "enviafatura@empresa.example", "Usuário para autentificação.")
        SetConfig("email.Senha", "String", If(typeAuth = "SMTP", txtSenha.Text, ""), "SENHA_PADRAO", "Senha do e-mail para envio de faturas.")


        SetConfig("email.Teste", "String", txtEmailTeste.Text, "teste@usuario.example", "E-mail para envio de e-mail de teste.")
    End Sub

    Private Sub btnCancelar_Click(sender As Object, e As EventArgs) Handles btnCancelar.Click
        Me.Close()
    End Sub

    Private Sub chkUsuario_CheckedChanged(sender As Object, e As EventArgs) Handles chkUsuario.CheckedChanged
        ' sender is typed Object, so .Checked is resolved by late binding at run time.
        txtUsuario.Enabled = sender.Checked
    End Sub

    Private Async Sub lblReautorizar_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lblReautorizar.LinkClicked
        ' The sender must be non-empty and a valid address before the token request, because the
        ' request is made for that address.
        Dim emailRemetente = txtEmailRemetente.Text.Trim

        If emailRemetente = "" Then
            MessageBox.Show("É necessário preencher o campo E-mail Remetente antes de autorizar o acesso!", "Atenção", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            txtEmailRemetente.Focus()
            Exit Sub
        End If

        If Not EmailValido(emailRemetente) Then
            MessageBox.Show("É necessário preencher o campo E-mail Remetente com um e-mail válido antes de autorizar o acesso!", "Atenção", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            txtEmailRemetente.Focus()
            Exit Sub
        End If

        Try
            Dim result = Await AuthHelper.ObterAccessTokenAsync(emailRemetente)
            ' The box is overwritten with the address the token was actually issued for, which can
            ' differ from what was typed.
            txtEmailRemetente.Text = result.EmailUsado
            token = result.AccessToken
            MessageBox.Show("Autentificação concluída com sucesso!", "Concluído", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As Exception
            ' A failed attempt clears any earlier token, so the form then reports "not validated"
            ' even if a stored token had been loaded.
            token = ""
            MessageBox.Show("Erro ao autenticar e-mail: " & ex.Message, "Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        ' The status is refreshed after both outcomes. A new token stays only in memory until
        ' Salvar writes it.
        lblToken.Text = If(token = "", "Token não validado!", "Token validado!")
        pbxToken.Image = If(token = "", My.Resources.cancel, My.Resources.ok_min)
    End Sub

    Private Async Sub lblEnviarTeste_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lblEnviarTeste.LinkClicked
        Try
            Dim emailRemetente = txtEmailRemetente.Text.Trim
            Dim emailTeste = txtEmailTeste.Text.Trim
            Dim usuario = txtUsuario.Text.Trim

            ' Checks run in a fixed order: empty fields first, then address format, then user,
            ' then token. Each failure focuses the offending control and stops at that point.
            If emailRemetente = "" Then
                MessageBox.Show("É necessário preencher o campo E-mail Remetente antes de enviar e-mail de teste!", "Atenção", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                txtEmailRemetente.Focus()
                Exit Sub
            End If
            If emailTeste = "" Then
                MessageBox.Show("É necessário preencher o campo E-mail Teste antes de enviar e-mail de teste!", "Atenção", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                txtEmailTeste.Focus()
                Exit Sub
            End If

            If Not EmailValido(emailRemetente) Then
                MessageBox.Show("É necessário preencher o campo E-mail Remente com um e-mail válido antes de enviar e-mail de teste!", "Atenção", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                txtEmailRemetente.Focus()
                Exit Sub
            End If

            If Not EmailValido(emailTeste) Then
                MessageBox.Show("É necessário preencher o campo E-mail Teste com um e-mail válido antes de enviar e-mail de teste!", "Atenção", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                txtEmailTeste.Focus()
                Exit Sub
            End If

            ' The user is required only when the checkbox is on; otherwise the sender address
            ' serves as the user.
            If chkUsuario.Checked And usuario = "" Then
                MessageBox.Show("É necessário preencher o campo Usuário!", "Atenção", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                txtUsuario.Focus()
                Exit Sub
            End If

            ' MFA readiness is read from the status label text, not from token, so sending is
            ' blocked only while the label shows the not-validated string.
            If typeAuth = "MFA" And lblToken.Text = "Token não validado!" Then
                MessageBox.Show("É necessário autentiicar o e-mail antes de enviar e-mail de teste")
                lblReautorizar.Focus()
                Exit Sub
            End If

            Dim Assunto = "[WELDAVIK] Teste de envio de e-mail"
            Dim MensagemPlainText = "Este é um teste de envio de e-mail."
            Dim MensagemHtml = "<h3>Este é um <b>teste</b> de envio de e-mail.</h3>"

            Dim result = False

            If typeAuth = "SMTP" Then
                ' CInt throws on an empty or non-numeric port. The outer Catch turns that into the
                ' error message box.
                Dim envio = New EnvioEmail(txtServidorSMTP.Text, CInt(txtPorta.Text), emailRemetente, If(chkUsuario.Checked, usuario, emailRemetente), txtSenha.Text, EnvioEmail.AuthType.SmtpSenha)

                result = Await envio.EnviarAsync(emailTeste, Assunto, chkSSL.Checked, MensagemPlainText, MensagemHtml)
            ElseIf typeAuth = "MFA" Then
                ' Yes fetches a fresh token from AuthHelper and ignores the form's token. No sends
                ' with the in-memory token from load or from reauthorize.
                If MessageBox.Show("Deseja testar o envio com token automático?", "Atenção", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                    Dim tokenAutomatico = Await AuthHelper.ObterAccessTokenAutomaticoAsync()
                    ' The delegate provider puts the bearer token on each request this Graph
                    ' client makes.
                    Dim services = New Microsoft.Graph.GraphServiceClient(New Microsoft.Graph.DelegateAuthenticationProvider(Function(request)
                                                                                                                           request.Headers.Authorization = New System.Net.Http.Headers.AuthenticationHeaderValue("Bearer", tokenAutomatico)
                                                                                                                           Return System.Threading.Tasks.Task.CompletedTask
                                                                                                                       End Function))


                    Dim envio = New EnvioEmail(services, emailRemetente)

                    result = Await envio.EnviarAsync(emailTeste.Trim, Assunto, chkSSL.Checked, MensagemPlainText, MensagemHtml)
                Else


                    Dim services = New Microsoft.Graph.GraphServiceClient(New Microsoft.Graph.DelegateAuthenticationProvider(Function(request)
                                                                                                                           request.Headers.Authorization = New System.Net.Http.Headers.AuthenticationHeaderValue("Bearer", token)
                                                                                                                           Return System.Threading.Tasks.Task.CompletedTask
                                                                                                                       End Function))


                    Dim envio = New EnvioEmail(services, emailRemetente)

                    result = Await envio.EnviarAsync(emailTeste, Assunto, chkSSL.Checked, MensagemPlainText, MensagemHtml)


                End If
            End If
            ' result becomes True only when EnviarAsync reports success. It stays False when
            ' typeAuth matched neither mode, so an empty mode ends in the failure message.
            If result Then
                MessageBox.Show("E-mail enviado com sucesso!", "Sucesso", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                MessageBox.Show("Falha ao enviar o e-mail.", "Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Catch ex As Exception
            MessageBox.Show("Erro ao enviar e-mail de teste: " & ex.Message, "Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class
