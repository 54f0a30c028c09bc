' Sends one grid row's invoice by e-mail to each address in a semicolon-separated list, choosing
' SMTP or a Graph client from the "email.Autentificacao" setting. Each outcome is logged through
' InsereRegistroEmail. When only pending sends are requested, addresses already recorded as sent
' for that invoice and identifier are skipped. After the loop, the attachment file is sent to the
' recycle bin. DadosEmail is a plain string holder for template placeholders and two colours.
Partial Public Class frmEnvioFaturaEmail_v2
    Inherits System.Windows.Forms.Form

    Private Async Sub EnviarEmail(linhaGrid As DataGridViewRow, email_envio As String, caminho_anexo As String, Optional apenas_pendentes As DialogResult = System.Windows.Forms.DialogResult.No)

        'verifica se envia e-mail para mais de um destinatario
        Dim email_envio_array As Object = email_envio.Split(";")
        ' The list is rebuilt on every iteration, so after the loop it holds only caminho_anexo.
        ' If no address gets that far, it stays empty and nothing is deleted.
        Dim lista_anexos As New List(Of String)

        For Each email_item As String In email_envio_array

            Try

                If email_item = "" Then
                    Continue For
                End If

                If apenas_pendentes = System.Windows.Forms.DialogResult.Yes Then
                    ' Backslashes and single quotes are escaped before being concatenated. The
                    ' identifier match joins zona, livro and conta with two spaces, so zona 1,
                    ' livro 2, conta 345 must appear in the grid as "1  2  345".
                    Dim resultado_pesquisa_existente = GetValorTabela("", "", "", "", "", "SELECT IFNULL(`envioemail`, 0) FROM `envio_email_faturas` WHERE `email` = '" & email_item.Replace("\", "\\").Replace("'", "''") & "' AND `numnf` = '" & linhaGrid.Cells("Fatura").Value.ToString.Replace("\", "\\").Replace("'", "''") & "' AND CONCAT(`zona`, '  ', `livro`, '  ', `conta`) = '" & linhaGrid.Cells("Identificador").Value.ToString.Replace("\", "\\").Replace("'", "''") & "' AND `envioemail` = true")
                    ' Only the exact result "1" counts as already sent; any other value sends
                    ' again.
                    If resultado_pesquisa_existente = "1" Then
                        Continue For
                    End If
                End If

                Dim usarBatch = GetConfig("email.Autentificacao")
                Dim emailRemetente = GetConfig("email.Endereco")
                ' With the test box checked, every listed address is redirected to the test
                ' address, and that address is what gets logged.
                Dim emailDestinatario = If(chkEmailTeste.Checked, GetConfig("email.Teste"), email_item)
                Dim senha = GetConfig("email.Senha")
                Dim servidor = GetConfig("email.ServidorSMTP")
                Dim porta = GetConfig("email.PortaSMTP")
                Dim ssl = GetConfig("email.SSL", False)
                Dim tokenConfig = GetConfig("email.Token")


                ' When this is false, the SMTP login falls back to the sender address.
                Dim usarUsuarioAutentificacao = GetConfig("email.UsarUsuarioAutentificacao", False)
                Dim usuarioAutentificacao = GetConfig("email.Usuario")

                Dim assunto As String = $"Fatura de Energia {gstrEmpresa_Sigla} - REF. {linhaGrid.Cells("Mês/Ano").Value}"
                Dim assinatura As String = ""
                Dim corpo As String = RetornaCorpoEmail3(linhaGrid)

                lista_anexos = New List(Of String)
                lista_anexos.Add(caminho_anexo)

                Dim sucessoEnvio As Boolean = False


                ' A value other than "SMTP" or "MFA" attempts nothing and leaves sucessoEnvio
                ' False, so the row is logged as a failed send.
                Select Case usarBatch
                    Case "SMTP"
                        Dim envioEmail As New EnvioEmail(servidor, porta, emailRemetente,
                                                    If(usarUsuarioAutentificacao, usuarioAutentificacao, emailRemetente),
                                                    senha, EnvioEmail.AuthType.SmtpSenha)
                        sucessoEnvio = Await envioEmail.EnviarAsync(emailDestinatario.Trim(),
                                                                assunto,
                                                                ssl,
                                                                assinatura,
                                                                corpo, lista_anexos)
                    Case "MFA"
                        ' A token is fetched again for every address in the list.
                        Dim accessToken = Await AuthHelper.ObterAccessTokenAutomaticoAsync()
                        Dim graphClient = New Microsoft.Graph.GraphServiceClient(
                                                                        New Microsoft.Graph.DelegateAuthenticationProvider(
                                                                            Function(requestMessage)
                                                                                ' Every Graph request carries the token captured for
                                                                                ' this iteration as a Bearer header.
                                                                                requestMessage.Headers.Authorization = New System.Net.Http.Headers.AuthenticationHeaderValue("Bearer", accessToken)
                                                                                Return Task.CompletedTask
                                                                            End Function), Nothing)


                        Dim envioEmail As New EnvioEmail(graphClient, emailRemetente)
                        sucessoEnvio = Await envioEmail.EnviarAsync(emailDestinatario.Trim(),
                                                            assunto,
                                                            ssl,
                                                            assinatura,
                                                            corpo, lista_anexos)
                End Select

                If sucessoEnvio Then
                    InsereRegistroEmail(linhaGrid, emailDestinatario, True)
                Else
                    InsereRegistroEmail(linhaGrid, emailDestinatario, False)
                End If

            Catch ex As Exception
                ' Exceptions are logged against the original list entry, even in test mode, and
                ' the loop moves on to the next address.
                InsereRegistroEmail(linhaGrid, email_item, False)
            End Try
        Next

        If lista_anexos IsNot Nothing Then

            For Each anexo_nome As String In lista_anexos
                ' Dir returns an empty string for a missing file, so only existing files are
                ' deleted. AllDialogs may show UI, and DoNothing keeps a user cancel from
                ' throwing.
                If Dir(anexo_nome) <> "" Then
                    My.Computer.FileSystem.DeleteFile(anexo_nome, Microsoft.VisualBasic.FileIO.UIOption.AllDialogs, Microsoft.VisualBasic.FileIO.RecycleOption.SendToRecycleBin, Microsoft.VisualBasic.FileIO.UICancelOption.DoNothing)
                End If
            Next

        End If

    End Sub

End Class

''' <summary>
''' Has no logic of its own; every value, the colours included, is stored as a string.
''' </summary>
Public Class DadosEmail

    ' Propriedades para armazenar os valores mapeados
    Public Property logo As String                  ' <%=logo%>
    Public Property nome As String                  ' <%=nome%>
    Public Property identificador As String         ' <%=identificador%>
    Public Property numero_da_uc As String          ' <%=numero_da_uc%>
    Public Property vencimento As String            ' <%=vencimento%>
    Public Property debito_em_conta As String       ' <%=debito_em_conta%>
    Public Property valor As String                 ' <%=valor%>
    Public Property pix As String                   ' <%=pix%>
    Public Property pix1 As String                  ' <%=pix1%>
    Public Property linha As String                 ' <%=linha%>
    Public Property empresa As String               ' <%=empresa%>
    Public Property endereco As String              ' <%=endereco%> (Espaço)

    ' Novas propriedades para cores
    Public Property corClara As String               ' Cor clara para o fundo
    Public Property corEscura As String              ' Cor escura para o texto ou outros
End Class
