''' <summary>
''' A Windows Forms screen that looks up invoice rows in one of two temporary tables and lists them
''' in lvNF3e, filtered by a year-month range and/or by zona, livro and conta. Limpar sets the
''' defaults on load and on demand, and Consultar validates the filters, builds the SQL, sends it
''' through the repository and pulls the chNF3e key out of each row's jsondadossefaz text. The three
''' identification boxes work together: KeyPress filters keys through SoNumeros, Leave zero-pads the
''' value, and Enter clears the fields after it. CopiarChave puts the key column of the selected row
''' on the clipboard.
''' </summary>
Public Class frmConsultaNF3e

	''' <summary>
	''' Funçao para aceitar somente numeros nos textboxs
	''' </summary>
	Function SoNumeros(ByVal pstrChar As Char, ByVal oTextBox As System.Windows.Forms.TextBox) As Boolean
		'Somente permite apenas uma vírgula
		If CStr(pstrChar) = "," And InStr(oTextBox.Text, ",") <> 0 Then
			' Returning True makes the KeyPress callers set Handled, so the key is dropped; a
			' second comma ends here, while the first comma falls through to the last branch and
			' is kept.
			Return True
			'Permite apenas números
		ElseIf CStr(pstrChar) <> "," And CStr(pstrChar) <> vbBack Then
			' Every key other than comma or backspace is kept only when IsNumeric accepts it: "5"
			' gives False (kept), "a" gives True (dropped).
			Return IIf(IsNumeric(pstrChar) = True, False, True)
			'Permite somente vírgula e tecla backspace
		ElseIf CStr(pstrChar) = "," Or CStr(pstrChar) = vbBack Then
			Return False
		End If

	End Function
	''' <summary>
	''' Funçao para alterar o Enter por Tab
	''' </summary>
	Public Function EnterToTab(ByVal keyascii As Object) As Boolean

		Try
			' keyascii arrives ByVal as Object, so setting it to 0 here only drives the test
			' below; the caller sees just the True result, or the default False when neither key
			' matched.
			If keyascii = 13 Then
				SendKeys.Send("{tab}")
				keyascii = 0
			End If

			' For an apostrophe (39) the code sends "u" and then a backspace, so no apostrophe is
			' typed into the focused control.
			If keyascii = 39 Then
				SendKeys.Send("{u}")
				SendKeys.Send("{BackSpace}")
				keyascii = 0
			End If

			If keyascii = 0 Then
				Return True
			End If
		Catch ex As Exception

		End Try

	End Function
	Private Sub frmConsultaNF3e_Load(sender As Object, e As EventArgs) Handles MyBase.Load

		' Starts the form in the same state the Limpar button gives.
		Call Limpar()

	End Sub
	Private Sub btn_Fechar_Click(sender As System.Object, e As System.EventArgs) Handles btn_Fechar.Click

		Try
			Call lClose()

		Catch ex As Exception
			MessageBox.Show(("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdFechar_Click"), "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try

	End Sub
	Private Sub lClose()
		Try
			Me.Close()
		Catch ex As Exception
			MessageBox.Show(("Ocorreu o Erro: " & Err.Description & " - Rotina: lClose"), "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	Private Sub btnConsultar_Click(sender As Object, e As EventArgs) Handles btnConsultar.Click
		Call Consultar()

	End Sub

	''' <summary>
	''' Each early exit below runs before the wait cursor is set; the no-rows exit and the Catch
	''' both put the cursor back themselves.
	''' </summary>
	Private Sub Consultar()

		Dim lSql As String
		Dim objDt As System.Data.DataTable
        Dim objEntidadeAtualizaBancoDados As dalmera.ENTIDADE.entidadeAtualizaBancoDados
		Dim objBLLAtualizaBancoDados As dalmera.BLL.Repositorio.repositorioAtualizaBancoDados

		Try

			objDt = New System.Data.DataTable

			objEntidadeAtualizaBancoDados = New dalmera.ENTIDADE.entidadeAtualizaBancoDados
			objBLLAtualizaBancoDados = New dalmera.BLL.Repositorio.repositorioAtualizaBancoDados

			' Builds a fixed-width "yyyyMM" key, e.g. March 2024 gives "202403", so the plain
			' string comparison below orders months correctly.
			Dim lMesAnoRef As String = dtpMesAno.Value.ToString("yyyy") + dtpMesAno.Value.ToString("MM")
			Dim lMesAnoAte As String = dtpMesAnoAte.Value.ToString("yyyy") + dtpMesAnoAte.Value.ToString("MM")

			' With neither filter ticked the query would return the whole table, so the search is
			' refused.
			If cbIdentificacao.Checked = False And cbReferencia.Checked = False Then
				MsgBox("Favor selecionar Identificação ou Referência para consulta!", vbInformation + vbOKOnly, "Aviso")
				Exit Sub

			End If

			If lMesAnoAte < lMesAnoRef Then
				MsgBox("Favor verificar, data final não pode ser menor que a data inicial!", vbInformation + vbOKOnly, "Aviso")
				Exit Sub

			End If

			' The list is cleared only after validation passes, so a rejected search leaves the
			' earlier results on screen.
			Me.Cursor = Cursors.WaitCursor
			lvNF3e.Items.Clear()

			lSql = "Select " & vbNewLine
			' id joins numnf and anomes_fat and becomes the item text (column 0); zlc joins zona,
			' livro and conta for display.
			lSql &= "Concat(nf.numnf, nf.anomes_fat) as `id`, " & vbNewLine
			lSql &= "Concat(nf.zona, nf.livro, nf.conta) as zlc, " & vbNewLine
			lSql &= "nf.numnf, " & vbNewLine
			lSql &= "nf.nomecons, " & vbNewLine
			lSql &= "nf.valortot, " & vbNewLine
			lSql &= "nf.dataemissao, " & vbNewLine
			lSql &= "nf.jsondadossefaz, " & vbNewLine
            lSql &= "case when ifnull(nf.canceladonf3e,0) = 1 then 'SIM' else 'NAO' end as `cancelada` " & vbNewLine
            ' Option A reads temp_fatura_nf3e_a, and anything else, Limpar's default B included,
            ' reads temp_fatura_nf3e_b.
            If opbGrupoA.Checked = True Then
				lSql &= "From temp_fatura_nf3e_a nf " & vbNewLine
			Else
				lSql &= "From temp_fatura_nf3e_b nf " & vbNewLine
			End If

			' "1 = 1" lets each optional filter below start with "And" whatever filters come
			' before it.
			lSql &= "Where 1 = 1 " & vbNewLine
			If cbReferencia.Checked Then
				lSql &= "And nf.anomes_fat between '" & lMesAnoRef & "' and '" & lMesAnoAte & "' " & vbNewLine

			End If

			If cbIdentificacao.Checked Then
				' "000", "00" and "000000" are what the Leave handlers write for an empty box, so
				' a blank or zero field adds no filter.
				If txtZona.Text <> "" And txtZona.Text <> "000" Then
					' Backslashes and single quotes are doubled so the typed text stays inside the
					' quoted literal.
					lSql &= "And nf.zona = '" & txtZona.Text.Replace("\", "\\").Replace("'", "''") & "' " & vbNewLine
				End If
				If txtLivro.Text <> "" And txtLivro.Text <> "00" Then
					lSql &= "And nf.livro = '" & txtLivro.Text.Replace("\", "\\").Replace("'", "''") & "' " & vbNewLine
				End If

				If txtConta.Text <> "" And txtConta.Text <> "000000" Then
					lSql &= "And nf.conta = '" & txtConta.Text.Replace("\", "\\").Replace("'", "''") & "' " & vbNewLine
				End If

			End If

            lSql &= "Order By nf.zona, nf.livro, nf.conta " & vbNewLine
            objEntidadeAtualizaBancoDados.QUERY_NAME = lSql
            ' The repository runs the text held in QUERY_NAME and returns the rows as a DataTable.
            objDt = objBLLAtualizaBancoDados.Consultar(objEntidadeAtualizaBancoDados)

			If objDt.Rows.Count > 0 Then
				For Each objDr As System.Data.DataRow In objDt.Rows


					' Keeps the text before the first "xml" or "[", drops its last two characters
					' and removes "{". For example {"chNF3e":"123","xml":... becomes
					' "chNF3e":"123". A null column gives "". If the kept part has fewer than two
					' characters, Remove throws and the Catch ends the listing.
					Dim lStrJson As String = If(IsDBNull(objDr.Item("jsondadossefaz")), "", objDr.Item("jsondadossefaz").Replace("xml", "[").Split("[")(0).Remove((objDr.Item("jsondadossefaz").Replace("xml", "[").Split("["))(0).Length - 2).Replace("{", ""))
					' Splitting on commas gives "key":"value" pairs. The first pair containing
					' chNF3e loses its quotes and its prefix, so "chNF3e":"123" yields 123.
					' Without such a pair the key stays "".
					Dim lArrJson() = lStrJson.Split(",")
					Dim lItemJson As String
					Dim lChNF3e As String = ""

					For Each lItemJson In lArrJson
						If lItemJson Like "*chNF3e*" Then
							lChNF3e = lItemJson.Replace("""", "").Replace("chNF3e:", "")
							Exit For
						End If

					Next

                    ' The order of the sub-items sets the column order that CopiarChave depends
                    ' on: the key ends up at SubItems index 6, after id, zlc, numnf, nomecons,
                    ' valortot and dataemissao.
                    lvNF3e.Items.Add(objDr.Item("id"))
                    lvNF3e.Items(lvNF3e.Items.Count - 1).SubItems.Add(IIf(IsDBNull(objDr.Item("zlc")), "", objDr.Item("zlc")))
                    lvNF3e.Items(lvNF3e.Items.Count - 1).SubItems.Add(IIf(IsDBNull(objDr.Item("numnf")), "", objDr.Item("numnf")))
                    lvNF3e.Items(lvNF3e.Items.Count - 1).SubItems.Add(IIf(IsDBNull(objDr.Item("nomecons")), "", objDr.Item("nomecons")))
                    lvNF3e.Items(lvNF3e.Items.Count - 1).SubItems.Add(IIf(IsDBNull(objDr.Item("valortot")), "", objDr.Item("valortot")))
                    lvNF3e.Items(lvNF3e.Items.Count - 1).SubItems.Add(IIf(IsDBNull(objDr.Item("dataemissao")), "", objDr.Item("dataemissao")))
                    lvNF3e.Items(lvNF3e.Items.Count - 1).SubItems.Add(IIf(IsDBNull(lChNF3e), "", lChNF3e))
                    lvNF3e.Items(lvNF3e.Items.Count - 1).SubItems.Add(IIf(IsDBNull(objDr.Item("cancelada")), "", objDr.Item("cancelada")))
				Next
			Else
                ' Resets the cursor itself because Exit Sub skips the reset after the If.
                MsgBox("Nenhuma fatura localizada.", MsgBoxStyle.Critical, "Faturamento.Net")
                Me.Cursor = Cursors.Default
                Exit Sub
			End If
			Me.Cursor = Cursors.Default

		Catch ex As Exception
			' Any failure while building, querying or parsing lands here and restores the normal
			' cursor.
			MessageBox.Show(("Ocorreu o Erro: " & Err.Description & " - Rotina: Consultar"), "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
			Me.Cursor = Cursors.Default
		End Try
	End Sub
	Private Sub txtZona_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtZona.Enter
		Try
			' Selecting the whole text lets the next digits replace the padded value.
			With txtZona
				.SelectionStart = 0
				.SelectionLength = Len(.Text)
			End With

			' Zona leads the zona/livro/conta hierarchy, so entering it clears the two fields that
			' depend on it; livro likewise clears conta.
			txtLivro.Text = String.Empty
			txtConta.Text = String.Empty

		Catch ex As Exception
			MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

		End Try
	End Sub
	Private Sub txtZona_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtZona.Leave

		Try
			With txtZona
				' Pads the value to three digits: "7" becomes "007" and empty becomes "000". Text
				' that Convert.ToInt64 cannot parse, such as "1,2" after the comma allowed by
				' SoNumeros, throws and shows the error box.
				.Text = Microsoft.VisualBasic.Compatibility.VB6.Format(Convert.ToInt64(IIf(String.IsNullOrEmpty(.Text), "0", .Text)), "000")
			End With
		Catch ex As Exception
			MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try

	End Sub
	Private Sub txtZona_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtZona.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

		Try
			' Handled = True discards the character before it reaches the box.
			eventArgs.Handled = SoNumeros(eventArgs.KeyChar, txtZona)

		Catch ex As Exception
			MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	Private Sub txtLivro_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtLivro.Enter

		Try
			With txtLivro
				.SelectionStart = 0
				.SelectionLength = Len(.Text)
			End With
			txtConta.Text = String.Empty

		Catch ex As Exception
			MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

		End Try
	End Sub
	Private Sub txtLivro_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtLivro.Leave

		Try
			With txtLivro
				' Two-digit padding, matching the "00" value that Consultar treats as no filter.
				.Text = Microsoft.VisualBasic.Compatibility.VB6.Format(Convert.ToInt64(IIf(String.IsNullOrEmpty(.Text), "0", .Text)), "00")
			End With
		Catch ex As Exception
			MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try

	End Sub
	Private Sub txtLivro_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtLivro.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

		Try
			eventArgs.Handled = SoNumeros(eventArgs.KeyChar, txtLivro)

		Catch ex As Exception
			MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	Private Sub txtConta_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtConta.Enter
		Try
			With txtConta
				.SelectionStart = 0
				.SelectionLength = Len(.Text)
			End With
		Catch ex As Exception
			MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

		End Try
	End Sub
	Private Sub txtConta_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtConta.Leave

		Try
			With txtConta
				' Six-digit padding, matching the "000000" value that Consultar skips.
				.Text = Microsoft.VisualBasic.Compatibility.VB6.Format(Convert.ToInt64(IIf(String.IsNullOrEmpty(.Text), "0", .Text)), "000000")
			End With
		Catch ex As Exception
			MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try

	End Sub
	Private Sub txtConta_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtConta.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

		Try
			eventArgs.Handled = SoNumeros(eventArgs.KeyChar, txtConta)

		Catch ex As Exception
			MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	Private Sub btnLimpar_Click(sender As Object, e As EventArgs) Handles btnLimpar.Click
		Call Limpar()

	End Sub
	''' <summary>
	''' Sets the default search: current month for both dates, group B, both filters ticked and
	''' empty identification fields.
	''' </summary>
	Private Sub Limpar()

		txtZona.Text = ""
		txtLivro.Text = ""
		txtConta.Text = ""
		dtpMesAno.Value = Date.Now
		dtpMesAnoAte.Value = Date.Now
		opbGrupoA.Checked = False
		opbGrupoB.Checked = True
		cbIdentificacao.Checked = True
		cbReferencia.Checked = True
		lvNF3e.Items.Clear()
		txtZona.Focus()
	End Sub

	Private Sub lvNF3e_MouseDown(sender As Object, e As MouseEventArgs) Handles lvNF3e.MouseDown
		' The context menu is attached on every mouse press in the list, before the right-click
		' menu opens.
		lvNF3e.ContextMenu = ContextMenu1

	End Sub

	Private Sub mnuCopiarChave_Click(sender As Object, e As EventArgs) Handles mnuCopiarChave.Click
		Try
			CopiarChave()

		Catch ex As Exception
			MessageBox.Show(ex.Message, "Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try

	End Sub
	Private Sub CopiarChave()

		Dim lStrChNF3e As String = ""

		' With several rows selected, the loop keeps the key from the last one it visits.
		For Each reglinha As ListViewItem In lvNF3e.SelectedItems
			lStrChNF3e = reglinha.SubItems(6).Text
		Next

		' A row without an extracted key, or no selection at all, leaves the clipboard unchanged.
		If lStrChNF3e <> "" Then
			Clipboard.SetText(lStrChNF3e)
		End If

	End Sub
	''' <summary>
	''' Shared by the KeyDown handlers below so that Enter moves focus to the next control in tab
	''' order.
	''' </summary>
	Private Shared Sub ProximoCampo(ByVal e As KeyEventArgs)
		If e.KeyCode = Keys.Enter Then
			Call SendKeys.Send("{TAB}")
		End If
	End Sub

	Private Sub txtZona_KeyDown(sender As Object, e As KeyEventArgs) Handles txtZona.KeyDown
		Call ProximoCampo(e)

	End Sub

	Private Sub txtLivro_KeyDown(sender As Object, e As KeyEventArgs) Handles txtLivro.KeyDown
		Call ProximoCampo(e)

	End Sub

	Private Sub txtConta_KeyDown(sender As Object, e As KeyEventArgs) Handles txtConta.KeyDown
		Call ProximoCampo(e)

	End Sub

	Private Sub dtpMesAno_KeyDown(sender As Object, e As KeyEventArgs) Handles dtpMesAno.KeyDown
		Call ProximoCampo(e)

	End Sub

	Private Sub opbGrupoA_KeyDown(sender As Object, e As KeyEventArgs) Handles opbGrupoA.KeyDown
		Call ProximoCampo(e)

	End Sub

	Private Sub opbGrupoB_KeyDown(sender As Object, e As KeyEventArgs) Handles opbGrupoB.KeyDown
		Call ProximoCampo(e)

	End Sub

	Private Sub btnConsultar_KeyDown(sender As Object, e As KeyEventArgs) Handles btnConsultar.KeyDown
		Call ProximoCampo(e)

	End Sub

	Private Sub btnLimpar_KeyDown(sender As Object, e As KeyEventArgs) Handles btnLimpar.KeyDown
		Call ProximoCampo(e)

	End Sub

End Class
