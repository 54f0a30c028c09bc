' Saves complaint records and handles several form-level events for the complaint form.
' cmdSalvar_Click builds one MySQL `INSERT ... SET` or `UPDATE ... SET` statement by string
' concatenation. It picks the columns from the mode in istrTipoAcao (N new, U edit, F finish, E
' reversal, C cancel), escapes text through fSqlTexto and runs the statement through the update
' repository. For a new record it then reads the generated key back into txtCod. The load handler
' fills the combos and defaults, the grid double-click loads a chosen record through
' cmdListar_Click, and the Enter handlers select a box's whole text on focus.
Imports Microsoft.VisualBasic.Compatibility
Imports dalmera.Entidade
Imports dalmera
Imports dalmera.Facade
Imports consts = dalmera.Util.Constantes

Partial Friend Class frmReclam
    Inherits System.Windows.Forms.Form

#Region "Botões"

	''' <summary>
	''' Validates the input, builds the statement for the current mode, executes it only if the date
	''' checks pass, and then offers printing before re-running the button handler for the same
	''' mode.
	''' </summary>
	Private Sub cmdSalvar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSalvar.Click

        ' Holds the whole SQL text; each step appends one `column = value` pair with its
        ' separating comma.
        Dim lstrQuery As String
        ' Starts True and is cleared by the finish, reversal and cancel date checks, which stops
        ' execution after the statement has already been built.
        Dim lblnOk As Boolean

        Try

            lblnOk = True

            ' A linked complaint needs zone, book and account all filled; a standalone complaint
            ' (chkAvulso checked) needs only a non-blank name.
            If chkAvulso.CheckState = System.Windows.Forms.CheckState.Unchecked And (Len(txtZona.Text) = 0 Or Len(txtLivro.Text) = 0 Or Len(txtConta.Text) = 0) Then
                MsgBox("Você deve informar uma Zona, Livro e Conta válida!", vbInformation, "Mensagem do Sistema")
                txtZona.Focus()
                Exit Sub
            ElseIf chkAvulso.CheckState = System.Windows.Forms.CheckState.Checked And Len(Trim(txtNome.Text)) = 0 Then
                MsgBox("Você deve informar o nome do reclamante!", MsgBoxStyle.OkOnly, "Mensagem do Sistema")
                txtNome.Focus()
                Exit Sub
            End If

            ' INSERT and UPDATE share MySQL's `SET col = value` form, so only the leading keyword
            ' differs and the column list below serves both.
            If istrTipoAcao = "N" Then				'novo
                lstrQuery = "INSERT INTO "
            Else                                            'update
                lstrQuery = "UPDATE "
            End If

            lstrQuery = lstrQuery & "`reclamacao` SET" & vbCrLf
            ' Only N and U write the record's data fields; F, E and C skip this block and write
            ' only their status columns.
            If istrTipoAcao = "N" Or istrTipoAcao = "U" Then
                lstrQuery = lstrQuery & "  `protocolo`        = '" & fSqlTexto(txtProtocolo.Text) & "', "

                ' Concatenating CheckState gives its numeric value: 0 for Unchecked, 1 for
                ' Checked.
                lstrQuery = lstrQuery & "  `avulsa`           = " & chkAvulso.CheckState & ", "
                lstrQuery = lstrQuery & "  `zona`             = '" & fSqlTexto(txtZona.Text) & "', "
                lstrQuery = lstrQuery & "  `livro`            = '" & fSqlTexto(txtLivro.Text) & "', "
                lstrQuery = lstrQuery & "  `conta`            = '" & fSqlTexto(txtConta.Text) & "', "
                lstrQuery = lstrQuery & "  `rota`             = '" & fSqlTexto(txtRota.Text) & "', "

                lstrQuery = lstrQuery & "  `nome`             = '" & fSqlTexto(Trim(txtNome.Text)) & "', "
                lstrQuery = lstrQuery & "  `nomesol`          = '" & fSqlTexto(Trim(txtNomeSol.Text)) & "', "
                lstrQuery = lstrQuery & "  `cpf_cnpj`         = '" & fSqlTexto(Str_Retira(txtCpf.Text, "./- ", "")) & "', "
                lstrQuery = lstrQuery & "  `rg_ie`            = '" & fSqlTexto(Trim(txtRg.Text)) & "', "
                lstrQuery = lstrQuery & "  `ddd`              = '" & fSqlTexto(Trim(txtDdd.Text)) & "', "
                lstrQuery = lstrQuery & "  `fone`             = '" & fSqlTexto(Str_Retira(txtTelefone.Text, "./- ", "")) & "', "
                lstrQuery = lstrQuery & "  `uf`               = '" & fSqlTexto(Trim(txtUf.Text)) & "', "
                lstrQuery = lstrQuery & "  `cep`              = '" & fSqlTexto(Str_Retira(txtCep.Text, "./- ", "")) & "', "
                lstrQuery = lstrQuery & "  `cidade`           = '" & fSqlTexto(Trim(txtCidade.Text)) & "', "
                lstrQuery = lstrQuery & "  `distrito`         = '" & fSqlTexto(Trim(txtDistrito.Text)) & "', "
                lstrQuery = lstrQuery & "  `bairro`           = '" & fSqlTexto(Trim(txtBairro.Text)) & "', "
                lstrQuery = lstrQuery & "  `end`              = '" & fSqlTexto(Trim(txtEnd.Text)) & "', "
                lstrQuery = lstrQuery & "  `numero`           = '" & fSqlTexto(Trim(txtNumero.Text)) & "', "
                lstrQuery = lstrQuery & "  `complement`       = '" & fSqlTexto(Trim(txtComplement.Text)) & "', "
                lstrQuery = lstrQuery & "  `quadra`           = '" & fSqlTexto(Trim(txtQuadra.Text)) & "', "
                lstrQuery = lstrQuery & "  `lote`             = '" & fSqlTexto(Trim(txtLote.Text)) & "', "

                lstrQuery = lstrQuery & "  `dt_solicitacao`   = '" & VB6.Format(dtpSolicitacao.Value, "yyyy-MM-dd") & "', "
                lstrQuery = lstrQuery & "  `hr_solicitacao`   = '" & fSqlTexto(VB6.Format(txtHoraSolicitacao.Text, "HH:MM")) & "', "

                ' Some values are wrapped in double quotes rather than single quotes; fSqlTexto
                ' doubles both kinds, so either delimiter works.
                lstrQuery = lstrQuery & "  `cod_executor`     = """ & fSqlTexto(CStr(vUsuario.ID)) & """, "
                lstrQuery = lstrQuery & "  `atendente`        = """ & fSqlTexto(CStr(vUsuario.NOME)) & ""","

                ' Stores the numeric item data of the selected entry, not its displayed text.
                lstrQuery = lstrQuery & "  `tipo_reclamacao`  = " & VB6.GetItemData(cmbTipoReclamacao, cmbTipoReclamacao.SelectedIndex) & ", "
                ' An empty text box is stored as a single space rather than an empty string, and
                ' the same applies to the next two text columns and txt_agenda.
                lstrQuery = lstrQuery & "  `txt_reclamacao`   = """ & IIf(txtReclam.Text = "", " ", fSqlTexto(txtReclam.Text)) & """, "
                lstrQuery = lstrQuery & "  `txt_remediacao`   = """ & IIf(txtRemediacao.Text = "", " ", fSqlTexto(txtRemediacao.Text)) & """, "
                lstrQuery = lstrQuery & "  `txt_comunicacao`  = """ & IIf(txtComunicacao.Text = "", " ", fSqlTexto(txtComunicacao.Text)) & """, "
                lstrQuery = lstrQuery & "  `visita_tecnica`   = """ & IIf(chkAgendamento.CheckState = System.Windows.Forms.CheckState.Checked, "S", "N") & """, "
                ' With a technical visit scheduled, dt_agenda combines the picker's date and the
                ' typed time and the deadline is fixed at 30. Without one, dt_agenda gets a fixed
                ' all-zero literal and the deadline is the text shown in cmbPrazo.
                If chkAgendamento.CheckState = System.Windows.Forms.CheckState.Checked Then
                    lstrQuery = lstrQuery & "  `dt_agenda`        = '" & VB6.Format(dtpDiaAgenda.Value, "yyyy-MM-dd") & " " & fSqlTexto(VB6.Format(txtHoraAgenda.Text, "HH:MM:SS")) & "', "
                    lstrQuery = lstrQuery & "  `prazo_dias_resposta` = 30, "
                Else
                    lstrQuery = lstrQuery & "  `dt_agenda`        = '0000-00-00 00:00:00', "
                    lstrQuery = lstrQuery & "  `prazo_dias_resposta` = " & VB6.GetItemString(cmbPrazo, cmbPrazo.SelectedIndex) & ", "
                End If
                lstrQuery = lstrQuery & "  `txt_agenda`       = """ & IIf(txtAgenda.Text = "", " ", fSqlTexto(txtAgenda.Text)) & """, "

                lstrQuery = lstrQuery & "  `acao_imediata`    = '" & fSqlTexto(Trim(txtAcaoImediata.Text)) & "', "
                lstrQuery = lstrQuery & "  `nivel_gravidade`  = " & VB6.GetItemData(cmbNivel, cmbNivel.SelectedIndex) & ", "
                lstrQuery = lstrQuery & "  `acao_solucao`     = '" & fSqlTexto(Trim(txtAcaoSatisfatoria.Text)) & "', "

                lstrQuery = lstrQuery & "  `prioridade`       = " & VB6.GetItemData(cmbPriori, cmbPriori.SelectedIndex) & ", "
                lstrQuery = lstrQuery & "  `origem`           = " & VB6.GetItemData(cmbSolicit, cmbSolicit.SelectedIndex) & ", "
                lstrQuery = lstrQuery & "  `regiao`           = " & VB6.GetItemData(cmbRegiao, cmbRegiao.SelectedIndex) & ", "
                ' Saving in N or U mode always sets the status to 0, so an edit reopens a
                ' finished, reversed or cancelled record.
                lstrQuery = lstrQuery & "  `resolvida`        = 0, "

                ' Blank until the finish step writes S or N.
                lstrQuery = lstrQuery & "  `procedente`     = "" "", "

                lstrQuery = lstrQuery & "  `cons_id`          = " & ilngConsId & ", "
                lstrQuery = lstrQuery & "  `unid_id`          = " & ilngUnidId & ", "

                ' This is the last pair of the block, so it has no trailing comma and the WHERE
                ' clause can follow it directly.
                lstrQuery = lstrQuery & "  `unid`             = '" & IIf(opbGrupoB.Checked = True, "B", "A") & "' "
            End If

            ' Status codes are 1 for finish, 3 for reversal and 2 for cancel, each with its own
            ' date, time and text columns taken from the same dtpAcao, txtHoraAcao and txtAcao
            ' controls.
            If istrTipoAcao = "F" Then
                lstrQuery = lstrQuery & "  `resolvida`      = 1, "
                lstrQuery = lstrQuery & "  `dt_conclusao`   = '" & VB6.Format(dtpAcao.Value, "yyyy-MM-dd") & "', "
                lstrQuery = lstrQuery & "  `hr_conclusao`   = '" & fSqlTexto(VB6.Format(txtHoraAcao.Text, "HH:MM")) & "', "
                lstrQuery = lstrQuery & "  `procedente`     = '" & IIf(OpbProcede.Checked = True, "S", "N") & "', "
                lstrQuery = lstrQuery & "  `txt_conclusao`   = """ & fSqlTexto(txtAcao.Text) & """ "

                ' The action may not precede the request. On the same day the times are compared
                ' as strings, which orders zero-padded HH:MM correctly: "09:45" < "10:05" is True.
                If dtpAcao.Value < dtpSolicitacao.Value Then
                    MsgBox("A data da conclusão não pode ser menor que a data da solicitação", MsgBoxStyle.Exclamation, "Mensagem do Sistema")
                    lblnOk = False
                ElseIf dtpAcao.Value = dtpSolicitacao.Value And txtHoraAcao.Text < txtHoraSolicitacao.Text Then
                    MsgBox("A hora da conclusão não pode ser menor que a hora da solicitação", MsgBoxStyle.Exclamation, "Mensagem do Sistema")
                    lblnOk = False
                End If

            ElseIf istrTipoAcao = "E" Then '3

                lstrQuery = lstrQuery & "  `resolvida`      = 3, "
                lstrQuery = lstrQuery & "  `dt_estorno`   = '" & VB6.Format(dtpAcao.Value, "yyyy-MM-dd") & "', "
                lstrQuery = lstrQuery & "  `hr_estorno`   = '" & fSqlTexto(VB6.Format(txtHoraAcao.Text, "HH:MM")) & "', "
                lstrQuery = lstrQuery & "  `txt_estorno`   = """ & fSqlTexto(txtAcao.Text) & """ "

                If dtpAcao.Value < dtpSolicitacao.Value Then
                    MsgBox("A data do estorno não pode ser menor que a data da solicitação", MsgBoxStyle.Exclamation, "Mensagem do Sistema")
                    lblnOk = False
                ElseIf dtpAcao.Value = dtpSolicitacao.Value And txtHoraAcao.Text < txtHoraSolicitacao.Text Then
                    MsgBox("A hora do estorno não pode ser menor que a hora da solicitação", MsgBoxStyle.Exclamation, "Mensagem do Sistema")
                    lblnOk = False
                End If

            ElseIf istrTipoAcao = "C" Then '2

                lstrQuery = lstrQuery & "  `resolvida`      = 2, "
                lstrQuery = lstrQuery & "  `dt_cancelada`   = '" & VB6.Format(dtpAcao.Value, "yyyy-MM-dd") & "', "
                lstrQuery = lstrQuery & "  `hr_cancelada`   = '" & fSqlTexto(VB6.Format(txtHoraAcao.Text, "HH:MM")) & "', "
                lstrQuery = lstrQuery & "  `txt_cancelada`  = """ & fSqlTexto(txtAcao.Text) & """ "

                If dtpAcao.Value < dtpSolicitacao.Value Then
                    MsgBox("A data do cancelamento não pode ser menor que a data da solicitação", MsgBoxStyle.Exclamation, "Mensagem do Sistema")
                    lblnOk = False
                ElseIf dtpAcao.Value = dtpSolicitacao.Value And txtHoraAcao.Text < txtHoraSolicitacao.Text Then
                    MsgBox("A hora do cancelamento não pode ser menor que a hora da solicitação", MsgBoxStyle.Exclamation, "Mensagem do Sistema")
                    lblnOk = False
                End If

            End If

            ' Every mode except N targets the row whose cod is in txtCod; text that CInt cannot
            ' convert raises an error that the Catch below reports.
            If istrTipoAcao <> "N" Then
                lstrQuery = lstrQuery & "WHERE cod       = " & CInt(txtCod.Text) & " "
            End If

            If lblnOk = True Then
                objExecAtualizaBancoDados.QUERY_NAME = lstrQuery
                repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

                ' The new key is read back with a second query so that later printing and editing
                ' refer to the inserted row.
                If istrTipoAcao = "N" Then
                    lstrQuery = "SELECT LAST_INSERT_ID() "
                    objAtualizaBancoDados.QUERY_NAME = lstrQuery
                    dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)
                    If dt.Rows.Count > 0 Then
                        For Each dr As DataRow In dt.Rows
                            ' If several rows came back, the last one would win; a NULL key is
                            ' written as 0.
                            txtCod.Text = IIf(IsDBNull(dr.Item(0)), 0, dr.Item(0))
                        Next
                    End If
                End If

                MsgBox("Reclamção registrada com sucesso!", MsgBoxStyle.Information, "Mensagem do Sistema")

                'Caso o usuario deseje imprimir a reclamação ele seleciona o botão Sim
                If MsgBox("Deseja Imprimir a reclamação?", MsgBoxStyle.YesNo, "Mensagem do Sistema") = MsgBoxResult.Yes Then
                    ' Listing runs first so the record is loaded before printing starts.
                    cmdListar_Click(cmdListar, New System.EventArgs())
                    cmdImprimir_Click(cmdImprimir, New System.EventArgs())
                End If

                ' Re-invokes the click handler of the button that matches the mode just saved.
                If istrTipoAcao = "N" Then
                    cmdNovo_Click(cmdNovo, New System.EventArgs())
                ElseIf istrTipoAcao = "U" Then
                    cmdEditar_Click(cmdEditar, New System.EventArgs())
                ElseIf istrTipoAcao = "F" Then
                    cmdFinalizar_Click(cmdFinalizar, New System.EventArgs())
                ElseIf istrTipoAcao = "E" Then
                    cmdEstornar_Click(cmdEstornar, New System.EventArgs())
                ElseIf istrTipoAcao = "C" Then
                    cmdCancelar_Click(cmdCancelar, New System.EventArgs())
                End If
            End If

        Catch excpGeral As Exception
            ' Inside a Catch block, VB fills Err from the caught exception, so Err.Description
            ' holds its message.
            System.Windows.Forms.MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdSalvar_Click" & "", "Aviso de Erro", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
        End Try

	End Sub

#End Region

    ''' <summary>
    ''' Doubles backslashes, single quotes and double quotes so the text fits in either quote style.
    ''' For example, a\b'c"d becomes a\\b''c""d.
    ''' </summary>
    Private Function fSqlTexto(ByVal pstrValor As String) As String
        Return Replace(Replace(Replace(pstrValor, "\", "\\"), "'", "''"), """", """""")
    End Function

	''' <summary>
	''' Escape (27) triggers the close button; Enter (13) is deliberately left without an action.
	''' </summary>
	Private Sub frmReclam_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        If KeyAscii = 13 Then 'enter
        ElseIf KeyAscii = 27 Then
            cmdFechar_Click(cmdFechar, New System.EventArgs())
        End If

        ' The key code is written back unchanged, and only a zero code marks the key as handled.
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If

	End Sub

	''' <summary>
	''' Sets the form's search mode and width, creates the helper forms, fills the combos, seeds
	''' every date and time field with the current moment, and creates the auxiliary report table.
	''' </summary>
	Private Sub frmReclam_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        Try
            Me.istrTipoLoc = "R"

            ' The width is given in twips and converted for the current screen; at 96 DPI, 8400
            ' twips is 560 pixels.
            Me.Width = VB6.TwipsToPixelsX(8400)
            Me.fmeLocalizar.Left = Me.fmeSolicitante.Left

            ifrmPreencherEnde = New frmPreencherEnderecos()
            ifrmLocalizaUnidade = New frmLocalizaUnidade()

            cmbPriori.SelectedIndex = 0
            cmbSolicit.SelectedIndex = 0
            cmbRegiao.SelectedIndex = 0

            ' Uses a fixed fallback label when the logged-in user's name is empty.
            lblExecut.Text = IIf(vUsuario.NOME = "", "SELTEZA", vUsuario.NOME)

            ' The complaint-type combo and the deadline, severity and action combos all read
            ' different columns of tipo_reclamacao, each with id passed as the key.
            CarregaTabelaComboBox(cmbTipoReclamacao, "tipo_reclamacao", "nome", "id", "id", "", 0, "")
            ' Chooses which deadline column fills cmbPrazo by comparing today with a fixed cutoff
            ' date.
            If Date.Now >= CDate("01/06/2012") Then
                CarregaTabelaComboBox(cmbPrazo, "tipo_reclamacao", "CAST(prazo_dias_resposta_jun2012 AS CHAR(10)) AS prazo", "id", "id", "", 0, "")
            Else
                CarregaTabelaComboBox(cmbPrazo, "tipo_reclamacao", "CAST(prazo_dias_resposta AS CHAR(10)) AS prazo", "id", "id", "", 0, "")
            End If
            CarregaTabelaComboBox(cmbNivel, "tipo_reclamacao", "CAST(nivel_gravidade AS CHAR(10)) AS nivel", "id", "id", "", 0, "")
            CarregaTabelaComboBox(cmbAcaoImediata, "tipo_reclamacao", "acao_imediata", "id", "id", "", 0, "")
            CarregaTabelaComboBox(cmbAcaoSatisfatoria, "tipo_reclamacao", "acao_solucao", "id", "id", "", 0, "")

            ' Fires the type change handler once after the combos are filled, before the first
            ' type is selected.
            cmbTipoReclamacao_TextChanged(cmbTipoReclamacao, New System.EventArgs())
            EncheTipoReclamacao()

            Me.cmbTipoReclamacao.SelectedIndex = 0
            Me.dtpSolicitacao.Value = Date.Now
            Me.txtHoraSolicitacao.Text = VB6.Format(Date.Now, "HH:MM")
            Me.dtpAcao.Value = Date.Now
            Me.txtHoraAcao.Text = VB6.Format(Date.Now, "HH:MM")
            Me.txtHoraAgenda.Text = VB6.Format(Date.Now, "HH:MM")

            LigDesBotoes(True, False, False, False, False, False, False, True, True)
            LigDesCampos(False, False, False)

            sstabTextos.SelectedIndex = 0

            sCriaTabelaAuxiliarRelatorio()

        Catch excpGeral As Exception
            System.Windows.Forms.MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: frmReclam_Load" & "", "Aviso de Erro", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
        End Try

	End Sub

	Private Sub lvsFiltroTipoReclam_ItemCheck(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.ItemCheckEventArgs) Handles lvsFiltroTipoReclam.ItemCheck
        Dim itemCheke As ListViewItem = lvsFiltroTipoReclam.Items(eventArgs.Index)

        Try

            Dim intContador As Short
            With lvsFiltroTipoReclam
                ' For the select-all entry, the current state of the item at index 1 is copied to
                ' the items from index 1 through Count.
                If itemCheke.Text = "Marcar Todos" Then
                    If .Items.Item(1).Checked = True Then
                        For intContador = 1 To .Items.Count
                            .Items.Item(intContador).Checked = True
                        Next intContador
                    ElseIf .Items.Item(1).Checked = False Then
                        For intContador = 1 To .Items.Count
                            .Items.Item(intContador).Checked = False
                        Next intContador
                    End If
                Else
                    ' Changing any other item unchecks the item at index 1.
                    If itemCheke.Checked = False Then
                        .Items.Item(1).Checked = False
                    End If
                End If
            End With

        Catch excpGeral As Exception
            System.Windows.Forms.MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lvsFiltroTipoReclam_ItemCheck" & "", "Aviso de Erro", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
        End Try

	End Sub

	''' <summary>
	''' Loads the double-clicked result row into the edit view and hides the search frame.
	''' </summary>
	Private Sub mfgDados_DblClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mfgDados.DblClick

        Try

            With mfgDados
                ' Row 0 is the header, so more than one row means at least one result exists.
                ' Column 0 holds cod and column 1 holds the protocol number.
                If .Rows > 1 Then
                    txtProtocolo.Text = .get_TextMatrix(.Row, 1)
                    txtCod.Text = .get_TextMatrix(.Row, 0)
                    Me.Width = VB6.TwipsToPixelsX(8400)
                    fmeLocalizar.Enabled = False
                    fmeLocalizar.Visible = False
                    ' cmdListar_Click uses the txtCod and txtProtocolo values set just above to
                    ' load the record.
                    cmdListar_Click(cmdListar, New System.EventArgs())
                End If
            End With

        Catch excpGeral As Exception
            System.Windows.Forms.MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: mfgDados_DblClick" & "", "Aviso de Erro", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
        End Try
	End Sub

	''' <summary>
	''' Selects the whole text on focus so typing replaces it; the CEP, city, complement and CPF
	''' boxes below follow the same pattern.
	''' </summary>
	Private Sub txtBairro_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtBairro.Enter
		With Me.txtBairro
			.SelectionStart = 0
			.SelectionLength = Len(.Text)
		End With
	End Sub

	Private Sub txtCep_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtCep.Enter
		With Me.txtCep
			.SelectionStart = 0
			.SelectionLength = Len(.Text)
		End With
	End Sub

	Private Sub txtCidade_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtCidade.Enter
		With Me.txtCidade
			.SelectionStart = 0
			.SelectionLength = Len(.Text)
		End With
	End Sub

	Private Sub txtComplement_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtComplement.Enter
		With Me.txtComplement
			.SelectionStart = 0
			.SelectionLength = Len(.Text)
		End With
	End Sub

	Private Sub txtCpf_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtCpf.Enter
		With Me.txtCpf
			.SelectionStart = 0
			.SelectionLength = Len(.Text)
		End With
	End Sub

End Class
