' Event handlers for a billing-closing report form. The Load handler resets the totalling flags,
' reads settings, defaults both month combos to the current month and the year box to the current
' year, builds a temp table name from the clock, fills the two range grids, and sets the route
' range to span every route. The month and route combo pairs cross-adjust through each other's
' handlers so that the start never passes the end. The buttons hand off to routines such as
' lExportarCSV, lPrint and PreencherListViewDataLeitura, which rely on the shared istrTabNf and
' istrTabTemp fields set here. Every handler catches its own exceptions and reports
' Err.Description with the routine name.
Partial Public Class frmRelEFechamento
	Inherits System.Windows.Forms.Form

	Private Sub frmRelEFechamento_Load(sender As Object, e As EventArgs) Handles MyBase.Load
		Try
			iblnTotalizado = False
			iblnAnual = False
			istrMesAnoFat = moduleGlobal.GetConfig("mes.ano.faturamento")

			Dim istrMes As String,intIndex As Short,strMes As String
			Dim datData As Date

			''Valor Inicial
			istrTabNf = "NF"
			datData = Date.Now
			istrMes = Compatibility.VB6.Format(Month(datData), "00")
			txtAno.Text = Year(datData)
			With Me.cmbMesIni
				' Looks for the item whose text equals the two-digit current month, such as "03".
				' Setting intIndex to Items.Count makes the Next step go past the bound, which
				' ends the loop at the first match.
				For intIndex = 0 To .Items.Count
					If Compatibility.VB6.GetItemString(cmbMesIni, intIndex) = istrMes Then
						.SelectedIndex = intIndex
						intIndex = .Items.Count
					End If
				Next intIndex
				' The end month starts equal to the start month, so the default range is the
				' current month alone.
				cmbMesFim.SelectedIndex = .SelectedIndex
			End With

			istrSocios = Trim(CStr(moduleGlobal.GetConfig("possue.sistema.socios")))
			' A setting of "-1" or an empty setting is replaced by a default: "1" for the two
			' listed company abbreviations and "0" for any other. The default is written back with
			' SetConfig so the next load reads it directly.
			If istrSocios = "-1" Then
				If gstrEmpresa_Sigla = "PELTANIX" Or gstrEmpresa_Sigla = "SELRITRA" Then
					istrSocios = "1"
				Else
					istrSocios = "0"
				End If
				Call moduleGlobal.SetConfig("possue.sistema.socios", "String", istrSocios, istrSocios, "Possuem sistema de sócios. 0 = Não, 1 = Sim.", 0)
			ElseIf Len(istrSocios) = 0 Then
				If gstrEmpresa_Sigla = "PELTANIX" Or gstrEmpresa_Sigla = "SELRITRA" Then
					istrSocios = "1"
				Else
					istrSocios = "0"
				End If
				Call moduleGlobal.SetConfig("possue.sistema.socios", "String", istrSocios, istrSocios, "Possuem sistema de sócios. 0 = Não, 1 = Sim.", 0)
			End If

			' The table name carries the current date and time, so each load gets its own name.
			' The items table reuses it with "_itens" appended.
			istrTabTemp = "temp_estatis_" & Compatibility.VB6.Format(Date.Now, "yyyymmddHHMMSS")
			istrTabTempItens = istrTabTemp & "_itens"
			' This replaces the "NF" set above. A checked transition box (CheckState 1) selects
			' the transition table.
			istrTabNf = IIf(chkTrans.CheckState = 1, "NFTRANSICAO", "NF")

			'''Pegar a lista de residenciais e locais pouco favorecidos
			intIndex = 0
			strMes = ""
			strMes = moduleGlobal.GetConfig("divisao.residencial")
			' intIndex is reused here only as a flag: a non-zero length means the setting holds a
			' real value. Only then does PegarFaixaRes fill the grid.
			If strMes <> "" And strMes <> "-1" Then
				intIndex = Len(strMes)
			End If
			If intIndex <> 0 Then
				Call PegarFaixaRes(strMes, Me.MSFGridRes)
			End If

			intIndex = 0
			strMes = ""
			strMes = moduleGlobal.GetConfig("divisao.baixa.renda")
			If strMes <> "" And strMes <> "-1" Then
				intIndex = Len(strMes)
			End If
			If intIndex <> 0 Then
				Call PegarFaixaRes(strMes, Me.MSFGridTarifa)
			End If
			''Valor Inicial
			Me.cmbModelo.SelectedIndex = 0
			Me.cmbSocios.SelectedIndex = 0
			' With the partner system off ("0"), the partner combo is left at its first item and
			' locked.
			If istrSocios = "0" Then
				Me.cmbSocios.Enabled = False
			End If

			''preenche combos com cidades, rotas e datas
			PreencheCombobox()
			PreencherListView()
			' The start route takes the first item and the end route takes the last, so the
			' default range covers every route. Each assignment fires the route cross-check
			' handlers below.
			If Me.cmbRotaIni.Items.Count > 0 Then Me.cmbRotaIni.SelectedIndex = 0
			If cmbRotaFim.Items.Count > 0 Then
				Me.cmbRotaFim.SelectedIndex = Me.cmbRotaFim.Items.Count - 1
			Else
				Me.cmbRotaFim.SelectedIndex = -1
			End If
		Catch ex As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: frmRelEFechamento_Load" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub

	Private Sub lsvDtLeit_Click(sender As Object, e As EventArgs) Handles lsvDtLeit.Click
		Try

		Catch ex As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lsvDtLeit_Click" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub

	Private Sub lvsCidades_Click(sender As Object, e As EventArgs) Handles lvsCidades.Click
		Try

		Catch ex As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lvsCidades_Click" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub

	Private Sub chkOficial_CheckStateChanged(eventSender As Object, eventArgs As EventArgs) Handles chkOficial.CheckStateChanged
		Try
			' CheckState 1 is Checked. The handler only shows a notice; no other state changes
			' here.
			If Me.chkOficial.CheckState = 1 Then
				MessageBox.Show("Nenhuma fatura referente ao mês poderá mais ser recalculada.", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
			End If
		Catch ex As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: chkOficial_CheckStateChanged" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub

	Private Sub chkTrans_CheckStateChanged(eventSender As Object, eventArgs As EventArgs) Handles chkTrans.CheckStateChanged
		Try
			' Keeps istrTabNf in step with the checkbox after load, because later routines read
			' the field rather than the checkbox.
			istrTabNf = IIf(chkTrans.CheckState = 1, "NFTRANSICAO", "NF")
		Catch ex As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: chkTrans_CheckStateChanged" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub

	Private Sub cmbMesFim_TextChanged(eventSender As Object, eventArgs As EventArgs) Handles cmbMesFim.TextChanged
		Try
			With cmbMesFim
				If Compatibility.VB6.GetItemString(cmbMesFim, .SelectedIndex) <> "" Then
					If Compatibility.VB6.GetItemString(cmbMesIni, cmbMesIni.SelectedIndex) <> "" Then
						' The comparison is textual, so it orders correctly only when item texts
						' have equal width. For example, "09" sorts before "10", but "9" would
						' sort after "10".
						If Compatibility.VB6.GetItemString(cmbMesIni, cmbMesIni.SelectedIndex) > Compatibility.VB6.GetItemString(cmbMesFim, .SelectedIndex) Then
							' Setting cmbMesIni fires its SelectedIndexChanged handler, which
							' compares the pair again. Now that both match, it changes nothing, so
							' the two handlers do not loop.
							cmbMesIni.SelectedIndex = .SelectedIndex
						End If
					End If
				End If
			End With
		Catch ex As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmbMesFim_TextChanged" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub

	Private Sub cmbMesFim_SelectedIndexChanged(eventSender As Object, eventArgs As EventArgs) Handles cmbMesFim.SelectedIndexChanged
		Try
			' Forwards to the TextChanged handler so that a selection change and a text change run
			' the same start-versus-end check.
			cmbMesFim_TextChanged(cmbMesFim, New System.EventArgs())
		Catch ex As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmbMesFim_SelectedIndexChanged" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub

	Private Sub cmbMesIni_TextChanged(eventSender As Object, eventArgs As EventArgs) Handles cmbMesIni.TextChanged
		Try
			With cmbMesIni
				If Compatibility.VB6.GetItemString(cmbMesIni, .SelectedIndex) <> "" Then
					If Compatibility.VB6.GetItemString(cmbMesFim, cmbMesFim.SelectedIndex) <> "" Then
						If Compatibility.VB6.GetItemString(cmbMesFim, cmbMesFim.SelectedIndex) < Compatibility.VB6.GetItemString(cmbMesIni, .SelectedIndex) Then
							' This mirrors the end-month rule. Raising the start month past the
							' end pulls the end month up to match, and the end month's own handler
							' then finds them equal and stops.
							cmbMesFim.SelectedIndex = .SelectedIndex
						End If
					End If
				End If
			End With
		Catch ex As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmbMesIni_TextChanged" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub

	Private Sub cmbMesIni_SelectedIndexChanged(eventSender As Object, eventArgs As EventArgs) Handles cmbMesIni.SelectedIndexChanged
		Try
			cmbMesIni_TextChanged(cmbMesIni, New System.EventArgs())
		Catch ex As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmbMesIni_SelectedIndexChanged" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub

	Private Sub cmbRotaFim_TextChanged(eventSender As Object, eventArgs As EventArgs) Handles cmbRotaFim.TextChanged
		Try
			' Vou Ajustar a Rota Final para ser Semore Maior ou Igual a Rota Inicial
			With cmbRotaFim
				If Compatibility.VB6.GetItemString(cmbRotaFim, .SelectedIndex) <> "" Then
					If Compatibility.VB6.GetItemString(cmbRotaIni, cmbRotaIni.SelectedIndex) <> "" Then
						If Compatibility.VB6.GetItemString(cmbRotaIni, cmbRotaIni.SelectedIndex) > Compatibility.VB6.GetItemString(cmbRotaFim, .SelectedIndex) Then
							' Route codes are compared as text, the same way as the months.
							' Lowering the end route below the start moves the start down to the
							' same index.
							cmbRotaIni.SelectedIndex = .SelectedIndex
						End If
					End If
				End If
			End With
		Catch ex As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmbRotaFim_TextChanged" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub

	Private Sub cmbRotaFim_SelectedIndexChanged(eventSender As Object, eventArgs As EventArgs) Handles cmbRotaFim.SelectedIndexChanged
		Try
			cmbRotaFim_TextChanged(cmbRotaFim, New System.EventArgs())
		Catch ex As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmbRotaFim_SelectedIndexChanged" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub

	Private Sub cmbRotaIni_TextChanged(eventSender As Object, eventArgs As EventArgs) Handles cmbRotaIni.TextChanged
		Try
			' Vou Ajustar a Rota Inicial para ser Semore Menorr ou Igual a Rota Final
			With cmbRotaIni
				If Compatibility.VB6.GetItemString(cmbRotaIni, .SelectedIndex) <> "" Then
					If Compatibility.VB6.GetItemString(cmbRotaFim, cmbRotaFim.SelectedIndex) <> "" Then
						If Compatibility.VB6.GetItemString(cmbRotaFim, cmbRotaFim.SelectedIndex) < Compatibility.VB6.GetItemString(cmbRotaIni, .SelectedIndex) Then
							' Raising the start route past the end moves the end route to the same
							' index. Its handler then sees the two equal and makes no further
							' change.
							cmbRotaFim.SelectedIndex = .SelectedIndex
						End If
					End If
				End If
			End With
		Catch ex As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmbRotaIni_TextChanged" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub

	Private Sub cmbRotaIni_SelectedIndexChanged(eventSender As Object, eventArgs As EventArgs) Handles cmbRotaIni.SelectedIndexChanged
		Try
			cmbRotaIni_TextChanged(cmbRotaIni, New System.EventArgs())
		Catch ex As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmbRotaIni_SelectedIndexChanged" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub

	Private Sub txtAno_Enter(eventSender As Object, eventArgs As EventArgs) Handles txtAno.Enter
		Try
			With txtAno
				' Selects the whole year text on entry, so typing replaces it instead of appending
				' to it.
				.SelectionStart = 0
				.SelectionLength = Len(.Text)
			End With
		Catch ex As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtAno_Enter" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub

	Private Sub txtAno_KeyPress(eventSender As Object, eventArgs As KeyPressEventArgs) Handles txtAno.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		Try
			' Enter (13) is passed to TabEnter. Other keys are allowed only if they are backspace
			' (8) or the digits 0–9 (ASCII 48–57).
			If KeyAscii = 13 Then
				Call TabEnter(KeyAscii, eventArgs)
			ElseIf KeyAscii <> 8 And (KeyAscii < 48 Or KeyAscii > 57) Then 'aceitar somente numeros e backspace
				KeyAscii = 0
			End If
			' A key set to 0 becomes Chr(0) and is marked Handled, so the text box discards it.
			eventArgs.KeyChar = Chr(KeyAscii)
			If KeyAscii = 0 Then
				eventArgs.Handled = True
			End If
		Catch ex As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtAno_KeyPress" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub

	Private Sub cmdPasta_Click(eventSender As Object, eventArgs As EventArgs) Handles cmdPasta.Click
		Dim Nome_Arq As String
		' The default file name is "RelFec_" followed by the year text, the start month, "_" and
		' the end month, with any "/" removed. With start month 01 and end month 03, the name ends
		' in "01_03".
		Dim straux As String = "RelFec_" & Replace(Me.txtAno.Text & Compatibility.VB6.GetItemString(cmbMesIni, cmbMesIni.SelectedIndex) & "_" & Compatibility.VB6.GetItemString(cmbMesFim, cmbMesFim.SelectedIndex), "/", "")
		Try
			With Me.dialArqOpen
				.DefaultExt = "CSV"
				.Filter = .DefaultExt & "(*." & .DefaultExt & ")|*." & .DefaultExt
				' Reversing the path makes InStr find the last backslash. Taking Mid from there
				' and reversing back yields the folder with its trailing backslash; for example,
				' "C:\dados\x.csv" gives "C:\dados\". The generated name is then appended to that
				' folder.
				If InStr(Me.txtArq.Text, "\") > 0 Then
					.FileName = StrReverse(Mid(StrReverse(Me.txtArq.Text), InStr(StrReverse(Me.txtArq.Text), "\"))) & straux & "." & .DefaultExt
				Else
					' With no folder in txtArq yet, the dialog opens in the application's
					' directory.
					.FileName = My.Application.Info.DirectoryPath & "\" & straux & "." & .DefaultExt
				End If
				.Title = "Arquivo de exportação dos dados de faturamento"
				If .ShowDialog() = System.Windows.Forms.DialogResult.OK Then
					Nome_Arq = StrReverse(.FileName)
					' Only the folder of the chosen file is kept. The file name itself is always
					' replaced by the generated one, so any name typed in the dialog is dropped.
					Me.txtArq.Text = StrReverse(Mid(Nome_Arq, InStr(Nome_Arq, "\"))) & straux & "." & .DefaultExt
				End If
			End With
		Catch ex As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdPasta_Click" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub

	Private Sub cmdFechar_Click(sender As Object, e As EventArgs) Handles cmdFechar.Click
		Try
			lClose()
		Catch ex As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdFechar_Click" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub

	Private Sub cmdImprimir_Click(sender As Object, e As EventArgs) Handles cmdImprimir.Click
		Try
			lPrint()
		Catch ex As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdImprimir_Click" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub

	Private Sub cmdExporta_Click(sender As Object, e As EventArgs) Handles cmdExporta.Click
		Try
			' Export runs only once a target file has been chosen. If the temp table name is still
			' empty, a timestamped one is made first, because lExportarCSV uses it.
			If txtArq.Text <> "" Then
				If istrTabTemp = "" Then
					istrTabTemp = "temp_estatis_" & Compatibility.VB6.Format(Date.Now, "yyyymmddHHMMSS")
				End If
				lExportarCSV()
			End If
		Catch ex As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdExporta_Click" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub

	Private Sub cmdCarregaLeitura_Click(eventSender As Object, eventArgs As EventArgs) Handles cmdCarregaLeitura.Click
		Try
			Dim strTipo As String
			' The table chosen here differs from istrTabNf: when the preview box is checked, "NF"
			' is used even if the transition box is checked. Only transition without preview reads
			' "NFTRANSICAO".
			If Me.chkTrans.CheckState = 1 And Me.chkPreviaFat.CheckState = 1 Then
				strTipo = "NF"
			ElseIf Me.chkTrans.CheckState = 1 Then
				strTipo = "NFTRANSICAO"
			Else
				strTipo = "NF"
			End If
			Call PreencherListViewDataLeitura(lsvDtLeit, strTipo)
		Catch ex As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdCarregaLeitura_Click" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub

	Private Sub FrmRelEFechamento_KeyPress(eventSender As Object, eventArgs As KeyPressEventArgs) Handles Me.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		Try
			' Esc (27) runs the same path as the close button, and Enter (13) is passed to
			' TabEnter. All other keys pass through unchanged.
			If KeyAscii = 27 Then 'esc
				Call cmdFechar_Click(cmdFechar, New System.EventArgs())
			ElseIf KeyAscii = 13 Then 'enter
				Call TabEnter(KeyAscii, eventArgs)
			End If
			eventArgs.KeyChar = Chr(KeyAscii)
			' Only a key left at 0 is marked Handled, so that key is not passed on.
			If KeyAscii = 0 Then
				eventArgs.Handled = True
			End If
		Catch ex As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: FrmRelEFechamento_KeyPress" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
End Class
