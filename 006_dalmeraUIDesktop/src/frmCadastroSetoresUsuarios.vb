' Maintains records that link a user to a sector detail (table setores_usu), showing the linked
' user name, sector detail and sector group beside their ids. SetaCodigo is the hub: given a table
' name and id it reads through the repositories and fills the text boxes, and the Leave handlers
' call it to fill each description. Saving depends on shared state: lNew sets vNew to True and
' lClear puts "0" in txtId, which makes cmdSalvar insert; SetaCodigo sets vNew to False after
' loading a record, which makes the next save an update. Deleting falls back to offering
' deactivation through Update_1 when Delete throws. SetaParametros disables a caller form that
' FormClosed enables again, so the two calls must be paired.
Imports System.Windows.Forms.MessageBox
Imports System.Windows.Forms.MessageBoxButtons
Imports System.Windows.Forms.MessageBoxIcon
Imports Microsoft.VisualBasic.Compatibility

Imports dalmera.ENTIDADE
Imports dalmera.BLL
Imports dalmera.BLL.Repositorio

''' <summary>
''' Form that inserts, updates, deletes or deactivates one setores_usu row at a time; each action
''' shows its outcome in a message box, and unexpected exceptions show a generic error box.
''' </summary>
Friend Class frmCadastroSetoresUsuarios
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Holds the answer from MessageBox.Show as a Short; the code compares it with 6
	''' (DialogResult.Yes) and 2 (DialogResult.Cancel), so any other answer, such as No, falls
	''' through and does nothing.
	''' </summary>
	Dim vResp As Short
	''' <summary>
	''' True only between lNew and the next record load; it starts as False, so a Save on a freshly
	''' opened form takes the update branch, where txtId "0" skips everything.
	''' </summary>
	Dim vNew As Boolean
	
	''' <summary>
	''' Opening the form only clears the fields; it does not set vNew, so the user must press Novo
	''' before a new row can be saved.
	''' </summary>
	Private Sub frmCadSetoresUsuarios_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Try
			Call lClear()
		Catch ex As Exception
			System.Windows.Forms.MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	
	''' <summary>
	''' Selects the whole text on entry, so typing replaces the description instead of appending to
	''' it.
	''' </summary>
	Private Sub txtDescricao_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDescricao.Enter
		Try
			With txtDescricao
				.SelectionStart = 0
				.SelectionLength = Len(.Text)
			End With
		Catch ex As Exception
			System.Windows.Forms.MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	
	''' <summary>
	''' Upper-cases the description on exit; lInsert and lUpdate read this text, so saved
	''' descriptions are upper-case unless Save is clicked without leaving the box.
	''' </summary>
	Private Sub txtDescricao_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDescricao.Leave
		Try
			With txtDescricao
				.Text = UCase(.Text)
			End With
		Catch ex As Exception
			System.Windows.Forms.MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	
	''' <summary>
	''' Removes every "." before selecting the text, so the digits-only id that KeyPress allows
	''' stays editable.
	''' </summary>
	Private Sub txtIdSetoresDet_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtIdSetoresDet.Enter
		Try
			With txtIdSetoresDet
				.Text = Replace(.Text, ".", "")
				.SelectionStart = 0
				.SelectionLength = Len(.Text)
			End With
		Catch ex As Exception
			System.Windows.Forms.MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	
	''' <summary>
	''' Looks up the sector detail when the id is numeric; SetaCodigo then fills its description and
	''' cascades to the sector group. Text that is not numeric, including an empty box, clears only
	''' the description and leaves the typed text in place. A number too large for CInt throws and
	''' shows the generic error box.
	''' </summary>
	Private Sub txtIdSetoresDet_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtIdSetoresDet.Leave
		Try
			With txtIdSetoresDet
				If IsNumeric(.Text) = True Then
					Call SetaCodigo("setores_det", CInt(.Text))
					.Text = IIf(Len(.Text) = 0, 0, .Text)
				Else
					txtDsSetoresDet.Text = String.Empty
				End If
			End With
		Catch ex As Exception
			System.Windows.Forms.MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	
	''' <summary>
	''' Lets only digits (48 to 57) and Backspace (8) through; Enter (13) goes to TabEnter. For
	''' example "a" is 97, which is above 57, so KeyAscii becomes 0 and Handled stops the character
	''' from being typed.
	''' </summary>
	Private Sub txtIdSetoresDet_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtIdSetoresDet.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		Try
			Select Case KeyAscii
				Case 13 '|"Tab" - Pula próximo Campo
					Call TabEnter(KeyAscii, eventArgs)
				Case 8 ' "Backspace" - Retornar o cursor uma posição para trás
				Case Is < 48, Is > 57
					KeyAscii = 0
			End Select
			' Writes back whatever KeyAscii holds after the Select, including any change made by
			' TabEnter, and marks the key handled when it is 0.
			eventArgs.KeyChar = Chr(KeyAscii)
			If KeyAscii = 0 Then
				eventArgs.Handled = True
			End If
		Catch ex As Exception
			System.Windows.Forms.MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	
	''' <summary>
	''' Same entry behaviour as the sector detail id: periods are removed, then the text is
	''' selected.
	''' </summary>
	Private Sub txtIdUsuarios_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtIdUsuarios.Enter
		Try
			With txtIdUsuarios
				.Text = Replace(.Text, ".", "")
				.SelectionStart = 0
				.SelectionLength = Len(.Text)
			End With
		Catch ex As Exception
			System.Windows.Forms.MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	
	''' <summary>
	''' Numeric text loads the user name through SetaCodigo("usuarios"); any other text clears only
	''' the name box.
	''' </summary>
	Private Sub txtIdUsuarios_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtIdUsuarios.Leave
		Try
			With txtIdUsuarios
				If IsNumeric(.Text) = True Then
					Call SetaCodigo("usuarios", CInt(.Text))
					.Text = IIf(Len(.Text) = 0, 0, .Text)
				Else
					txtDsUsuarios.Text = String.Empty
				End If
			End With
		Catch ex As Exception
			System.Windows.Forms.MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	
	''' <summary>
	''' Same digit-only filter as the sector detail id: digits and Backspace pass, Enter goes to
	''' TabEnter, and every other key is discarded.
	''' </summary>
	Private Sub txtIdUsuarios_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtIdUsuarios.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		Try
			Select Case KeyAscii
				Case 13 '|"Tab" - Pula próximo Campo
					Call TabEnter(KeyAscii, eventArgs)
				Case 8 ' "Backspace" - Retornar o cursor uma posição para trás
				Case Is < 48, Is > 57
					KeyAscii = 0
			End Select
			eventArgs.KeyChar = Chr(KeyAscii)
			If KeyAscii = 0 Then
				eventArgs.Handled = True
			End If
		Catch ex As Exception
			System.Windows.Forms.MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	
	''' <summary>
	''' Reached mostly through the sector detail cascade in SetaCodigo; this box has no Enter or
	''' KeyPress filter of its own, so it relies on the IsNumeric check here.
	''' </summary>
	Private Sub txtIdSetoresGru_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtIdSetoresGru.Leave
		Try
			With txtIdSetoresGru
				If IsNumeric(.Text) = True Then
					Call SetaCodigo("setores_gru", CInt(.Text))
					.Text = IIf(Len(.Text) = 0, 0, .Text)
				Else
					txtDsSetoresGru.Text = String.Empty
				End If
			End With
		Catch ex As Exception
			System.Windows.Forms.MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	
	''' <summary>
	''' Opens the general locator on setores_usu, passing this form and an ORDER BY that sorts by
	''' sector detail, then user, then id.
	''' </summary>
	Private Sub cmdLocalizar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdLocalizar.Click
		Try
			Call frmLocalizadorGeral.SetParametros("setores_usu", "Setores usuários", Me, "ORDER BY  `idsetores_det` ASC,`idusuarios_set` ASC, `id` ASC ")
			Call frmLocalizadorGeral.Show()
		Catch ex As Exception
			System.Windows.Forms.MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	
	Private Sub cmdLocalizarUsuarios_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdLocalizarUsuarios.Click
		Try
			' Opens the locator on usuarios with an empty ordering clause, so rows come in
			' whatever order the locator's query gives.
			Call frmLocalizadorGeral.SetParametros("usuarios", "usuarios", Me, "")
			Call frmLocalizadorGeral.Show()
		Catch ex As Exception
			System.Windows.Forms.MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	
	Private Sub cmdLocalizarSetoresDet_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdLocalizarSetoresDet.Click
		Try
			' Opens the locator on setores_det, sorted by sector group and then id.
			Call frmLocalizadorGeral.SetParametros("setores_det", "Grupos de setores", Me, "ORDER BY `idsetores_gru` ASC, `id` ASC ")
			Call frmLocalizadorGeral.Show()
		Catch ex As Exception
			System.Windows.Forms.MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	
	''' <summary>
	''' Closing goes through lClose, which raises FormClosed and so re-enables the caller form.
	''' </summary>
	Private Sub cmdFechar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFechar.Click
		Try
			Call lClose()
		Catch ex As Exception
			System.Windows.Forms.MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	
	''' <summary>
	''' Works only on a loaded record (txtId other than "0"). Yes tries a physical delete. If that
	''' fails, a second prompt offers deactivation through lUpdate_1, and on success the record is
	''' reloaded so lblSituacao shows the new state. A successful delete clears the form by running
	''' the Load handler again.
	''' </summary>
	Private Sub cmdExcluir_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdExcluir.Click
		' Only ID is filled on this entity; both Delete and Update_1 receive it with every other
		' field at its default.
		Dim objSetoresUsu As New entidadeSetoresUsu
		Try
			' lClear sets txtId to 0, so Delete does nothing on a cleared or new form.
			If Trim(txtId.Text) <> "0" Then
				vResp = MessageBox.Show("Esta operação não possui retorno!" & vbCrLf & vbCrLf & "Tem certeza de que deseja excluir este registro?", "Confirmação de Exclusão", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
				
				If vResp = 6 Then '<<<<< SIM
					objSetoresUsu.ID = Convert.ToInt32(txtId.Text)
					
					If Not lDelete(objSetoresUsu) Then
						MessageBox.Show("Setor Usuário não pode ser excluído!", "Confirmação de Exclusão", MessageBoxButtons.OK, MessageBoxIcon.Information)
						
						' Reached only when lDelete returned False, meaning Delete threw; Cancel
						' or No here leaves the record untouched.
						vResp = MessageBox.Show("Esta operação não possui retorno!" & vbCrLf & vbCrLf & "Tem certeza de que deseja desativar este registro?", "Confirmação de Exclusão", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
						If vResp = 6 Then '<<<<< SIM
							If lUpdate_1(objSetoresUsu) = False Then
								MessageBox.Show("Setor Usuário não pode ser alterado!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
								Exit Sub
							Else
								MessageBox.Show("Setor Usuário alterado com sucesso!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
								Call SetaCodigo("setores_usu", CInt(txtId.Text))
							End If
						ElseIf vResp = 2 Then '<<<<< CANCELAR
							Exit Sub
						End If
						
					Else
						MessageBox.Show("Setor Usuário excluído com sucesso!", "Confirmação de Exclusão", MessageBoxButtons.OK, MessageBoxIcon.Information)
						' Calling the Load handler directly reuses its clear logic; vNew keeps its
						' current value.
						Call frmCadSetoresUsuarios_Load(Me, New System.EventArgs())
					End If
				ElseIf vResp = 2 Then '<<<<< CANCELAR
					Exit Sub
				End If
			End If
		Catch ex As Exception
			System.Windows.Forms.MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	
	''' <summary>
	''' Picks the branch from vNew and txtId: vNew True with id "0" inserts, and vNew False with a
	''' non-zero id updates. Any other combination saves nothing and shows no message.
	''' </summary>
	Private Sub cmdSalvar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSalvar.Click
		Dim objSetoresUsu As New entidadeSetoresUsu
		Dim iSetoresUsu As New repositorioSetoresUsu
		Dim objResult As Object
		Try
			If vNew = True Then
				'**************** Insert ****************
				If txtId.Text = "0" Then
					If lInsert() = True Then
						MessageBox.Show("Setor Usuário criada com sucesso!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
						
						'********** Select Max ID da tabela acima
						objResult = iSetoresUsu.SelectMax(objSetoresUsu)
						
						For Each objSetoresUsu In objResult
							txtId.Text = CInt(IIf(IsDBNull(objSetoresUsu.ID), 0, objSetoresUsu.ID))
						Next 
						' Reloading the new row sets vNew to False, so a second Save on the same
						' screen updates the row instead of inserting a duplicate.
						Call SetaCodigo("setores_usu", CInt(txtId.Text))
					Else
						MessageBox.Show("Setor Usuário não pode ser criada!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
						Exit Sub
					End If
				End If
			Else
				'**************** Update ****************
				If txtId.Text <> "0" Then
					If lUpdate() = True Then
						MessageBox.Show("Setor Usuário atualizada com sucesso!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
						
						' Reloads the saved row so the fields and lblSituacao show what the
						' repository now returns.
						Call SetaCodigo("setores_usu", CInt(txtId.Text))
					Else
						MessageBox.Show("Setor Usuário não pode ser atualizada!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
						Exit Sub
					End If
				End If
			End If
		Catch ex As Exception
			System.Windows.Forms.MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	
	Private Sub cmdNovo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNovo.Click
		Try
			' Goes through lNew so vNew becomes True before the fields are cleared.
			Call lNew()
		Catch ex As Exception
			System.Windows.Forms.MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	
	''' <summary>
	''' Undoes the disabling done in SetaParametros; when the form was opened without
	''' SetaParametros, vfrmOld is Nothing and nothing changes.
	''' </summary>
	Private Sub frmCadSetoresUsuarios_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
		Try
			'Torna acessível o Formulário chamador
			If Not vfrmOld Is Nothing Then vfrmOld.Enabled = True
		Catch ex As Exception
			System.Windows.Forms.MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	
	''' <summary>
	''' Form-level key handling: Esc closes the form and Enter goes to TabEnter. WinForms sends keys
	''' from child controls here only when KeyPreview is on.
	''' </summary>
	Private Sub frmCadSetoresUsuarios_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		Try
			Select Case KeyAscii
				Case 27 'Fecha pressionando "Esc"
					Call cmdFechar_Click(cmdFechar, New System.EventArgs())
				Case 13 '|"Tab" - Pula próximo Campo
					Call TabEnter(KeyAscii, eventArgs)
			End Select
			eventArgs.KeyChar = Chr(KeyAscii)
			If KeyAscii = 0 Then
				eventArgs.Handled = True
			End If
		Catch ex As Exception
			System.Windows.Forms.MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	
	''' <summary>
	''' Marks the form as new and then clears it; exceptions are swallowed, so a failure in lClear
	''' goes unreported.
	''' </summary>
	Private Sub lNew()
		Try
			vNew = True
			
			Call lClear()
			
		Catch ex As Exception
		End Try
	End Sub
	
	''' <summary>
	''' Resets every field. Assigning the number 0 to txtId makes its text "0", the value that
	''' cmdSalvar and cmdExcluir test for. vNew is not touched here.
	''' </summary>
	Private Sub lClear()
		Try
			txtId.Text = 0
			txtIdUsuarios.Text = String.Empty
			txtDsUsuarios.Text = String.Empty
			txtDescricao.Text = String.Empty
			txtIdSetoresDet.Text = String.Empty
			txtDsSetoresDet.Text = String.Empty
			txtIdSetoresGru.Text = String.Empty
			txtDsSetoresGru.Text = String.Empty
			lblSituacao.Text = String.Empty
		Catch ex As Exception
		End Try
	End Sub
	
	''' <summary>
	''' Closes the form; exceptions are swallowed silently.
	''' </summary>
	Private Sub lClose()
		Try
			Call Me.Close()
		Catch ex As Exception
		End Try
	End Sub
	
	''' <summary>
	''' Stores the calling form and disables it, making this form act as modal until FormClosed
	''' enables the caller again.
	''' </summary>
	Public Sub SetaParametros(ByRef frmOld As System.Windows.Forms.Form)
		Try
			vfrmOld = frmOld
			'Torna inacessível o Formulário chamador.
			vfrmOld.Enabled = False
		Catch ex As Exception
		End Try
	End Sub
	
	''' <summary>
	''' Loads one row by table name, compared case-insensitively, and id into the matching fields.
	''' The setores_usu branch cascades: for example, a row with sector detail 3 and user 7 fills
	''' both ids, then txtIdSetoresDet_Leave loads detail 3, whose branch fills its group id and
	''' calls txtIdSetoresGru_Leave to load the group, and finally txtIdUsuarios_Leave loads user
	''' 7's name. A missing row shows a message and leaves the fields unchanged. Exceptions are
	''' swallowed with no message.
	''' </summary>
	Public Sub SetaCodigo(ByVal astrTabela As String, ByVal alngId_A As Integer, Optional ByVal alngId_B As Integer = Nothing, Optional ByVal alngId_C As Integer = Nothing, Optional ByVal alngId_D As Integer = Nothing)
		Dim objResult As Object
		Dim ObjSetoresUsu As New entidadeSetoresUsu
		Dim iSetoresUsu As New repositorioSetoresUsu
		Dim objSetoresDet As New entidadeSetoresDet
		Dim iSetoresDet As New repositorioSetoresDet
		Dim objUsuario As New entidadeUsuario
		Dim iUsuario As New repositorioUsuario
		Dim objSetoresGru As New entidadeSetoresGru
		Dim iSetoresGru As New repositorioSetoresGru
		Try
			
			If astrTabela.ToUpper = "SETORES_USU" Then
				ObjSetoresUsu.ID = alngId_A
				'********** Seleção Com Clausula WHERE
				objResult = iSetoresUsu.Select(ObjSetoresUsu)
				
				If objResult.Count > 0 Then
					'********** Percorre o resultado da função Select
					For Each ObjSetoresUsu In objResult
						' Each DBNull id becomes 0 before the conversion; the Int64 result is
						' assigned to Text through implicit string conversion.
						txtId.Text = Convert.ToInt64(IIf(IsDBNull(ObjSetoresUsu.ID), 0, ObjSetoresUsu.ID))
						
						txtIdSetoresDet.Text = Convert.ToInt64(IIf(IsDBNull(ObjSetoresUsu.IDSETORES_DET), 0, ObjSetoresUsu.IDSETORES_DET))
						txtIdUsuarios.Text = Convert.ToInt64(IIf(IsDBNull(ObjSetoresUsu.IDUSUARIOS_SET), 0, ObjSetoresUsu.IDUSUARIOS_SET))
						
						txtDescricao.Text = Trim(IIf(IsDBNull(ObjSetoresUsu.DESCRICAO), "", ObjSetoresUsu.DESCRICAO))
						' Builds the status line; a DBNull situation shows as "Ativo". IDUSUARIOS,
						' the user stamped by lInsert or lUpdate, is turned into a name by
						' BuscaNomeUsuario, with DBNull passed as 0.
						lblSituacao.Text = "Situação: " & Trim(IIf(IsDBNull(ObjSetoresUsu.SITUACAO), "Ativo", ObjSetoresUsu.SITUACAO)) & "  -  último acesso: " & BuscaNomeUsuario(CInt(IIf(IsDBNull(ObjSetoresUsu.IDUSUARIOS), 0, ObjSetoresUsu.IDUSUARIOS)))
						
						' Marks the form as showing an existing row, so the next Save updates it.
						vNew = False
						
						' Runs the Leave handlers directly to fill the descriptions from the ids
						' just written, because assigning Text does not raise Leave.
						Call txtIdSetoresDet_Leave(txtIdSetoresDet, New System.EventArgs())
						
						Call txtIdUsuarios_Leave(txtIdUsuarios, New System.EventArgs())
						
						' Runs once per returned row, so focus ends on the description after the
						' last row.
						txtDescricao.Focus()
					Next 
				Else
					MessageBox.Show("Não foi possível encontrar o registro!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
				End If
				
			ElseIf astrTabela.ToUpper = "SETORES_DET" Then
				objSetoresDet.ID = alngId_A
				'********** Seleção Com Clausula WHERE
				objResult = iSetoresDet.Select(objSetoresDet)
				
				If objResult.Count > 0 Then
					'********** Percorre o resultado da função Select
					For Each objSetoresDet In objResult
						' The group id is written before txtIdSetoresGru_Leave runs, so the
						' cascade reads the new id.
						txtIdSetoresDet.Text = Convert.ToInt64(IIf(IsDBNull(objSetoresDet.ID), 0, objSetoresDet.ID))
						txtIdSetoresGru.Text = Convert.ToInt64(IIf(IsDBNull(objSetoresDet.IDSETORES_GRU), 0, objSetoresDet.IDSETORES_GRU))
						txtDsSetoresDet.Text = Trim(IIf(IsDBNull(objSetoresDet.DESCRICAO), "", objSetoresDet.DESCRICAO))
						
						Call txtIdSetoresGru_Leave(txtIdSetoresGru, New System.EventArgs())
					Next 
				Else
					MessageBox.Show("Não foi possível encontrar o registro!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
				End If
				
			ElseIf astrTabela.ToUpper = "USUARIOS" Then
				objUsuario.ID = alngId_A
				'********** Seleção Com Clausula WHERE
				objResult = iUsuario.Select_1(objUsuario)
				
				If objResult.Count > 0 Then
					'********** Percorre o resultado da função Select
					For Each objUsuario In objResult
						txtIdUsuarios.Text = Convert.ToInt64(IIf(IsDBNull(objUsuario.ID), 0, objUsuario.ID))
						txtDsUsuarios.Text = Trim(IIf(IsDBNull(objUsuario.NOME), "", objUsuario.NOME))
					Next 
				Else
					MessageBox.Show("Não foi possível encontrar o registro!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
				End If
				
				
			ElseIf astrTabela.ToUpper = "SETORES_GRU" Then 
				objSetoresGru.ID = alngId_A
				'********** Seleção Com Clausula WHERE
				objResult = iSetoresGru.Select(objSetoresGru)
				
				If objResult.Count > 0 Then
					'********** Percorre o resultado da função Select
					For Each objSetoresGru In objResult
						txtIdSetoresGru.Text = Convert.ToInt64(IIf(IsDBNull(objSetoresGru.ID), 0, objSetoresGru.ID))
						txtDsSetoresGru.Text = Trim(IIf(IsDBNull(objSetoresGru.DESCRICAO), "", objSetoresGru.DESCRICAO))
					Next 
				Else
					MessageBox.Show("Não foi possível encontrar o registro!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
				End If
				
			End If
		Catch ex As Exception
		End Try
	End Sub
	
	'---------------------------------------------------------------------------------------
	' Procedure : lInsert
	' DateTime  : 14/05/2008 21:21
	' Purpose   : Insere Dados de entidadeSetoresUsu na tabela SETORES_USU
	'---------------------------------------------------------------------------------------
	Private Function lInsert() As Boolean
		' Builds a new setores_usu entity from the text boxes and inserts it; any exception from a
		' conversion or from the repository returns False, which cmdSalvar reports as not created.
		Dim objSetoresUsu As New entidadeSetoresUsu
		Dim iSetoresUsu As New repositorioSetoresUsu
		
		Try
			
			' An empty box becomes "0", so a missing id is saved as 0; text that cannot be
			' converted throws and makes the insert fail.
			objSetoresUsu.IDSETORES_DET = Convert.ToInt32(Trim(IIf(String.IsNullOrEmpty(txtIdSetoresDet.Text), "0", txtIdSetoresDet.Text)))
			objSetoresUsu.IDUSUARIOS_SET = Convert.ToInt32(Trim(IIf(String.IsNullOrEmpty(txtIdUsuarios.Text), "0", txtIdUsuarios.Text)))
			' Empty text gives " ", and the outer Trim turns it into an empty string. Otherwise
			' single quotes are escaped with a backslash, so D'AVILA is stored as D\'AVILA.
			objSetoresUsu.DESCRICAO = Trim(IIf(String.IsNullOrEmpty(txtDescricao.Text), " ", Replace(Trim(txtDescricao.Text), "'", "\'")))
			objSetoresUsu.SITUACAO = "Ativo"
			' Stamps vUsuario.ID as IDUSUARIOS, with an empty id saved as 0; SetaCodigo later
			' shows this user's name as the last access.
			objSetoresUsu.IDUSUARIOS = Convert.ToInt32(Trim(IIf(String.IsNullOrEmpty(vUsuario.ID), "0", vUsuario.ID)))
			
			
			'********** Insere Dados de "objSetoresUsu" na tabela setores_usu
			Call iSetoresUsu.Insert(objSetoresUsu)
			
			lInsert = True
			
		Catch ex As Exception
			lInsert = False
		End Try
		
	End Function
	
	
	
	'---------------------------------------------------------------------------------------
	' Procedure : lUpdate
	' DateTime  : 14/05/2008 21:23
	' Purpose   : Atualiza Dados de entidadeSetoresUsu na tabela SETORES_USU
	'---------------------------------------------------------------------------------------
	
	Private Function lUpdate() As Boolean
		' Same field mapping as lInsert, plus the ID from txtId. SITUACAO is always written as
		' "Ativo", so saving a row that was deactivated makes it active again.
		Dim objSetoresUsu As New entidadeSetoresUsu
		Dim iSetoresUsu As New repositorioSetoresUsu
		
		Try
			objSetoresUsu.ID = Convert.ToInt32(Trim(IIf(String.IsNullOrEmpty(txtId.Text), "0", txtId.Text)))
			
			objSetoresUsu.IDSETORES_DET = Convert.ToInt32(Trim(IIf(String.IsNullOrEmpty(txtIdSetoresDet.Text), "0", txtIdSetoresDet.Text)))
			objSetoresUsu.IDUSUARIOS_SET = Convert.ToInt32(Trim(IIf(String.IsNullOrEmpty(txtIdUsuarios.Text), "0", txtIdUsuarios.Text)))
			objSetoresUsu.DESCRICAO = Trim(IIf(String.IsNullOrEmpty(txtDescricao.Text), " ", Replace(Trim(txtDescricao.Text), "'", "\'")))
			objSetoresUsu.SITUACAO = "Ativo"
			objSetoresUsu.IDUSUARIOS = Convert.ToInt32(Trim(IIf(String.IsNullOrEmpty(vUsuario.ID), "0", vUsuario.ID)))
			
			'********** Atualiza Dados de "objSetoresUsu" na tabela setores_usu
			Call iSetoresUsu.Update(objSetoresUsu)
			
			lUpdate = True
			
		Catch ex As Exception
			lUpdate = False
		End Try
		
	End Function
	''' <summary>
	''' Deactivates the row through Update_1 using only the ID that cmdExcluir set; an exception
	''' returns False, which is reported as not changed.
	''' </summary>
	Private Function lUpdate_1(ByRef objSetoresUsu As entidadeSetoresUsu) As Boolean
		Dim iSetoresUsu As New repositorioSetoresUsu
		
		Try
			'********** Desativa o registro de "objSetoresUsu" na tabela setores_usu
			Call iSetoresUsu.Update_1(objSetoresUsu)
			
			lUpdate_1 = True
			
		Catch ex As Exception
			lUpdate_1 = False
		End Try
		
	End Function
	
	
	''' <summary>
	''' Returns True only when Delete completes without throwing; a False result makes cmdExcluir
	''' offer deactivation instead.
	''' </summary>
	Private Function lDelete(ByRef objSetoresUsu As entidadeSetoresUsu) As Boolean
		Dim iSetoresUsu As New repositorioSetoresUsu
		Try
			'********** Exclui o registro de "objSetoresUsu"
			Call iSetoresUsu.Delete(objSetoresUsu)
			
			lDelete = True
			
		Catch ex As Exception
			lDelete = False
		End Try
	End Function
	
	
End Class
