' Windows form for creating, editing, deleting and deactivating "situação" records through
' repositorioSituacao. The vNew flag chooses the save path: lNew sets it so Salvar inserts, and
' SetaCodigo clears it after loading a record so later saves update that record. After any
' successful insert, update or deactivation, SetaCodigo reloads the record from the repository to
' refresh the fields and status label. SetaParametros disables the calling form, and the
' FormClosed handler enables it again.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports dalmera.ENTIDADE
Imports dalmera.BLL.Repositorio
Partial Friend Class frmCadastroSituacao
	Inherits System.Windows.Forms.Form
	''' <summary>
	''' Holds the button the user chose in the last confirmation box. It is only compared with
	''' DialogResult values.
	''' </summary>
	Dim vResp As Short
	''' <summary>
	''' True after Novo has been clicked and False after a record loads. cmdSalvar_Click uses it to
	''' choose between lInsert and lUpdate.
	''' </summary>
	Dim vNew As Boolean
	
	''' <summary>
	''' Starts the form with the blank state from lClear. cmdExcluir_Click also calls this handler
	''' to reset the fields after a deletion.
	''' </summary>
	Private Sub frmCadSituacao_Load(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles MyBase.Load
		Try
			lClear()
		Catch excecao As Exception 
			MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error) 
		End Try 
	End Sub
	
	
	
	''' <summary>
	''' Selects all of the text on focus, so typing replaces the whole description.
	''' </summary>
	Private Sub txtDescricao_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDescricao.Enter
		Try
			With txtDescricao
				.SelectionStart = 0
				.SelectionLength = Len(.Text)
			End With
		Catch excecao As Exception 
			MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error) 
		End Try 
	End Sub
	
	
	''' <summary>
	''' Descriptions are stored in upper case because the text is converted on leaving the box,
	''' before any save.
	''' </summary>
	Private Sub txtDescricao_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDescricao.Leave
		Try
			With txtDescricao
				.Text = UCase(.Text)
			End With
		Catch excecao As Exception 
			MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error) 
		End Try 
	End Sub
	
	
	''' <summary>
	''' Opens the general locator for the "situacao" table and passes this form and an empty final
	''' argument.
	''' </summary>
	Private Sub cmdLocalizar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdLocalizar.Click
		Try
			frmLocalizadorGeral.SetParametros("situacao", "Situação", Me, "")
			frmLocalizadorGeral.Show()
		Catch excecao As Exception 
			MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error) 
		End Try 
	End Sub
	
	
	Private Sub cmdFechar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFechar.Click
		Try
			lClose()
		Catch excecao As Exception 
			MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error) 
		End Try 
	End Sub
	
	
	''' <summary>
	''' Tries a hard delete first. If the repository refuses it, the user is offered a deactivation
	''' through Update_1 instead. Nothing happens while the ID is "0", which is the blank state, and
	''' choosing No in either dialog simply ends the handler.
	''' </summary>
	Private Sub cmdExcluir_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdExcluir.Click
		
		Dim objSituacao As New entidadeSituacao
		
		Try
			If Trim(txtId.Text) <> "0" Then
				vResp = MessageBox.Show("Esta operação não possui retorno!" & vbCrLf & vbCrLf & "Tem certeza de que deseja excluir este registro?",  "Confirmação de Exclusão", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question) 
				If vResp = DialogResult.Yes Then
					' Only the ID is set on the entity, so both Delete and Update_1 receive an
					' object identified by its key alone.
					objSituacao.ID = CInt(txtId.Text)
					If Not lDelete(objSituacao) Then
						MessageBox.Show("Situação não pode ser excluído!", "Confirmação de Exclusão", MessageBoxButtons.OK, MessageBoxIcon.Information) 
						vResp = MessageBox.Show("Esta operação não possui retorno!" & vbCrLf & vbCrLf & "Tem certeza de que deseja desativar este registro?",  "Confirmação de Exclusão", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question) 
						If vResp = DialogResult.Yes Then
							If Not lUpdate_1(objSituacao) Then
								MessageBox.Show("Situação não pode ser alterado!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information) 
								Exit Sub
							Else
								MessageBox.Show("Situação alterado com sucesso!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information) 
								' Reloads the record so the status label shows its new state after
								' deactivation.
								SetaCodigo("situacao", txtId.Text)
								
							End If 
						ElseIf vResp = DialogResult.Cancel Then  
							Exit Sub
							
						End If 
					Else
						MessageBox.Show("Situação excluído com sucesso!", "Confirmação de Exclusão", MessageBoxButtons.OK, MessageBoxIcon.Information) 
						
						frmCadSituacao_Load(Me, New System.EventArgs())
						
					End If 
					
					
				ElseIf vResp = DialogResult.Cancel Then 
					Exit Sub
					
				End If
			End If
			
			
		Catch excecao As Exception 
			MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error) 
		End Try 
	End Sub
	
	''' <summary>
	''' Saves only when vNew agrees with the ID box. A new record must still show "0", and an
	''' existing record must show a non-zero ID. Any other combination falls through and nothing is
	''' saved.
	''' </summary>
	Private Sub cmdSalvar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSalvar.Click
		
		Dim objSituacao As New entidadeSituacao
		Dim objmSituacao As New repositorioSituacao
		
		Try
			If vNew = True Then
				
				If txtId.Text = "0" Then
					If lInsert() Then
						
						MessageBox.Show("Situação criada com sucesso!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information) 
						
						' After the insert, asks the repository for the maximum record. If several
						' rows are returned, the last one's ID is written to the ID box, with
						' DBNull read as 0.
						Dim objSituacoes = objmSituacao.SelectMax(objSituacao)
						
						For Each objSituacao In objSituacoes
							txtId.Text = CStr(CInt(IIf(IsDBNull(objSituacao.ID), 0, objSituacao.ID)))
						Next
						
						' Loading the new record through SetaCodigo sets vNew to False, so the
						' next Salvar updates this record instead of inserting again.
						SetaCodigo("situacao", CInt(txtId.Text))
				
					Else
						MessageBox.Show("Situação não pode ser criada!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information) 
						Exit Sub
					End If
				End If
			Else
				
				If txtId.Text <> "0" Then
					
					If lUpdate() Then
						MessageBox.Show("Situação atualizada com sucesso!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information) 
						
						SetaCodigo("situacao", CInt(txtId.Text))
				
					Else
						MessageBox.Show("Situação não pode ser atualizada!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information) 
						Exit Sub
					End If
				End If
			End If
			
		Catch excecao As Exception 
			MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error) 
		End Try 
	End Sub
	
	Private Sub cmdNovo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNovo.Click
		Try
			lNew()
		Catch excecao As Exception 
			MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error) 
		End Try 
	End Sub
	
	Private Sub frmCadSituacao_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
		Try
			If Not vfrmOld Is Nothing Then
				vfrmOld.Enabled = True
			End If 
		Catch excecao As Exception 
			MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error) 
		End Try 
	End Sub
	
	''' <summary>
	''' Esc (27) behaves like Fechar, and Enter (13) is passed to TabEnter. The possibly changed
	''' code is written back into KeyChar. If it has become 0, the key is marked handled so the
	''' control never receives it.
	''' </summary>
	Private Sub frmCadSituacao_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		Try
			If KeyAscii = 27 Then
				cmdFechar_Click(cmdFechar, New System.EventArgs())
			ElseIf KeyAscii = 13 Then 
				TabEnter(KeyAscii, eventArgs)
			End If
			eventArgs.KeyChar = Chr(KeyAscii)
			If KeyAscii = 0 Then
				eventArgs.Handled = True
			End If
		Catch excecao As Exception 
			MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error) 
		End Try 
	End Sub
	
	''' <summary>
	''' Enters insert mode first and then clears the fields, so the ID box holds "0" as
	''' cmdSalvar_Click requires for an insert.
	''' </summary>
	Private Sub lNew() 
		Try
			vNew = True
			lClear() 
		Catch excecao As Exception
			
		End Try
	End Sub
	
	''' <summary>
	''' Defines the blank state. An ID of "0" means no record is loaded, and the Excluir and Salvar
	''' handlers test for that value.
	''' </summary>
	Private Sub lClear() 
		Try
			
			txtId.Text = "0"
			txtDescricao.Text = String.Empty
			lblSituacao.Text = String.Empty
			
		Catch excecao As Exception
			
		End Try
	End Sub
	
	''' <summary>
	''' Closing raises FormClosed, which enables the calling form again.
	''' </summary>
	Private Sub lClose() 
		Try
			
			Me.Close()
		Catch excecao As Exception
			
		End Try
	End Sub
	
	''' <summary>
	''' Keeps a reference to the caller and disables it while this form is open.
	''' frmCadSituacao_FormClosed enables it again.
	''' </summary>
	Public Sub SetaParametros(ByRef frmOld As System.Windows.Forms.Form) 
		Try
			vfrmOld = frmOld
			vfrmOld.Enabled = False
		Catch excecao As Exception
			
		End Try
	End Sub
	
	''' <summary>
	''' Loads a record by ID into the form, but only when the table name equals "SITUACAO" ignoring
	''' case. Other names are ignored without a message, and only the first ID argument is used.
	''' </summary>
	Public Sub SetaCodigo(ByVal astrTabela As String, ByVal alngId_A As Integer, Optional ByVal alngId_B As Integer = 0, Optional ByVal alngId_C As Integer = 0, Optional ByVal alngId_D As Integer = 0) 
		
		Dim objSituacao As New entidadeSituacao
		Dim objmSituacao As New repositorioSituacao
		
		Dim objSituacoes
		
		Try
			If astrTabela.ToUpper() = "SITUACAO" Then
				
				objSituacao.ID = alngId_A
				objSituacoes = objmSituacao.Select(objSituacao)
				
				If objSituacoes.Count > 0 Then
					
					For Each objSituacao In objSituacoes
						
						' The ID is shown with the "#,##0" pattern and current-culture grouping.
						' For example, 1234 becomes "1,234" under en-US or "1.234" under pt-BR.
						txtId.Text = Format(Convert.ToInt64(IIf(IsDBNull(objSituacao.ID), 0, objSituacao.ID)), "#,##0")
						txtDescricao.Text = Trim(IIf(IsDBNull(objSituacao.DESCRICAO), "", objSituacao.DESCRICAO))
						
						' A DBNull status is shown as "Ativo". The label also names the user
						' stored on the record, with DBNull read as user 0.
						lblSituacao.Text = "Situação: " & Trim(IIf(IsDBNull(objSituacao.SITUACAO), "Ativo", objSituacao.SITUACAO)) &
						"  -  último acesso: " & BuscaNomeUsuario(CInt(IIf(IsDBNull(objSituacao.IDUSUARIOS), 0, objSituacao.IDUSUARIOS)))
						
						vNew = False
						
						txtDescricao.Focus()
						
					Next
				Else
					MessageBox.Show("Não foi possível encontrar o registro!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information) 
				End If
				
			End If
			
		Catch excecao As Exception
			MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error) 
			
		End Try
	End Sub
	
	''' <summary>
	''' Returns False on any exception from building the entity or from the repository, so callers
	''' see only success or failure.
	''' </summary>
	Private Function lInsert() As Boolean
		
		Dim objSituacao As New entidadeSituacao
		Dim objmSituacao As New repositorioSituacao
		
		Try
			
			' The description is trimmed and each single quote is replaced by a backslash followed
			' by a quote. For example, "  d'agua " becomes "d\'agua". An empty box gives " ",
			' which Trim turns into an empty string.
			objSituacao.DESCRICAO = Trim(IIf(String.IsNullOrEmpty(txtDescricao.Text), " ", Replace(Trim(txtDescricao.Text), "'", "\'")))
			' Every record inserted or updated from this form is marked "Ativo".
			objSituacao.SITUACAO = "Ativo"
			' The current user's ID is stored as the record's user. An empty ID string falls back
			' to 0.
			objSituacao.IDUSUARIOS = Convert.ToInt32(Trim(CStr(IIf(String.IsNullOrEmpty(CStr(vUsuario.ID)), "0", vUsuario.ID))))
			
			objmSituacao.Insert(objSituacao)
			
			lInsert = True
			
			
		Catch excecao As Exception
			lInsert = False
		End Try
	End Function
	
	''' <summary>
	''' Builds the same entity as lInsert, plus the ID from the ID box, with "0" used when the box
	''' is empty. It returns False on any exception, including a failed numeric conversion of that
	''' text.
	''' </summary>
	Private Function lUpdate() As Boolean
		
		Dim objSituacao As New entidadeSituacao
		Dim objmSituacao As New repositorioSituacao
		
		Try
			
			objSituacao.ID = CInt(Trim(CStr(IIf(String.IsNullOrEmpty(txtId.Text), "0", txtId.Text))))
			objSituacao.DESCRICAO = Trim(IIf(String.IsNullOrEmpty(txtDescricao.Text), " ", Replace(Trim(txtDescricao.Text), "'", "\'")))
			objSituacao.SITUACAO = "Ativo"
			objSituacao.IDUSUARIOS = Convert.ToInt32(Trim(CStr(IIf(String.IsNullOrEmpty(CStr(vUsuario.ID)), "0", vUsuario.ID))))
			
			objmSituacao.Update(objSituacao)
			
			lUpdate = True
			
		Catch excecao As Exception
			lUpdate = False
		End Try
	End Function
	
	''' <summary>
	''' Passes the caller's entity straight to Update_1. cmdExcluir_Click uses this path to
	''' deactivate a record that could not be deleted.
	''' </summary>
	Private Function lUpdate_1(ByRef objSituacao As entidadeSituacao) As Boolean
		
		Dim objmSituacao As New repositorioSituacao
		
		Try
			
			objmSituacao.Update_1(objSituacao)
			lUpdate_1 = True
			
		Catch excecao As Exception
			lUpdate_1 = False
		End Try
	End Function
	
	''' <summary>
	''' Turns any exception raised by the repository's Delete into a False result. cmdExcluir_Click
	''' reads that result as "cannot delete" and then offers deactivation.
	''' </summary>
	Private Function lDelete(ByRef objSituacao As entidadeSituacao) As Boolean
		
		Dim objmSituacao As New repositorioSituacao
		
		Try
			
			objmSituacao.Delete(objSituacao)
			
			lDelete = True
			
		Catch excecao As Exception
			lDelete = False
		End Try
	End Function
	
End Class
