' Looks up one invoice and releases it from mobile reading. The search matches the typed invoice
' number and the billing month against rows flagged both `mobile` and `mobile_retorno`, and stores
' the row's keys in form fields. Processing later reads those fields, so a successful search has
' to come first. Processing first settles the invoice's Pix charges and only then clears the two
' flags. If any Pix step throws, the error is shown and the flags stay as they were.
Imports System.Globalization
Imports dalmera.BLL.Repositorio
Imports dalmera.ENTIDADE
Imports dalmera.Util

''' <summary>
''' Finds an invoice held for mobile reading, then clears its mobile flags and cancels its pending
''' bank Pix charges when the bank's automatic-collection setting is "S".
''' </summary>
Public Class frmLiberarFaturaMobileProcessamento

#Region "Atributos"
    ''' <summary>
    ''' One query entity is shared by the search and the update, and `QUERY_NAME` is overwritten
    ''' before each call.
    ''' </summary>
    Private objDB As New entidadeAtualizaBancoDados

    Private repDB As New repositorioAtualizaBancoDados

    ''' <summary>
    ''' pt-BR uses "." as the thousands separator, so 12345 shows as "12.345".
    ''' </summary>
    Private cultura As New CultureInfo("pt-BR")

    ''' <summary>
    ''' These three keys are set only when a search finds a row, and the processing step reads them.
    ''' A failed search leaves older values in place but disables processing.
    ''' </summary>
    Dim numnf As String
    Dim mes_ano As String
    Dim anomes_fat As String

#End Region

#Region "frmLiberarFaturaMobileProcessamento_Load"
    Private Sub frmLiberarFaturaMobileProcessamento_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        CenterFormByOwner(Me, Me.Owner)

        ' The stored billing month is later read back with `Convert.ToDateTime`, which parses
        ' using the current culture.
        dtpFaturamento.Text = GetConfig("mes.ano.faturamento")
    End Sub
#End Region

#Region "txt_KeyDown"
    Private Sub txt_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNumeroFatura.KeyDown
        ' Enter behaves like Tab, moving focus to the next control without a beep.
        If e.KeyCode = Keys.Enter Then
            ' Impede o beep
            e.SuppressKeyPress = True
            ' Simula um TAB
            SendKeys.Send("{TAB}")
        End If
    End Sub
#End Region

#Region "txt_KeyPress"
    Private Sub txtInteiro_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtNumeroFatura.KeyPress
        Dim txtText As TextBox = DirectCast(sender, TextBox)

        ' Tab keeps its normal handling. Any other key except digits and Backspace is swallowed.
        If e.KeyChar = Chr(9) Then
            ' if press TAB, then not set handle, pass to next control
            e.Handled = False
        Else
            If Not Char.IsDigit(e.KeyChar) AndAlso e.KeyChar <> ControlChars.Back Then

                e.Handled = True

            End If
        End If
    End Sub
#End Region

#Region "txt_Enter"
    Private Sub txt_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNumeroFatura.Enter


        Try
            Dim txt As TextBox = DirectCast(sender, TextBox)

            If txt.Text <> "" Then
                ' Strips grouping for editing: "12.345" parses to 12345 and shows "12345". Text
                ' outside the Integer range throws and is reported in the message box.
                txt.Text = Integer.Parse(txt.Text, NumberStyles.AllowThousands, cultura).ToString()

                ' Adia a execução do SelectAll até que o valor seja exibido
                Me.BeginInvoke(Sub()
                                   txt.SelectAll()
                               End Sub)

            End If

        Catch ex As Exception
            MessageBox.Show("Erro ao processar o campo: " & ex.Message, "Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region

#Region "txt_Leave"
    Private Sub txt_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNumeroFatura.Leave
        Try
            Dim txt As TextBox = DirectCast(sender, TextBox)

            ' Shows the number grouped by pt-BR, e.g. 12345 as "12.345".
            ' Plain Parse works because Enter already removed the separators.
            txt.Text = If(String.IsNullOrWhiteSpace(txt.Text), "", Integer.Parse(txt.Text).ToString("N0", cultura))

        Catch ex As Exception
            MessageBox.Show("Erro ao processar o campo: " & ex.Message, "Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region

#Region "btnBuscar_Click"
    Private Sub btnBuscar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBuscar.Click
        Dim qry As String = ""

        ' Without this check, `Integer.Parse` would throw on empty text.
        If String.IsNullOrWhiteSpace(txtNumeroFatura.Text) Then
            MessageBox.Show("Informe o número da fatura!", "Atenção", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        qry += " SELECT `nf`.`numnf`, " & vbCrLf
        qry += "        `nf`.`mesano`, " & vbCrLf
        qry += "        `nf`.`anomes_fat`, " & vbCrLf
        qry += "        CONCAT(`nf`.`zona`, '.', `nf`.`livro`, '.', `nf`.`conta`, ' - ', `consum`.`nome`) AS `descricao` " & vbCrLf
        qry += " FROM `nftransicao` `nf` " & vbCrLf
        qry += " LEFT JOIN `consum` ON `nf`.`cons_id` = `consum`.`consreg` " & vbCrLf
        qry += " WHERE `mobile` = true " & vbCrLf
        qry += "   AND `mobile_retorno` = true " & vbCrLf
        ' `AllowThousands` is needed because Leave leaves the text grouped, e.g. "12.345" becomes
        ' 12345, which goes into the query as a bare integer.
        qry += $"   AND `numnf` = {Integer.Parse(txtNumeroFatura.Text, NumberStyles.AllowThousands, cultura)} " & vbCrLf
        ' The billing month is compared in yyyyMM form: four-digit year followed by two-digit
        ' month.
        qry += $"   AND `anomes_fat` = {Convert.ToDateTime(dtpFaturamento.Text).ToString("yyyyMM")} " & vbCrLf

        objDB.QUERY_NAME = qry

        Dim dt As DataTable = repDB.Consultar(objDB)

        ' Only the first matching row is used.
        If dt.Rows.Count > 0 Then
            numnf = dt.Rows(0)("numnf").ToString
            mes_ano = dt.Rows(0)("mesano").ToString
            anomes_fat = dt.Rows(0)("anomes_fat").ToString
            txtNomeConsumidor.Text = dt.Rows(0)("descricao").ToString
        Else

            MessageBox.Show("Não foi possível localizar a fatura informada!" & vbCrLf & _
                            "Verifique se a fatura esta em Faturamento antes de iniciar o Processo!", _
                            "Atenção", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

        End If

        ' Processing is enabled only when this search found a row.
        btnProcessar.Enabled = dt.Rows.Count > 0
    End Sub
#End Region

#Region "btnProcessar_Click"
    Private Sub btnProcessar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnProcessar.Click
        Try
            ' `N0` here uses the current culture, not `cultura`.
            Dim result As DialogResult = MessageBox.Show(String.Format("Deseja realmente liberar a Fatura {0} para processamento?", CInt(numnf).ToString("N0")), "Atenção", MessageBoxButtons.YesNo, MessageBoxIcon.Question)

            If result = DialogResult.Yes Then
                Dim sql As String = ""

                sql += " UPDATE `nftransicao` " & vbCrLf
                sql += " SET `mobile` =  False, " & vbCrLf
                sql += "     `mobile_retorno` =  False " & vbCrLf
                ' The three keys from the search are quoted and passed through `EscaparSql` before
                ' going into the statement.
                sql += $" WHERE `numnf` = '{EscaparSql(numnf)}' AND `mesano` = '{EscaparSql(mes_ano)}' AND `anomes_fat` = '{EscaparSql(anomes_fat)}'; " & vbCrLf

                ' Runs before the UPDATE. If it throws, control jumps to the Catch and the UPDATE
                ' is skipped.
                CancelarPix(numnf, mes_ano)

                objDB.QUERY_NAME = sql

                repDB.Execute(objDB)

                MessageBox.Show("Fatura Mobile Liberada!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                MessageBox.Show("Processo de Liberação de Fatura Cancelado pelo Usuário!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Catch ex As Exception
            MessageBox.Show("Erro ao liberar fatura mobile!", "Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Doubles backslashes and single quotes, e.g. O'B becomes O''B. Nothing is returned unchanged.
    ''' </summary>
    Private Function EscaparSql(valor As String) As String
        If valor Is Nothing Then Return Nothing
        Return valor.Replace("\", "\\").Replace("'", "''")
    End Function
    ''' <summary>
    ''' Loads the Pix rows for this invoice number and month, and passes only rows whose bank is
    ''' exactly "SICOOB" to `BaixaPix`. Other banks are skipped. The Catch rethrows so the caller's
    ''' handler sees the failure.
    ''' </summary>
    Private Sub CancelarPix(numnf As String, mesano As String)
        Dim typeScope As String = "pix"

        Try
            'Chamar BAIXA PIX
            ' Obtenha as informações da NF
            Dim objNf As New entidadeNf()
            Dim objNfTransicaoPix As New entidadeNfTransicaoPix()
            Dim repNfTransicaoPix As New repositorioNfTransicaoPix()

            objNfTransicaoPix.NUMNF = numnf
            objNfTransicaoPix.MESANO = mesano

            Dim qrNfPix = repNfTransicaoPix.Select(objNfTransicaoPix)

            If qrNfPix.Count <> 0 Then
                For Each itemNfPix As entidadeNfTransicaoPix In qrNfPix
                    Select Case itemNfPix.BANIDENT
                        Case "SICOOB"
                            ' `objNf` is a freshly created, unfilled entity passed on as is.
                            BaixaPix(itemNfPix, objNf, typeScope)
                        Case Else

                    End Select
                Next
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Settles one Pix charge, but only if the bank's automatic-collection setting is enabled.
    ''' Otherwise it returns without doing anything.
    ''' </summary>
    Private Sub BaixaPix(objNfPix As entidadeNfTransicaoPix, objNf As entidadeNf, ByRef typeScope As String)
        ' Baixa Pix boleto

        Dim repNfTransicaoPix As New repositorioNfTransicaoPix
        Dim objConfig As New entidadeConfiguracoes
        Dim repConfig As New repositorioConfiguracoes
        Dim repBaixaBanco As New classGlobalBaixaBanco

        Dim configNome As String = String.Empty


        ' The bank name is trimmed and uppercased here, while `CancelarPix` matches it exactly.
        Select Case objNfPix.BANIDENT.ToUpper.Trim
            Case "SICOOB"
                configNome = "arrecadacao.automatico.sicoob"
            Case Else
                Exit Sub
        End Select

        ' Não faz BAIXA PIX automaticamente
        objConfig.NOME = configNome

        ' Two conditions apply: a configuration row with this name must exist, and `GetConfig` for
        ' it must trim to "S". If the row is missing, the value is treated as "N".
        Dim qrConfig = repConfig.Select(objConfig)

        '
        Dim ativo = IIf(qrConfig.Count <> 0, True, False)
        '
        Dim responseBaixaPix = IIf(ativo = True, Trim(GetConfig(configNome)), "N")
        If responseBaixaPix <> "S" Then Exit Sub

        ' Faz BAIXA PIX automaticamente
        Dim objPix As New entidadePix
        Dim objNfInterna As New entidadeNf

        ' The bank charge is identified by the row's `NOSSONUMERO`.
        objPix.TXID = objNfPix.NOSSONUMERO

        Dim responseBaixa As String = String.Empty

        Select Case objNfPix.BANIDENT.ToUpper.Trim
            Case "SICOOB"
                responseBaixa = repBaixaBanco.BaixaSicoobFM(objPix, objNf, typeScope)
            Case Else
        End Select

        ' Only this exact reply counts as success, and then the local Pix row is deleted. Any
        ' other reply throws, which stops the loop in `CancelarPix` and prevents the flag update.
        If responseBaixa = "OK - boleto baixado com sucesso" Then
            repNfTransicaoPix.Delete(objNfPix)
        Else
            Throw New System.Exception("Erro ao atualizar pix")
        End If

    End Sub

#End Region

End Class
