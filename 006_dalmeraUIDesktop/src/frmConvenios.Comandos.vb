' Edits the unit's three grids msfConv, msfDiv and msftax in memory and writes them to the
' database in one transaction. cmdAlt_Click works in two presses: the first copies the selected
' row into the current tab's editors and locks the other commands, and the second writes the
' editors back to the row. cmdCancela_Click either aborts that edit or marks a row Cancelado, and
' cmdDel_Click marks stored rows Removido or drops unsaved ones. The caption of cmdAlt ("&Alterar"
' or "&Salvar") is the mode flag that cmdAlt_Click and cmdCancela_Click both test. Each row keeps
' its state in column 6 and its stored id in column 8, and cmdSalvar_Click turns these into
' inserts or updates before BuscaDados reloads the grids.
Imports MSFlexGridLib
Imports dalmera.BLL
Imports dalmera.ENTIDADE
Imports VB = Microsoft.VisualBasic
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class frmConvenios
	Inherits System.Windows.Forms.Form
	
	Private Sub cmdFechar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFechar.Click
		Try
			' A change in row count, or in the cells of a stored row edited, cancelled or removed since
			' BuscaDados, counts as unsaved work.
			If msfConv.Rows <> ilngQtdCov Or msfDiv.Rows <> ilngQtdDiv Or msftax.Rows <> ilngQtdTax Or TextoGrades() <> istrGrades Then
				If MsgBox("Existem alterações que não foram salvas." & vbCrLf & vbCrLf & "Deseja salvá-las agora?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Mensagem do Sistema") = MsgBoxResult.Yes Then
					cmdSalvar_Click(cmdSalvar, New System.EventArgs())
				End If
			End If
			' Runs after either answer, and also after a failed save, because cmdSalvar_Click
			' catches and reports its own errors.
			Me.Close()
		Catch ex As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdFechar_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub

	''' <summary>
	''' The text of every cell of msfConv, msfDiv and msftax, row by row.
	''' </summary>
	Private Function TextoGrades() As String
		Dim strTexto As String = ""
		' A tab ends each cell and a line feed ends each row, header row 0 included, so cell
		' boundaries stay distinct: a 2x2 grid holding A, B / C, D yields
		' "A<tab>B<tab><lf>C<tab>D<tab><lf>", and "AB" with "" in one row gives a different text
		' from "A" with "B".
		For Each grade As AxMSFlexGridLib.AxMSFlexGrid In {msfConv, msfDiv, msftax}
			For lngLinha As Integer = 0 To grade.Rows - 1
				For intCol As Integer = 0 To grade.Cols - 1
					strTexto &= grade.TextMatrix(lngLinha, intCol) & vbTab
				Next
				strTexto &= vbLf
			Next
		Next
		Return strTexto
	End Function

	''' <summary>
	''' Writes the three grids of the unit: rows added on the screen (code 0) are inserted, stored
	''' rows marked Alterado, Cancelado or Removido take that state with the date, user and reason
	''' of their columns. Agreements and sundries go to convenios, fees to taxas; then the grids are
	''' read back.
	''' </summary>
	Private Sub cmdSalvar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSalvar.Click
		Dim grades() As AxMSFlexGridLib.AxMSFlexGrid = {msfConv, msfDiv, msftax}
		Try
			' Without both ids nothing is written and no transaction is opened, so no ROLLBACK is
			' needed.
			If ilngConsId = 0 Or ilngUnidId = 0 Then Exit Sub
			' Statements go out in this order: START TRANSACTION, then the writes, then COMMIT. If
			' any step throws, including CDbl or CDate on a bad cell, the Catch sends ROLLBACK
			' instead.
			objExecAtualizaBancosDados.QUERY_NAME = "START TRANSACTION"
			repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancosDados)
			For intTab As Short = 0 To 2
				' IIf returns an Object; index 2 (msftax) writes to taxas, while indexes 0 and 1
				' both write to convenios.
				Dim strTabela As String = IIf(intTab = 2, "taxas", "convenios")
				With grades(intTab)
					' Starts at 1 to skip the header row.
					For lngLinha As Integer = 1 To .Rows - 1
						Dim campos As New Dictionary(Of String, Object)
						Dim strSit As String = .TextMatrix(lngLinha, 6)
						' Val gives 0 for blank or non-numeric text, so every row without a stored
						' id takes the insert path, whatever column 6 holds.
						Dim lngId As Integer = Val(.TextMatrix(lngLinha, 8))
						campos("sit") = strSit
						' New and changed rows send their data columns, with the code under codigo
						' for taxas and under convenio for the other two grids. Cancelled and
						' removed rows send only their state fields.
						If lngId = 0 Or strSit = "Alterado" Then
							campos(IIf(intTab = 2, "codigo", "convenio")) = Trim(.TextMatrix(lngLinha, 1))
							campos("valor") = CDbl(.TextMatrix(lngLinha, 3))
							campos("dt_ini") = CDate(.TextMatrix(lngLinha, 4))
							campos("dt_fim") = CDate(.TextMatrix(lngLinha, 5))
							campos("ref") = .TextMatrix(lngLinha, 7)
						End If
						' An insert also stamps the unit (the txtZona, txtLivro and txtConta texts
						' plus the two ids), the current time and the login; Continue For skips
						' the state update below.
						If lngId = 0 Then
							campos("zona") = txtZona.Text
							campos("livro") = txtLivro.Text
							campos("conta") = txtConta.Text
							campos("cons_id") = ilngConsId
							campos("unid_id") = ilngUnidId
							campos("dt_cadastro") = Now
							campos("usuario_cadastro") = vUsuario.LOGIN
							BLL.Repositorio.repositorioBase.Inserir(strTabela, campos)
							Continue For
						End If
						' Columns 10 to 12 hold the date of each state and 14 to 16 its user; 17 the reason.
						Dim intCol As Integer = Array.IndexOf({"Alterado", "Cancelado", "Removido"}, strSit)
						' IndexOf maps Alterado to 0, Cancelado to 1 and Removido to 2; any other
						' text in column 6 leaves the stored row unwritten.
						If intCol < 0 Then Continue For
						' Example: Cancelado gives index 1, so the prefix is cancelado, the date
						' comes from column 11 (written by cmdCancela_Click) and the user from
						' column 15; Alterado reads column 10 and uses the prefix alteracao.
						Dim strEstado As String = Split("alteracao cancelado removido")(intCol)
						campos("dt_" & strEstado) = CDate(.TextMatrix(lngLinha, 10 + intCol))
						' A blank user cell falls back to the current login.
						campos("usuario_" & strEstado) = IIf(Trim(.TextMatrix(lngLinha, 14 + intCol)) = "", vUsuario.LOGIN, .TextMatrix(lngLinha, 14 + intCol))
						campos("motivo") = .TextMatrix(lngLinha, 17)
						campos("id") = lngId
						BLL.Repositorio.repositorioBase.Atualizar(strTabela, campos, "id")
					Next
				End With
			Next
			objExecAtualizaBancosDados.QUERY_NAME = "COMMIT"
			repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancosDados)
			MsgBox("Dados gravados com sucesso!", MsgBoxStyle.Information, "Mensagem do Sistema")
			Call BuscaDados()
		Catch ex As Exception
			' The message is built before the rollback attempt, since a failure there would be
			' caught and could replace Err.Description; that failure is swallowed so the original
			' error is the one shown.
			Dim strMensagem As String = "Ocorreu o Erro: " & Err.Description & " - Rotina: cmdSalvar_Click"
			Try
				objExecAtualizaBancosDados.QUERY_NAME = "ROLLBACK"
				repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancosDados)
			Catch
			End Try
			MessageBox.Show(strMensagem, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	
	Private Sub cmdAlt_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
		Try
			Dim iInd As Short
			Dim sDesc As String
			
			' The tab index selects both the grid and the control-array slot: 0 is msfConv, 1 is
			' msfDiv and 2 is msftax, and cmbCodigos, txtValor and txtReferencia use the same
			' index.
			iInd = sstConvDivTaxas.SelectedIndex
			If cmdAlt.Text = "&Alterar" Then 'Alterar
				If iInd = 0 Then 
					With msfConv
						' RowSel 0 is the header, so only data rows are loaded.
						If .RowSel > 0 Then
							If .Rows > 1 Then
								' The combo shows the code and description joined by " - ", which
								' is the form the Salvar branch splits again.
								cmbCodigos(iInd).Text = .TextMatrix(.RowSel, 1) & " - " & .TextMatrix(.RowSel, 2)
								txtValor(iInd).Text = .TextMatrix(.RowSel, 3)
								dtConvIni.Value = .TextMatrix(.RowSel, 4)
								dtConvFim.Value = .TextMatrix(.RowSel, 5)
								txtReferencia(iInd).Text = .TextMatrix(.RowSel, 7)
								
								' Entering edit mode disables insert, delete, save and close so
								' none of them runs mid-edit. The extra parentheses around iInd
								' pass LigaDesTab a copy.
								cmdAlt.Text = "&Salvar"
								cmdIns.Enabled = False
								cmdDel.Enabled = False
								cmdSalvar.Enabled = False
								cmdFechar.Enabled = False
								LigaDesTab((iInd), False)
								
							End If
						End If
					End With
					
				ElseIf iInd = 1 Then 
					With msfDiv
						If .RowSel > 0 Then
							If .Rows > 1 Then
								sDesc = .TextMatrix(.RowSel, 6)
								' Rows whose column 6 reads PAGO, in any letter case, are not
								' opened for editing; the msfConv branch has no such check.
								If UCase(sDesc) <> "PAGO" Then
									'Se n Descontado, Deixa Alterar
									cmbCodigos(iInd).Text = .TextMatrix(.RowSel, 1) & " - " & .TextMatrix(.RowSel, 2)
									txtValor(iInd).Text = .TextMatrix(.RowSel, 3)
									dtDivIni.Value = .TextMatrix(.RowSel, 4)
									dtDivFim.Value = .TextMatrix(.RowSel, 5)
									txtReferencia(iInd).Text = .TextMatrix(.RowSel, 7)
									
									cmdAlt.Text = "&Salvar"
									cmdIns.Enabled = False
									cmdDel.Enabled = False
									cmdSalvar.Enabled = False
									cmdFechar.Enabled = False
									LigaDesTab((iInd), False)
								End If
							End If
						End If
					End With
					
				ElseIf iInd = 2 Then 
					With msftax
						If .RowSel > 0 Then
							If .Rows > 1 Then
								sDesc = .TextMatrix(.RowSel, 6)
								If UCase(sDesc) <> "PAGO" Then
									'Se n Descontado, Deixa Alterar
									cmbCodigos(iInd).Text = .TextMatrix(.RowSel, 1) & " - " & .TextMatrix(.RowSel, 2)
									txtValor(iInd).Text = .TextMatrix(.RowSel, 3)
									dtTaxIni.Value = .TextMatrix(.RowSel, 4)
									dtTaxFim.Value = .TextMatrix(.RowSel, 5)
									txtReferencia(iInd).Text = .TextMatrix(.RowSel, 7)
									
									cmdAlt.Text = "&Salvar"
									cmdIns.Enabled = False
									cmdDel.Enabled = False
									cmdSalvar.Enabled = False
									cmdFechar.Enabled = False
									LigaDesTab((iInd), False)
								End If
							End If
						End If
					End With
				End If
			ElseIf cmdAlt.Text = "&Salvar" Then  'Salvar
				If iInd = 0 Then 
					With msfConv
						' If the value fails IsNumeric, focus returns to txtValor and Exit Sub
						' leaves the form in Salvar mode so the user can retry.
						If IsNumeric(TextoValor(txtValor(iInd).Text)) Then 
							' Assumes the code is exactly 10 characters wide: in "0000000123 -
							' TAXA X", characters 1 to 10 are the code, 11 to 13 the separator,
							' and the description starts at 14.
							.TextMatrix(.RowSel, 1) = Mid(cmbCodigos(iInd).Text, 1, 10)
							.TextMatrix(.RowSel, 2) = Mid(cmbCodigos(iInd).Text, 14)
							' The Standard format gives two decimals with group separators.
							.TextMatrix(.RowSel, 3) = VB6.Format(TextoValor(txtValor(iInd).Text), "Standard")
							.TextMatrix(.RowSel, 4) = VB6.Format(dtConvIni.Value, "dd/mm/yyyy")
							.TextMatrix(.RowSel, 5) = VB6.Format(dtConvFim.Value, "dd/mm/yyyy")
							' Column 8 holds the stored record id. Above zero means the row
							' already exists, so it becomes "Alterado", unless it is already
							' "Cancelado" or "Removido", with the change date in column 10.
							' Otherwise it is "Novo" with the insert date in column 9.
							' An empty or non-numeric id makes CLng throw
							' into the Catch.
							If CLng(.TextMatrix(.RowSel, 8)) > 0 Then
								If .TextMatrix(.RowSel, 6) <> "Cancelado" And .TextMatrix(.RowSel, 6) <> "Removido" Then .TextMatrix(.RowSel, 6) = "Alterado"
								.TextMatrix(.RowSel, 10) = VB6.Format(Now, "dd/mm/yyyy")
							Else
								.TextMatrix(.RowSel, 6) = "Novo"
								.TextMatrix(.RowSel, 9) = VB6.Format(Now, "dd/mm/yyyy")
							End If
							.TextMatrix(.RowSel, 7) = txtReferencia(iInd).Text
							
							'somar coluna de conv
							SomaGridConv()
						Else
							txtValor(iInd).Focus()
							Exit Sub
						End If
					End With
					
				ElseIf iInd = 1 Then 
					With msfDiv
						If IsNumeric(TextoValor(txtValor(iInd).Text)) Then 
							.TextMatrix(.RowSel, 1) = Mid(cmbCodigos(iInd).Text, 1, 10)
							.TextMatrix(.RowSel, 2) = Mid(cmbCodigos(iInd).Text, 14)
							.TextMatrix(.RowSel, 3) = VB6.Format(TextoValor(txtValor(iInd).Text), "Standard")
							.TextMatrix(.RowSel, 4) = VB6.Format(dtDivIni.Value, "dd/mm/yyyy")
							.TextMatrix(.RowSel, 5) = VB6.Format(dtDivFim.Value, "dd/mm/yyyy")
							
							' Same state rule as the msfConv branch. A stored Cancelado or
							' Removido row keeps its state, so cmdSalvar_Click sends its state
							' fields but not these edited values.
							If CLng(.TextMatrix(.RowSel, 8)) > 0 Then
								If .TextMatrix(.RowSel, 6) <> "Cancelado" And .TextMatrix(.RowSel, 6) <> "Removido" Then .TextMatrix(.RowSel, 6) = "Alterado"
								.TextMatrix(.RowSel, 10) = VB6.Format(Now, "dd/mm/yyyy")
							Else
								.TextMatrix(.RowSel, 6) = "Novo"
								.TextMatrix(.RowSel, 9) = VB6.Format(Now, "dd/mm/yyyy")
							End If
							
							.TextMatrix(.RowSel, 7) = txtReferencia(iInd).Text
							
							'somar coluna de Div
							SomaGridDiv()
						Else
							txtValor(iInd).Focus()
							Exit Sub
						End If
					End With
					
				ElseIf iInd = 2 Then 
					With msftax
						If IsNumeric(TextoValor(txtValor(iInd).Text)) Then 
							.TextMatrix(.RowSel, 1) = Mid(cmbCodigos(iInd).Text, 1, 10)
							.TextMatrix(.RowSel, 2) = Mid(cmbCodigos(iInd).Text, 14)
							.TextMatrix(.RowSel, 3) = VB6.Format(TextoValor(txtValor(iInd).Text), "Standard")
							.TextMatrix(.RowSel, 4) = VB6.Format(dtTaxIni.Value, "dd/mm/yyyy")
							.TextMatrix(.RowSel, 5) = VB6.Format(dtTaxFim.Value, "dd/mm/yyyy")
							
							' Column 9 or 10 gets today's date, depending on whether the fee row
							' is stored.
							If CLng(.TextMatrix(.RowSel, 8)) > 0 Then
								If .TextMatrix(.RowSel, 6) <> "Cancelado" And .TextMatrix(.RowSel, 6) <> "Removido" Then .TextMatrix(.RowSel, 6) = "Alterado"
								.TextMatrix(.RowSel, 10) = VB6.Format(Now, "dd/mm/yyyy")
							Else
								.TextMatrix(.RowSel, 6) = "Novo"
								.TextMatrix(.RowSel, 9) = VB6.Format(Now, "dd/mm/yyyy")
							End If
							.TextMatrix(.RowSel, 7) = txtReferencia(iInd).Text
							
							'somar coluna de tax
							SomaGridTax()
						Else
							txtValor(iInd).Focus()
							Exit Sub
						End If
					End With
					
				End If
				' Reached only after a grid branch has written its row, or when iInd matches no
				' grid; restores the commands locked on entry.
				cmdAlt.Text = "&Alterar"
				cmdIns.Enabled = True
				cmdDel.Enabled = True
				cmdSalvar.Enabled = True
				cmdFechar.Enabled = True
				LigaDesTab((iInd), True)
			End If
			
		Catch ex As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdAlt_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	
	Private Sub cmdCancela_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
		Try
			Dim iInd As Short
			Dim sConv As String
			
			iInd = sstConvDivTaxas.SelectedIndex
			' Lowercases the tab caption and drops its last character: a caption such as "Taxas"
			' becomes "taxa", and Right(sConv, 1) then supplies "a" as the article in the prompt.
			' An empty caption makes Left throw into the Catch.
			sConv = LCase(sstConvDivTaxas.TabPages.Item(iInd).Text)
			sConv = VB.Left(sConv, Len(sConv) - 1)
			If iInd = 0 Then 
				With msfConv
					' In Salvar mode this aborts the edit. The grid is untouched because
					' cmdAlt_Click writes only on its second press, so clearing the editors and
					' unlocking the commands is enough.
					If cmdAlt.Text = "&Salvar" Then
						cmdAlt.Text = "&Alterar"
						cmdIns.Enabled = True
						cmdDel.Enabled = True
						cmdSalvar.Enabled = True
						cmdFechar.Enabled = True
						
						LimpaCampos((iInd))
						LigaDesTab((iInd), True)
						
					ElseIf cmdAlt.Text = "&Alterar" Then 	 'Cancelar
						
						If .RowSel > 0 Then
							If .Rows > 1 Then
								' A stored row is only marked Cancelado, with today's date in
								' column 11, which cmdSalvar_Click sends as dt_cancelado. A blank
								' id cell makes CLng throw into the Catch.
								If CLng(.TextMatrix(.RowSel, 8)) > 0 Then
									'Gravar em banco, já foi gravado registro"TextMatrix(.RowSel, 8)" = iId
									If MsgBox("Confirma cancelar " & Microsoft.VisualBasic.Right(sConv, 1) & " " & sConv & "? esta operação não poderá ser estornada!", MsgBoxStyle.YesNo + MsgBoxStyle.Critical + MsgBoxStyle.Question, "Mensagem do Sistema") = MsgBoxResult.Yes Then
										.TextMatrix(.RowSel, 6) = "Cancelado"
										.TextMatrix(.RowSel, 11) = VB6.Format(Now, "dd/mm/yyyy")
									End If
								Else
									' An unsaved row has nothing to cancel in the database, so the
									' user may remove it through cmdDel_Click, which drops rows
									' with id 0.
									If MsgBox("Este registro ainda não foi gravado, por isso não pode ser cancelado! Deseja remover este Item?", MsgBoxStyle.YesNo + MsgBoxStyle.Information, "Mensagem do Sistema") = MsgBoxResult.Yes Then
										cmdDel_Click(cmdDel, New System.EventArgs())
									End If
								End If
							End If
						End If
					End If
				End With
			ElseIf iInd = 1 Then 
				' Same flow as for msfConv, applied to msfDiv here and to msftax below.
				With msfDiv
					If cmdAlt.Text = "&Salvar" Then
						cmdAlt.Text = "&Alterar"
						cmdIns.Enabled = True
						cmdDel.Enabled = True
						cmdSalvar.Enabled = True
						cmdFechar.Enabled = True
						
						LimpaCampos((iInd))
						LigaDesTab((iInd), True)
						
					ElseIf cmdAlt.Text = "&Alterar" Then 	 'Cancelar
						If .RowSel > 0 Then
							If .Rows > 1 Then
								If CLng(.TextMatrix(.RowSel, 8)) > 0 Then
									'Gravar em banco, já foi gravado registro"TextMatrix(.RowSel, 8)" = iId
									If MsgBox("Confirma cancelar " & Microsoft.VisualBasic.Right(sConv, 1) & " " & sConv & "? esta operação não poderá ser estornada!", MsgBoxStyle.YesNo + MsgBoxStyle.Critical + MsgBoxStyle.Question, "Mensagem do Sistema") = MsgBoxResult.Yes Then
										.TextMatrix(.RowSel, 6) = "Cancelado"
										.TextMatrix(.RowSel, 11) = VB6.Format(Now, "dd/mm/yyyy")
									End If
								Else
									If MsgBox("Este registro ainda não foi gravado, por isso não pode ser cancelado! Deseja remover este Item?", MsgBoxStyle.YesNo + MsgBoxStyle.Information, "Mensagem do Sistema") = MsgBoxResult.Yes Then
										cmdDel_Click(cmdDel, New System.EventArgs())
									End If
								End If
							End If
						End If
					End If
				End With
			ElseIf iInd = 2 Then 
				With msftax
					If cmdAlt.Text = "&Salvar" Then
						cmdAlt.Text = "&Alterar"
						cmdIns.Enabled = True
						cmdDel.Enabled = True
						cmdSalvar.Enabled = True
						cmdFechar.Enabled = True
						
						LimpaCampos((iInd))
						LigaDesTab((iInd), True)
						
					ElseIf cmdAlt.Text = "&Alterar" Then 	 'Cancelar
						If .RowSel > 0 Then
							If .Rows > 1 Then
								If CLng(.TextMatrix(.RowSel, 8)) > 0 Then
									'Gravar em banco, já foi gravado registro"TextMatrix(.RowSel, 8)" = iId
									If MsgBox("Confirma cancelar " & Microsoft.VisualBasic.Right(sConv, 1) & " " & sConv & "? esta operação não poderá ser estornada!", MsgBoxStyle.YesNo + MsgBoxStyle.Critical + MsgBoxStyle.Question, "Mensagem do Sistema") = MsgBoxResult.Yes Then
										.TextMatrix(.RowSel, 6) = "Cancelado"
										.TextMatrix(.RowSel, 11) = VB6.Format(Now, "dd/mm/yyyy")
									End If
								Else
									If MsgBox("Este registro ainda não foi gravado, por isso não pode ser cancelado! Deseja remover este Item?", MsgBoxStyle.YesNo + MsgBoxStyle.Information, "Mensagem do Sistema") = MsgBoxResult.Yes Then
										cmdDel_Click(cmdDel, New System.EventArgs())
									End If
								End If
							End If
						End If
					End If
				End With
			End If
			
		Catch ex As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdCancela_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	
	Private Sub cmdDel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDel.Click
		Try
			Dim iInd As Short
			
			' The tab index selects the grid and the txtValor slot, as in cmdAlt_Click.
			iInd = sstConvDivTaxas.SelectedIndex
			If iInd = 0 Then 
				With msfConv
					If .RowSel > 0 Then
						If .Rows >= 2 Then
							' Subtracts the row's value from the number in txtValor(iInd) unless
							' the row is already Removido, so a second delete does not subtract
							' twice. For example, 300 less a row of 120 leaves 180 in Standard
							' format. A blank box makes CDbl throw before the row changes.
							If .TextMatrix(.RowSel, 6) <> "Removido" Then txtValor((iInd)).Text = VB6.Format(CDbl(txtValor((iInd)).Text) - CDbl(.TextMatrix(.RowSel, 3)), "Standard")
							' A stored row stays in the grid as Removido, dated from gDtBcoDados
							' in column 12, which cmdSalvar_Click sends as dt_removido. An unsaved
							' row is dropped with RemoveItem, which changes the row count that
							' cmdFechar_Click compares.
							If CLng(.TextMatrix(.RowSel, 8)) > 0 Then
								.TextMatrix(.RowSel, 6) = "Removido"
								.TextMatrix(.RowSel, 12) = VB6.Format(gDtBcoDados, "dd/mm/yyyy")
							Else
								.RemoveItem(.RowSel)
							End If
						Else 
							' Reached when the grid has no data rows: the total resets to zero,
							' and HighLight 0 stops the grid from highlighting a selection.
							txtValor((iInd)).Text = VB6.Format(0, "standard")
							.Rows = 1
							.HighLight = 0 'Quando estiver somente o header no msf
						End If
					End If
				End With
				
			ElseIf iInd = 1 Then 
				With msfDiv
					If .RowSel > 0 Then
						If .Rows >= 2 Then
							If .TextMatrix(.RowSel, 6) <> "Removido" Then txtValor((iInd)).Text = VB6.Format(CDbl(txtValor((iInd)).Text) - CDbl(.TextMatrix(.RowSel, 3)), "Standard")
							If CLng(.TextMatrix(.RowSel, 8)) > 0 Then
								.TextMatrix(.RowSel, 6) = "Removido"
								.TextMatrix(.RowSel, 12) = VB6.Format(gDtBcoDados, "dd/mm/yyyy")
							Else
								.RemoveItem(.RowSel)
							End If
						Else 
							txtValor((iInd)).Text = VB6.Format(0, "standard")
							.Rows = 1
							.HighLight = 0 'Quando estiver somente o header no msf
						End If
					End If
				End With
				
			ElseIf iInd = 2 Then 
				With msftax
					If .RowSel > 0 Then
						If .Rows >= 2 Then
							If .TextMatrix(.RowSel, 6) <> "Removido" Then txtValor((iInd)).Text = VB6.Format(CDbl(txtValor((iInd)).Text) - CDbl(.TextMatrix(.RowSel, 3)), "Standard")
							If CLng(.TextMatrix(.RowSel, 8)) > 0 Then
								.TextMatrix(.RowSel, 6) = "Removido"
								.TextMatrix(.RowSel, 12) = VB6.Format(gDtBcoDados, "dd/mm/yyyy")
							Else
								.RemoveItem(.RowSel)
							End If
						Else 
							txtValor((iInd)).Text = VB6.Format(0, "standard")
							.Rows = 1
							.HighLight = 0 'Quando estiver somente o header no msf
						End If
					End If
				End With
			End If
			
		Catch ex As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdDel_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	
End Class
