' Numeric limit text boxes and a tolerance box on a report form share one input pattern: entering
' a box selects its whole text, key presses are filtered so only digits, Backspace and Return get
' through, and leaving a box rewrites its text through VB6.Format with the "000" mask. LigDes
' switches the command buttons, date picker, check boxes and tolerance box on or off together. It
' then enables each limit box only when its matching check box is both enabled and checked. The
' handlers share no state beyond the controls themselves, and LigDes must set each check box's
' Enabled before reading it for the paired box.
Imports Microsoft.VisualBasic.Compatibility

Partial Class frmRelNovoPDD
	Inherits System.Windows.Forms.Form
#Region "Código gerado pelo Windows Form Designer "
	''' <summary>
	''' Key filter for the public lighting limit: Return goes to TabEnter, Backspace passes
	''' untouched, and any other character outside "0" to "9" is turned into code 0 and swallowed.
	''' The same body is repeated for every limit box and for txtResTol.
	''' </summary>
	Private Sub txtLimiteIluminacaoPublica_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtLimiteIluminacaoPublica.KeyPress
		' KeyAscii is a working copy of the pressed character; changes to it only reach the
		' control through the write-back to KeyChar further down.
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		Try
			' Keys.Return and Keys.Back are compared as their numeric codes (13 and 8), so a Short
			' character code can be tested against them directly.
			If KeyAscii = System.Windows.Forms.Keys.Return Then
				' Whatever KeyAscii holds after TabEnter returns goes through the same write-back
				' and suppression test below.
				TabEnter(KeyAscii, eventArgs)
			ElseIf KeyAscii <> System.Windows.Forms.Keys.Back Then 
				' Character codes are compared against the digit range; for example "a" (97) is
				' above Asc("9") (57) and becomes 0, while "5" (53) falls inside and is kept.
				If KeyAscii < Asc("0") Or KeyAscii > Asc("9") Then
					KeyAscii = 0
				End If
			End If
			' Writing Chr(KeyAscii) back is what makes the rejection take effect: a rejected key
			' becomes Chr(0) here.
			eventArgs.KeyChar = Chr(KeyAscii)
			If KeyAscii = 0 Then
				' Handled = True stops the control from inserting the character, so a zeroed key
				' leaves the text unchanged.
				eventArgs.Handled = True
			End If
			
		Catch excep As Exception
			' Errors are reported to the user with the routine name and swallowed, so a failure
			' here never propagates to the form's message loop.
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtLimiteIluminacaoPublica_KeyPress" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	''' <summary>
	''' On leaving, the text is rewritten with the "000" mask, so a short number gains leading zeros
	''' (typing "7" shows "007") while longer values such as "1234" keep all their digits.
	''' </summary>
	Private Sub txtLimiteIluminacaoPublica_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtLimiteIluminacaoPublica.Leave
		Try
			With txtLimiteIluminacaoPublica
				.Text = VB6.Format(.Text, "000")
			End With
			
		Catch excep As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtLimiteIluminacaoPublica_Leave" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	''' <summary>
	''' Selecting the whole text on entry lets the first typed digit replace the old value instead
	''' of being appended to it.
	''' </summary>
	Private Sub txtLimiteIndustrial_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtLimiteIndustrial.Enter
		Try
			With txtLimiteIndustrial
				.SelectionStart = 0
				' Len of an empty box is 0, so on an empty box the selection is simply empty at
				' position 0.
				.SelectionLength = Len(.Text)
			End With
			
		Catch excep As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtLimiteIndustrial_Enter" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	''' <summary>
	''' Same digit-only filter as the other limit boxes; because only the typed key is checked, text
	''' pasted into the box is not filtered here.
	''' </summary>
	Private Sub txtLimiteIndustrial_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtLimiteIndustrial.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		Try
			If KeyAscii = System.Windows.Forms.Keys.Return Then
				TabEnter(KeyAscii, eventArgs)
			ElseIf KeyAscii <> System.Windows.Forms.Keys.Back Then 
				If KeyAscii < Asc("0") Or KeyAscii > Asc("9") Then
					KeyAscii = 0
				End If
			End If
			eventArgs.KeyChar = Chr(KeyAscii)
			If KeyAscii = 0 Then
				eventArgs.Handled = True
			End If
			
		Catch excep As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtLimiteIndustrial_KeyPress" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	''' <summary>
	''' Same "000" padding on exit as the other limit boxes, applied to whatever text the box holds
	''' at that moment.
	''' </summary>
	Private Sub txtLimiteIndustrial_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtLimiteIndustrial.Leave
		Try
			With txtLimiteIndustrial
				.Text = VB6.Format(.Text, "000")
			End With
			
		Catch excep As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtLimiteIndustrial_Leave" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	''' <summary>
	''' Select-all on entry for the public power limit box, matching the other limit boxes.
	''' </summary>
	Private Sub txtLimitePoderPublico_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtLimitePoderPublico.Enter
		Try
			With txtLimitePoderPublico
				.SelectionStart = 0
				.SelectionLength = Len(.Text)
			End With
			
		Catch excep As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtLimitePoderPublico_Enter" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	''' <summary>
	''' Digit-only filter for the public power limit; a zeroed key is both written back as Chr(0)
	''' and marked handled.
	''' </summary>
	Private Sub txtLimitePoderPublico_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtLimitePoderPublico.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		Try
			If KeyAscii = System.Windows.Forms.Keys.Return Then
				TabEnter(KeyAscii, eventArgs)
			ElseIf KeyAscii <> System.Windows.Forms.Keys.Back Then 
				If KeyAscii < Asc("0") Or KeyAscii > Asc("9") Then
					KeyAscii = 0
				End If
			End If
			eventArgs.KeyChar = Chr(KeyAscii)
			If KeyAscii = 0 Then
				eventArgs.Handled = True
			End If
			
		Catch excep As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtLimitePoderPublico_KeyPress" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	''' <summary>
	''' Pads the public power limit to at least three digits when focus leaves the box.
	''' </summary>
	Private Sub txtLimitePoderPublico_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtLimitePoderPublico.Leave
		Try
			With txtLimitePoderPublico
				.Text = VB6.Format(.Text, "000")
			End With
			
		Catch excep As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtLimitePoderPublico_Leave" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	''' <summary>
	''' Select-all on entry for the residential limit box.
	''' </summary>
	Private Sub txtLimiteResidencial_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtLimiteResidencial.Enter
		Try
			With txtLimiteResidencial
				.SelectionStart = 0
				.SelectionLength = Len(.Text)
			End With
			
		Catch excep As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtLimiteResidencial_Enter" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	''' <summary>
	''' Digit-only filter for the residential limit; Return is routed to TabEnter before the
	''' write-back.
	''' </summary>
	Private Sub txtLimiteResidencial_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtLimiteResidencial.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		Try
			If KeyAscii = System.Windows.Forms.Keys.Return Then
				TabEnter(KeyAscii, eventArgs)
			ElseIf KeyAscii <> System.Windows.Forms.Keys.Back Then 
				If KeyAscii < Asc("0") Or KeyAscii > Asc("9") Then
					KeyAscii = 0
				End If
			End If
			eventArgs.KeyChar = Chr(KeyAscii)
			If KeyAscii = 0 Then
				eventArgs.Handled = True
			End If
			
		Catch excep As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtLimiteResidencial_KeyPress" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	''' <summary>
	''' Pads the residential limit on exit with the same "000" mask.
	''' </summary>
	Private Sub txtLimiteResidencial_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtLimiteResidencial.Leave
		Try
			With txtLimiteResidencial
				.Text = VB6.Format(.Text, "000")
			End With
			
		Catch excep As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtLimiteResidencial_Leave" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	''' <summary>
	''' Select-all on entry for the low-income residential limit box.
	''' </summary>
	Private Sub txtLimiteResidencialBxRenda_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtLimiteResidencialBxRenda.Enter
		Try
			With txtLimiteResidencialBxRenda
				.SelectionStart = 0
				.SelectionLength = Len(.Text)
			End With
			
		Catch excep As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtLimiteResidencialBxRenda_Enter" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	''' <summary>
	''' Digit-only filter for the low-income residential limit, identical in behaviour to the other
	''' KeyPress handlers.
	''' </summary>
	Private Sub txtLimiteResidencialBxRenda_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtLimiteResidencialBxRenda.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		Try
			If KeyAscii = System.Windows.Forms.Keys.Return Then
				TabEnter(KeyAscii, eventArgs)
			ElseIf KeyAscii <> System.Windows.Forms.Keys.Back Then 
				If KeyAscii < Asc("0") Or KeyAscii > Asc("9") Then
					KeyAscii = 0
				End If
			End If
			eventArgs.KeyChar = Chr(KeyAscii)
			If KeyAscii = 0 Then
				eventArgs.Handled = True
			End If
			
		Catch excep As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtLimiteResidencialBxRenda_KeyPress" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	''' <summary>
	''' Pads the low-income residential limit on exit.
	''' </summary>
	Private Sub txtLimiteResidencialBxRenda_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtLimiteResidencialBxRenda.Leave
		Try
			With txtLimiteResidencialBxRenda
				.Text = VB6.Format(.Text, "000")
			End With
			
		Catch excep As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtLimiteResidencialBxRenda_Leave" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	''' <summary>
	''' Select-all on entry for the rural limit box.
	''' </summary>
	Private Sub txtLimiteRural_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtLimiteRural.Enter
		Try
			With txtLimiteRural
				.SelectionStart = 0
				.SelectionLength = Len(.Text)
			End With
			
		Catch excep As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtLimiteRural_Enter" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	''' <summary>
	''' Digit-only filter for the rural limit box.
	''' </summary>
	Private Sub txtLimiteRural_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtLimiteRural.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		Try
			If KeyAscii = System.Windows.Forms.Keys.Return Then
				TabEnter(KeyAscii, eventArgs)
			ElseIf KeyAscii <> System.Windows.Forms.Keys.Back Then 
				If KeyAscii < Asc("0") Or KeyAscii > Asc("9") Then
					KeyAscii = 0
				End If
			End If
			eventArgs.KeyChar = Chr(KeyAscii)
			If KeyAscii = 0 Then
				eventArgs.Handled = True
			End If
			
		Catch excep As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtLimiteRural_KeyPress" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	''' <summary>
	''' Pads the rural limit on exit with the "000" mask.
	''' </summary>
	Private Sub txtLimiteRural_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtLimiteRural.Leave
		Try
			With txtLimiteRural
				.Text = VB6.Format(.Text, "000")
			End With
			
		Catch excep As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtLimiteRural_Leave" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	''' <summary>
	''' Select-all on entry for the public service limit box.
	''' </summary>
	Private Sub txtLimiteServicoPublico_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtLimiteServicoPublico.Enter
		Try
			With txtLimiteServicoPublico
				.SelectionStart = 0
				.SelectionLength = Len(.Text)
			End With
			
		Catch excep As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: sCriaTabelaAuxiliar" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	''' <summary>
	''' Digit-only filter for the public service limit box.
	''' </summary>
	Private Sub txtLimiteServicoPublico_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtLimiteServicoPublico.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		Try
			If KeyAscii = System.Windows.Forms.Keys.Return Then
				TabEnter(KeyAscii, eventArgs)
			ElseIf KeyAscii <> System.Windows.Forms.Keys.Back Then 
				If KeyAscii < Asc("0") Or KeyAscii > Asc("9") Then
					KeyAscii = 0
				End If
			End If
			eventArgs.KeyChar = Chr(KeyAscii)
			If KeyAscii = 0 Then
				eventArgs.Handled = True
			End If
			
		Catch excep As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtLimiteServicoPublico_KeyPress" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	''' <summary>
	''' Pads the public service limit on exit.
	''' </summary>
	Private Sub txtLimiteServicoPublico_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtLimiteServicoPublico.Leave
		Try
			With txtLimiteServicoPublico
				.Text = VB6.Format(.Text, "000")
			End With
			
		Catch excep As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtLimiteServicoPublico_Leave" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	''' <summary>
	''' Select-all on entry for the tolerance box, so a new value overwrites the previous one.
	''' </summary>
	Private Sub txtResTol_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtResTol.Enter
		Try
			With txtResTol
				.SelectionStart = 0
				.SelectionLength = Len(.Text)
			End With
			
		Catch excep As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtResTol_Enter" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	''' <summary>
	''' The tolerance box uses the same digit-only filter, so it accepts only whole non-negative
	''' numbers typed key by key.
	''' </summary>
	Private Sub txtResTol_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtResTol.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		Try
			If KeyAscii = System.Windows.Forms.Keys.Return Then
				TabEnter(KeyAscii, eventArgs)
			ElseIf KeyAscii <> System.Windows.Forms.Keys.Back Then 
				If KeyAscii < Asc("0") Or KeyAscii > Asc("9") Then
					KeyAscii = 0
				End If
			End If
			eventArgs.KeyChar = Chr(KeyAscii)
			If KeyAscii = 0 Then
				eventArgs.Handled = True
			End If
			
		Catch excep As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtResTol_KeyPress" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	''' <summary>
	''' Unlike the limit boxes, the tolerance box is never left blank: an empty or all-space entry
	''' is replaced with "0" before formatting.
	''' </summary>
	Private Sub txtResTol_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtResTol.Leave
		Try
			With txtResTol
				' Trim makes a box holding only spaces count as empty too, so both "" and "   "
				' become "0" and then "000".
				If Len(Trim(.Text)) = 0 Then .Text = "0"
				' Formatting runs after the blank check, so the value that reaches the mask is
				' always at least "0".
				.Text = VB6.Format(.Text, "000")
			End With
			
		Catch excep As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtResTol_Leave" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	''' <summary>
	''' Puts the form into one of two modes: with ablnModo True the user can edit filters and run
	''' the report, with False the same controls are locked.
	''' </summary>
	Private Sub LigDes(ByVal ablnModo As Boolean)
		Try
			
			' The buttons, date picker and check boxes all follow ablnModo directly, without
			' regard to any other control.
			cmdFechar.Enabled = ablnModo
			cmdImprimir.Enabled = ablnModo
			dtpBase.Enabled = ablnModo
			' The tolerance box depends only on ablnModo, not on any check box.
			With txtResTol
				.Enabled = ablnModo
				' The background is Window colour when enabled and Control colour when disabled.
				' IIf evaluates both ToOle calls, and FromOle turns the chosen OLE value back into
				' a Color.
				.BackColor = System.Drawing.ColorTranslator.FromOle(IIf(.Enabled, System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Window), System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Control)))
			End With
			' The check boxes must be enabled or disabled here, before the limit boxes below read
			' their Enabled property.
			chkComercial.Enabled = ablnModo
			chkConsumoProprio.Enabled = ablnModo
			chkIluminacaoPublica.Enabled = ablnModo
			chkIndustrial.Enabled = ablnModo
			chkJudice.Enabled = ablnModo
			chkPoderPublico.Enabled = ablnModo
			chkResidencial.Enabled = ablnModo
			chkResidencialBxRenda.Enabled = ablnModo
			chkRural.Enabled = ablnModo
			chkServicoPublico.Enabled = ablnModo
			chkLigados.Enabled = ablnModo
			chkDesativados.Enabled = ablnModo
			chkDesligados.Enabled = ablnModo
			chkCortados.Enabled = ablnModo
			
			' Each limit box follows its paired check box from this point on, using that check
			' box's state as it stands after the assignments above.
			With txtLimiteComercial
				' A limit box is editable only if its check box is enabled and checked. With
				' ablnModo False every limit box is disabled regardless of the check; with
				' ablnModo True an unchecked category still leaves its box disabled.
				.Enabled = chkComercial.Enabled And chkComercial.CheckState = System.Windows.Forms.CheckState.Checked
				' The limit boxes use the same Window/Control colour rule as the tolerance box, so
				' colour always matches the Enabled state just computed.
				.BackColor = System.Drawing.ColorTranslator.FromOle(IIf(.Enabled, System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Window), System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Control)))
			End With
			
			With txtLimiteConsumoProprio
				.Enabled = chkConsumoProprio.Enabled And chkConsumoProprio.CheckState = System.Windows.Forms.CheckState.Checked
				.BackColor = System.Drawing.ColorTranslator.FromOle(IIf(.Enabled, System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Window), System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Control)))
			End With
			
			With txtLimiteIluminacaoPublica
				.Enabled = chkIluminacaoPublica.Enabled And chkIluminacaoPublica.CheckState = System.Windows.Forms.CheckState.Checked
				.BackColor = System.Drawing.ColorTranslator.FromOle(IIf(.Enabled, System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Window), System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Control)))
			End With
			
			With txtLimiteIndustrial
				.Enabled = chkIndustrial.Enabled And chkIndustrial.CheckState = System.Windows.Forms.CheckState.Checked
				.BackColor = System.Drawing.ColorTranslator.FromOle(IIf(.Enabled, System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Window), System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Control)))
			End With
			
			With txtLimitePoderPublico
				.Enabled = chkPoderPublico.Enabled And chkPoderPublico.CheckState = System.Windows.Forms.CheckState.Checked
				.BackColor = System.Drawing.ColorTranslator.FromOle(IIf(.Enabled, System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Window), System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Control)))
			End With
			
			With txtLimiteResidencial
				.Enabled = chkResidencial.Enabled And chkResidencial.CheckState = System.Windows.Forms.CheckState.Checked
				.BackColor = System.Drawing.ColorTranslator.FromOle(IIf(.Enabled, System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Window), System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Control)))
			End With
			
			With txtLimiteResidencialBxRenda
				.Enabled = chkResidencialBxRenda.Enabled And chkResidencialBxRenda.CheckState = System.Windows.Forms.CheckState.Checked
				.BackColor = System.Drawing.ColorTranslator.FromOle(IIf(.Enabled, System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Window), System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Control)))
			End With
			
			With txtLimiteRural
				.Enabled = chkRural.Enabled And chkRural.CheckState = System.Windows.Forms.CheckState.Checked
				.BackColor = System.Drawing.ColorTranslator.FromOle(IIf(.Enabled, System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Window), System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Control)))
			End With
			
			With txtLimiteServicoPublico
				.Enabled = chkServicoPublico.Enabled And chkServicoPublico.CheckState = System.Windows.Forms.CheckState.Checked
				.BackColor = System.Drawing.ColorTranslator.FromOle(IIf(.Enabled, System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Window), System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Control)))
			End With
			' DoEvents lets the form process pending messages, so the new enabled states and
			' colours are painted before LigDes returns to its caller.
			Application.DoEvents()
		Catch excep As Exception
			' Any failure while switching controls is shown to the user and swallowed, so some
			' controls may keep their previous state.
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: LigDes" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
#End Region 
End Class
