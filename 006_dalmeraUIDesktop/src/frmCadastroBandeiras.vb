' Keeps the form's text boxes, date picker and status label in step with one bandeira record, plus
' the description of its bandeira type, using the repository classes. SetaCodigo reads a record by
' ID and fills the controls; Save reads the controls back into an entity and inserts or updates
' it; Delete removes the record or, if that fails, offers to deactivate it. txtId holding "0" is
' the shared marker for "not yet saved", checked by both Save and Delete. A caller form hands
' itself to SetaParametros, which disables it, and FormClosed re-enables it. Enter, Leave and
' KeyPress handlers keep the numeric fields in a digits-only or comma-decimal form while editing.
Option Strict Off
Option Explicit On

Imports dalmera.ENTIDADE
Imports dalmera.BLL.Repositorio
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class frmCadastroBandeiras
	Inherits System.Windows.Forms.Form
	''' <summary>
	''' Holds the answer from the delete and deactivate confirmation boxes; compared with vbYes (6)
	''' and vbCancel.
	''' </summary>
	Dim vResp As Short
	''' <summary>
	''' Set True by lNew and False once SetaCodigo has loaded a bandeira.
	''' </summary>
	Dim vNew As Boolean

	''' <summary>
	''' Also called after a successful delete so that the form goes back to a blank new record.
	''' </summary>
	Private Sub frmCadBandeiras_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Try
			Call lClear()
		Catch ex As Exception
			MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)
		End Try
	End Sub

	Private Sub txtIdTipoBandeira_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtIdTipoBandeira.Enter
		Try
			With txtIdTipoBandeira
				' Strips the "." group separators that Leave added, so "1.234" becomes "1234" for
				' editing; selecting everything lets the next keystroke replace the value.
				.Text = Replace(.Text, ".", "")
				.SelectionStart = 0
				.SelectionLength = Len(.Text)
			End With
		Catch ex As Exception
			MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)
		End Try
	End Sub

	Private Sub txtIdTipoBandeira_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtIdTipoBandeira.Leave
		Try
			With txtIdTipoBandeira

				' An empty or non-numeric entry only clears the description; a number is looked
				' up, which fills the ID and description, and is then shown grouped again.
				If IsNumeric(.Text) Then
					Call SetaCodigo("tipo_bandeira", CInt(.Text))

					.Text = FormatNumber(IIf(Len(.Text) = 0, 0, .Text), 0)

				Else
					txtDsTipoBandeira.Text = String.Empty
				End If

			End With
		Catch ex As Exception
			MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)
		End Try
	End Sub

	Private Sub txtIdTipoBandeira_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtIdTipoBandeira.KeyPress
		'Aqui só pode tabular ou digitar números
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		Try

			' Enter (13) goes to TabEnter; backspace (8) and the digits 48 to 57 pass; any other
			' key is set to 0 and marked Handled, so it never reaches the box.
			If KeyAscii = 13 Then
				TabEnter(KeyAscii, eventArgs)
			ElseIf KeyAscii <> 8 And (KeyAscii < 48 Or KeyAscii > 57) Then
				KeyAscii = 0
			End If

			eventArgs.KeyChar = Chr(KeyAscii)

			If KeyAscii = 0 Then
				eventArgs.Handled = True
			End If
		Catch ex As Exception
			MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)
		End Try
	End Sub

	Private Sub txtValor_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtValor.Enter
		Try
			With txtValor
				' Removes group separators before editing, so "1.234,50" becomes "1234,50" and
				' still parses as one decimal value.
				.Text = Replace(.Text, ".", "")
				.SelectionStart = 0
				.SelectionLength = Len(.Text)
			End With
		Catch ex As Exception
			MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)
		End Try
	End Sub

	Private Sub txtValor_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtValor.Leave
		Try

			' VB6.Format applies the current culture's separators, so under a comma-decimal
			' culture "1234,5" is shown as "1.234,50".
			txtValor.Text = VB6.Format(txtValor.Text, "#,##0.00")

		Catch ex As Exception
			MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)
		End Try
	End Sub
	Private Sub txtValor_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtValor.KeyPress
		'Aqui só pode tabular, digitar números e "," ou "."
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		Try

			If KeyAscii = 13 Then
				Call TabEnter(KeyAscii, eventArgs)
			ElseIf KeyAscii <> 8 And (KeyAscii < 48 Or KeyAscii > 57) Then
				' Maps "." (46) to "," (44), so either key types the decimal comma; only one comma
				' is accepted, because a second is rejected once InStr finds one already in the
				' text.
				If KeyAscii = 46 Then
					KeyAscii = 44
				End If
				If KeyAscii <> 44 Then
					KeyAscii = 0
				Else
					If InStr(1, txtValor.Text, ",") > 0 Then
						KeyAscii = 0
					End If
				End If
			End If

			eventArgs.KeyChar = Chr(KeyAscii)

			If KeyAscii = 0 Then
				eventArgs.Handled = True
			End If
		Catch ex As Exception
			MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)
		End Try
	End Sub

	Private Sub cmdLocalizar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdLocalizar.Click
		Try

			'Carrega o localizador de bandeiras
			frmLocalizadorGeral.SetParametros("bandeiras", "Bandeiras", Me, "")
			frmLocalizadorGeral.Show()

		Catch ex As Exception
			MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)
		End Try
	End Sub

	Private Sub cmdLocalizarTipoBandeira_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdLocalizarTipoBandeira.Click
		Try

			'Carrega o localizador de tipos de bandeira
			frmLocalizadorGeral.SetParametros("tipo_bandeira", "Tipo de bandeira", Me, "")
			frmLocalizadorGeral.Show()

		Catch ex As Exception
			MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)
		End Try
	End Sub

	Private Sub cmdFechar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFechar.Click
		Try
			' Closing raises FormClosed, which re-enables the caller form.
			Call lClose()
		Catch ex As Exception
			MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)
		End Try
	End Sub

	''' <summary>
	''' A deletion the repository refuses is followed by an offer to deactivate the same record
	''' through lUpdate_1; the entity passed carries only the ID. Answering No to either question
	''' leaves the record as it is.
	''' </summary>
	Private Sub cmdExcluir_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdExcluir.Click
		Dim objBandeira As New entidadeBandeira
		Try

			' "0" is the unsaved-record marker written by lClear, so a new, unsaved form skips the
			' delete flow entirely.
			If Trim(txtId.Text) <> "0" Then
				vResp = MessageBox.Show("Esta operação não possui retorno!" & vbNewLine & vbNewLine & "Tem certeza de que deseja excluir este registro?", "Confirmação de Exclusão", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
				If vResp = vbYes Then
					' Non-numeric ID text makes Convert.ToInt32 throw, which lands in the generic
					' error message below.
					objBandeira.ID = Convert.ToInt32(txtId.Text)
					If Not lDelete(objBandeira) Then
						MessageBox.Show("Bandeira não pode ser excluído!", "Confirmação de Exclusão", MessageBoxButtons.OK, MessageBoxIcon.Information)
						vResp = MessageBox.Show("Esta operação não possui retorno!" & vbNewLine & vbNewLine & "Tem certeza de que deseja desativar este registro?", "Confirmação de Exclusão", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
						If vResp = 6 Then
							If Not lUpdate_1(objBandeira) Then
								MessageBox.Show("Bandeira não pode ser alterado!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
								Exit Sub
							Else
								MessageBox.Show("Bandeira alterado com sucesso!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
								' Reloads the record so the status label shows the situation after
								' deactivation.
								Call SetaCodigo("bandeiras", txtId.Text)
							End If
						ElseIf vResp = vbCancel Then
							Exit Sub
						End If

					Else
						MessageBox.Show("Bandeira excluído com sucesso!", "Confirmação de Exclusão", MessageBoxButtons.OK, MessageBoxIcon.Information)
						Call frmCadBandeiras_Load(Me, New System.EventArgs())
					End If
				ElseIf vResp = vbCancel Then
					Exit Sub
				End If
			End If
		Catch ex As Exception
			MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)
		End Try
	End Sub

	Private Sub cmdSalvar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSalvar.Click
		Dim objBandeira As New entidadeBandeira
		Dim objRepositorioBandeira As New repositorioBandeira
		Dim col, itm

		Try

			' "0" selects insert; any other ID updates the existing row.
			If txtId.Text = "0" Then
				'Insere o registro
				If lInsert() Then
					MessageBox.Show("Bandeira criada com sucesso!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)

					'atualiza id no botão
					col = objRepositorioBandeira.SelectMax(objBandeira)
					For Each itm In col
						With itm
							txtId.Text = CInt(IIf(IsDBNull(.ID), 0, .ID))
						End With
					Next itm

					SetaCodigo("bandeiras", txtId.Text)
				Else
					MessageBox.Show("Bandeira não pode ser criada!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
					Exit Sub
				End If
			ElseIf txtId.Text <> "0" Then
				'Atualiza o registro
				If lUpdate() Then
					MessageBox.Show("Bandeira atualizada com sucesso!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)

					SetaCodigo("bandeiras", txtId.Text)
				Else
					MessageBox.Show("Bandeira não pode ser atualizada!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
					Exit Sub
				End If
			End If

		Catch ex As Exception
			MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)
		End Try
	End Sub

	Private Sub cmdNovo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNovo.Click

		Try

			'Prepara a tela para inserir um novo registro
			Call lNew()

		Catch ex As Exception
			MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)
		End Try
	End Sub

	Private Sub frmCadBandeiras_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
		Try
			If Not vfrmOld Is Nothing Then
				vfrmOld.Enabled = True
			End If
		Catch ex As Exception
			MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)
		End Try
	End Sub

	Private Sub frmCadBandeiras_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

		Try

			' Keys.Escape is 27, so Esc behaves like the Close button.
			If KeyAscii = Keys.Escape Then
				Call cmdFechar_Click(cmdFechar, New System.EventArgs())
			ElseIf KeyAscii = 13 Then
				Call TabEnter(KeyAscii, eventArgs)
			End If
			eventArgs.KeyChar = Chr(KeyAscii)
			If KeyAscii = 0 Then
				eventArgs.Handled = True
			End If
		Catch ex As Exception
			MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)
		End Try
	End Sub

	Private Sub lNew()
		Try

			' Clearing sets txtId to "0", so the next Save inserts a new row.
			vNew = True
			Call lClear()

		Catch ex As Exception
		End Try
	End Sub

	Private Sub lClear()
		Try
			' Every field is returned to its default; the value "0,00" matches the comma-decimal
			' format the value box uses. Errors are ignored here.
			txtId.Text = "0"
			txtIdTipoBandeira.Text = String.Empty
			txtDsTipoBandeira.Text = String.Empty
			dtpVigencia.Value = Date.Now
			txtValor.Text = "0,00"
			lblSituacao.Text = String.Empty

		Catch ex As Exception
		End Try
	End Sub

	Private Sub lClose()
		Try

			Me.Close()

		Catch ex As Exception
		End Try
	End Sub

	Public Sub SetaParametros(ByRef frmOld As System.Windows.Forms.Form)
		Try
			' Disabling the caller keeps the user on this form until it closes and FormClosed
			' turns the caller back on.
			vfrmOld = frmOld
			vfrmOld.Enabled = False

		Catch ex As Exception
		End Try
	End Sub

	''' <summary>
	''' The table name is compared case-insensitively; any other name does nothing. Only alngId_A is
	''' used. An empty result or an error shows a message.
	''' </summary>
	Public Sub SetaCodigo(ByVal astrTabela As String, ByVal alngId_A As Integer, Optional ByVal alngId_B As Integer = 0, Optional ByVal alngId_C As Integer = 0, Optional ByVal alngId_D As Integer = 0)
		Dim objcol As Object
		Dim objBandeira As New entidadeBandeira
		Dim objRepositorioBandeira As New repositorioBandeira
		Dim objTipoBandeira As New entidadeTipoBandeira
		Dim objRepositorioTipoBandeira As New repositorioTipoBandeira
		Dim itm As Object
		Dim objBandeira_lido As entidadeBandeira
		Dim objTipoBandeira_lido As entidadeTipoBandeira

		Try
			If astrTabela.ToUpper = "BANDEIRAS" Then

				objBandeira.ID = alngId_A
				' Each row returned overwrites the controls in turn, so the last row's values are
				' the ones shown.
				objcol = objRepositorioBandeira.Select_1(objBandeira)

				'verifica se ha dados na coleção
				If objcol.Count > 0 Then

					For Each itm In objcol

						With itm
							objBandeira_lido = itm

							' IIf evaluates both branches; a DBNull column falls back to 0,
							' today's date or "Ativo" in the lines below.
							txtId.Text = Convert.ToInt64(IIf(IsDBNull(objBandeira_lido.ID), 0, objBandeira_lido.ID))
							txtIdTipoBandeira.Text = CInt(IIf(IsDBNull(objBandeira_lido.IDTIPO_BANDEIRA), "0", objBandeira_lido.IDTIPO_BANDEIRA))
							dtpVigencia.Value = IIf(IsDBNull(objBandeira_lido.VIGENCIA), Date.Now.ToShortDateString, objBandeira_lido.VIGENCIA)
							' CStr(CDbl(...)) yields culture text such as "12,5"; the two-decimal
							' format appears only after txtValor's Leave runs.
							txtValor.Text = CStr(CDbl(IIf(IsDBNull(objBandeira_lido.VALOR), 0, objBandeira_lido.VALOR)))

							' The user name is looked up from IDUSUARIOS, or from 0 when that
							' column is null.
							lblSituacao.Text = "Situação: " & Trim(IIf(IsDBNull(objBandeira_lido.SITUACAO), "Ativo", objBandeira_lido.SITUACAO)) & "  -  último acesso: " & BuscaNomeUsuario(IIf(IsDBNull(objBandeira_lido.IDUSUARIOS), 0, objBandeira_lido.IDUSUARIOS))

							vNew = False

							' Running the Leave handler looks up the loaded type ID through the
							' "tipo_bandeira" branch, filling its description and regrouping the
							' number.
							Call txtIdTipoBandeira_Leave(txtIdTipoBandeira, New System.EventArgs())
							' Moving focus raises Enter, which strips the grouping and selects the
							' type ID text.
							txtIdTipoBandeira.Focus()

						End With
					Next itm

				Else
					MessageBox.Show("Não foi possível encontrar o registro!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
				End If

			ElseIf astrTabela.ToUpper = "TIPO_BANDEIRA" Then

				objTipoBandeira.ID = alngId_A
				objcol = objRepositorioTipoBandeira.Select(objTipoBandeira)

				'verifica se ha dados na coleção
				If objcol.Count > 0 Then

					For Each itm In objcol

						With itm
							objTipoBandeira_lido = itm

							' Overwrites the typed ID with the stored one and fills the trimmed
							' description, which is empty when the column is null.
							txtIdTipoBandeira.Text = Convert.ToInt64(IIf(IsDBNull(objTipoBandeira_lido.ID), 0, objTipoBandeira_lido.ID))
							txtDsTipoBandeira.Text = Trim(IIf(IsDBNull(objTipoBandeira_lido.DESCRICAO), "", objTipoBandeira_lido.DESCRICAO))

						End With
					Next itm

				Else
					MessageBox.Show("Não foi possível encontrar o registro!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
				End If
			End If

			Exit Sub

		Catch ex As Exception
			MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)
		End Try
	End Sub

	Private Function lInsert() As Boolean
		Dim objBandeira As New entidadeBandeira
		Dim objRepositorioBandeira As New repositorioBandeira

		Try
			' An empty type ID becomes 0, and "." separators are removed before the integer
			' conversion.
			objBandeira.IDTIPO_BANDEIRA = Convert.ToInt32(Replace(Trim(CStr(IIf(String.IsNullOrEmpty(txtIdTipoBandeira.Text), "0", txtIdTipoBandeira.Text))), ".", ""))
			' The picker's date is turned into text and parsed back with the current culture; it
			' is never empty, so the fallback to today is not reached.
			objBandeira.VIGENCIA = Convert.ToDateTime(Trim(CStr(IIf(String.IsNullOrEmpty(dtpVigencia.Value), Date.Now.ToShortDateString, dtpVigencia.Value))))
			objBandeira.VALOR = Convert.ToDouble(Trim(CStr(IIf(String.IsNullOrEmpty(txtValor.Text), "0", txtValor.Text))))

			' A new row always starts as "Ativo", stamped with the current user's ID.
			objBandeira.SITUACAO = "Ativo"
			objBandeira.IDUSUARIOS = Convert.ToInt32(Trim(CStr(IIf(String.IsNullOrEmpty(vUsuario.ID), "0", vUsuario.ID))))

			Call objRepositorioBandeira.Insert(objBandeira)

			' Any exception while converting or inserting returns False, and the caller then shows
			' the "cannot be created" message.
			lInsert = True

		Catch
			lInsert = False
		End Try
	End Function

	Private Function lUpdate() As Boolean
		Dim objBandeira As New entidadeBandeira
		Dim objRepositorioBandeira As New repositorioBandeira

		Try

			' Same mapping as lInsert, plus the ID taken from txtId.
			objBandeira.ID = Convert.ToInt32(Trim(CStr(IIf(String.IsNullOrEmpty(txtId.Text), "0", txtId.Text))))
			objBandeira.IDTIPO_BANDEIRA = Convert.ToInt32(Replace(Trim(CStr(IIf(String.IsNullOrEmpty(txtIdTipoBandeira.Text), "0", txtIdTipoBandeira.Text))), ".", ""))
			objBandeira.VIGENCIA = Convert.ToDateTime(Trim(CStr(IIf(String.IsNullOrEmpty(dtpVigencia.Value), Date.Now.ToShortDateString, dtpVigencia.Value))))
			objBandeira.VALOR = Convert.ToDouble(Trim(CStr(IIf(String.IsNullOrEmpty(txtValor.Text), "0", txtValor.Text))))

			' SITUACAO is written as "Ativo" on every update, so saving a deactivated record marks
			' it active again.
			objBandeira.SITUACAO = "Ativo"
			objBandeira.IDUSUARIOS = Convert.ToInt32(Trim(CStr(IIf(String.IsNullOrEmpty(vUsuario.ID), "0", vUsuario.ID))))

			Call objRepositorioBandeira.Update(objBandeira)

			lUpdate = True

		Catch
			lUpdate = False
		End Try
	End Function

	Private Function lUpdate_1(ByRef objBandeira As entidadeBandeira) As Boolean
		Dim objRepositorioBandeira As New repositorioBandeira

		Try
			' Whatever the entity carries is passed through to Update_1; cmdExcluir sends one
			' holding only the ID.
			Call objRepositorioBandeira.Update_1(objBandeira)
			lUpdate_1 = True

		Catch
			lUpdate_1 = False
		End Try
	End Function

	Private Function lDelete(ByRef objBandeira As entidadeBandeira) As Boolean
		Dim objRepositorioBandeira As New repositorioBandeira

		Try
			' A False result, from any exception, is what makes cmdExcluir offer deactivation
			' instead.
			Call objRepositorioBandeira.Delete(objBandeira)
			lDelete = True

		Catch
			lDelete = False
		End Try
	End Function
End Class
