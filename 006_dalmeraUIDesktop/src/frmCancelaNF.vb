' Cancels an invoice chosen by number and reference month. The search loads the stored record into
' the form and enables processing only when the record's status allows cancellation. Processing
' marks the invoice and its matching concorte record as cancelled, logs the action, and writes off
' any pending bank charge. If an NF3e was already sent for the invoice, processing also requests
' its cancellation and saves the returned file under the application folder. Processing relies on
' the search having run first, because it reads the fields, the txtTa text and lstrUfNf that the
' search filled. Helpers return False instead of throwing, and the form fields bTemArquivo and
' istrMensagemRetornoNF3ePublic carry the NF3e outcome back to the final message.
Imports System.Globalization.CultureInfo
Imports System.IO
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Friend Class frmCancelaNF
	''' <summary>
	''' UF of the invoice found by the last search. It is cleared at the start of each search and
	''' later copied into the entity passed to the bank write-off calls.
	''' </summary>
	Private lstrUfNf As String = String.Empty
	''' <summary>
	''' Holds the result of the confirmation dialog in cmdProcessar_Click. Only Yes lets the
	''' cancellation go ahead.
	''' </summary>
	Private vResp As Short
	''' <summary>
	''' Set by the Gerar functions: True when at least one sent NF3e row was found to cancel.
	''' cmdProcessar_Click reads it to choose between a plain success message and a rejection
	''' message.
	''' </summary>
	Private bTemArquivo As Boolean
	''' <summary>
	''' Reset to 0 on each call to lCancelaNF3e, then set to 9 or 0 by that function's month
	''' comparison.
	''' </summary>
	Private iConsultaNF3e As Integer
	''' <summary>
	''' Text returned by the last NF3e cancellation attempt. It is shown to the user when the NF3e
	''' is rejected.
	''' </summary>
	Private istrMensagemRetornoNF3ePublic As String = String.Empty
	''' <summary>
	''' Starts with both action buttons disabled, so a number must be typed and searched before
	''' processing is possible.
	''' </summary>
	Private Sub frmCancelaNF_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Try
			cmdProcessar.Enabled = False
			cmdBusca.Enabled = False
			dtpCancelamento.Value = Date.Now
			' Builds "01/" plus month/year and converts it, which gives the first day of the
			' cancellation date's month when the culture parses day first.
			dtpMesAno.Value = CDate("01/" & VB6.Format(dtpCancelamento.Value, "mm/yyyy"))
		Catch excep As Exception
			MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)
		End Try
	End Sub

	Private Sub txtNumNf_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtNumNf.TextChanged
		Try
			' Search is enabled only while the number box holds non-blank text; clearing the box
			' disables it again.
			cmdBusca.Enabled = If(Len(Trim(txtNumNf.Text)) > 0, True, False)
		Catch excep As Exception
			MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)
		End Try
	End Sub

	''' <summary>
	''' Selects the whole content on focus, so typing replaces the previous number.
	''' </summary>
	Private Sub txtNumNf_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtNumNf.Enter
		Try
			With txtNumNf
				.SelectionStart = 0
				.SelectionLength = Len(.Text)
			End With
		Catch excep As Exception
			MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)
		End Try
	End Sub

	Private Sub txtNumNf_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtNumNf.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		Try
			' Backspace (8) and the digits 0 to 9 pass through. Any other key is turned into code
			' 0.
			If KeyAscii <> 8 And (KeyAscii < Asc("0") Or KeyAscii > Asc("9")) Then
				KeyAscii = 0
			End If
			' Writing back code 0 and setting Handled discards the key, so only digits can be
			' typed into the number box.
			eventArgs.KeyChar = Chr(KeyAscii)
			If KeyAscii = 0 Then
				eventArgs.Handled = True
			End If
		Catch excep As Exception
			MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)
		End Try
	End Sub

	Private Sub cmdFechar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFechar.Click
		Try
			' Shares lClose with the Escape key handler, so both paths close the form the same
			' way.
			lClose()
		Catch excep As Exception
			MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)
		End Try
	End Sub

	''' <summary>
	''' Looks up the invoice by reference month (yyyymm) and number, fills the display fields, then
	''' enables or disables processing according to the status flag.
	''' </summary>
	Private Sub cmdBusca_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdBusca.Click

		Dim vGrupoNF As String, vSitNF As String
		Dim dtbl As Object
		Dim objNf As ENTIDADE.entidadeNf = New ENTIDADE.entidadeNf()
		Dim objBllNf As BLL.Repositorio.repositorioNf = New BLL.Repositorio.repositorioNf()
		' Configured billing month, in the same mm/yyyy form compared against the picker below.
		Dim vAnoMesFatAtual As String = GetConfig("mes.ano.faturamento", Nothing, Nothing, "")

		Try
			' Cleared first so a failed or empty search does not leave the UF of an earlier
			' invoice for processing.
			lstrUfNf = String.Empty

			objNf.MESANO_REF = VB6.Format(Me.dtpMesAno.Value, "yyyymm")
			objNf.NUMNF = Me.txtNumNf.Text

			dtbl = objBllNf.Select_4(objNf)

			If dtbl.Count <> 0 Then
				For Each lObjNf As ENTIDADE.entidadeNf In dtbl
					' A null group defaults to "B", which later chooses the B-side NF3e table.
					vGrupoNF = Trim(IIf(IsDBNull(lObjNf.GRUPO), "B", lObjNf.GRUPO))

					' Null dates fall back to a fixed default date instead of failing the
					' conversion.
					txtPagto.Text = CDate(IIf(IsDBNull(lObjNf.DATAPAG), "1951-01-01", lObjNf.DATAPAG))
					txtEmissao.Text = CDate(IIf(IsDBNull(lObjNf.DATAEM), "1951-01-01", lObjNf.DATAEM))
					txtVecto.Text = CDate(IIf(IsDBNull(lObjNf.DATAVENC), "1951-01-01", lObjNf.DATAVENC))
					vSitNF = Trim(IIf(IsDBNull(lObjNf.FLGST), "", lObjNf.FLGST))
					txtConsId.Text = CInt(IIf(IsDBNull(lObjNf.CONS_ID), 0, lObjNf.CONS_ID))
					txtUnidId.Text = CInt(IIf(IsDBNull(lObjNf.UNID_ID), 0, lObjNf.UNID_ID))
					' Zone, book and account are zero-padded to 3, 2 and 6 digits; for example a
					' zone of 7 is shown as 007.
					txtZona.Text = VB6.Format(Trim(IIf(IsDBNull(lObjNf.ZONA), "0", lObjNf.ZONA)), "000")
					txtLivro.Text = VB6.Format(Trim(IIf(IsDBNull(lObjNf.LIVRO), "0", lObjNf.LIVRO)), "00")
					txtConta.Text = VB6.Format(Trim(IIf(IsDBNull(lObjNf.CONTA), "0", lObjNf.CONTA)), "000000")
					txtNome.Text = Trim(IIf(IsDBNull(lObjNf.NOME), "", lObjNf.NOME))
					' Keeps characters 3 and 4 of the value; the default "01B1" gives "B1".
					' Processing later drops the last character, so "B1" becomes group "B".
					txtTa.Text = Mid(Trim(IIf(IsDBNull(lObjNf.TA), "01B1", lObjNf.TA)), 3, 2)
					' Maps the status letter to a label: P, R, J and C have their own labels, and
					' any other value, including blank, shows as open.
					txtSituacao.Text = IIf(vSitNF = "P", "Pago", IIf(vSitNF = "R", "Reserva", IIf(vSitNF = "J", "Júdice", IIf(vSitNF = "C", "Cancelada", "Aberta"))))
					txtVlrLiq.Text = lObjNf.VALORLIQ.ToString()
					txtGrupo.Text = lObjNf.GRUPO.ToString()
					' When several rows come back, each pass overwrites the fields, so the last
					' row decides what is shown and which status is checked.
					lstrUfNf = lObjNf.UF.ToString()

					' Enabled here for every row found; the status checks below may disable it
					' again.
					cmdProcessar.Enabled = True

					If VB6.Format(Me.dtpMesAno.Value, "mm/yyyy") = vAnoMesFatAtual Then
						If vSitNF = "" Then vSitNF = "Aberto"
					End If
				Next
			Else
				MessageBox.Show("Esta fatura não existe na arrecadação!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
				cmdProcessar.Enabled = False
			End If
			' Pay, reserve, court-hold and already-cancelled statuses each block cancellation.
			' When no row was found, vSitNF is never set and none of these branches runs.
			If vSitNF = "P" Then
				MessageBox.Show("Esta Fatura já foi paga, não pode ser cancelada!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
				cmdProcessar.Enabled = False
			ElseIf vSitNF = "R" Then
				MessageBox.Show("Esta Fatura está na reserva, não pode ser cancelada!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
				cmdProcessar.Enabled = False
			ElseIf vSitNF = "J" Then
				MessageBox.Show("Esta Fatura está em judice, não pode ser cancelada!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
				cmdProcessar.Enabled = False
			ElseIf vSitNF = "C" Then
				MessageBox.Show("Esta Fatura já foi cancelada!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
				cmdProcessar.Enabled = False
			End If
		Catch excep As Exception
			MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)
		End Try
	End Sub

	''' <summary>
	''' Runs the whole cancellation. Each step runs only if the one before it succeeded: update
	''' invoice, update concorte, log, bank write-off, then NF3e cancellation.
	''' </summary>
	Private Sub cmdProcessar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdProcessar.Click
		Dim tipoEscopoSICOOB As String = String.Empty
		Dim entidadeNfPix As ENTIDADE.entidadeNfPix = Nothing
		Dim repositorioNfPix As BLL.Repositorio.repositorioNfPix = Nothing

		Dim objNf As ENTIDADE.entidadeNf = New ENTIDADE.entidadeNf()
		Dim objBllNf As BLL.Repositorio.repositorioNf = New BLL.Repositorio.repositorioNf()

		Dim objConcorte As ENTIDADE.entidadeConcorte = New ENTIDADE.entidadeConcorte()
		Dim objConcROk As BLL.Repositorio.repositorioConcorte = New BLL.Repositorio.repositorioConcorte()

		Dim strQuery As String = String.Empty

		Dim obj As ENTIDADE.entidadeAtualizaBancoDados = New ENTIDADE.entidadeAtualizaBancoDados()
		Dim db As BLL.Repositorio.repositorioAtualizaBancoDados = New BLL.Repositorio.repositorioAtualizaBancoDados()
		Dim dtbl As DataTable

		Dim TemNF3eEnviada As Boolean = False

		Try
			entidadeNfPix = New ENTIDADE.entidadeNfPix()
			repositorioNfPix = New BLL.Repositorio.repositorioNfPix()

			' A reason is required; without it nothing is written and focus returns to the reason
			' box.
			If Len(Trim(txtMotivo.Text)) = 0 Then
				MessageBox.Show("Informe o motivo do cancelamento!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
				txtMotivo.Focus()
			Else
				vResp = MessageBox.Show("Deseja realmente cancelar esta fatura?", "Informação", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
				' Cancel and No both leave everything untouched.
				If vResp = MsgBoxResult.Yes Then
					objNf.FLGST = "C"
					objNf.DATAST = VB6.Format(Me.dtpCancelamento.Value, "yyyy-MM-dd")
					objNf.MOTIVOCANC = txtMotivo.Text
					objNf.NUMNF = Convert.ToDouble(Me.txtNumNf.Text)
					objNf.MESANO_REF = VB6.Format(Me.dtpMesAno.Value, "yyyymm")
					' The group is the txtTa text minus its last character, for example "B1" gives
					' "B". A one-character or empty text gives an empty group or throws.
					objNf.GRUPO = Convert.ToString(Me.txtTa.Text.Substring(0, Me.txtTa.Text.Length - 1))
					' Converts the configured MM/yyyy billing month into yyyyMM. If the setting is
					' not in that exact form, ParseExact throws before any update, and the generic
					' error is shown.
					objNf.ANOMES_CANCELAMENTO = DateTime.ParseExact(GetConfig("mes.ano.faturamento", Nothing, Nothing, ""), "MM/yyyy", InvariantCulture).ToString("yyyyMM")

					' The invoice row is written first. If this fails, nothing else runs.
					If lUpdate(objNf) = False Then
						MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)
						Exit Sub
					End If

					objConcorte.SIT = "X"
					objConcorte.NUMNF = Me.txtNumNf.Text
					objConcorte.MESANO = VB6.Format(Me.dtpMesAno.Value, "mm/yyyy")
					' By the time this runs the invoice update has already been saved. A failure
					' here exits, and the invoice stays marked as cancelled.
					If lUpdate(objConcorte) = False Then
						MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)
						Exit Sub
					End If

					SetLogNF("Cancelar NF", txtZona.Text, txtLivro.Text, txtConta.Text, vUsuario.LOGIN, objNf.NUMNF, Me.txtVlrLiq.Text, VB6.Format(Me.dtpMesAno.Value, "yyyymm"), Me.txtGrupo.Text, "Fatura Cancelada", "C", Date.Now)

					' Refills the same entity with the displayed values that the bank write-off
					' helpers use.
					objNf.NUMNF = Me.txtNumNf.Text
					objNf.VALORLIQ = Convert.ToDouble(Me.txtVlrLiq.Text)
					objNf.ZONA = Me.txtZona.Text
					objNf.LIVRO = Me.txtLivro.Text
					objNf.CONTA = Me.txtConta.Text
					objNf.MESANO = Convert.ToString(VB6.Format(Me.dtpMesAno.Value, "mm/yyyy"))
					objNf.UF = lstrUfNf

					entidadeNfPix.NUMNF = Convert.ToDouble(Me.txtNumNf.Text)
					entidadeNfPix.MESANO = Convert.ToString(VB6.Format(Me.dtpMesAno.Value, "mm/yyyy"))
					entidadeNfPix.GRUPO = Convert.ToString(Me.txtTa.Text.Substring(0, Me.txtTa.Text.Length - 1))

					' Finds the pending bank charges for the invoice by number, mm/yyyy month and
					' group. Each one found is written off according to its bank identifier.
					Dim dtblNFPix As Object = repositorioNfPix.Select(entidadeNfPix)
					If dtblNFPix.Count <> 0 Then
						For Each objBoletoBaixa As ENTIDADE.entidadeNfPix In dtblNFPix
							Select Case objBoletoBaixa.BANIDENT
								Case "SICOOB"
									tipoEscopoSICOOB = GetConfig("TYPE.SCOPE.SICOOB", Nothing, Nothing, "")
									' For the first bank identifier, a configuration setting picks
									' the hybrid-slip or Pix write-off. Any other setting value
									' skips the record.
									If tipoEscopoSICOOB = "boletoHibrido" Then
										Call BaixaBoletoHibrido(objBoletoBaixa, objNf, tipoEscopoSICOOB)
									ElseIf tipoEscopoSICOOB = "pix" Then
										Call BaixaPix(objBoletoBaixa, objNf, tipoEscopoSICOOB)
									End If
								' The other two bank identifiers always use the hybrid-slip path,
								' with an empty scope. Unlisted identifiers are skipped.
								Case "BANCO DO BRASIL"
									Call BaixaBoletoHibrido(objBoletoBaixa, objNf, String.Empty)
								Case "CAIXA ECONOMICA"
									Call BaixaBoletoHibrido(objBoletoBaixa, objNf, String.Empty)
							End Select
						Next
					End If

					TemNF3eEnviada = False
					strQuery = "Select * "

					' Group "A" reads the A table. Every other group, including an empty one,
					' reads the B table.
					If (objNf.GRUPO = "A") Then
						strQuery += "FROM temp_fatura_nf3e_a  "
					Else
						strQuery += "FROM temp_fatura_nf3e_b  "
					End If
					strQuery += "Where 1 = 1 "
					strQuery += "And numnf = '" & objNf.NUMNF & "' "
					strQuery += "And mesanoref = '" & objNf.MESANO_REF & "' "
					strQuery += "And enviadonf3e = '1' "

					obj.QUERY_NAME = strQuery

					dtbl = db.Consultar(obj)
					' NF3e cancellation is attempted only when a row for this invoice and month is
					' flagged as sent.
					If (dtbl.Rows.Count > 0) Then
						TemNF3eEnviada = True
					Else
						TemNF3eEnviada = False
					End If

					If TemNF3eEnviada = True Then
						' When lCancelaNF3e returns True, both the invoice and the NF3e are
						' reported as cancelled.
						If lCancelaNF3e(objNf) Then
							MessageBox.Show("Fatura cancelada com sucesso!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
							MessageBox.Show("NF3e cancelada com sucesso!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
							cmdProcessar.Enabled = False
						Else
							' bTemArquivo is False when no sent NF3e row was found to cancel, so
							' only the invoice success is reported. When it is True, the export
							' ran and failed, and the returned text is shown as the rejection
							' reason.
							If bTemArquivo = False Then
								MessageBox.Show("Fatura cancelada com sucesso!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
								cmdProcessar.Enabled = False
							Else
								MessageBox.Show("Fatura cancelada com sucesso!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
								MessageBox.Show("Erro no cancelamento da NF3e, Rejeição: " & vbCrLf & istrMensagemRetornoNF3ePublic & ".", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
								cmdProcessar.Enabled = False
							End If
						End If
					Else
						' No NF3e was sent, so cancelling the invoice finishes the operation.
						MessageBox.Show("Fatura cancelada com sucesso!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
						cmdProcessar.Enabled = False
					End If
				End If
			End If
		Catch excep As Exception
			MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)
		End Try
	End Sub

	''' <summary>
	''' Escape closes the form through the close button's handler. Enter is passed to TabEnter.
	''' </summary>
	Private Sub frmCancelaNF_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		Try
			If KeyAscii = System.Windows.Forms.Keys.Escape Then
				cmdFechar_Click(cmdFechar, New System.EventArgs())
			ElseIf KeyAscii = System.Windows.Forms.Keys.Enter Then
				Call TabEnter(KeyAscii, eventArgs)
			End If
			' If KeyAscii ends up as 0, the key is marked handled and discarded.
			eventArgs.KeyChar = Chr(KeyAscii)
			If KeyAscii = 0 Then
				eventArgs.Handled = True
			End If
		Catch excep As Exception
			MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)
		End Try
	End Sub

	Private Sub lClose()
		Try
			' Any exception raised while closing is swallowed.
			Me.Close()
		Catch excep As Exception

		End Try
	End Sub

	''' <summary>
	''' Cancels the NF3e for the invoice's group. It returns True when the export succeeds, and also
	''' when NUMNF is empty, in which case it does nothing. It returns False for an unknown group, a
	''' failed export or any exception.
	''' </summary>
	Private Function lCancelaNF3e(ByRef objNf As ENTIDADE.entidadeNf) As Boolean
		Try
			Const arqGeneric As String = "XML"
			Dim caminho As String = Application.StartupPath + "\NF3E\CANCELADOS"
			Dim caminhoArquivo As String = String.Empty
			Dim strQuery As String = String.Empty
			Dim obj As ENTIDADE.entidadeAtualizaBancoDados = New ENTIDADE.entidadeAtualizaBancoDados()
			Dim db As BLL.Repositorio.repositorioAtualizaBancoDados = New BLL.Repositorio.repositorioAtualizaBancoDados()
			Dim dtbl As DataTable

			Dim AnoMesBooleano As String = "000000"
			Dim AnoMesFaturaNF3E As String = "000000"

			' Both flags are reset so values from an earlier call cannot leak into this one.
			bTemArquivo = False
			iConsultaNF3e = 0

			If Not String.IsNullOrEmpty(objNf.NUMNF) Then
				strQuery = "Select valor "
				strQuery += "From configuracoes "
				strQuery += "Where nome = 'mes.ano.faturamento' "

				obj.QUERY_NAME = strQuery

				' Reads the billing-month setting with its slash removed, so MM/yyyy becomes
				' MMyyyy. If several rows come back, the last one wins.
				dtbl = db.Consultar(obj)
				If dtbl.Rows.Count > 0 Then
					For Each row As DataRow In dtbl.Rows
						AnoMesBooleano = IIf(IsDBNull(row("valor")), "000000", row("valor")).ToString().Replace("/", "")
					Next
				End If

				' The output folder is created on demand under the application's startup
				' directory.
				If Not Directory.Exists(caminho) Then
					Directory.CreateDirectory(caminho)
				End If

				' Deletes any earlier file for the same invoice and month, so the cancellation
				' output is not mixed with an older one.
				If File.Exists(caminho & "\" & objNf.NUMNF & "_" & objNf.MESANO_REF & "_" & arqGeneric) Then
					File.Delete(caminho & "\" & objNf.NUMNF & "_" & objNf.MESANO_REF & "_" & arqGeneric)
				End If

				caminhoArquivo = caminho & "\" & objNf.NUMNF & "_" & objNf.MESANO_REF & "_" & arqGeneric

				' Recomputes the group from txtTa, so the caller's objNf.GRUPO is overwritten
				' because it is passed ByRef.
				objNf.GRUPO = Convert.ToString(Me.txtTa.Text.Substring(0, Me.txtTa.Text.Length - 1))

				If (objNf.GRUPO.Trim() = "A") Then
					strQuery = "Select * FROM temp_fatura_nf3e_a "
					strQuery += "Where 1 = 1 "
					strQuery += "And numnf = '" & objNf.NUMNF & "' "
					strQuery += "And mesanoref = '" & objNf.MESANO_REF & "' "
					strQuery += "And enviadonf3e = '1' "

					obj.QUERY_NAME = strQuery
					dtbl = db.Consultar(obj)
					If dtbl.Rows.Count > 0 Then
						For Each row As DataRow In dtbl.Rows
							' Takes the stored month of the sent row with slashes removed. The
							' last row wins.
							AnoMesFaturaNF3E = IIf(IsDBNull(row("mesanoref")), "000000", row("mesanoref")).ToString().Replace("/", "")
						Next

						' Rearranges the month from yyyymm order into MMyyyy, using its last two
						' characters followed by its first four, to match the setting's order.
						' Both are then compared as numbers. Group A sets 9 when the setting is
						' greater.
						If CLng(AnoMesBooleano) > CLng(Strings.Right(AnoMesFaturaNF3E, 2) & Strings.Left(AnoMesFaturaNF3E, 4)) Then
							iConsultaNF3e = 9
						Else
							iConsultaNF3e = 0
						End If
					Else
						iConsultaNF3e = 0
					End If

					' The month comparison does not stop the export; only a failed export makes
					' this function fail.
					If GerarCancelamentoXMLNF3eGrupoA(caminhoArquivo, objNf.NUMNF) = False Then
						iConsultaNF3e = 0
						Return False
					End If
				ElseIf (objNf.GRUPO.Trim() = "B") Then
					strQuery = "Select * FROM temp_fatura_nf3e_b "
					strQuery += "Where 1 = 1 "
					strQuery += "And numnf = '" & objNf.NUMNF & "' "
					strQuery += "And mesanoref = '" & objNf.MESANO_REF & "' "
					strQuery += "And enviadonf3e = '1' "

					obj.QUERY_NAME = strQuery
					dtbl = db.Consultar(obj)
					If dtbl.Rows.Count > 0 Then
						For Each row As DataRow In dtbl.Rows
							AnoMesFaturaNF3E = IIf(IsDBNull(row("mesanoref")), "000000", row("mesanoref")).ToString().Replace("/", "")
						Next

						' Group B sets 9 only when the two month values are equal.
						If CLng(AnoMesBooleano) = CLng(Strings.Right(AnoMesFaturaNF3E, 2) & Strings.Left(AnoMesFaturaNF3E, 4)) Then
							iConsultaNF3e = 9
						Else
							iConsultaNF3e = 0
						End If
					Else
						iConsultaNF3e = 0
					End If

					If GerarCancelamentoXMLNF3eGrupoB(caminhoArquivo, objNf.NUMNF) = False Then
						iConsultaNF3e = 0
						Return False
					End If
				Else
					' Any group other than A or B is rejected without contacting anything.
					iConsultaNF3e = 0
					Return False
				End If
			End If
			Return True
		Catch ex As Exception
			' Any exception, including CLng failing on a non-numeric month, is reported as a plain
			' False.
			Return False
		End Try
	End Function
	''' <summary>
	''' Exports a cancellation for every sent group-A NF3e row with this invoice number. It returns
	''' False if any export failed, but still tries the remaining rows.
	''' </summary>
	Private Function GerarCancelamentoXMLNF3eGrupoA(ByRef caminho As String, ByRef notaFiscal As String) As Boolean
		Dim lObjTempFaturaNF3EA As ENTIDADE.entidadeTempFaturaNF3EA = New ENTIDADE.entidadeTempFaturaNF3EA()
		Dim lBDObjTempFaturaNF3EA As BLL.Repositorio.repositorioTempFaturaNF3EA = New BLL.Repositorio.repositorioTempFaturaNF3EA()
		Dim listaNf As String
		Dim dtbl As Object

		' Despite its name, True means no export has failed so far.
		Dim erroExportar As Boolean = True

		Try
			lObjTempFaturaNF3EA.ENVIADONF3E = 1
			lObjTempFaturaNF3EA.NUMNF = Convert.ToDouble(notaFiscal)

			' Select_3 filters on the sent flag and the invoice number. An empty result leaves
			' bTemArquivo False and returns True.
			dtbl = lBDObjTempFaturaNF3EA.Select_3(lObjTempFaturaNF3EA)
			If dtbl.Count <> 0 Then
				listaNf = String.Empty
				For Each lObjItemNF3EA As ENTIDADE.entidadeTempFaturaNF3EA In dtbl
					listaNf += Convert.ToString(lObjItemNF3EA.NUMNF) + ","
					If (ExportarCancelamentoXMLNF3eGrupoA(caminho, lObjItemNF3EA) = False) Then
						erroExportar = False
					End If
				Next
				' Joins the numbers into a comma list and drops the trailing comma, for example
				' "5,5," becomes "5,5".
				listaNf = listaNf.Remove(listaNf.Length - 1)
				lObjTempFaturaNF3EA.LISTNUMNF = listaNf
				' Marks that there was something to cancel, whether or not the exports succeeded.
				bTemArquivo = True
			Else
				bTemArquivo = False
			End If

			If erroExportar = False Then
				Return False
			End If

			Return True
		Catch excep As Exception
			Return False
		End Try
	End Function
	''' <summary>
	''' Same flow as the group A version, but over the group-B temporary table. Any failed export
	''' yields False after all rows have been tried.
	''' </summary>
	Private Function GerarCancelamentoXMLNF3eGrupoB(ByRef caminho As String, ByRef notaFiscal As String) As Boolean
		Dim lObjTempFaturaNF3EB As ENTIDADE.entidadeTempFaturaNF3EB = New ENTIDADE.entidadeTempFaturaNF3EB()
		Dim lBDObjTempFaturaNF3EB As BLL.Repositorio.repositorioTempFaturaNF3EB = New BLL.Repositorio.repositorioTempFaturaNF3EB()
		Dim listaNf As String
		Dim dtbl As Object

		Dim erroExportar As Boolean = True

		Try
			lObjTempFaturaNF3EB.ENVIADONF3E = True
			lObjTempFaturaNF3EB.NUMNF = Convert.ToDouble(notaFiscal)

			dtbl = lBDObjTempFaturaNF3EB.Select_3(lObjTempFaturaNF3EB)
			If dtbl.Count <> 0 Then
				listaNf = String.Empty
				For Each lObjItemNF3EB As ENTIDADE.entidadeTempFaturaNF3EB In dtbl
					listaNf += Convert.ToString(lObjItemNF3EB.NUMNF) + ","
					If (ExportarCancelamentoXMLNF3eGrupoB(caminho, lObjItemNF3EB) = False) Then
						erroExportar = False
					End If
				Next
				listaNf = listaNf.Remove(listaNf.Length - 1)
				lObjTempFaturaNF3EB.LISTNUMNF = listaNf
				bTemArquivo = True
			Else
				bTemArquivo = False
			End If

			If erroExportar = False Then
				Return False
			End If

			Return True
		Catch excep As Exception
			Return False
		End Try
	End Function
	''' <summary>
	''' Parses the stored send response, requests the NF3e cancellation and, on success, marks the
	''' row as cancelled. It returns False on any failure.
	''' </summary>
	Private Function ExportarCancelamentoXMLNF3eGrupoA(ByRef caminho As String, ByRef objTempFaturaNF3EA As ENTIDADE.entidadeTempFaturaNF3EA) As Boolean
		Dim xDadosSefaz As String
		Dim retJsonRecebimento As New ENTIDADE.entidadeRetornoJsonNF3e
		Dim cancelarReq_ As New CancelarReqNF3e
		Dim downloadEventoReq_ As New DownloadEventoReqNF3e

		Dim xRetStatus As String = String.Empty

		Try
			' Replaces "xml" with "[", keeps the text before the first "[", drops its last two
			' characters and removes "{", leaving a flat comma-separated key/value list.
			xDadosSefaz = objTempFaturaNF3EA.JSONDADOSSEFAZ.Replace("xml", "[").Split(New [Char]() {"["c})(0).Remove(objTempFaturaNF3EA.JSONDADOSSEFAZ.Replace("xml", "[").Split(New [Char]() {"["c})(0).Length - 2).Replace("{", "")
			' Items are tested in order and the first matching pattern wins. The stored value is
			' the item without quotes and its "key:" prefix, so "nProt":"123" becomes 123.
			For Each item As String In xDadosSefaz.Split(","c)
				If item Like "*status*" Then
					retJsonRecebimento.STATUS = item.Replace("""", "").Replace("status:", "")
				ElseIf item Like "*motivo*" Then
					retJsonRecebimento.MOTIVO = item.Replace("""", "").Replace("motivo:", "")
				ElseIf item Like "*chNF3e*" Then
					retJsonRecebimento.CHNF3E = item.Replace("""", "").Replace("chNF3e:", "")
				ElseIf item Like "*cStat*" Then
					retJsonRecebimento.CSTAT = item.Replace("""", "").Replace("cStat:", "")
				ElseIf item Like "*xMotivo*" Then
					retJsonRecebimento.XMOTIVO = item.Replace("""", "").Replace("xMotivo:", "")
				ElseIf item Like "*nProt*" Then
					retJsonRecebimento.NPROT = item.Replace("""", "").Replace("nProt:", "")
				ElseIf item Like "*dhRecbto*" Then
					retJsonRecebimento.DHRECBTO = item.Replace("""", "").Replace("dhRecbto:", "")
				End If
			Next

			' The access key and protocol from the send response identify the NF3e to cancel.
			cancelarReq_.chNF3e = retJsonRecebimento.CHNF3E
			cancelarReq_.nProt = retJsonRecebimento.NPROT
			' Event time is the local time in sortable format with a fixed -03:00 offset appended.
			cancelarReq_.dhEvento = System.DateTime.Now.ToString("s") + "-03:00"
			cancelarReq_.tpAmb = Convert.ToString(GetConfig("nf3e.tipo.ambiente", Nothing, Nothing, ""))
			cancelarReq_.xJust = "Cancelar Nota Fiscal"

			' Describes the cancellation event document to fetch: event type CANC, sequence 1 and
			' download type XP.
			downloadEventoReq_.chNF3e = retJsonRecebimento.CHNF3E
			downloadEventoReq_.tpEvento = "CANC"
			downloadEventoReq_.nSeqEvento = "1"
			downloadEventoReq_.tpDown = "XP"
			downloadEventoReq_.tpAmb = Convert.ToString(GetConfig("nf3e.tipo.ambiente", Nothing, Nothing, ""))

			' Sends the cancellation and saves the returned document to caminho. The returned
			' string serves as both status and error text.
			Dim erro As String = NSSuite.cancelarNF3eESalvar("66", cancelarReq_, downloadEventoReq_, caminho, Convert.ToString(gstrEmpresa_CNPJ), False, False)

			xRetStatus = erro
			' In group A, the returned text is always kept for display, on success as well as on
			' failure.
			istrMensagemRetornoNF3ePublic = erro
			' Success is detected only by this phrase appearing in the returned text.
			If xRetStatus Like "*NF3e cancelado com sucesso*" Then
				objTempFaturaNF3EA.ENVIADONF3E = 1
				objTempFaturaNF3EA.CANCELADONF3E = True
				' Overwrites the stored send response with the cancellation result. The row keeps
				' its sent flag and gains the cancelled flag.
				objTempFaturaNF3EA.JSONDADOSSEFAZ = xRetStatus
				If lUpdate(objTempFaturaNF3EA) <> True Then
					Return False
				End If
			Else
				Return False
			End If

			Return True
		Catch excep As Exception
			Return False
		End Try
	End Function

	''' <summary>
	''' Group B counterpart of the group A export. Here the returned text is kept for display only
	''' when the cancellation is rejected.
	''' </summary>
	Private Function ExportarCancelamentoXMLNF3eGrupoB(ByRef caminho As String, ByRef objTempFaturaNF3EB As ENTIDADE.entidadeTempFaturaNF3EB) As Boolean
		Dim xDadosSefaz As String
		Dim retJsonRecebimento As New ENTIDADE.entidadeRetornoJsonNF3e
		Dim cancelarReq_ As New CancelarReqNF3e
		Dim downloadEventoReq_ As New DownloadEventoReqNF3e

		Dim xRetStatus As String = String.Empty

		Try
			xDadosSefaz = objTempFaturaNF3EB.JSONDADOSSEFAZ.Replace("xml", "[").Split(New [Char]() {"["c})(0).Remove(objTempFaturaNF3EB.JSONDADOSSEFAZ.Replace("xml", "[").Split(New [Char]() {"["c})(0).Length - 2).Replace("{", "")
			For Each item As String In xDadosSefaz.Split(","c)
				If item Like "*status*" Then
					retJsonRecebimento.STATUS = item.Replace("""", "").Replace("status:", "")
				ElseIf item Like "*motivo*" Then
					retJsonRecebimento.MOTIVO = item.Replace("""", "").Replace("motivo:", "")
				ElseIf item Like "*chNF3e*" Then
					retJsonRecebimento.CHNF3E = item.Replace("""", "").Replace("chNF3e:", "")
				ElseIf item Like "*cStat*" Then
					retJsonRecebimento.CSTAT = item.Replace("""", "").Replace("cStat:", "")
				ElseIf item Like "*xMotivo*" Then
					retJsonRecebimento.XMOTIVO = item.Replace("""", "").Replace("xMotivo:", "")
				ElseIf item Like "*nProt*" Then
					retJsonRecebimento.NPROT = item.Replace("""", "").Replace("nProt:", "")
				ElseIf item Like "*dhRecbto*" Then
					retJsonRecebimento.DHRECBTO = item.Replace("""", "").Replace("dhRecbto:", "")
				End If
			Next

			cancelarReq_.chNF3e = retJsonRecebimento.CHNF3E
			cancelarReq_.nProt = retJsonRecebimento.NPROT
			cancelarReq_.dhEvento = System.DateTime.Now.ToString("s") + "-03:00"
			cancelarReq_.tpAmb = Convert.ToString(GetConfig("nf3e.tipo.ambiente", Nothing, Nothing, ""))
			cancelarReq_.xJust = "Cancelar Nota Fiscal"

			downloadEventoReq_.chNF3e = retJsonRecebimento.CHNF3E
			downloadEventoReq_.tpEvento = "CANC"
			downloadEventoReq_.nSeqEvento = "1"
			downloadEventoReq_.tpDown = "XP"
			downloadEventoReq_.tpAmb = Convert.ToString(GetConfig("nf3e.tipo.ambiente", Nothing, Nothing, ""))

			Dim erro As String = NSSuite.cancelarNF3eESalvar("66", cancelarReq_, downloadEventoReq_, caminho, Convert.ToString(gstrEmpresa_CNPJ), False, False)
			xRetStatus = erro
			If xRetStatus Like "*NF3e cancelado com sucesso*" Then
				objTempFaturaNF3EB.ENVIADONF3E = True
				objTempFaturaNF3EB.CANCELADONF3E = True
				objTempFaturaNF3EB.JSONDADOSSEFAZ = xRetStatus
				If lUpdate(objTempFaturaNF3EB) <> True Then
					Return False
				End If
			Else
				' Only a rejected cancellation updates the message shown by cmdProcessar_Click.
				istrMensagemRetornoNF3ePublic = xRetStatus

				Return False
			End If

			Return True
		Catch excep As Exception
			Return False
		End Try
	End Function

	''' <summary>
	''' The four lUpdate overloads are chosen by argument type. Each wraps a single repository
	''' update and turns any exception into False, so callers only check the result.
	''' </summary>
	Private Function lUpdate(ByRef objTempFaturaNF3EA As ENTIDADE.entidadeTempFaturaNF3EA) As Boolean
		Dim ldbTempFaturaNF3EA As BLL.Repositorio.repositorioTempFaturaNF3EA = New BLL.Repositorio.repositorioTempFaturaNF3EA()
		Try
			Call ldbTempFaturaNF3EA.Update_1(objTempFaturaNF3EA)
			Return True
		Catch excep As Exception
			Return False
		End Try
	End Function

	Private Function lUpdate(ByRef objTempFaturaNF3EB As ENTIDADE.entidadeTempFaturaNF3EB) As Boolean
		Dim ldbTempFaturaNF3EB As BLL.Repositorio.repositorioTempFaturaNF3EB = New BLL.Repositorio.repositorioTempFaturaNF3EB()
		Try
			Call ldbTempFaturaNF3EB.Update_2(objTempFaturaNF3EB)
			Return True
		Catch excep As Exception
			Return False
		End Try
	End Function

	''' <summary>
	''' Saves the invoice entity. In cmdProcessar_Click this writes the cancelled status, date,
	''' reason and cancellation month.
	''' </summary>
	Private Function lUpdate(ByRef objNf As ENTIDADE.entidadeNf) As Boolean
		Dim ldbNf As BLL.Repositorio.repositorioNf = New BLL.Repositorio.repositorioNf()
		Try
			Call ldbNf.Update(objNf)
			Return True
		Catch excep As Exception
			Return False
		End Try
	End Function
	''' <summary>
	''' Saves the concorte entity. In cmdProcessar_Click this writes status "X" for the invoice
	''' number and mm/yyyy month.
	''' </summary>
	Private Function lUpdate(ByRef objConcorte As ENTIDADE.entidadeConcorte) As Boolean
		Dim ldbConcRok As BLL.Repositorio.repositorioConcorte = New BLL.Repositorio.repositorioConcorte()
		Try
			Call ldbConcRok.Update(objConcorte)
			Return True
		Catch excep As Exception
			Return False
		End Try
	End Function

	''' <summary>
	''' Metodo que realiza a baixa do Boleto de NF no Banco selecionado.
	''' </summary>
	''' <param name="objNfPix"></param>
	''' <param name="objNf"></param>
	''' <remarks></remarks>
	Private Sub BaixaBoletoHibrido(ByVal objNfPix As ENTIDADE.entidadeNfPix, ByVal objNf As ENTIDADE.entidadeNf, ByRef typeScope As String)
		' Writes off a slip at its bank only if that bank's automatic-collection setting exists
		' and equals "S". The pending record is deleted only on the exact success reply.
		Dim repositorioNfPix As New BLL.Repositorio.repositorioNfPix

		'Verifica se tem a baixa automatico sicoob ativa
		Dim objEntConfig As New ENTIDADE.entidadeConfiguracoes
		Dim objRepositorioConfig As New BLL.Repositorio.repositorioConfiguracoes
		Dim objBaixaBanco As New Util.classGlobalBaixaBanco

		Dim tagBaixaAutomatico As String = String.Empty
		' Maps the trimmed, upper-cased bank identifier to its setting name. An unknown bank ends
		' the write-off here.
		Select Case objNfPix.BANIDENT.ToUpper.Trim
			Case "SICOOB"
				tagBaixaAutomatico = "arrecadacao.automatico.sicoob"
			Case "BANCO DO BRASIL"
				tagBaixaAutomatico = "arrecadacao.automatico.bancodobrasil"
			Case "CAIXA ECONOMICA"
				tagBaixaAutomatico = "arrecadacao.automatico.caixaeconomica"

			Case Else
				Exit Sub
		End Select

		objEntConfig.NOME = tagBaixaAutomatico
		' A setting that does not exist counts as "N", so the write-off is skipped.
		Dim objRetConfig = objRepositorioConfig.Select(objEntConfig)
		Dim hasDefineConfig = IIf(objRetConfig.Count <> 0, True, False)

		Dim contaAtualizarSicoob = If(hasDefineConfig = True, Trim(GetConfig(tagBaixaAutomatico, Nothing, Nothing, "")), "N")

		If contaAtualizarSicoob = "S" Then
			Dim objEntConsole As New ENTIDADE.entidadeBoletoHibrido

			objEntConsole.NUMNF = objNfPix.NUMNF
			objEntConsole.NOSSONUMERO = objNfPix.NOSSONUMERO

			Dim msgRet As String = String.Empty

			' This second match uses the identifier as stored, without trimming or changing its
			' case. An identifier that only matched above after trimming or upper-casing matches
			' nothing here, leaving msgRet empty.
			Select Case objNfPix.BANIDENT
				Case "SICOOB"
					msgRet = objBaixaBanco.BaixaSicoob(objEntConsole, objNf, typeScope)
				Case "BANCO DO BRASIL"
					msgRet = objBaixaBanco.BaixaBancoDoBrasil(objEntConsole, objNf)
				Case "CAIXA ECONOMICA"
					msgRet = objBaixaBanco.BaixaCaixaEconomica(objEntConsole, objNf)
			End Select


			' Any reply other than this exact text keeps the pending record, so a later
			' cancellation can try again.
			If msgRet = "OK - boleto baixado com sucesso" Then
				''Apaga o registro
				repositorioNfPix.Delete(objNfPix)
			End If
		End If
	End Sub
	''' <summary>
	''' Pix write-off for the first bank identifier only. It uses the same setting gate as the slip
	''' path, sends the record's NOSSONUMERO as the TXID, and deletes the record only on the exact
	''' success reply.
	''' </summary>
	Private Sub BaixaPix(ByVal objNfPix As ENTIDADE.entidadeNfPix, ByVal objNf As ENTIDADE.entidadeNf, ByRef typeScope As String)
		Dim repositorioNfPix As New BLL.Repositorio.repositorioNfPix

		Dim objEntConfig As New ENTIDADE.entidadeConfiguracoes
		Dim objRepositorioConfig As New BLL.Repositorio.repositorioConfiguracoes
		Dim objBaixaBanco As New Util.classGlobalBaixaBanco

		Dim tagBaixaAutomatico As String = String.Empty
		Select Case objNfPix.BANIDENT.ToUpper.Trim
			Case "SICOOB"
				tagBaixaAutomatico = "arrecadacao.automatico.sicoob"
			Case Else
				Exit Sub
		End Select

		objEntConfig.NOME = tagBaixaAutomatico
		Dim objRetConfig = objRepositorioConfig.Select(objEntConfig)
		Dim hasDefineConfig = IIf(objRetConfig.Count <> 0, True, False)

		Dim contaAtualizarSicoob = If(hasDefineConfig = True, Trim(GetConfig(tagBaixaAutomatico, Nothing, Nothing, "")), "N")

		' Anything but "S", including a missing setting, skips the write-off.
		If contaAtualizarSicoob <> "S" Then
			Exit Sub
		End If

		' For Pix, the charge is identified by TXID, which is taken from the stored NOSSONUMERO.
		Dim objEntConsole As New ENTIDADE.entidadePix
		objEntConsole.TXID = objNfPix.NOSSONUMERO

		Dim msgRet As String = String.Empty

		Select Case objNfPix.BANIDENT
			Case "SICOOB"
				msgRet = objBaixaBanco.BaixaSicoob(objEntConsole, objNf, typeScope)
			Case Else
		End Select


		' Every other reply, including an empty one, leaves the pending record in place.
		If msgRet = "OK - boleto baixado com sucesso" Then
			''Apaga o registro
			repositorioNfPix.Delete(objNfPix)
		End If
	End Sub
End Class
