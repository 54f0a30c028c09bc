' Handles the events of a complaint form. Check boxes switch the scheduling fields and the
' search-filter inputs on and off. The complaint-type combo keeps the deadline, level and action
' combos on the same index. The Filter button builds a MySQL WHERE clause from the active filters
' and fills mfgDados from the result in dt. The New, Edit and Finish buttons each act as a toggle
' keyed on their own caption: they enter a mode by setting istrTipoAcao to "N", "U" or "F" and
' changing the caption to "&Voltar", and they leave it by clearing istrTipoAcao and restoring the
' caption. Option Strict Off is what allows the implicit conversions below, such as string
' sentinels assigned to Date variables and IIf results assigned to typed locals.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.Compatibility
Imports System.Data.SqlClient
Partial Friend Class frmReclam
    Inherits System.Windows.Forms.Form

    Private Sub chkAgendamento_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkAgendamento.CheckStateChanged
        Try
            ' CheckState 1 is Checked, so the appointment day and hour can be edited only while
            ' scheduling is ticked.
            dtpDiaAgenda.Enabled = (chkAgendamento.CheckState = 1)
            txtHoraAgenda.Enabled = (chkAgendamento.CheckState = 1)
            ' The notice text appears only while scheduling is checked. Unchecking the box sets
            ' the text to "".
            txtAgenda.Text = IIf(chkAgendamento.CheckState = 1, _
                                 "Esta reclamação terá o prazo máximo de até 30 dias a contar da data de solicitação." & _
                                 " Caso dentro deste prazo não seja possível a visita por responsabilidade do solicitante" & _
                                 " a mesma será cancelada conforme resolução 414/2010 artigo 157 §6, e sendo assim o" & _
                                 " solicitante terá que efetuar um novo registro de reclamação. " & vbNewLine & _
                                 "Caso ocorra problema de ordem natural que impossibilite a visita técnica como" & _
                                 " chuva, trovoada, etc., será realizado um novo agendamento para o dia útil" & _
                                 " subseqüente. ", "")
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: chkAgendamento_CheckStateChanged", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub chkAux_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkAux.CheckStateChanged
        ' Every box in the chkAux array shares this handler. For that reason the state of all nine
        ' boxes is read again, instead of acting only on the box that changed.
        Dim Index As Short = Me.chkAux.GetIndex(eventSender)
        Dim blnAtivos(10) As Boolean
        Try
            For intIt As Short = 0 To 8
                blnAtivos(intIt) = (chkAux(intIt).CheckState = 1)
            Next
            ' Box index maps to filter: 0 zona/livro/conta, 1 requester name, 2 date range, 3
            ' protocol, 4 code, 5 priority, 6 requester type, 7 region, 8 complaint types.
            ' cmdFiltrar_Click reads the same indexes, so the two places must change together.
            txtFiltroZona.Enabled = blnAtivos(0)
            txtFiltroLivro.Enabled = blnAtivos(0)
            txtFiltroConta.Enabled = blnAtivos(0)
            cmdFiltroBuscaZLC.Enabled = blnAtivos(0)
            txtFiltroNomeSol.Enabled = blnAtivos(1)
            dtpFiltroIni.Enabled = blnAtivos(2)
            dtpFiltroFim.Enabled = blnAtivos(2)
            txtFiltroProtocolo.Enabled = blnAtivos(3)
            txtFiltroCod.Enabled = blnAtivos(4)
            cmbFiltroPriori.Enabled = blnAtivos(5)
            cmbFiltroSolicit.Enabled = blnAtivos(6)
            cmbFiltroRegiao.Enabled = blnAtivos(7)
            lvsFiltroTipoReclam.Enabled = blnAtivos(8)
            chktodasRec.Enabled = blnAtivos(8)
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: chkAux_CheckStateChanged", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmbRegiao_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbRegiao.TextChanged
        ' Typing, selection, focus entry and focus exit on the region combo all run
        ' TravaRotaRegiao.
        Call TravaRotaRegiao()
    End Sub

    Private Sub cmbRegiao_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbRegiao.SelectedIndexChanged
        Call TravaRotaRegiao()
    End Sub

    Private Sub cmbRegiao_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbRegiao.Enter
        Call TravaRotaRegiao()
    End Sub

    Private Sub cmbRegiao_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbRegiao.Leave
        Call TravaRotaRegiao()
    End Sub

    Private Sub cmbTipoReclamacao_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbTipoReclamacao.TextChanged
        Try

            With cmbTipoReclamacao
                ' The prazo, nivel and action combos are indexed in parallel with the type combo,
                ' so they only line up if all of them hold the items in the same order. The guard
                ' skips the sync while cmbPrazo is still empty.
                If cmbPrazo.Items.Count > 0 Then
                    cmbPrazo.SelectedIndex = .SelectedIndex
                    cmbNivel.SelectedIndex = .SelectedIndex
                    cmbAcaoImediata.SelectedIndex = .SelectedIndex
                    cmbAcaoSatisfatoria.SelectedIndex = .SelectedIndex
                    txtAcaoImediata.Text = VB6.GetItemString(cmbAcaoImediata, cmbAcaoImediata.SelectedIndex)
                    txtAcaoSatisfatoria.Text = VB6.GetItemString(cmbAcaoSatisfatoria, cmbAcaoSatisfatoria.SelectedIndex)
                    ' A type whose ItemData is 3 disables scheduling. cmdFiltrar_Click applies the
                    ' same rule to each row it loads.
                    chkAgendamento.Enabled = (VB6.GetItemData(cmbTipoReclamacao, .SelectedIndex) <> 3)
                End If
            End With

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmbTipoReclamacao_TextChanged", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmbTipoReclamacao_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbTipoReclamacao.SelectedIndexChanged
        ' Selecting an item and entering the combo both go through the TextChanged handler, so the
        ' dependent combos resync in every case.
        cmbTipoReclamacao_TextChanged(cmbTipoReclamacao, New System.EventArgs())
    End Sub

    Private Sub cmbTipoReclamacao_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbTipoReclamacao.Enter
        cmbTipoReclamacao_TextChanged(cmbTipoReclamacao, New System.EventArgs())
    End Sub

    Private Function EscapaTextoSQL(ByVal strValor As String) As String
        If strValor Is Nothing Then Return ""
        ' Backslashes are doubled first, so the backslashes added for quotes are not doubled
        ' again. For example, O'Neil becomes O\'Neil, which fits both the single- and
        ' double-quoted literals built in cmdFiltrar_Click. The % and _ characters are left as
        ' they are.
        Return strValor.Replace("\", "\\").Replace("""", "\""").Replace("'", "\'")
    End Function

    Private Sub cmdFiltrar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFiltrar.Click
        Try
            Dim strBuscaSQL, strBuscaTipoReclamacao, strSQL As String
            ' Both buttons stay disabled during the search. The normal end and the Catch path both
            ' turn them back on, and the same holds for the grid's Redraw.
            cmdFiltrar.Enabled = False
            cmdFechar.Enabled = False

            MontaGrid()

            mfgDados.Redraw = False

            ' The first condition always comes from the status option buttons, and each later
            ' filter is appended starting with " AND ". "Abertas" covers resolvida 0 and 3, and
            ' "Todas" uses 1 = 1 so that the later ANDs still parse.
            If opbFiltroAbertas.Checked Then
                strBuscaSQL = strBuscaSQL & "(resolvida = 0 or resolvida = 3) "
            ElseIf opbFiltroEncerradas.Checked Then
                strBuscaSQL = strBuscaSQL & "resolvida = 1 "
            ElseIf opbFiltroCanceladas.Checked Then
                strBuscaSQL = strBuscaSQL & "resolvida = 2 "
            ElseIf opbFiltroTodas.Checked Then
                strBuscaSQL = strBuscaSQL & "1 = 1 "
            End If

            strBuscaTipoReclamacao = ""

            ' Zona/Livro/Conta
            If chkAux(0).CheckState = 1 Then
                ' The account filter applies only when zona, livro and conta are all non-blank. It
                ' also restricts by lblUnidId and lblGrupo. If lblUnidId is not numeric, CInt
                ' throws and the Catch shows the error.
                If Len(Trim(txtFiltroZona.Text)) > 0 And Len(Trim(txtFiltroLivro.Text)) > 0 And Len(Trim(txtFiltroConta.Text)) > 0 Then
                    strBuscaSQL = strBuscaSQL & " AND uc_faturamento.zona = """ & EscapaTextoSQL(txtFiltroZona.Text) & """ "
                    strBuscaSQL = strBuscaSQL & " AND uc_faturamento.livro = """ & EscapaTextoSQL(txtFiltroLivro.Text) & """ "
                    strBuscaSQL = strBuscaSQL & " AND uc_faturamento.conta = """ & EscapaTextoSQL(txtFiltroConta.Text) & """ "
                    strBuscaSQL = strBuscaSQL & " AND reclamacao.unid_id = " & CInt(lblUnidId.Text) & " "
                    strBuscaSQL = strBuscaSQL & " AND reclamacao.unid = '" & EscapaTextoSQL(Trim(lblGrupo.Text)) & "' "
                End If
            End If

            ' Solicitante
            If chkAux(1).CheckState = 1 Then
                ' Percent signs on both sides match the text anywhere in the name. A % or _ typed
                ' by the user also acts as a wildcard.
                If Len(Trim(txtFiltroNomeSol.Text)) > 0 Then strBuscaSQL = strBuscaSQL & " AND reclamacao.nome like ""%" & EscapaTextoSQL(txtFiltroNomeSol.Text) & "%"" "
            End If

            ' Data Solicitac Entre
            If chkAux(2).CheckState = 1 Then strBuscaSQL = strBuscaSQL & " AND (reclamacao.dt_solicitacao BETWEEN """ & VB6.Format(dtpFiltroIni.Value, "yyyy-MM-dd") & """ AND """ & VB6.Format(dtpFiltroFim.Value, "yyyy-MM-dd") & """) "

            ' Numero de Protocolo
            If chkAux(3).CheckState = 1 Then
                If Len(Trim(txtFiltroProtocolo.Text)) > 0 Then strBuscaSQL = strBuscaSQL & " AND reclamacao.protocolo like ""%" & EscapaTextoSQL(txtFiltroProtocolo.Text) & "%"" "
            End If

            ' Numero de registro
            If chkAux(4).CheckState = 1 Then
                ' The registration code is matched exactly, unlike the LIKE searches on name and
                ' protocol.
                If Len(Trim(txtFiltroCod.Text)) > 0 Then strBuscaSQL = strBuscaSQL & " AND reclamacao.cod = """ & EscapaTextoSQL(txtFiltroCod.Text) & """ "
            End If

            ' Prioridade
            If chkAux(5).CheckState = 1 Then strBuscaSQL = strBuscaSQL & " AND reclamacao.prioridade = """ & Strings.Left(VB6.GetItemString(cmbFiltroPriori, cmbFiltroPriori.SelectedIndex), 1) & """ "

            ' Solicitante
            If chkAux(6).CheckState = 1 Then strBuscaSQL = strBuscaSQL & " AND reclamacao.origem = """ & Strings.Left(VB6.GetItemString(cmbFiltroSolicit, cmbFiltroSolicit.SelectedIndex), 1) & """ "

            ' Região
            If chkAux(7).CheckState = 1 Then strBuscaSQL = strBuscaSQL & " AND reclamacao.regiao = """ & Strings.Left(VB6.GetItemString(cmbFiltroRegiao, cmbFiltroRegiao.SelectedIndex), 1) & """ "

            ' Tipo de reclamação
            If chkAux(8).CheckState = 1 Then
                With lvsFiltroTipoReclam
                    If Not chktodasRec.CheckState = 1 Then
                        For Index As Short = 0 To .Items.Count - 1
                            ' Each checked item contributes its SubItems(1) text followed by ", ".
                            ' When "todas" is checked, or nothing is checked, no type clause is
                            ' added.
                            If .Items(Index).Checked Then strBuscaTipoReclamacao = strBuscaTipoReclamacao & .Items(Index).SubItems(1).Text & ", "
                        Next
                        If Len(Trim(strBuscaTipoReclamacao)) > 0 Then
                            ' Left drops the trailing ", ". For example, items 2 and 5 give " AND
                            ' tipo_reclamacao IN(2, 5) ". The values are inserted without quotes.
                            strBuscaTipoReclamacao = " AND tipo_reclamacao IN(" & Strings.Left(strBuscaTipoReclamacao, Len(strBuscaTipoReclamacao) - 2) & ") "
                        End If
                    End If
                End With
            End If

            strSQL = ""

            strSQL = strSQL & "SELECT `reclamacao`.`cod`, " & vbNewLine
            strSQL = strSQL & "       `reclamacao`.`protocolo`, " & vbNewLine
            strSQL = strSQL & "       `reclamacao`.`nome`, " & vbNewLine
            strSQL = strSQL & "       `reclamacao`.`dt_solicitacao`, " & vbNewLine
            strSQL = strSQL & "       `reclamacao`.`hr_solicitacao`, " & vbNewLine
            strSQL = strSQL & "       `reclamacao`.`dt_conclusao`, " & vbNewLine
            strSQL = strSQL & "       `reclamacao`.`hr_conclusao`, " & vbNewLine
            strSQL = strSQL & "       `reclamacao`.`tipo_reclamacao` " & vbNewLine
            strSQL = strSQL & "  FROM `reclamacao` " & vbNewLine
            ' The LEFT JOIN keeps complaints that have no matching unit. The zona/livro/conta
            ' conditions then drop those rows whenever that filter is active.
            strSQL = strSQL & " LEFT JOIN `uc_faturamento` ON(`uc_faturamento`.`id` = `reclamacao`.`unid_id`)" & vbNewLine
            ' strBuscaTipoReclamacao already starts with " AND ", so it is appended directly after
            ' the other conditions.
            strSQL = strSQL & " WHERE " & strBuscaSQL & strBuscaTipoReclamacao

            strSQL = strSQL & " ORDER BY `reclamacao`.`dt_solicitacao` DESC"

            objAtualizaBancoDados.QUERY_NAME = strSQL

            dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

            ' BarraProgresso is first called with 0 and the row count to set the range. After each
            ' grid row it is called with 1 and 0.
            If dt.Rows.Count > 0 Then
                ' Inicializa a barra de progresso
                Call BarraProgresso((ProgressBar), (lblPerc), (lblInfo), 0, dt.Rows.Count, "")

                For Each rw As DataRow In dt.Rows
                    Dim intReg As Integer = IIf(IsDBNull(rw("cod")) = True, 0, rw("cod"))
                    Dim strProtoc As String = IIf(IsDBNull(rw("protocolo")) = True, "", rw("protocolo"))
                    Dim strNomeSol As String = IIf(IsDBNull(rw("nome")) = True, "", rw("nome"))
                    ' A NULL date becomes the string "1900-01-01", which is converted implicitly
                    ' to a Date. That value later serves as the marker for a missing date.
                    Dim dtDtSolicitacao As Date = IIf(IsDBNull(rw("dt_solicitacao")) = True, "1900-01-01", rw("dt_solicitacao"))
                    Dim dtHrSolicitacao = IIf(IsDBNull(rw("hr_solicitacao")) = True, "00:00:00", rw("hr_solicitacao"))
                    Dim dtDtConclusao As Date = IIf(IsDBNull(rw("dt_conclusao")) = True, "1900-01-01", rw("dt_conclusao"))
                    Dim dtHrConclusao = IIf(IsDBNull(rw("hr_conclusao")) = True, "00:00:00", rw("hr_conclusao"))
                    ' Comparing with "01/01/1900" converts the text to a date. It gives 1 January
                    ' 1900 whether the culture puts day or month first, so a missing conclusion
                    ' date also blanks the conclusion hour.
                    If dtDtConclusao = "01/01/1900" Then dtHrConclusao = ""
                    ' A NULL type defaults to 17. If no combo item has ItemData 17, the type
                    ' column stays "".
                    Dim intTipoReclamac As Short = IIf(IsDBNull(rw("tipo_reclamacao")) = True, 17, rw("tipo_reclamacao"))
                    Dim strTipoReclamacao As String = ""

                    ' This is set on every row, so after the loop it reflects the type of the last
                    ' row loaded.
                    chkAgendamento.Enabled = (intTipoReclamac <> 3)

                    ' Avalia o tipo
                    For I As Short = 0 To cmbTipoReclamacao.Items.Count - 1
                        If VB6.GetItemData(cmbTipoReclamacao, I) = intTipoReclamac Then
                            strTipoReclamacao = VB6.GetItemString(cmbTipoReclamacao, I)
                            I = cmbTipoReclamacao.Items.Count - 1
                        End If
                    Next

                    dtHrSolicitacao = Convert.ToString(dtHrSolicitacao)
                    dtHrConclusao = Convert.ToString(dtHrConclusao)
                    With mfgDados
                        ' Inclui na grade
                        .Rows = .Rows + 1

                        ' Rows is incremented first, so .Rows - 1 is the new row. Columns 0-7 hold
                        ' code, protocol, request date and hour, conclusion date and hour, type
                        ' text and requester name.
                        .set_TextMatrix(.Rows - 1, 0, intReg)
                        .set_TextMatrix(.Rows - 1, 1, strProtoc)
                        .set_TextMatrix(.Rows - 1, 2, dtDtSolicitacao)
                        .set_TextMatrix(.Rows - 1, 3, dtHrSolicitacao)
                        ' The marker date shows as an empty cell instead of 01/01/1900.
                        .set_TextMatrix(.Rows - 1, 4, IIf(dtDtConclusao <> "01/01/1900", dtDtConclusao, ""))
                        .set_TextMatrix(.Rows - 1, 5, dtHrConclusao)
                        .set_TextMatrix(.Rows - 1, 6, strTipoReclamacao)
                        .set_TextMatrix(.Rows - 1, 7, strNomeSol)

                    End With

                    Call BarraProgresso((ProgressBar), (lblPerc), (lblInfo), 1, 0, "")
                Next
            End If

            cmdFiltrar.Enabled = True
            cmdFechar.Enabled = True

            mfgDados.Redraw = True
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdFiltrar_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            cmdFiltrar.Enabled = True
            cmdFechar.Enabled = True
            mfgDados.Redraw = True
        End Try
    End Sub

    Private Sub cmdNovo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNovo.Click
        Try
            ' Each mode button decides what to do from its own caption. The comparison includes
            ' the "&" accelerator, so the caption text and these literals must match exactly.
            If cmdNovo.Text = "&Novo" Then
                ' In VB6 Format, the MM after HH means minutes, not month. The protocol is
                ' therefore "RE" followed by two digits each for year, month, day, hour, minute
                ' and second.
                txtProtocolo.Text = "RE" & VB6.Format(Date.Now, "YYMMDDHHMMSS")
                dtpSolicitacao.Value = Now
                txtHoraSolicitacao.Text = VB6.Format(Date.Now, "HH:MM")
                txtSituacao.Text = "0 - Aberta"
                Call LigDesCampos(True, True, False)
                Call LigDesBotoes(True, False, True, False, False, False, False, False, False)
                cmdNovo.Text = "&Voltar"
                ' istrTipoAcao records the active mode: "N" for New, "U" for Edit, "F" for Finish,
                ' and "" for none.
                istrTipoAcao = "N"
                txtProtocolo.Enabled = False
                ' The expression picks the Window colour when the box is enabled and the Control
                ' colour when it is disabled. Here the protocol was just disabled, so it turns
                ' grey.
                txtProtocolo.BackColor = ColorTranslator.FromOle(IIf(txtProtocolo.Enabled, ColorTranslator.ToOle(System.Drawing.SystemColors.Window), ColorTranslator.ToOle(System.Drawing.SystemColors.Control)))
                If txtZona.Enabled Then
                    txtZona.Focus()
                    ' The group letter passed is "B" when opbGrupoB is checked and "A" otherwise.
                    SetaCodigo(0, txtZona.Text, txtLivro.Text, txtConta.Text, IIf(opbGrupoB.Checked, "B", "A"))
                Else
                    txtNome.Focus()
                End If
            Else
                ' Voltar restores the caption and clears the solicitante, reclamação and ação
                ' frames. It then re-enables the protocol box so another record can be typed.
                cmdNovo.Text = "&Novo"
                Call LigDesBotoes(True, False, False, False, False, False, False, True, True)
                istrTipoAcao = ""
                Call LimpaCamposReclam((fmeSolicitante))
                Call LimpaCamposReclam((fmeReclamacao))
                Call LimpaCamposReclam((fmeAcao))
                Call LigDesCampos(False, False, False)
                txtProtocolo.Text = ""
                txtProtocolo.Enabled = True
                txtProtocolo.BackColor = ColorTranslator.FromOle(IIf(txtProtocolo.Enabled, ColorTranslator.ToOle(System.Drawing.SystemColors.Window), ColorTranslator.ToOle(System.Drawing.SystemColors.Control)))
                txtProtocolo.Focus()
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdNovo_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdEditar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdEditar.Click
        Try
            If cmdEditar.Text = "&Editar" Then
                Call LigDesCampos(True, True, False)
                Call LigDesBotoes(False, True, True, False, False, False, False, False, False)
                cmdEditar.Text = "&Voltar"
                istrTipoAcao = "U"
                txtReclam.Focus()
            Else
                cmdEditar.Text = "&Editar"
                Call LigDesBotoes(True, False, False, False, False, False, False, True, True)
                istrTipoAcao = ""
                Call LimpaCamposReclam((fmeSolicitante))
                Call LimpaCamposReclam((fmeReclamacao))
                Call LimpaCamposReclam((fmeAcao))
                Call LigDesCampos(False, False, False)
                txtProtocolo.Text = ""
                txtProtocolo.Enabled = True
                txtProtocolo.BackColor = ColorTranslator.FromOle(IIf(txtProtocolo.Enabled, ColorTranslator.ToOle(System.Drawing.SystemColors.Window), ColorTranslator.ToOle(System.Drawing.SystemColors.Control)))
                txtProtocolo.Focus()
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdEditar_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdFinalizar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFinalizar.Click
        Try
            ' The third tab is selected and the action frame is retitled "Conclusão" before either
            ' branch runs, so Voltar also leaves them that way.
            sstabTextos.SelectedIndex = 2
            fmeAcao.Text = "Conclusão"
            If cmdFinalizar.Text = "Finali&zar" Then
                Call LigDesCampos(False, False, True)
                Call LigDesBotoes(False, False, True, True, False, False, False, False, False)
                dtpAcao.Value = Now
                txtHoraAcao.Text = VB6.Format(Date.Now, "HH:MM")
                cmdFinalizar.Text = "&Voltar"
                istrTipoAcao = "F"
                dtpAcao.Focus()
            Else
                cmdFinalizar.Text = "Finali&zar"
                ' Leaving Finish clears only the ação frame, unlike Voltar from New or Edit. The
                ' requester and complaint fields and the protocol text stay shown.
                Call LigDesBotoes(True, False, True, True, True, True, True, True, True)
                istrTipoAcao = ""
                Call LimpaCamposReclam((fmeAcao))
                Call LigDesCampos(False, False, False)
                txtProtocolo.Enabled = True
                txtProtocolo.BackColor = ColorTranslator.FromOle(IIf(txtProtocolo.Enabled, ColorTranslator.ToOle(System.Drawing.SystemColors.Window), ColorTranslator.ToOle(System.Drawing.SystemColors.Control)))
                txtProtocolo.Focus()
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdFinalizar_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class
