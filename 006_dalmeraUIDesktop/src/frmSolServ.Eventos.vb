' Event handlers for a service-request form. Registering saves one `solserv` row as a single SQL
' string, then prints the request's reports and refreshes the grids, either at once or after the
' installed-load step. A reprint path rebuilds the same state from the selected grid row. The
' flags `iblnCargaSimNao` and `iblnCroquiSimNao`, with `istrNumCodigo` and `lstrProto`, are shared
' form state. They must be set before `EmiteRel` runs, because it decides which reports to print
' from them alone.
Imports VB = Microsoft.VisualBasic
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Imports dalmera.BLL.Repositorio
Imports dalmera.ENTIDADE
Partial Friend Class frmSolServ
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Selects the whole text on entry, so typing replaces the old value instead of adding to it.
	''' The other Enter handlers here do the same for their boxes.
	''' </summary>
	Private Sub txtCpfCgc_Enter(eventSender As Object, eventArgs As EventArgs) Handles txtCpfCgc.Enter
		Try
			With txtCpfCgc
				.SelectionStart = 0
				.SelectionLength = Len(.Text)

			End With

		Catch ex As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtCpfCgc_Enter" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub

	Private Sub txtTel_Enter(eventSender As Object, eventArgs As EventArgs) Handles txtTel.Enter
		Try
			With txtTel
				.SelectionStart = 0
				.SelectionLength = Len(.Text)

			End With

		Catch ex As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtTel_Enter" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try

	End Sub

	Private Sub txtDataSol_Enter(eventSender As Object, eventArgs As EventArgs) Handles txtDataSol.Enter
		Try
			With txtDataSol
				.SelectionStart = 0
				.SelectionLength = Len(.Text)

			End With

		Catch ex As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtDataSol_Enter" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub

	Private Sub txtDataSol_Leave(eventSender As Object, eventArgs As EventArgs) Handles txtDataSol.Leave
		txtDataSol.Text = FData(txtDataSol.Text)
	End Sub


	Private Sub txtHoraSol_Enter(eventSender As Object, eventArgs As EventArgs) Handles txtHoraSol.Enter
		Try
			With txtHoraSol
				.SelectionStart = 0
				.SelectionLength = Len(.Text)

			End With

		Catch ex As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtHoraSol_Enter" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub


	Private Sub txtDescrServ_Enter(eventSender As Object, eventArgs As EventArgs) Handles txtDescrServ.Enter
		Try
			With txtDescrServ
				.SelectionStart = 0
				.SelectionLength = Len(.Text)

			End With

		Catch ex As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtDescrServ_Enter" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub


	Private Sub txtPontoRefer_Enter(eventSender As Object, eventArgs As EventArgs) Handles txtPontoRefer.Enter
		Try
			With txtPontoRefer
				.SelectionStart = 0
				.SelectionLength = Len(.Text)

			End With

		Catch ex As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtPontoRefer_Enter" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub

	''' <summary>
	''' Escapes text for a double-quoted MySQL string literal. Backslashes are doubled first, then
	''' each double quote becomes a backslash and a quote, so a"b\c comes out as a\"b\\c. In the
	''' reverse order, the backslashes added for quotes would be doubled again. Single quotes pass
	''' through unchanged, since they are harmless inside double quotes.
	''' </summary>
	Private Function fSqlTexto(ByVal astrValor As String) As String
		Return Replace(Replace(astrValor, "\", "\\"), """", "\""")
	End Function

	Private Sub cbtReg_Click(eventSender As Object, eventArgs As EventArgs) Handles cbtReg.Click
		Dim lstrUF, lstrBuscarCep, lstrZona As String
		Dim lstrTipo As String
		Dim llngResp, llngContador, llngLido As Integer

		Dim llngCont As Integer
		Dim lblnOK As Boolean
		Dim lstrSql As String
		Dim i As Integer

		Try

			iblnCargaSimNao = False
			iblnCroquiSimNao = False

			'pega os numeros das series + codigo (os primeiros 4 digitos)
			istrNumCodigo = VB.Right(cmbServDescri.Text, 4) & VB6.Format(VB6.GetItemData(cmbServDescri, cmbServDescri.SelectedIndex), "000000")

			lblnOK = True
			If (Trim(txtNomeSol.Text) <> "") Then

				' Selections 0 to 4 map to P, F, E, S and O. Any other index, including -1 when
				' nothing is selected, stores X.
				Select Case cmbSolicit.SelectedIndex
					Case 0 : lstrTipo = "P"
					Case 1 : lstrTipo = "F"
					Case 2 : lstrTipo = "E"
					Case 3 : lstrTipo = "S"
					Case 4 : lstrTipo = "O"
					Case Else : lstrTipo = "X"
				End Select

				' The protocol is "OS" plus two digits each for year, month, day, hour, minute and
				' second. The second MM follows HH, so VB6 reads it as minutes. Two registrations
				' in the same second get the same protocol.
				lstrProto = "OS" & VB6.Format(Date.Now, "YYMMDDHHMMSS")
				Dim query = ""
				query &= "INSERT INTO `solserv` SET "
				query &= "            `protocolo`    = """ & lstrProto & """, "
				query &= "            `data_soli`    = """ & fSqlTexto(VB6.Format(txtDataSol.Text, "yyyy-MM-dd")) & """, "
				query &= "            `hora_soli`    = """ & fSqlTexto(VB6.Format(txtHoraSol.Text, "HH:MM:SS")) & """, "
				' The account key is the trimmed zone, book and account joined with no separator.
				query &= "            `zlc`          = """ & fSqlTexto(Trim(txtZona.Text) & Trim(txtLivro.Text) & Trim(txtConta.Text)) & """, "
				query &= "            `nomesol`      = """ & fSqlTexto(Trim(txtNomeSol.Text)) & """, "
				query &= "            `cpf`          = """ & fSqlTexto(txtCpfCgc.Text) & """, "
				query &= "            `docsol`       = """ & fSqlTexto(txtRg.Text) & """, "
				query &= "            `dddtelsol`    = """ & fSqlTexto(txtDDDTel.Text) & """, "
				query &= "            `telsol`       = """ & fSqlTexto(txtTel.Text) & """, "
				query &= "            `dddcelsol`    = """ & fSqlTexto(txtDDDCel.Text) & """, "
				query &= "            `celsol`       = """ & fSqlTexto(txtCelular.Text) & """, "
				' Stored as code, "?", value and a trailing ";". For example, "9040000004?12,50;".
				' The ";" is added outside the escaping call.
				query &= "            `itensserv`    = """ & fSqlTexto(istrNumCodigo & "?" & txtValor.Text) & ";"", "
				query &= "            `ponto_refer`  = """ & fSqlTexto(Trim(txtPontoRefer.Text)) & """, "
				query &= "            `atendente`    = """ & fSqlTexto(vUsuario.LOGIN) & ""","
				query &= "            `descr_serv`   = """ & fSqlTexto(Trim(txtDescrServ.Text)) & """, "
				' Priority, region and connection type each store only the first character of the
				' selected item text, in upper case.
				query &= "            `prioridade`   = """ & fSqlTexto(UCase(VB.Left(VB6.GetItemString(cmbPriori, cmbPriori.SelectedIndex), 1))) & """, "
				query &= "            `solicit_meio` = """ & lstrTipo & """, "
				query &= "            `zona_solic`   = """ & fSqlTexto(UCase(VB.Left(VB6.GetItemString(cmbRegiao, cmbRegiao.SelectedIndex), 1))) & """, "
				query &= "            `tp_ligacao`   = """ & fSqlTexto(UCase(VB.Left(VB6.GetItemString(cmbTpLigacao, cmbTpLigacao.SelectedIndex), 1))) & """, "
				query &= "            `unid_id`      = """ & ilngUnidId & """, "
				query &= "            `unid`         = """ & fSqlTexto(UCase(istrGrupo)) & """, "
				query &= "            `padrao`       = """ & fSqlTexto(VB6.GetItemString(cmbPadrao, cmbPadrao.SelectedIndex)) & """, "
				query &= "            `cod_executor` = """ & VB6.GetItemData(cmbExecutor, cmbExecutor.SelectedIndex) & """, "
				' The first 9 characters of the code pick the send flag. "9040000004" gives
				' "904000004", so it stores P. Every other code stores E.
				query &= "            `sgdenvio`     = """ & IIf(VB.Left(istrNumCodigo, 9) = "904000004" Or VB.Left(istrNumCodigo, 9) = "904000005", "P", "E") & """ "

				With objExecAtualizaBancoDados
					.QUERY_NAME = query
					repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)
				End With

				' Called after the insert and before any report is printed, on both the register
				' and the reprint path.
				Call sCarregaTabelaAuxiliar()

				iblnCroquiSimNao = PegaFlgMedidorServico(istrNumCodigo)

				ilngSequencia = llngContador
				istrProtocolo = lstrProto
				' With no consumer unit id there is no load to record, so the reports print at
				' once. Otherwise the user may open the installed-load form, and this form is
				' passed to it.
				If ilngUnidId = 0 Then
					RetornaCarga()
				Else
					llngResp = MsgBox("Deseja cadastrar a carga instalada da unidade consumidora?", vbQuestion + vbYesNo + vbDefaultButton1, "Mensagem do Sistema")
					If llngResp = vbYes Then

						iblnCargaSimNao = True

						ifrmCargaInstalada.Show()
						Call ifrmCargaInstalada.SetaCarga(txtZona.Text, txtLivro.Text, txtConta.Text, lstrUF, ilngUnidId, UCase(istrGrupo), Me)
					Else
						Call RetornaCarga()
					End If
				End If
			Else
				MsgBox("Nome do solicitante da UC não preenchido!", vbExclamation + vbOKOnly, "Mensagem do Sistema")
				lblnOK = False
			End If

			' Reached after both the printing branch and the branch that shows the load form, so
			' the form closes in either case. A missing requester name leaves it open.
			If lblnOK Then
				Call cmdFechar_Click(cmdFechar, New System.EventArgs())
			End If

		Catch ex As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cbtReg_Click" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub

	''' <summary>
	''' Public, so it can be called from outside this form. When `ablnGravou` is False it does
	''' nothing at all: no update, no reports and no grid refresh.
	''' </summary>
	Public Sub AtualizaCargaInstalada(ByVal alngUnidId As Integer, ByVal adblCarga As Double, ByVal ablnGravou As Boolean)
		Try
			If ablnGravou Then
				Dim query = ""
				query &= "UPDATE `uc_faturamento` AS `uc` "
				' Invariant culture keeps a decimal point in the SQL, so 12.5 is written as 12.5
				' and not as 12,5 under a comma-decimal culture.
				query &= "   SET `uc`.`carga` = " & adblCarga.ToString(System.Globalization.CultureInfo.InvariantCulture) & " "
				query &= " WHERE `uc`.`id` = " & alngUnidId & " AND `uc`.`grupo` = '" & UCase(istrGrupo) & "' "

				With objExecAtualizaBancoDados
					.QUERY_NAME = query
					repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)
				End With
				Call RetornaCarga()
			End If

		Catch ex As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: AtualizaCargaInstalada" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try

	End Sub

	''' <summary>
	''' Prints first and then rebuilds the debt and progress grids, so the grids show the newly
	''' registered request afterwards.
	''' </summary>
	Private Sub RetornaCarga()
		Try
			EmiteRel()


			limpaDados()
		Catch ex As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: RetornaCarga" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try

	End Sub

	Private Function limpaDados()
		Try
			MontaGridDivida()

			MontaGridAndamento()


		Catch ex As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: limpaDados" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Function


	''' <summary>
	''' Reprints the selected progress-grid row. Column 7 holds the service code and column 0 the
	''' protocol. With no rows it does nothing.
	''' </summary>
	Private Sub cmdImprimir_Click(eventSender As Object, eventArgs As EventArgs) Handles cmdImprimir.Click

		Try
			If gridAndamento.Rows > 0 Then
				' Both flags are cleared first, so a choice from an earlier print or registration
				' cannot carry into this one.
				iblnCroquiSimNao = False
				iblnCargaSimNao = False

				istrNumCodigo = gridAndamento.get_TextMatrix(gridAndamento.RowSel, 7)
				iblnCroquiSimNao = PegaFlgMedidorServico(istrNumCodigo)

				lstrProto = gridAndamento.get_TextMatrix(gridAndamento.RowSel, 0)


				If MsgBox("Deseja imprimir o Relatório de carga instalada da unidade consumidora?", vbQuestion + vbYesNo + vbDefaultButton1, "Mensagem do Sistema") = vbYes Then
					iblnCargaSimNao = True

				End If

				Call sCarregaTabelaAuxiliar()

				Call EmiteRel()
			End If

		Catch ex As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdImprimir_Click" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try

	End Sub

	''' <summary>
	''' The main order report always prints first. The load and sketch reports print only when their
	''' flags are set. If one print throws, the reports after it are skipped.
	''' </summary>
	Private Sub EmiteRel()
		Dim lstrUf As String

		Try

			Dim lstrRel As String

			lstrRel = "rptOS_PRITAVEX"

			Call lPrint(lstrRel)

			If iblnCargaSimNao = True Then

				lstrRel = "rptOS_PRITAVEXCarga"
				Call lPrint(lstrRel)

			End If

			If iblnCroquiSimNao = True Then
				lstrRel = "rptcroquiOS"
				Call lPrint(lstrRel)

			End If


		Catch ex As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: EmiteRel" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub

	Private Sub cmdFechar_Click(eventSender As Object, eventArgs As EventArgs) Handles cmdFechar.Click
		Close()
	End Sub

	Private Sub txtValor_Enter(eventSender As Object, eventArgs As EventArgs) Handles txtValor.Enter
		Try
			With txtValor
				.SelectionStart = 0
				.SelectionLength = Len(.Text)
			End With

		Catch ex As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtValor_Enter" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub

	''' <summary>
	''' Allows only digits, backspace and a single comma. Enter is passed to `TabEnter`, and a typed
	''' period is turned into a comma. Typing "12.5" yields "12,5", and a second comma or period is
	''' dropped.
	''' </summary>
	Private Sub txtValor_KeyPress(eventSender As Object, eventArgs As KeyPressEventArgs) Handles txtValor.KeyPress
		Try
			Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
			If KeyAscii = 13 Then
				TabEnter(KeyAscii, eventArgs)

			ElseIf Not (KeyAscii = 8) And ((KeyAscii < 48) Or (KeyAscii > 57)) Then

				If KeyAscii = 46 Then
					KeyAscii = 44
				End If

				If Not (KeyAscii = 44) Then
					KeyAscii = 0
				Else
					' The check looks at the whole current text. A comma already in the box blocks
					' another, even if it is selected and about to be replaced.
					If InStr(1, txtValor.Text, ",") > 0 Then
						KeyAscii = 0
					End If
				End If

			End If

			' Rejected keys become character 0 and are marked handled, so the text box never
			' receives them.
			eventArgs.KeyChar = Chr(KeyAscii)
			If (KeyAscii = 0) Then
				eventArgs.Handled = True
			End If

		Catch ex As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtValor_KeyPress" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub

	Private Sub txtValor_Leave(eventSender As Object, eventArgs As EventArgs) Handles txtValor.Leave
		Try
			With txtValor
				' Text that is not numeric becomes 0. The value is then shown with two decimals
				' and thousand grouping in the current culture. Under comma decimals, 1234,5
				' becomes "1.234,50", and that formatted text is what goes into `itensserv`.
				.Text = VB6.Format(CDbl(IIf(IsNumeric(.Text), .Text, 0)), "#,##0.00")
			End With


		Catch ex As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtValor_Leave" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub

End Class
