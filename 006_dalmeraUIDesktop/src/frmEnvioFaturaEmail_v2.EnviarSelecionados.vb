' Sends invoice e-mails for the rows the user ticks in dgvFaturas. btnEnviarSelecionados_Click
' gathers the ticked rows and opens a progress dialog that runs EnviarFaturasSelecionadas. That
' method looks up each consumer's address and passes the row to EnviaEmail. RetornaCorpoEmail3
' builds an HTML body from one row, from settings in the configuracoes_envio_email table, and from
' a hashed payment link. InsereRegistroEmail writes one log row per attempt and adds failures to
' dt_nao_enviados. That table is shared state: LimparNaoEnviados resets it at the start of each
' batch, and frmEnvioFaturaEmailLog shows it afterwards.
Imports System.Text
Imports dalmera.BLL
Imports dalmera.BLL.Repositorio
Imports dalmera.ENTIDADE

Partial Public Class frmEnvioFaturaEmail_v2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Read once from the application settings when the class is first used; Criptografar turns it
    ''' into the AES key, so its UTF-8 byte count must be a valid AES key size.
    ''' </summary>
    Private Shared ReadOnly CHAVE As String = System.Configuration.ConfigurationManager.AppSettings("email.criptografia.chave")
    ''' <summary>
    ''' Fixed initialization vector for Criptografar; its UTF-8 encoding must be exactly 16 bytes or
    ''' setting aes.IV throws.
    ''' </summary>
    Private Const IV As String = "IV-PLACEHOLDER00"

    ''' <summary>
    ''' Builds the HTML as a template with {name} placeholders, then fills them with values from the
    ''' grid row and settings. It also adds a payment link that carries a Base64 JSON payload and a
    ''' SHA-256 hash. The row must have the cells Consumidor, Identificador, NumeroUC, Vencimento,
    ''' Valor, pix, linhadigitavel and debito_em_conta, or the lookups fail.
    ''' </summary>
    Private Function RetornaCorpoEmail3(linhaGrid As DataGridViewRow) As String

        Dim builder As New StringBuilder()
        Dim corpoEmail As String = ""

        builder.AppendLine("<!DOCTYPE html>")
        builder.AppendLine("<html>")
        builder.AppendLine("<body style='margin:0;padding:20px;background:#ececec;font-family:Segoe UI,Arial,sans-serif;'>")

        builder.AppendLine("<table width='100%' cellpadding='0' cellspacing='0' border='0'>")
        builder.AppendLine("<tr>")
        builder.AppendLine("<td align='center'>")

        ' ================= CONTAINER =================
        builder.AppendLine("<table width='520' cellpadding='0' cellspacing='0' border='0' style='background:#ffffff;'>")

        ' ================= HEADER =================
        builder.AppendLine("<tr>")
        ' {cor_clara} appears in the header, greeting, amount, button and footer, so a single
        ' setting recolours all of them in the replacement step below.
        builder.AppendLine("<td align='center' bgcolor='{cor_clara}' style='padding:25px;'>")
        builder.AppendLine("<img src='{url_logo}' width='190' style='display:block;border:0;'>")
        builder.AppendLine("</td>")
        builder.AppendLine("</tr>")

        ' ================= CONTEÚDO =================
        builder.AppendLine("<tr>")
        builder.AppendLine("<td style='padding:30px;'>")

        builder.AppendLine("<div style='font-size:28px;font-weight:bold;color:{cor_clara};margin-bottom:8px;'>")
        builder.AppendLine("Olá, {consumidor}.")
        builder.AppendLine("</div>")

        builder.AppendLine("<div style='font-size:14px;color:#666666;margin-bottom:25px;'>")
        builder.AppendLine("Sua fatura digital chegou.")
        builder.AppendLine("</div>")

        ' CAMPOS VERTICAIS
        builder.AppendLine("<table width='100%' cellpadding='0' cellspacing='0' border='0' style='border:1px solid #ececec;'>")

        builder.AppendLine("<tr>")
        builder.AppendLine("<td style='padding:15px;'>")
        builder.AppendLine("<div style='font-size:11px;color:#999999;'>IDENTIFICADOR</div>")
        builder.AppendLine("<div style='font-size:18px;color:#222222;font-weight:600;'>{zlc}</div>")
        builder.AppendLine("</td>")
        builder.AppendLine("</tr>")

        builder.AppendLine("<tr><td style='border-top:1px solid #ececec;'></td></tr>")

        builder.AppendLine("<tr>")
        builder.AppendLine("<td style='padding:15px;'>")
        builder.AppendLine("<div style='font-size:11px;color:#999999;'>NÚMERO DA UC</div>")
        builder.AppendLine("<div style='font-size:18px;color:#222222;font-weight:600;'>{numero_da_uc}</div>")
        builder.AppendLine("</td>")
        builder.AppendLine("</tr>")

        builder.AppendLine("<tr><td style='border-top:1px solid #ececec;'></td></tr>")

        builder.AppendLine("<tr>")
        builder.AppendLine("<td style='padding:15px;'>")
        builder.AppendLine("<div style='font-size:11px;color:#999999;'>VENCIMENTO</div>")
        builder.AppendLine("<div style='font-size:18px;color:#222222;font-weight:600;'>{vencimento}</div>")
        builder.AppendLine("</td>")
        builder.AppendLine("</tr>")

        builder.AppendLine("<tr><td style='border-top:1px solid #ececec;'></td></tr>")

        builder.AppendLine("<tr>")
        builder.AppendLine("<td style='padding:15px;'>")
        builder.AppendLine("<div style='font-size:11px;color:#999999;'>VALOR DA FATURA</div>")
        builder.AppendLine("<div style='font-size:28px;color:{cor_clara};font-weight:bold;'>{valor_fatura}</div>")
        builder.AppendLine("</td>")
        builder.AppendLine("</tr>")

        builder.AppendLine("</table>")

        ' ATENÇÃO
        builder.AppendLine("<div style='margin-top:25px;margin-bottom:25px;font-size:13px;color:#555555;'>")
        builder.AppendLine("<strong>Importante:</strong> {mensagem}")
        builder.AppendLine("</div>")

        ' BOTÃO
        If (Not Convert.ToBoolean(linhaGrid.Cells("debito_em_conta").Value)) Then
            ' The payment button is rendered only when debito_em_conta converts to False; a DBNull
            ' value would make Convert.ToBoolean throw here.
            builder.AppendLine("<table width='100%' cellpadding='0' cellspacing='0' border='0'>")
            builder.AppendLine("<tr>")
            builder.AppendLine("<td align='center'>")
            builder.AppendLine("<a href='{url_pix}' target='_blank' ")
            builder.AppendLine("style='background:{cor_clara};")
            builder.AppendLine("color:#ffffff;")
            builder.AppendLine("text-decoration:none;")
            builder.AppendLine("font-size:12px;")
            builder.AppendLine("font-weight:bold;")
            builder.AppendLine("padding:14px 30px;")
            builder.AppendLine("display:inline-block;'>")
            builder.AppendLine("PAGAR FATURA")
            builder.AppendLine("</a>")
            builder.AppendLine("</td>")
            builder.AppendLine("</tr>")
            builder.AppendLine("</table>")
        End If

        builder.AppendLine("</td>")
        builder.AppendLine("</tr>")

        ' RODAPÉ
        builder.AppendLine("<tr>")
        builder.AppendLine("<td bgcolor='{cor_clara}' style='padding:18px;color:#ffffff;font-size:12px;line-height:20px;'>")
        builder.AppendLine("Por favor, pedimos para que não responda esse e-mail, pois se trata de uma mensagem automática.<br><br>")
        builder.AppendLine("Para esclarecimento de dúvidas ou atendimento ligue {telefone_empresa} ou em caso de emergências ligue para {emergencia_empresa}.")
        builder.AppendLine("</td>")
        builder.AppendLine("</tr>")

        builder.AppendLine("<tr>")
        builder.AppendLine("<td bgcolor='{cor_escura}' align='center' style='padding:18px;color:#ffffff;font-size:12px;line-height:20px;'>")
        builder.AppendLine("{nome_empresa} - {sigla_empresa} - {cnpj_empresa}.<br>")
        builder.AppendLine("{endereco_empresa}.")
        builder.AppendLine("</td>")
        builder.AppendLine("</tr>")

        builder.AppendLine("</table>")

        builder.AppendLine("</td>")
        builder.AppendLine("</tr>")

        builder.AppendLine("</table>")
        builder.AppendLine("</body>")
        builder.AppendLine("</html>")

        corpoEmail = builder.ToString()

        Dim msgAtencao As Object
        ' The pay-by-date text itself holds the {vencimento_texto} placeholder, so it is filled
        ' only after {mensagem} has been substituted.
        If (Not Convert.ToBoolean(linhaGrid.Cells("debito_em_conta").Value)) Then
            msgAtencao = "Não esqueça de fazer o pagamento da sua fatura até a data de vencimento que é dia <strong>{vencimento_texto}</strong>."
        Else
            msgAtencao = "Sua fatura está cadastrada para pagamento em débito automático. Certifique-se de manter saldo necessário para garantir a efetivação do pagamento na data de vencimento"
        End If

        corpoEmail = corpoEmail.Replace("{consumidor}",
                                    linhaGrid.Cells("Consumidor").Value.ToString())

        ' Double spaces in the identifier become dots, so a value such as "01  002  0003" is shown
        ' as "01.002.0003".
        corpoEmail = corpoEmail.Replace("{zlc}",
                                    linhaGrid.Cells("Identificador").Value.ToString().Replace("  ", "."))

        corpoEmail = corpoEmail.Replace("{numero_da_uc}",
                                    linhaGrid.Cells("NumeroUC").Value.ToString())

        corpoEmail = corpoEmail.Replace("{vencimento}",
                                    linhaGrid.Cells("Vencimento").Value.ToString())

        corpoEmail = corpoEmail.Replace("{valor_fatura}",
                                    linhaGrid.Cells("Valor").Value.ToString())
        ' Order matters: {mensagem} must be replaced before {vencimento_texto}, or the placeholder
        ' inserted by the message would stay in the final HTML. {vencimento} does not clash with
        ' {vencimento_texto}, because the closing brace differs.
        corpoEmail = corpoEmail.Replace("{mensagem}", CStr(msgAtencao))
        corpoEmail = corpoEmail.Replace("{vencimento_texto}", MontaTextoVencimento(linhaGrid.Cells("Vencimento").Value.ToString()))
        ' Every setting goes through GetConfigEmail, so each row triggers a fresh lookup for each
        ' key. A missing parameter falls back to an empty string, leaving that spot blank.
        corpoEmail = corpoEmail.Replace("{cor_clara}", GetConfigEmail("corpo.email.cor.clara.hexa"))
        corpoEmail = corpoEmail.Replace("{cor_escura}", GetConfigEmail("corpo.email.cor.escura"))
        corpoEmail = corpoEmail.Replace("{url_logo}", GetConfigEmail("url.logo.cabecalho"))
        corpoEmail = corpoEmail.Replace("{nome_empresa}", GetConfigEmail("corpo.email.nome.empresa"))
        corpoEmail = corpoEmail.Replace("{sigla_empresa}", GetConfigEmail("corpo.email.sigla.empresa"))
        corpoEmail = corpoEmail.Replace("{cnpj_empresa}", GetConfigEmail("corpo.email.cnpj.empresa"))
        corpoEmail = corpoEmail.Replace("{endereco_empresa}", GetConfigEmail("corpo.email.endereco.empresa"))
        corpoEmail = corpoEmail.Replace("{telefone_empresa}", GetConfigEmail("corpo.email.telefone.empresa"))
        corpoEmail = corpoEmail.Replace("{emergencia_empresa}", GetConfigEmail("corpo.email.emergencia.empresa"))

        ' Payload for the payment link. pix1 inserts the zero-width-space entity after "pix" and
        ' after each dot, which lets a long code wrap in HTML; pix keeps the raw code.
        Dim objeto As New DadosEmail() With {
        .logo = GetConfigEmail("url.logo.cabecalho"),
        .nome = linhaGrid.Cells("Consumidor").Value.ToString(),
        .identificador = linhaGrid.Cells("Identificador").Value.ToString().Replace("  ", "."),
        .numero_da_uc = linhaGrid.Cells("NumeroUC").Value.ToString(),
        .vencimento = linhaGrid.Cells("Vencimento").Value.ToString(),
        .valor = linhaGrid.Cells("Valor").Value.ToString(),
        .pix = linhaGrid.Cells("pix").Value.ToString(),
        .pix1 = linhaGrid.Cells("pix").Value.ToString().Replace("pix", "pix&#8203;").Replace(".", ".&#8203;"),
        .linha = linhaGrid.Cells("linhadigitavel").Value.ToString(),
        .empresa = $" {GetConfigEmail("corpo.email.nome.empresa")} - {GetConfigEmail("corpo.email.sigla.empresa")} - {GetConfigEmail("corpo.email.cnpj.empresa")}.",
        .endereco = $" {GetConfigEmail("corpo.email.endereco.empresa")}.",
        .corClara = GetConfigEmail("corpo.email.cor.clara.hexa"),
        .corEscura = GetConfigEmail("corpo.email.cor.escura")
    }

        ' -> transforma em JSON
        Dim json As String = Newtonsoft.Json.JsonConvert.SerializeObject(objeto)

        ' -> codificar o JSON em Base64
        Dim jsonBase64 As String = Convert.ToBase64String(Encoding.UTF8.GetBytes(json))

        ' -> gerar SHA256(json + chave)
        Dim chaveHash As String = System.Configuration.ConfigurationManager.AppSettings("email.pixcopiacola.chave.hash")
        ' The hash covers the JSON text plus the configured key, not the Base64 form. Whoever
        ' checks it must decode d back to the same JSON and append the same key. Base64 may
        ' contain +, / and =, so it is escaped before going into the query string.
        Dim hash As String = GerarSHA256(json & chaveHash)

        ' -> montar URL
        Dim url As String = "https://pagamento.example/pixcopiacola.html?d=" & Uri.EscapeDataString(jsonBase64) & "&h=" & hash

        ' Computed and substituted for every row. When the button block was skipped there is no
        ' {url_pix} left, and the Replace does nothing.
        corpoEmail = corpoEmail.Replace("{url_pix}", url)

        Return corpoEmail

    End Function

    ''' <summary>
    ''' Expects a day/month/... string. For example, "15/03/2024" splits into "15", "03" and "2024",
    ''' and month 3 maps to index 2, giving "15 de março".
    ''' </summary>
    Private Function MontaTextoVencimento(data As String) As String
        Dim parts() As String = data.Split("/"c)
        Dim months() As String = {"janeiro", "fevereiro", "março", "abril", "maio", "junho", "julho", "agosto", "setembro", "outubro", "novembro", "dezembro"}
        ' A string without a slash, a non-numeric month or a month outside 1–12 throws here
        ' instead of returning text.
        Return parts(0) & " de " & months(Convert.ToInt32(parts(1)) - 1)
    End Function

    ''' <summary>
    ''' Reads the valor column of configuracoes_envio_email for one parametro key; an empty string
    ''' is the default when no row is found.
    ''' </summary>
    Private Function GetConfigEmail(parametro As String) As String
        Dim _tabela As String = "configuracoes_envio_email"
        Dim _campo As String = "valor"
        Dim _where As String = "parametro = '" & EscapaSql(parametro) & "'"
        Dim _valor_padrao As String = ""

        Return GetValorTabela(_tabela, _campo, _where, _valor_padrao, "", "")
    End Function

    ''' <summary>
    ''' Doubles backslashes and single quotes so the value stays inside a single-quoted SQL literal;
    ''' Nothing becomes an empty string.
    ''' </summary>
    Private Function EscapaSql(valor As String) As String
        If valor Is Nothing Then Return ""
        Return valor.Replace("\", "\\").Replace("'", "''")
    End Function

    ''' <summary>
    ''' Writes one attempt to envio_email_faturas with the server's NOW() as send time. A failure is
    ''' also added to dt_nao_enviados and enables the log button. The row's Identificador needs at
    ''' least five space-separated parts.
    ''' </summary>
    Private Sub InsereRegistroEmail(linhaGrid As DataGridViewRow, email As String, enviado As Boolean)

        Dim _query As String = ""
        Dim entidadeBancoDados As New entidadeAtualizaBancoDados
        Dim repositorioBancoDados As New repositorioAtualizaBancoDados

        Dim nome_documento As String = linhaGrid.Cells("Fatura").Value.ToString()
        ' Splitting "01  002  0003" on single spaces gives "01", "", "002", "", "0003". Indexes 0,
        ' 2 and 4 therefore take zona, livro and conta, skipping the empty pieces between double
        ' spaces.
        Dim zona As String = linhaGrid.Cells("Identificador").Value.ToString().Split(" ")(0).Trim()
        Dim livro As String = linhaGrid.Cells("Identificador").Value.ToString().Split(" ")(2).Trim()
        Dim conta As String = linhaGrid.Cells("Identificador").Value.ToString().Split(" ")(4).Trim()
        Dim rota As String = linhaGrid.Cells("Rota").Value.ToString()

        ' In test mode the stored address gets " - TESTE" appended. The Boolean enviado is
        ' concatenated unquoted as its text form, True or False.
        _query = "INSERT INTO `envio_email_faturas` (`numnf`, `zona`, `livro`, `conta`, `dataenvio`, `rota`, `email`, `envioemail`) VALUES ('" & EscapaSql(nome_documento) & "', '" & EscapaSql(zona) & "', '" & EscapaSql(livro) & "', '" & EscapaSql(conta) & "', NOW(), '" & EscapaSql(rota) & "', '" & EscapaSql(If(chkEmailTeste.Checked, email & " - TESTE", email)) & "', " & enviado & ");"

        entidadeBancoDados.QUERY_NAME = _query
        repositorioBancoDados.Execute2(entidadeBancoDados)

        If Not enviado Then

            ' ID is passed as Nothing so the auto-increment column reset by LimparNaoEnviados
            ' numbers the row. An empty address gets the "no e-mail registered" reason; any other
            ' failure gets the send-error reason.
            dt_nao_enviados.Rows.Add(Nothing, nome_documento, linhaGrid.Cells("Identificador").Value.ToString(), email, If(email = "", "SEM E-MAIL CADASTRADO", "ERRO AO TENTAR ENVIAR E-MAIL"))
            btnLogNaoEnviados.Enabled = True

        End If


    End Sub

    ''' <summary>
    ''' Returns False and warns the user when a required e-mail setting is blank. SMTP needs server,
    ''' address, user, password and port; MFA needs address and token.
    ''' </summary>
    Private Function ValidaParametrosEmail() As Boolean
        Dim Autentificacao As Object = GetConfig("email.Autentificacao", "SMTP", Nothing, "")

        If Autentificacao = "SMTP" Then

            ' Or does not short-circuit, so every GetConfig call runs even after one blank value
            ' is found.
            If Trim(GetConfig("email.ServidorSMTP", Nothing, Nothing, "")) = "" Or Trim(GetConfig("email.Endereco", Nothing, Nothing, "")) = "" _
                Or Trim(GetConfig("email.Usuario", Nothing, Nothing, "")) = "" Or Trim(GetConfig("email.Senha", Nothing, Nothing, "")) = "" _
                Or Trim(GetConfig("email.PortaSMTP", Nothing, Nothing, "")) = "" Then
                MessageBox.Show("Para fazer o envio de e-mails, é necessário configurar o e-mail da empresa." & vbNewLine & _
                                "Entre em contato com o Administrador do Sistema para mais informações!", "Atenção", MessageBoxButtons.OK, MessageBoxIcon.Warning)

                Return False
            End If

        ElseIf Autentificacao = "MFA" Then

            If Trim(GetConfig("email.Endereco", Nothing, Nothing, "")) = "" Or Trim(GetConfig("email.Token", Nothing, Nothing, "")) = "" Then
                MessageBox.Show("Para fazer o envio de e-mails, é necessário configurar o e-mail da empresa." & vbNewLine & _
                                "Entre em contato com o Administrador do Sistema para mais informações!", "Atenção", MessageBoxButtons.OK, MessageBoxIcon.Warning)

                Return False
            End If

        End If

        ' Any authentication mode other than SMTP or MFA is accepted without checks.
        Return True

    End Function


    ''' <summary>
    ''' Copies the header checkbox state into every row's Selecionar cell, then refreshes the send
    ''' button's enabled state.
    ''' </summary>
    Private Sub HeaderCheckBox_Click(sender As Object, e As EventArgs)
        Dim headerCheckBox As CheckBox = DirectCast(sender, CheckBox)

        ' Define os valores das células "Selecionar" com base no estado do CheckBox
        For Each row As DataGridViewRow In dgvFaturas.Rows
            row.Cells("Selecionar").Value = headerCheckBox.Checked
        Next

        Ativa_Desativa_Enviar_Selecionados()
    End Sub

    Private Sub btnEnviarSelecionados_Click(sender As Object, e As EventArgs) Handles btnEnviarSelecionados.Click

        ' Convert.ToBoolean treats Nothing as False, so this guard and the filter below agree on
        ' which rows count as selected.
        If dgvFaturas.Rows.Cast(Of DataGridViewRow)().Any(Function(row) Convert.ToBoolean(row.Cells("Selecionar").Value)) Then

            Dim linhas = dgvFaturas.Rows.
                         Cast(Of DataGridViewRow)().
                         Where(Function(row) row.Cells("Selecionar").Value IsNot Nothing AndAlso Convert.ToBoolean(row.Cells("Selecionar").Value)).
                         ToList()
            ' The progress range runs from 1 to the number of selected rows;
            ' EnviarFaturasSelecionadas reads these bounds back as its loop limits.
            Dim progress As New ReportaProgresso() With {
                            .ValorInicial = 1,
                            .ValorFinal = linhas.Count
                    }

            Dim metodoLongoAsync As Action = Sub()
                                                 EnviarFaturasSelecionadas(linhas, progress)
                                             End Sub

            ' Inicializar o formulário de progresso
            Dim frmBarraProgresso As New FrmBarraProgressoGenerica(progress, metodoLongoAsync)

            ' Configurar o formulário de progresso
            frmBarraProgresso.Label2.Text = "Enviando e-mail para os consumidores selecionados"
            frmBarraProgresso.pMensagem = ""

            ' Attached before ShowDialog so the summary in frmBarraProgresso_FormClosed runs when
            ' the dialog closes, before Dispose.
            AddHandler frmBarraProgresso.FormClosed, AddressOf frmBarraProgresso_FormClosed

            frmBarraProgresso.ShowDialog()
            frmBarraProgresso.Dispose()

        Else

            MessageBox.Show("É necessário selecionar ao menos uma fatura para ser enviada por e-mail.",
                        "Atenção",
                        MessageBoxButtons.OK,
                        MessageBoxIcon.Warning)

        End If

    End Sub

    ''' <summary>
    ''' Clears the failure log first, then for each captured row reports progress, looks up the
    ''' consumer's e-mail and passes the row and address to EnviaEmail.
    ''' </summary>
    Private Sub EnviarFaturasSelecionadas(linhas As List(Of DataGridViewRow), progress As ReportaProgresso)

        LimparNaoEnviados()

        'Inicializando a barra de progresso
        Dim min As UInt32 = progress.ValorInicial
        Dim max As UInt32 = progress.ValorFinal

        For t As UInt32 = min To max
            ' Reportar o progresso
            progress.Reportar(t)

            ' t starts at 1, so t - 1 is the list index; with one row, t = 1 reads linhas(0).
            Dim linha As Object = linhas(t - 1)
            Dim _result As Object


            'pega email do consumidor
            Dim _tabela As String = ""
            Dim _campo As String = ""
            Dim _where As String = ""
            Dim _valor_padrao As String = ""

            ' The last argument carries a full query, with the table, field and where arguments
            ' left empty. COALESCE makes a NULL e-mail come back as an empty string.
            _result = GetValorTabela(_tabela, _campo, _where, _valor_padrao, "", "SELECT COALESCE(email, '') FROM `consum` WHERE `consreg` = '" & EscapaSql(Convert.ToString(linha.Cells("Id. Consumidor").Value)) & "'")

            ' The row, the looked-up address and DialogResult.No are passed on; what EnviaEmail
            ' does with them is decided there.
            EnviaEmail(CType(linha, DataGridViewRow), _result, DialogResult.No)

        Next

    End Sub

    ''' <summary>
    ''' Runs after the progress dialog closes. If any failures were logged, it offers the log before
    ''' showing the final notice.
    ''' </summary>
    Private Sub frmBarraProgresso_FormClosed(sender As Object, e As FormClosedEventArgs)

        ' Detaching the handler means this summary runs only once for this dialog instance.
        RemoveHandler CType(sender, Form).FormClosed, AddressOf frmBarraProgresso_FormClosed

        ' Verificar se há e-mails não enviados
        If dt_nao_enviados.Rows.Count > 0 Then
            Dim _dr As Object = MessageBox.Show("Alguns e-mails não puderam ser enviados, deseja visualizar o log?",
                                                "Confirmação",
                                                MessageBoxButtons.YesNo,
                                                MessageBoxIcon.Question)

            If _dr = DialogResult.Yes Then
                Dim fnel As New frmEnvioFaturaEmailLog(dt_nao_enviados)
                fnel.ShowDialog(Me)
            End If
        End If

        ' Exibir mensagem de sucesso
        MessageBox.Show("E-mails enviados com sucesso!",
                        "Aviso",
                        MessageBoxButtons.OK,
                        MessageBoxIcon.Information)

    End Sub

    ''' <summary>
    ''' Empties the failure table and restarts its ID numbering at 1, so each batch's log is
    ''' numbered on its own.
    ''' </summary>
    Private Sub LimparNaoEnviados()

        dt_nao_enviados.Rows.Clear()
        Dim dc As DataColumn = dt_nao_enviados.Columns("ID")
        ' The column is removed and re-added with fresh auto-increment settings, which resets its
        ' counter; this throws if dt_nao_enviados has no ID column.
        dt_nao_enviados.Columns.Remove(dc)
        dc.AutoIncrement = True
        dc.AutoIncrementSeed = 1
        dc.AutoIncrementStep = 1
        dt_nao_enviados.Columns.Add(dc)
        ' Add appends the column at the end, so it is moved back to first position.
        dt_nao_enviados.Columns("ID").SetOrdinal(0)
        btnLogNaoEnviados.Enabled = False

    End Sub

    ''' <summary>
    ''' Opens the failure log for the last batch, or warns when the table is empty.
    ''' </summary>
    Private Sub btnLogNaoEnviados_Click(sender As Object, e As EventArgs) Handles btnLogNaoEnviados.Click

        If dt_nao_enviados.Rows.Count = 0 Then
            MessageBox.Show("Não existem e-mails não enviados nesta remessa!", "Atenção", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        Dim fnel As New frmEnvioFaturaEmailLog(dt_nao_enviados)
        fnel.ShowDialog(Me)

    End Sub

    ''' <summary>
    ''' AES in CBC mode with PKCS7 padding, using the configured CHAVE and the fixed IV; the
    ''' ciphertext is returned as Base64. A missing CHAVE setting makes GetBytes throw.
    ''' </summary>
    Public Function Criptografar(texto As String) As String

        Dim chaveBytes() As Byte = Encoding.UTF8.GetBytes(CHAVE)
        Dim ivBytes() As Byte = Encoding.UTF8.GetBytes(IV)
        Dim dados() As Byte = Encoding.UTF8.GetBytes(texto)

        Using aes As System.Security.Cryptography.Aes = System.Security.Cryptography.Aes.Create()
            ' AES accepts only 16-, 24- or 32-byte keys, so any other key length throws here.
            aes.Key = chaveBytes
            aes.IV = ivBytes
            aes.Mode = Security.Cryptography.CipherMode.CBC
            aes.Padding = Security.Cryptography.PaddingMode.PKCS7

            Using encryptor = aes.CreateEncryptor()
                Dim criptografado() As Byte = encryptor.TransformFinalBlock(dados, 0, dados.Length)
                Return Convert.ToBase64String(criptografado)
            End Using
        End Using

    End Function

    ''' <summary>
    ''' Hashes the UTF-8 bytes of the text with SHA-256. GerarSHA256 is the hash used in the payment
    ''' link in RetornaCorpoEmail3.
    ''' </summary>
    Private Function GerarSHA256(texto As String) As String

        Using sha As System.Security.Cryptography.SHA256 = System.Security.Cryptography.SHA256.Create()
            Dim bytes As Byte() = Encoding.UTF8.GetBytes(texto)
            Dim hash As Byte() = sha.ComputeHash(bytes)

            Dim sb As New StringBuilder()
            For Each b As Byte In hash
                ' "x2" writes each byte as two lowercase hex digits, so the result is always 64
                ' characters.
                sb.Append(b.ToString("x2"))
            Next

            Return sb.ToString()
        End Using

    End Function

End Class
