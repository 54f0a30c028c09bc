' Event handlers for the meter registration form. Three code boxes share one pattern. On entry the
' dots are stripped and the whole value is selected. Keystrokes are limited to digits, backspace
' and Enter. On leave a numeric code is passed with its table key to SetaCodigo and redisplayed
' with grouping. The lookup buttons configure the shared locator form and show it, passing this
' form as the caller. The history button and its close button take turns enabling the history
' panel and the main frame. Delete falls back to offering deactivation. Each handler catches any
' exception and shows the same generic error box.
Option Strict Off
Option Explicit On

Imports dalmera.ENTIDADE
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Partial Friend Class frmCadastroMedidores
	Inherits System.Windows.Forms.Form
#Region "Código gerado pelo Windows Form Designer"
#End Region
	
	''' <summary>
	''' Removing "." undoes the grouping added on leave, so in a locale that groups thousands with a
	''' dot "1.234" becomes "1234" again. Selecting the whole text then lets the first keystroke
	''' replace the old code.
	''' </summary>
	Private Sub txtIdTipoPadraoMedicao_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtIdTipoPadraoMedicao.Enter
		Try
			With txtIdTipoPadraoMedicao
				.Text = Replace(.Text, ".", "", , , CompareMethod.Binary)
				.SelectionStart = 0
				.SelectionLength = Len(.Text)
			End With
		Catch err As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
	End Sub
	
	
	Private Sub txtIdTipoPadraoMedicao_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtIdTipoPadraoMedicao.KeyPress
		' The typed character is handled as its character code, so the checks below compare plain
		' numbers.
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		Try
			' Enter (code 13) goes to TabEnter together with the event args. Whatever KeyAscii
			' holds afterwards is written back below.
			If KeyAscii = 13 Then
                TabEnter(KeyAscii, eventArgs)
            ElseIf Not (KeyAscii = 8) And (KeyAscii < 48 Or KeyAscii > 57) Then
                ' Not binds tighter than And, so this rejects every key except backspace (8) and
                ' the digits '0' to '9' (48 to 57). For example 'a' (97) is above 57 and becomes
                ' 0, while '5' (53) is kept.
                KeyAscii = 0
            End If
            ' A rejected key is turned into Chr(0) here. A kept key is written back unchanged.
            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then
                ' Marking the event handled keeps the TextBox from inserting the zeroed character,
                ' so the keystroke is simply dropped.
                eventArgs.Handled = True
            End If
        Catch err As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
	End Sub
	Private Sub txtIdTipoPadraoMedicao_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtIdTipoPadraoMedicao.Leave
		Try
			With txtIdTipoPadraoMedicao
				' Empty or non-numeric text skips the lookup and only blanks the description box
				' beside the code.
				If IsNumeric(.Text) Then
					' The table key "tipo_padrao_medicao" is the same key that
					' cmdLocalizarTipoPadraoMedicao gives the locator.
					SetaCodigo("tipo_padrao_medicao", .Text, 0, 0, 0)
					' FormatNumber with zero decimals adds group separators, for example "1234"
					' becomes "1.234" in a dot-grouping locale. The Enter handler strips them
					' again.
					.Text = FormatNumber(IIf(Len(.Text) = 0, 0, .Text), 0)
				Else
					txtDsTipoPadraoMedicao.Text = String.Empty
				End If
			End With
		Catch err As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
	End Sub
	
	''' <summary>
	''' Same entry behaviour as the pattern code box: the dots are stripped and the text is selected
	''' for overwrite.
	''' </summary>
	Private Sub txtIdDisjuntor_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtIdDisjuntor.Enter
		Try
			With txtIdDisjuntor
				.Text = Replace(.Text, ".", "", , , CompareMethod.Binary)
				.SelectionStart = 0
				.SelectionLength = Len(.Text)
			End With
		Catch err As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
	End Sub
	
	
	''' <summary>
	''' Same filter as the other code boxes: only digits and backspace are accepted, and Enter goes
	''' to TabEnter.
	''' </summary>
	Private Sub txtIdDisjuntor_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtIdDisjuntor.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		Try
			If KeyAscii = 13 Then
                TabEnter(KeyAscii, eventArgs)
            ElseIf Not (KeyAscii = 8) And (KeyAscii < 48 Or KeyAscii > 57) Then
                KeyAscii = 0
            End If
            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If
        Catch err As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
	End Sub
	
	Private Sub txtIdDisjuntor_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtIdDisjuntor.Leave
		Try
			With txtIdDisjuntor
				If IsNumeric(.Text) Then
					' The table key "disjuntor" matches the key cmdLocalizarDisjuntor passes to
					' the locator.
					SetaCodigo("disjuntor", .Text, 0, 0, 0)
					.Text = FormatNumber(IIf(Len(.Text) = 0, 0, .Text), 0)
				Else
					' When the text is not numeric, the lookup is skipped and the breaker
					' description is cleared.
					txtDsDisjuntor.Text = String.Empty
				End If
			End With
		Catch err As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
	End Sub
	
	''' <summary>
	''' The status code box gets the same dot stripping and full selection on entry.
	''' </summary>
	Private Sub txtIdSituacao_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtIdSituacao.Enter
		Try
			With txtIdSituacao
				.Text = Replace(.Text, ".", "", , , CompareMethod.Binary)
				.SelectionStart = 0
				.SelectionLength = Len(.Text)
			End With
		Catch err As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
	End Sub
	
	
	''' <summary>
	''' Status codes accept only digits and backspace, with Enter handed to TabEnter.
	''' </summary>
	Private Sub txtIdSituacao_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtIdSituacao.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		Try
			If KeyAscii = 13 Then
                TabEnter(KeyAscii, eventArgs)
            ElseIf Not (KeyAscii = 8) And (KeyAscii < 48 Or KeyAscii > 57) Then
                KeyAscii = 0
            End If
            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If
        Catch err As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
	End Sub
	
	Private Sub txtIdSituacao_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtIdSituacao.Leave
		Try
			With txtIdSituacao
				If IsNumeric(.Text) Then
					' The key "situacao" is the one cmdLocalizarSituacao passes to the locator for
					' this field.
					SetaCodigo("situacao", .Text, 0, 0, 0)
					.Text = FormatNumber(IIf(Len(.Text) = 0, 0, .Text), 0)
				Else
					txtDsSituacao.Text = String.Empty
				End If
			End With
		Catch err As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
	End Sub
	
	''' <summary>
	''' Parameters must be set before Show: the table key, the caption, this form as caller and an
	''' empty last argument. Show is non-modal, so the handler returns at once without waiting for a
	''' choice.
	''' </summary>
	Private Sub cmdLocalizar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdLocalizar.Click
		Try
			'Localizar
			frmLocalizadorGeral.SetParametros("medidores", "Medidores", Me, "")
			frmLocalizadorGeral.Show()
		Catch err As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
	End Sub
	
	''' <summary>
	''' Opens the locator for the current-coil table. Only the key and caption differ from the other
	''' lookup buttons.
	''' </summary>
	Private Sub cmdLocalizarBobinaCorrente_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdLocalizarBobinaCorrente.Click
		Try
			'Localizar
			frmLocalizadorGeral.SetParametros("bobina_corrente", "Bobina de Corrente", Me, "")
			frmLocalizadorGeral.Show()
		Catch err As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
	End Sub
	
	''' <summary>
	''' Opens the locator for the voltage-coil table, using the same parameter order.
	''' </summary>
	Private Sub cmdLocalizarBobinaTensao_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdLocalizarBobinaTensao.Click
		Try
			'Localizar
			frmLocalizadorGeral.SetParametros("bobina_tensao", "Bobina de Tensão", Me, "")
			frmLocalizadorGeral.Show()
		Catch err As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
	End Sub
	
	''' <summary>
	''' Uses the "disjuntor" key that txtIdDisjuntor_Leave also passes to SetaCodigo.
	''' </summary>
	Private Sub cmdLocalizarDisjuntor_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdLocalizarDisjuntor.Click
		Try
			'Localizar
			frmLocalizadorGeral.SetParametros("disjuntor", "Disjuntor", Me, "")
			frmLocalizadorGeral.Show()
		Catch err As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
	End Sub
	
	''' <summary>
	''' Opens the locator with the manufacturers table key.
	''' </summary>
	Private Sub cmdLocalizarFabricantes_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdLocalizarFabricantes.Click
		Try
			'Localizar
			frmLocalizadorGeral.SetParametros("fabricantes", "Fabricantes", Me, "")
			frmLocalizadorGeral.Show()
		Catch err As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
	End Sub
	
	''' <summary>
	''' Unlike the other lookups, this opens the extension registration form instead of the locator.
	''' When txtIdRamal is not numeric, nothing happens and no message is shown.
	''' </summary>
	Private Sub cmdLocalizarRamal_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdLocalizarRamal.Click
		Try
			If IsNumeric(txtIdRamal.Text) Then
				'Chama janela de Ramal
				frmCadastroRamal.SetaParametros(Me)
				' The caller is registered first with SetaParametros, then the typed extension
				' code is loaded, and only then is the form shown.
				frmCadastroRamal.SetaCodigo("ramal", txtIdRamal.Text, 0, 0, 0)
				frmCadastroRamal.Show()
			End If
		Catch err As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
	End Sub
	
	Private Sub cmdLocalizarSituacao_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdLocalizarSituacao.Click
		Try
			' The locator opens only while the status code box is enabled, so the button does
			' nothing when the field is locked.
			If txtIdSituacao.Enabled Then
				'Localizar
				frmLocalizadorGeral.SetParametros("situacao", "Situação", Me, "")
				frmLocalizadorGeral.Show()
			End If
		Catch err As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
	End Sub
	
	''' <summary>
	''' Opens the locator for the phase-type table.
	''' </summary>
	Private Sub cmdLocalizarTipoFases_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdLocalizarTipoFases.Click
		Try
			'Localizar
			frmLocalizadorGeral.SetParametros("tipo_fases", "Tipo de Fases", Me, "")
			frmLocalizadorGeral.Show()
		Catch err As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
	End Sub
	
	''' <summary>
	''' Opens the locator for the measured-quantity type table.
	''' </summary>
	Private Sub cmdLocalizarTipoGrandezaMedida_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdLocalizarTipoGrandezaMedida.Click
		Try
			'Localizar
			frmLocalizadorGeral.SetParametros("tipo_grandeza_medida", "Tipo de Grandeza Medida", Me, "")
			frmLocalizadorGeral.Show()
		Catch err As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
	End Sub
	
	''' <summary>
	''' Opens the locator for the meter-type table.
	''' </summary>
	Private Sub cmdLocalizarTipoMedidor_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdLocalizarTipoMedidor.Click
		Try
			'Localizar
			frmLocalizadorGeral.SetParametros("tipo_medidor", "Tipo de Medidor", Me, "")
			frmLocalizadorGeral.Show()
		Catch err As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
	End Sub
	
	''' <summary>
	''' Uses the same "tipo_padrao_medicao" key that the pattern code box passes to SetaCodigo on
	''' leave.
	''' </summary>
	Private Sub cmdLocalizarTipoPadraoMedicao_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdLocalizarTipoPadraoMedicao.Click
		Try
			'Localizar
			frmLocalizadorGeral.SetParametros("tipo_padrao_medicao", "Tipo de Padrão da Medição", Me, "")
			frmLocalizadorGeral.Show()
		Catch err As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
	End Sub
	
	''' <summary>
	''' Opens the locator for the transformer table.
	''' </summary>
	Private Sub cmdLocalizarTransformador_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdLocalizarTransformador.Click
		Try
			'Localizar
			frmLocalizadorGeral.SetParametros("transformador", "Transformador", Me, "")
			frmLocalizadorGeral.Show()
		Catch err As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
	End Sub
	
	Private Sub cmdFechar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFechar.Click
		'chama o fechamento do aplicativo
		Try
			' Closing is delegated entirely to lClose.
			lClose()
		Catch err As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
	End Sub
	
	Private Sub cmdHistorico_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdHistorico.Click
		Try
			' With Option Strict Off, IIf evaluates both branches and the text is compared to 0
			' through late binding. Non-numeric text counts as 0, so both "" and "0" lead to the
			' "no meter chosen" message.
			If IIf(IsNumeric(txtId.Text), txtId.Text, 0) <> 0 Then
				With fmeHistorico
					.Top = 0
					' 45 twips converted to pixels, which is 3 pixels at the usual 15 twips per
					' pixel, keeps the panel just off the left edge.
					.Left = VB6.TwipsToPixelsX(45)
					.Visible = True
					.Enabled = True
				End With
				
				' Disabling the main frame stops edits to the record while the history panel
				' covers it. cmdFecharHistorico re-enables it.
				fmeCadastro.Enabled = False
				' The grid is loaded only after the panel is visible and the main frame is locked.
				MontaCarregaGradeHistorico()
			Else
				MessageBox.Show("Faltou escolher algum medidor!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
			End If
		Catch err As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
	End Sub
	
	''' <summary>
	''' Reverses cmdHistorico_Click: the panel is hidden and disabled, and the main frame becomes
	''' editable again.
	''' </summary>
	Private Sub cmdFecharHistorico_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFecharHistorico.Click
		Try
			With fmeHistorico
				.Visible = False
				.Enabled = False
			End With
			
			fmeCadastro.Enabled = True
		Catch err As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
	End Sub

	Private Sub cmdExcluir_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdExcluir.Click
		' The entity is filled below with only its ID. It is passed to lDelete and, if the delete
		' fails, to lUpdate_1 as well.
		Dim lMedidor As New entidadeMedidores

		Try

			' Deletion needs a loaded record: the text must not be "0" and the form must not be in
			' new-record mode. Otherwise the click does nothing.
			If Trim(txtId.Text) <> "0" And Not vNew Then
				
				' MessageBox returns a DialogResult, which is converted and compared with
				' MsgBoxResult values. Both enums use the same numbers, Yes = 6 and Cancel = 2, so
				' the comparisons match.
				vResp = CShort(MessageBox.Show("Esta operação não possui retorno!" & vbCrLf & vbCrLf & "Tem certeza de que deseja excluir este registro?", "Confirmação de Exclusão", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question))
				
				If vResp = MsgBoxResult.Yes Then
					' Convert.ToInt32 throws on text that is not an integer. That exception ends
					' in the generic error box.
					lMedidor.ID = Convert.ToInt32(txtId.Text)
					' When lDelete reports failure, the user is offered deactivation of the same
					' record through lUpdate_1 instead.
					If lDelete(lMedidor) = False Then
						MessageBox.Show("Medidor não pode ser excluído!", "Confirmação de Exclusão", MessageBoxButtons.OK, MessageBoxIcon.Information)
						vResp = CShort(MessageBox.Show("Esta operação não possui retorno!" & vbCrLf & vbCrLf & "Tem certeza de que deseja desativar este registro?", "Confirmação de Exclusão", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question))
						
						If vResp = MsgBoxResult.Yes Then
							If lUpdate_1(lMedidor) = False Then
								MessageBox.Show("Medidor não pode ser alterado!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
								Exit Sub
							Else
								MessageBox.Show("Medidor alterado com sucesso!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
								' After a successful lUpdate_1, the record is reloaded through
								' SetaCodigo with the "medidores" key so the form shows its new
								' state.
								SetaCodigo("medidores", txtId.Text, 0, 0, 0)
							End If
						ElseIf vResp = MsgBoxResult.Cancel Then 
							' Cancel leaves at once. Answering No also ends the handler, because
							' nothing follows this branch.
							Exit Sub
						End If
					Else
						MessageBox.Show("Medidor excluído com sucesso!", "Confirmação de Exclusão", MessageBoxButtons.OK, MessageBoxIcon.Information)
						' After a successful delete, all buttons are switched off, the fields are
						' cleared with lClear, and then the given subset of buttons is switched
						' back on.
						LigDesBotoes(False, False, False, False, False, False, False)
						lClear()
						LigDesBotoes(True, False, False, True, False, False, True)
					End If
				ElseIf vResp = MsgBoxResult.Cancel Then 
					' Cancel on the first question exits. No falls through to the end with nothing
					' deleted.
					Exit Sub
				End If
			End If
		Catch err As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
End Class
