' Confirms the cut of a consumer unit's supply against one of its reminder/cut records. The user
' types zone, book and account, and cmdBuscar_Click reads the unit from uc_faturamento, fills the
' labels and keeps its consumer and unit IDs in ilngConsId and ilngUnidId. BuscaDados then loads
' that unit's concorte rows into the msfReaviso grid. Clicking a grid row copies it into the
' labels, and VerificaSalvar decides from those labels whether Save and the cut date picker are
' enabled. cmdSalvar_Click writes the cut to concorte, the unit's history and situation and its
' last reading, then searches again so the screen shows the new state.
Imports GemBox.Spreadsheet

Imports System.Data.SqlClient

Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6


Partial Friend Class frmConfirmaCorte
    Inherits System.Windows.Forms.Form

#Region " Declaração de Variaveis "

    ''' <summary>
    ''' Consumer and unit IDs of the unit on screen. cmdBuscar_Click sets them from the found row,
    ''' BuscaDados and cmdSalvar_Click filter on them, and LimpaCamposConsumidor resets them to 0,
    ''' which BuscaDados treats as no unit loaded.
    ''' </summary>
    Dim ilngConsId, ilngUnidId As Integer
    ''' <summary>
    ''' Group letter "A" or "B", kept in step with the opbGrupoA/opbGrupoB option buttons and passed
    ''' to the history and situation updates on save.
    ''' </summary>
    Dim istrGrupo As String
    Dim ifrmLocalizaUnidade As frmLocalizaUnidade

    ''' <summary>
    ''' Read pair: QUERY_NAME carries the SELECT text and Consultar returns the result as a
    ''' DataTable.
    ''' </summary>
    Dim objAtualizaBancoDados As New dalmera.ENTIDADE.entidadeAtualizaBancoDados
    Dim repositorioAtualizaBancoDados As New dalmera.BLL.Repositorio.repositorioAtualizaBancoDados

    ''' <summary>
    ''' Shared result table. cmdBuscar_Click and BuscaDados both assign it, so it holds whichever
    ''' query ran last.
    ''' </summary>
    Dim dt As DataTable

    ''' <summary>
    ''' Write pair, kept apart from the read pair: QUERY_NAME carries an UPDATE and Execute runs it
    ''' without returning rows.
    ''' </summary>
    Dim objExecAtualizaBancoDados As New dalmera.ENTIDADE.entidadeAtualizaBancoDados
    Dim repositorioExecAtualizaBancoDados As New dalmera.BLL.Repositorio.repositorioAtualizaBancoDados


#End Region

#Region " Metodos Eventos do Formulario "

    ''' <summary>
    ''' Moves the record counter back by one, for example from 3 to 2. At 1 it stays put, and with
    ''' no records (lblRegMax 0) nothing moves. Save availability is then checked again.
    ''' </summary>
    Private Sub cmdAnterior_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAnterior.Click
        Try
            If CInt(lblRegMax.Text) > 0 Then
                If CInt(lblRegAtu.Text) > 1 Then
                    lblRegAtu.Text = CDbl(lblRegAtu.Text) - 1
                Else
                End If
            End If
            ' Runs even when the counter did not move, so Save follows whatever the labels
            ' currently hold.
            VerificaSalvar()
        Catch ex As Exception
            Windows.Forms.MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdAnterior_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub
    ''' <summary>
    ''' Finds the unit by zone, book and account, shows its data, then loads its cut records through
    ''' BuscaDados. A missing identifier or a search with no match clears the screen, shows a
    ''' message and returns focus to the zone box.
    ''' </summary>
    Private Sub cmdBuscar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdBuscar.Click
        Dim strSQL As String
        Dim blnRetorno As Boolean
        Dim strCpfCnpj, uf As String
        Try
            Cursor = Windows.Forms.Cursors.WaitCursor
            ' Save starts disabled on each search, and only VerificaSalvar turns it back on.
            cmdSalvar.Enabled = False
            ' Clearing also resets both IDs to 0 and empties lblDtPrazo. A failed search therefore
            ' leaves no stale unit behind for cmdSalvar_Click to update.
            LimpaCamposConsumidor()
            ' All three parts of the identifier must be non-blank after trimming. Otherwise the
            ' else branch at the end reports it.
            If Len(Trim(txtZona.Text)) > 0 And Len(Trim(txtLivro.Text)) > 0 And Len(Trim(txtConta.Text)) > 0 Then
                strSQL = ""
                strSQL = strSQL & "SELECT `nome`, "
                strSQL = strSQL & "       `end`, "
                strSQL = strSQL & "       `numero`, "
                strSQL = strSQL & "       `complement`, "
                strSQL = strSQL & "       `bairro`, "
                strSQL = strSQL & "       `cidade`, "
                strSQL = strSQL & "       `cep`, "
                strSQL = strSQL & "       `uf`, "
                strSQL = strSQL & "       `distrito`, "
                strSQL = strSQL & "       `lote`, "
                strSQL = strSQL & "       `quadra`, "
                strSQL = strSQL & "       `cons_id` , "
                strSQL = strSQL & "       `id`, "
                strSQL = strSQL & "       `cpf_cnpj`, "
                strSQL = strSQL & "       `rg`, "
                strSQL = strSQL & "       `insc`, "
                strSQL = strSQL & "       `situacao` "
                strSQL = strSQL & "  FROM `uc_faturamento` "
                ' Values are quoted with single quotes and passed through EscapaTexto, so a quote
                ' or backslash typed into a box stays inside the string literal.
                strSQL = strSQL & " WHERE `zona`  = '" & EscapaTexto(txtZona.Text) & "' "
                strSQL = strSQL & "   AND `livro` = '" & EscapaTexto(txtLivro.Text) & "' "
                strSQL = strSQL & "   AND `conta` = '" & EscapaTexto(txtConta.Text) & "' "

                objAtualizaBancoDados.QUERY_NAME = strSQL
                dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

                ' No row means the identifier does not exist. In that case the screen is cleared
                ' and the user is told which zone.book.account was tried.
                If dt.Rows.Count > 0 Then
                    ' The loop walks the rows collection taken when it starts. BuscaDados
                    ' reassigning the shared dt inside the loop does not change which rows are
                    ' visited here.
                    For Each Row As DataRow In dt.Rows
                        ' A null name is shown as a warning text, and the other null columns
                        ' become empty strings. Most labels get a leading space for spacing.
                        lblNomeUC.Text = " " & IIf(IsDBNull(Row.Item("nome")), "Nome em branco!!!", Row.Item("nome"))
                        lblEndereco.Text = " " & IIf(IsDBNull(Row.Item("end")), "", Row.Item("end"))
                        lblNumero.Text = IIf(IsDBNull(Row.Item("numero")), "", Row.Item("numero"))
                        lblComplement.Text = " " & IIf(IsDBNull(Row.Item("complement")), "", Row.Item("complement"))
                        lblBairro.Text = " " & IIf(IsDBNull(Row.Item("bairro")), "", Row.Item("bairro"))
                        lblCidade.Text = " " & IIf(IsDBNull(Row.Item("cidade")), "", Row.Item("cidade"))
                        lblLote.Text = IIf(IsDBNull(Row.Item("lote")), "", Row.Item("lote"))
                        lblQuadra.Text = IIf(IsDBNull(Row.Item("quadra")), "", Row.Item("quadra"))
                        lblCep.Text = IIf(IsDBNull(Row.Item("cep")), "", Row.Item("cep"))
                        lblUf.Text = IIf(IsDBNull(Row.Item("uf")), "", Row.Item("uf"))
                        lblDistrito.Text = " " & IIf(IsDBNull(Row.Item("distrito")), "", Row.Item("distrito"))

                        strCpfCnpj = IIf(IsDBNull(Row.Item("cpf_cnpj")), "", Row.Item("cpf_cnpj"))
                        ' Documents up to 11 characters are formatted as CPF and paired with the
                        ' rg column. Longer ones, such as a 14-digit value, are formatted as CNPJ
                        ' and paired with insc. An empty or null document has length 0 and goes
                        ' down the CPF path.
                        If Len(strCpfCnpj) <= 11 Then
                            lblCpfCnpj.Text = FormataCPF(strCpfCnpj)
                            lblRgIe.Text = IIf(IsDBNull(Row.Item("rg")), "", Row.Item("rg"))
                        Else
                            lblCpfCnpj.Text = FormataCNPJ(strCpfCnpj)
                            lblRgIe.Text = IIf(IsDBNull(Row.Item("insc")), "", Row.Item("insc"))
                        End If

                        ' A null situacao counts as "L". The single-letter code is then replaced
                        ' by its text, and an unknown letter shows "NÃO LIGADO". VerificaSalvar
                        ' later compares against the "LIGADO" text, not the letter.
                        lblSituacao.Text = IIf(IsDBNull(Row.Item("situacao")), "L", Row.Item("situacao"))
                        Select Case lblSituacao.Text
                            Case "L"
                                lblSituacao.Text = "LIGADO"
                            Case "D"
                                lblSituacao.Text = "DESLIGADO"
                            Case "C"
                                lblSituacao.Text = "SUSPENDIDO"
                            Case "I"
                                lblSituacao.Text = "DESATIVADO"
                            Case Else
                                lblSituacao.Text = "NÃO LIGADO"
                        End Select
                        ' Null IDs become 0, and BuscaDados then loads nothing because it requires
                        ' both IDs above zero.
                        ilngConsId = IIf(IsDBNull(Row.Item("cons_id")), 0, Row.Item("cons_id"))
                        ilngUnidId = IIf(IsDBNull(Row.Item("id")), 0, Row.Item("id"))
                        ' Fills the grid and the record counter labels for the IDs just read. Its
                        ' return value is not used further here.
                        blnRetorno = BuscaDados()
                        ' lblRegMax is "0" when BuscaDados found no cut records. Save is then left
                        ' disabled.
                        If lblRegMax.Text <> "0" Then
                            VerificaSalvar()
                        End If
                    Next
                Else
                    ' The wait cursor is reset before the message box so the user is not shown a
                    ' busy cursor while reading it.
                    Cursor = Windows.Forms.Cursors.Default
                    MsgBox("O identificar " & txtZona.Text & "." & txtLivro.Text & "." & txtConta.Text & ", não foi encontrado", MsgBoxStyle.Information, "Mensagem do Sistema")
                    LimpaCamposConsumidor()
                    txtZona.Focus()
                    cmdSalvar.Enabled = False
                End If
            Else
                Cursor = Windows.Forms.Cursors.Default
                MsgBox("Faltou informar o identificador!!!", MsgBoxStyle.Information, "Mensagem do Sistema")
                LimpaCamposConsumidor()
                txtZona.Focus()
            End If
            Cursor = Windows.Forms.Cursors.Default
        Catch ex As Exception
            Windows.Forms.MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdBuscar_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub
    Private Sub cmdFechar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFechar.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Opens the unit search form and hands it a "U" mode and this form. What it does with them is
    ''' decided inside frmLocalizaUnidade.
    ''' </summary>
    Private Sub cmdLocalizarUnidadeConsumidora_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdLocalizarUnidadeConsumidora.Click
        Try
            frmLocalizaUnidade.Show()
            frmLocalizaUnidade.SetaLocalizaUnidade("U", Me, "")
        Catch ex As Exception
            Windows.Forms.MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdLocalizarUnidadeConsumidora_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub
    ''' <summary>
    ''' Resets the counter to the first record when any exist, then checks Save availability again.
    ''' </summary>
    Private Sub cmdPrimeiro_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPrimeiro.Click
        Try
            If CInt(lblRegMax.Text) > 0 Then
                lblRegAtu.Text = 1
            End If
            VerificaSalvar()
        Catch ex As Exception
            Windows.Forms.MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdPrimeiro_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub
    ''' <summary>
    ''' Moves the counter forward by one, for example 2 to 3, stopping at lblRegMax.
    ''' </summary>
    Private Sub cmdProximo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdProximo.Click
        Try
            If CInt(lblRegMax.Text) > 0 Then
                If CInt(lblRegAtu.Text) < CInt(lblRegMax.Text) Then
                    lblRegAtu.Text = CDbl(lblRegAtu.Text) + 1
                End If
            End If
            VerificaSalvar()
        Catch ex As Exception
            Windows.Forms.MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdProximo_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub
    ''' <summary>
    ''' Records the cut for the reminder shown in the labels. It can only be clicked after
    ''' VerificaSalvar has enabled it. A blank reading asks for confirmation, with No as the default
    ''' button.
    ''' </summary>
    Private Sub cmdSalvar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSalvar.Click
        Dim strSQL As String
        Dim strAux As String
        Dim blnRetorno As Boolean

        Try
            blnRetorno = True
            ' Only an empty or all-space reading triggers the question. A non-numeric reading
            ' passes through, and both SQL updates then leave the reading out.
            If Trim(txtLeitura.Text) = "" Then
                If MsgBox("Você esqueceu de informar a leitura!" & vbCrLf & "Deseja continuar mesmo assim?", MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "Mensagem do Sistema") = MsgBoxResult.Yes Then
                    blnRetorno = True
                Else
                    blnRetorno = False
                End If
            End If
            If blnRetorno = True Then
                strSQL = ""
                strSQL = strSQL & "UPDATE `concorte` "
                ' The concorte cut timestamp uses the current clock. The date picker value is used
                ' only in the history text and in the situation updates below.
                strSQL = strSQL & "   SET `concorte`.`datacorte` = """ & VB6.Format(Now, "yyyy-MM-dd hh:mm:ss") & """, "
                ' The reading is written only when numeric, with a decimal comma turned into a
                ' point for SQL. For example "1234,5" becomes 1234.5.
                If IsNumeric(txtLeitura.Text) Then
                    strSQL = strSQL & "       `concorte`.`leitura`   = " & Replace(txtLeitura.Text, ",", ".") & ", "
                End If
                ' A record already in status 'P' keeps it. Any other status becomes 'C'.
                strSQL = strSQL & "       `concorte`.`sit`       = if(`concorte`.`sit`='P',`concorte`.`sit`,'C') "
                ' The invoice number is matched with its dots removed, so a label showing "1.234"
                ' matches 1234. The record is also pinned by month/year, identifier and both IDs,
                ' so only the reminder shown on screen is changed.
                strSQL = strSQL & " WHERE `concorte`.`numnf`   = """ & EscapaTexto(Replace(lblNumNf.Text, ".", "")) & """ "
                strSQL = strSQL & "   AND `concorte`.`mesano`  = """ & EscapaTexto(lblMesAno.Text) & """ "
                strSQL = strSQL & "   AND `concorte`.`zona`    = """ & EscapaTexto(txtZona.Text) & """ "
                strSQL = strSQL & "   AND `concorte`.`livro`   = """ & EscapaTexto(txtLivro.Text) & """ "
                strSQL = strSQL & "   AND `concorte`.`conta`   = """ & EscapaTexto(txtConta.Text) & """ "
                strSQL = strSQL & "   AND `concorte`.`unid_id` = " & ilngUnidId
                strSQL = strSQL & "   AND `concorte`.`cons_id` = " & ilngConsId

                objExecAtualizaBancoDados.QUERY_NAME = strSQL
                repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)
                'grava o historico da uc
                strAux = "CORTADO PELA FATURA: " & lblNumNf.Text & " " & lblMesAno.Text & " EM: " & VB6.Format(dtpCorte.Value, "dd/mm/yyyy") & " LEITURA: " & txtLeitura.Text
                strAux = strAux & IIf(chkDisjuntor.CheckState = CheckState.Checked, " DESLIGADO NO DISJUNTOR", "")
                ' The unit ID, group and text go to the history routine, followed by the two
                ' situation updates with code "C" and the picker's date.
                AtualizaHistoricoUnidade(ilngUnidId, istrGrupo, strAux)

                'atualiza a unidade de faturamento
                AtualizaSituacaoUnidade(ilngUnidId, istrGrupo, "C", dtpCorte.Value, "OS", "N")

                'grava a data de corte na unidade de faturamento
                AtualizaSituacaoUnidadeLC(ilngUnidId, istrGrupo, "C", dtpCorte.Value, "OS", "N")

                ' The unit's last cut reading is updated under the same numeric test as the
                ' concorte update, using the same comma-to-point conversion.
                If IsNumeric(txtLeitura.Text) Then
                    strSQL = "UPDATE uc_faturamento SET "
                    strSQL = strSQL & "       `ult_leit_corte`   = " & Replace(txtLeitura.Text, ",", ".") & " "
                    strSQL = strSQL & " WHERE `zona`    = """ & EscapaTexto(txtZona.Text) & """ "
                    strSQL = strSQL & "   AND `livro`   = """ & EscapaTexto(txtLivro.Text) & """ "
                    strSQL = strSQL & "   AND `conta`   = """ & EscapaTexto(txtConta.Text) & """ "
                    strSQL = strSQL & "   AND `id` = " & ilngUnidId
                    strSQL = strSQL & "   AND `cons_id` = " & ilngConsId

                    objExecAtualizaBancoDados.QUERY_NAME = strSQL
                    repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)
                End If
                MsgBox("Unidade consumidora cortada com sucesso!", MsgBoxStyle.Information, "Mensagem do Sistema")

                ' Searching again reloads the unit, which now shows its new situation, and
                ' rebuilds the grid with the updated record.
                cmdBuscar_Click(cmdBuscar, New System.EventArgs())
                ' The search above already clears these. Clearing them again leaves the reading
                ' and breaker inputs empty for the next unit.
                txtLeitura.Text = ""
                chkDisjuntor.CheckState = CheckState.Unchecked
            End If
        Catch ex As Exception
            Windows.Forms.MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdSalvar_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub
    ''' <summary>
    ''' Jumps the counter to the last record, for example 1 to 5 when lblRegMax is 5.
    ''' </summary>
    Private Sub cmdUltimo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdUltimo.Click
        Try
            If CInt(lblRegMax.Text) > 0 Then
                If CInt(lblRegAtu.Text) < CInt(lblRegMax.Text) Then
                    lblRegAtu.Text = lblRegMax.Text
                End If
            End If
            VerificaSalvar()
        Catch ex As Exception
            Windows.Forms.MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdUltimo_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub
    ''' <summary>
    ''' Enter (13) is handed to TabEnter and Escape (27) closes the form. Any code that ends up as 0
    ''' is marked handled so the keystroke is swallowed.
    ''' </summary>
    Private Sub frmConfirmaCorte_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Try
            Select Case KeyAscii
                Case 13
                    TabEnter(KeyAscii, eventArgs)

                Case 27
                    cmdFechar_Click(cmdFechar, New System.EventArgs())
            End Select
            ' TabEnter receives KeyAscii and may change it. Writing it back into KeyChar applies
            ' that change to the key event.
            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If
        Catch ex As Exception
            Windows.Forms.MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: frmConfirmaCorte_KeyPress", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub
    ''' <summary>
    ''' Startup state: the group follows the option buttons, both IDs are zero, and the cut date
    ''' picker shows today but stays disabled until VerificaSalvar enables it. The grid header is
    ''' built once here.
    ''' </summary>
    Private Sub frmConfirmaCorte_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Try
            istrGrupo = IIf(opbGrupoB.Checked, "B", "A")
            dtpCorte.Value = Now
            ilngConsId = 0
            ilngUnidId = 0
            dtpCorte.Enabled = False
            MontaGrid()

        Catch ex As Exception
            Windows.Forms.MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: frmConfirmaCorte_Load", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Translates the reminder status letter into readable text whenever the label changes. This
    ''' covers both grid clicks and clearing. An empty or unknown letter shows "Status Indefinido".
    ''' </summary>
    Private Sub lblSitReaviso_Change() Handles lblSitReaviso.TextChanged
        Try
            Select Case lblSitReaviso.Text
                Case "R"
                    lblEstadoReaviso.Text = "Emitido reaviso"
                Case "E"
                    lblEstadoReaviso.Text = "Entregue reaviso"
                Case "C"
                    lblEstadoReaviso.Text = "U.C. SUSPENDIDA"
                Case "P"
                    lblEstadoReaviso.Text = "Efetivado pagamento"
                Case Else
                    lblEstadoReaviso.Text = "Status Indefinido"
            End Select
        Catch ex As Exception
            Windows.Forms.MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lblSitReaviso_Change", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Sets the group only when this button becomes checked. The event raised when it is unchecked
    ''' is ignored, so the other button's handler decides.
    ''' </summary>
    Private Sub opbGrupoA_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles opbGrupoA.CheckedChanged
        Try
            If eventSender.Checked Then
                istrGrupo = "A"
            End If
        Catch ex As Exception
            Windows.Forms.MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: opbGrupoA_CheckedChanged", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub opbGrupoB_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles opbGrupoB.CheckedChanged
        Try
            If eventSender.Checked Then
                istrGrupo = "B"
            End If
        Catch ex As Exception
            Windows.Forms.MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: opbGrupoB_CheckedChanged", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region

#Region " Metodos Eventos da Caixa de Texto "

    ''' <summary>
    ''' Selects the whole account text on entry so typing replaces it.
    ''' </summary>
    Private Sub txtConta_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtConta.Enter
        Try
            With txtConta
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With
        Catch ex As Exception
            Windows.Forms.MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtConta_Enter", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Allows only digits, Enter and Backspace. Any other key is turned into 0 and marked handled,
    ''' so it never reaches the box.
    ''' </summary>
    Private Sub txtConta_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtConta.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Try
            Select Case KeyAscii
                Case 13

                Case 8

                Case 48 To 57
                Case Else
                    KeyAscii = 0
            End Select
            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If
        Catch ex As Exception
            Windows.Forms.MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtConta_KeyPress", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Pads the account to six digits, for example "123" becomes "000123". It then searches
    ''' automatically when zone, book and account are all filled. Zone and book only pad themselves
    ''' and do not search.
    ''' </summary>
    Private Sub txtConta_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtConta.Leave
        Try
            txtConta.Text = VB6.Format(txtConta.Text, "000000")
            If Len(Trim(txtZona.Text)) > 0 And Len(Trim(txtLivro.Text)) > 0 And Len(Trim(txtConta.Text)) > 0 Then
                cmdBuscar_Click(cmdBuscar, New System.EventArgs())
            End If
        Catch ex As Exception
            Windows.Forms.MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtConta_Leave", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub txtLivro_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtLivro.Enter
        Try
            With txtLivro
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With
        Catch ex As Exception
            Windows.Forms.MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtLivro_Enter", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub txtLivro_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtLivro.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Try
            Select Case KeyAscii
                Case 13

                Case 8

                Case 48 To 57
                Case Else
                    KeyAscii = 0
            End Select
            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If
        Catch ex As Exception
            Windows.Forms.MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtLivro_KeyPress", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Pads the book to two digits, for example "7" becomes "07".
    ''' </summary>
    Private Sub txtLivro_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtLivro.Leave
        txtLivro.Text = VB6.Format(txtLivro.Text, "00")
    End Sub
    Private Sub txtZona_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtZona.Enter
        Try
            With txtZona
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With
        Catch ex As Exception
            Windows.Forms.MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtZona_Enter", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub txtZona_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtZona.KeyPress
        Try
            Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
            Select Case KeyAscii
                Case 13

                Case 8

                Case 48 To 57
                Case Else
                    KeyAscii = 0
            End Select
            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If
        Catch ex As Exception
            Windows.Forms.MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtZona_KeyPress", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Pads the zone to three digits, for example "5" becomes "005".
    ''' </summary>
    Private Sub txtZona_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtZona.Leave
        txtZona.Text = VB6.Format(txtZona.Text, "000")
    End Sub

#End Region

#Region " Metodos Privados "

    ''' <summary>
    ''' Enables Save and the cut date picker only for an overdue reminder, meaning the deadline in
    ''' lblDtPrazo is before gDtBcoDados, on a unit whose situation text is "LIGADO". The reminder
    ''' status and the cut and delivery date labels must also pass the test below. Overdue deadlines
    ''' and connected situations are shown in bold.
    ''' </summary>
    Private Sub VerificaSalvar()
        Try
            ' When lblDtPrazo holds no date, as after clearing, nothing here changes. Save keeps
            ' whatever state it already had.
            If IsDate(lblDtPrazo.Text) Then
                ' An overdue deadline is bolded. When the deadline is not yet due, Save is
                ' disabled and the bold is removed.
                If CDate(lblDtPrazo.Text) < gDtBcoDados Then
                    lblDtPrazo.Font = VB6.FontChangeBold(lblDtPrazo.Font, True)
                    If Trim(lblSituacao.Text) = "LIGADO" Then
                        lblSituacao.Font = VB6.FontChangeBold(lblSituacao.Font, True)
                        'habilita salvar se possuir prazo vencido ou reaviso entregue
                        If (Trim(lblSitReaviso.Text) = "E") Or (Trim(lblSitReaviso.Text) = "P") And (Trim(lblDtCorte.Text) = "") And (Trim(lblDtEntrega.Text) <> "") Then
                            'verificar se está entregue, nao tem data de corte
                            cmdSalvar.Enabled = True
                        Else
                            cmdSalvar.Enabled = False
                        End If
                    Else
                        cmdSalvar.Enabled = False
                        lblSituacao.Font = VB6.FontChangeBold(lblSituacao.Font, False)
                    End If
                Else
                    cmdSalvar.Enabled = False
                    lblDtPrazo.Font = VB6.FontChangeBold(lblDtPrazo.Font, False)
                End If
                ' The picker follows Save. When enabled it starts at the reminder deadline,
                ' otherwise it shows the current time.
                dtpCorte.Enabled = cmdSalvar.Enabled
                If dtpCorte.Enabled Then
                    dtpCorte.Value = CDate(lblDtPrazo.Text)
                Else
                    dtpCorte.Value = Now
                End If
            End If
        Catch ex As Exception
            Windows.Forms.MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: VerificaSalvar", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Empties every unit and reminder field, cuts the grid back to its header row and zeroes both
    ''' IDs. The search uses it before each lookup and after each failure.
    ''' </summary>
    Private Sub LimpaCamposConsumidor()
        Try
            lblNomeUC.Text = ""
            lblEndereco.Text = ""
            lblNumero.Text = ""
            lblComplement.Text = ""
            lblBairro.Text = ""
            lblCidade.Text = ""
            lblCep.Text = ""
            lblUf.Text = ""
            lblDistrito.Text = ""
            lblLote.Text = ""
            lblQuadra.Text = ""
            lblCpfCnpj.Text = ""
            lblRgIe.Text = ""
            lblSituacao.Text = ""
            txtLeitura.Text = ""
            chkDisjuntor.CheckState = CheckState.Unchecked
            lblNumNf.Text = ""
            lblMesAno.Text = ""
            lblDtReaviso.Text = ""
            lblDtPrazo.Text = ""
            lblDtEntrega.Text = ""
            lblSitReaviso.Text = ""
            ' This runs after lblSitReaviso is cleared, because clearing that label fires its
            ' change handler, which writes "Status Indefinido" here.
            lblEstadoReaviso.Text = ""
            lblDtVecto.Text = ""
            lblValor.Text = ""
            lblDtPagto.Text = ""
            lblPedidoPrazo.Text = ""
            ' One row remains, which is the header built by MontaGrid.
            msfReaviso.Rows = 1
            ilngConsId = 0
            ilngUnidId = 0
        Catch ex As Exception
            Windows.Forms.MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: LimpaCamposConsumidor", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Escapes text for use inside a quoted SQL literal. Backslashes are doubled first, then single
    ''' and double quotes get a backslash. For example O'Neil becomes O\'Neil. If backslashes were
    ''' handled last, the backslashes added for the quotes would themselves be doubled, giving
    ''' O\\'Neil.
    ''' </summary>
    Private Function EscapaTexto(ByVal astrValor As String) As String
        Return Replace(Replace(Replace(astrValor, "\", "\\"), "'", "\'"), """", "\""")
    End Function
    ''' <summary>
    ''' Loads every concorte record for the unit on screen into the grid, newest reminder deadline
    ''' first. It returns True when at least one record exists. Without both IDs above zero it
    ''' queries nothing and returns False without touching the counter labels.
    ''' </summary>
    Private Function BuscaDados() As Boolean
        Dim blnRetorno As Boolean
        blnRetorno = False
        Dim strSQL As String
        Dim lngNumNf As Integer
        Dim strMesAno, strDtReaviso, strPrazoReaviso, strDtEntrega, strSit, strDtVecto As String
        Dim dblValor As Double
        Dim strDtPagto, uf, strDtPrazo, strDtCorte As String
        Try
            If ilngConsId > 0 And ilngUnidId > 0 Then

                strSQL = ""
                strSQL = strSQL & "SELECT `concorte`.`numnf`, "
                strSQL = strSQL & "       `concorte`.`mesano`, "
                strSQL = strSQL & "       `concorte`.`datareav`, "
                strSQL = strSQL & "       `concorte`.`prazoreav`, "
                strSQL = strSQL & "       `concorte`.`dataentrega`, "
                strSQL = strSQL & "       `concorte`.`sit`, "
                strSQL = strSQL & "       `concorte`.`datavenc`, "
                strSQL = strSQL & "       `concorte`.`valor`, "
                strSQL = strSQL & "       `concorte`.`datapag`, "
                strSQL = strSQL & "       `concorte`.`datacorte`, "
                strSQL = strSQL & "       `concorte`.`dataprazo` "
                strSQL = strSQL & "  FROM `concorte` "
                strSQL = strSQL & " WHERE `concorte`.`zona`    = '" & EscapaTexto(txtZona.Text) & "' "
                strSQL = strSQL & "   AND `concorte`.`livro`   = '" & EscapaTexto(txtLivro.Text) & "' "
                strSQL = strSQL & "   AND `concorte`.`conta`   = '" & EscapaTexto(txtConta.Text) & "' "
                strSQL = strSQL & "   AND `concorte`.`cons_id` = " & ilngConsId & " "
                strSQL = strSQL & "   AND `concorte`.`unid_id` = " & ilngUnidId & " "
                ' Descending deadline order puts the latest reminder in the first data row of the
                ' grid.
                strSQL = strSQL & " ORDER BY `concorte`.`prazoreav` DESC "

                objAtualizaBancoDados.QUERY_NAME = strSQL
                dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

                ' The counter labels run from 1 to the row count, with the current position at 1.
                ' For example 3 records give 1, 3 and 1. No records set all three to 0, which the
                ' search reads as nothing to check.
                If dt.Rows.Count > 0 Then
                    blnRetorno = True
                    lblRegMin.Text = 1
                    lblRegMax.Text = dt.Rows.Count
                    lblRegAtu.Text = 1
                    ' The grid is cut back to its header before appending, so repeated searches do
                    ' not stack rows.
                    msfReaviso.Rows = 1
                    For Each Row As DataRow In dt.Rows
                        ' Null dates become empty strings and a null value becomes 0 before
                        ' display.
                        lngNumNf = IIf(IsDBNull(Row.Item("numnf")), "", Row.Item("numnf"))
                        strMesAno = IIf(IsDBNull(Row.Item("mesano")), "", Row.Item("mesano"))
                        strDtReaviso = IIf(IsDBNull(Row.Item("datareav")), "", Row.Item("datareav"))
                        strPrazoReaviso = IIf(IsDBNull(Row.Item("prazoreav")), "", Row.Item("prazoreav"))
                        strDtEntrega = IIf(IsDBNull(Row.Item("dataentrega")), "", Row.Item("dataentrega"))
                        strSit = IIf(IsDBNull(Row.Item("sit")), "", Row.Item("sit"))
                        strDtVecto = IIf(IsDBNull(Row.Item("datavenc")), "", Row.Item("datavenc"))
                        dblValor = IIf(IsDBNull(Row.Item("valor")), 0, Row.Item("valor"))
                        strDtPagto = IIf(IsDBNull(Row.Item("datapag")), "", Row.Item("datapag"))
                        strDtPrazo = IIf(IsDBNull(Row.Item("dataprazo")), "", Row.Item("dataprazo"))
                        With msfReaviso
                            .FillStyle = MSFlexGridLib.FillStyleSettings.flexFillSingle
                            ' Each record adds one grid row and fills its ten columns in the order
                            ' of the MontaGrid headers. Dates are shown as dd/mm/yyyy.
                            .Rows = .Rows + 1
                            .set_TextMatrix(.Rows - 1, 0, lngNumNf)
                            .set_TextMatrix(.Rows - 1, 1, strMesAno)
                            .set_TextMatrix(.Rows - 1, 2, strSit)
                            .set_TextMatrix(.Rows - 1, 3, VB6.Format(strDtReaviso, "dd/mm/yyyy"))
                            .set_TextMatrix(.Rows - 1, 4, VB6.Format(strPrazoReaviso, "dd/mm/yyyy"))
                            .set_TextMatrix(.Rows - 1, 5, VB6.Format(strDtEntrega, "dd/mm/yyyy"))
                            .set_TextMatrix(.Rows - 1, 6, VB6.Format(strDtPrazo, "dd/mm/yyyy"))
                            .set_TextMatrix(.Rows - 1, 7, VB6.Format(strDtVecto, "dd/mm/yyyy"))
                            .set_TextMatrix(.Rows - 1, 8, VB6.Format(strDtPagto, "dd/mm/yyyy"))
                            .set_TextMatrix(.Rows - 1, 9, dblValor)
                        End With
                    Next
                Else
                    blnRetorno = False
                    lblRegMin.Text = 0
                    lblRegMax.Text = 0
                    lblRegAtu.Text = 0
                End If
            End If

            'retorna o resultado
            BuscaDados = blnRetorno
        Catch ex As Exception
            Windows.Forms.MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: BuscaDados")
        End Try
    End Function

#End Region

#Region " Metodos Publicos "

    ''' <summary>
    ''' Public entry for loading a unit from outside this form. It fills the identifier boxes,
    ''' stores the unit ID and group, runs the search, then checks the matching group option button.
    ''' </summary>
    Public Sub SetaCodigo(ByVal alngUnidId As Integer, ByVal astrZona As String, ByVal astrLivro As String, ByVal astrConta As String, ByVal astrGrupo As String)
        Try
            txtZona.Text = astrZona
            txtLivro.Text = astrLivro
            txtConta.Text = astrConta
            ' The search clears this ID and then reloads it from the matching uc_faturamento row,
            ' so after the search it holds the database value.
            ilngUnidId = alngUnidId
            istrGrupo = astrGrupo
            cmdBuscar_Click(cmdBuscar, New System.EventArgs())
            ' Checking the option button fires its CheckedChanged handler, which writes the same
            ' group letter into istrGrupo again. A letter other than "A" or "B" leaves the buttons
            ' as they are.
            If astrGrupo = "A" Then
                opbGrupoA.Checked = True
            ElseIf astrGrupo = "B" Then
                opbGrupoB.Checked = True
            End If
        Catch ex As Exception
            Windows.Forms.MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: SetaCodigo", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

#Region "Metodos do Flex Grid"

    ''' <summary>
    ''' Builds the ten-column grid and its header row, whose order matches the columns filled in
    ''' BuscaDados and read in msfReaviso_ClickEvent. Redraw is turned off while setting widths and
    ''' titles so the grid repaints once at the end.
    ''' </summary>
    Private Sub MontaGrid()
        Try
            With msfReaviso
                .Cols = 10
                .Redraw = False
                .set_ColWidth(0, 800)
                .set_ColWidth(1, 900)
                .set_ColWidth(2, 1000)
                .set_ColWidth(3, 1200)
                .set_ColWidth(4, 1200)
                .set_ColWidth(5, 1200)
                .set_ColWidth(6, 1200)
                .set_ColWidth(7, 1200)
                .set_ColWidth(8, 1200)
                .set_ColWidth(9, 1200)
                .set_TextMatrix(0, 0, "Fatura")
                .set_TextMatrix(0, 1, "Mês\Ano")
                .set_TextMatrix(0, 2, "Situação")
                .set_TextMatrix(0, 3, "Reaviso")
                .set_TextMatrix(0, 4, "Prazo")
                .set_TextMatrix(0, 5, "Entrega")
                .set_TextMatrix(0, 6, "Pedido Prazo")
                .set_TextMatrix(0, 7, "Vencimento")
                .set_TextMatrix(0, 8, "Pagamento")
                .set_TextMatrix(0, 9, "Valor")
                .Redraw = True
            End With
        Catch ex As Exception
            Windows.Forms.MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: MontaGrid")
        End Try
    End Sub
    ''' <summary>
    ''' Copies the selected grid row into the reminder labels, then reruns VerificaSalvar so Save
    ''' reflects that reminder.
    ''' </summary>
    Private Sub msfReaviso_ClickEvent(ByVal sender As Object, ByVal e As System.EventArgs) Handles msfReaviso.ClickEvent
        Dim lngNumNf, strMesAno, strDtReaviso, strPrazoReaviso, strDtEntrega, strSit, strDtVecto As Object
        Dim dblValor As Object, strDtPagto, uf As Object, strDtPrazo, strDtCorte As Object
        Try
            With msfReaviso
                lngNumNf = .get_TextMatrix(.RowSel, 0)
                strMesAno = .get_TextMatrix(.RowSel, 1)
                strSit = .get_TextMatrix(.RowSel, 2)
                strDtReaviso = .get_TextMatrix(.RowSel, 3)
                strPrazoReaviso = .get_TextMatrix(.RowSel, 4)
                strDtEntrega = .get_TextMatrix(.RowSel, 5)
                strDtPrazo = .get_TextMatrix(.RowSel, 6)
                strDtVecto = .get_TextMatrix(.RowSel, 7)
                strDtPagto = .get_TextMatrix(.RowSel, 8)
                dblValor = .get_TextMatrix(.RowSel, 9)
            End With

            lblNumNf.Text = lngNumNf
            lblMesAno.Text = strMesAno
            lblDtReaviso.Text = strDtReaviso
            ' Column 4, the reminder deadline, goes to lblDtPrazo, which VerificaSalvar tests.
            ' Column 6 goes to lblPedidoPrazo.
            lblDtPrazo.Text = strPrazoReaviso
            lblDtEntrega.Text = strDtEntrega
            ' Setting the status label fires lblSitReaviso_Change, which fills the readable status
            ' text.
            lblSitReaviso.Text = strSit
            lblDtVecto.Text = strDtVecto
            lblValor.Text = dblValor
            lblDtPagto.Text = strDtPagto
            lblPedidoPrazo.Text = strDtPrazo

            ' Checked after all labels are set, because the rule reads the deadline, situation,
            ' status, cut date and delivery labels together.
            VerificaSalvar()
        Catch ex As Exception
            Windows.Forms.MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: msfReaviso_ClickEvent")
        End Try
    End Sub

#End Region

End Class
