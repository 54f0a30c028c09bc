' A Windows Forms editor for one "setores_gru" record: it loads a record by ID into the ID box,
' description box and status label, then saves it as an insert or an update depending on vNew.
' lClear puts "0" in the ID box, and the Save and Delete handlers treat that as "no record
' loaded". SetaCodigo fills the fields from the repository and clears vNew, so a loaded or
' just-inserted record is updated on the next save. When a delete throws, the user is offered a
' deactivation through Update_1 instead. The l-prefixed helpers turn any exception from the
' repository into False, so callers only see success or failure.
Option Strict Off
Option Explicit On

Imports MetroFramework
Imports System.Windows.Forms
Imports dalmera.ENTIDADE
Imports dalmera.BLL.Repositorio

Partial Friend Class frmCadastroSetoresGrupos
	Inherits System.Windows.Forms.Form
	''' <summary>
	''' Holds the last MessageBox answer and is compared both with DialogResult members and with
	''' their raw numbers.
	''' </summary>
	Dim vResp As Short
	''' <summary>
	''' False by default, so after a plain load Save does nothing until Novo sets it; SetaCodigo
	''' sets it back to False.
	''' </summary>
	Dim vNew As Boolean
	
	Private Sub frmCadSetoresGrupos_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		
		Try 
			' vNew is left as it was, so reloading after a delete does not switch Save into insert
			' mode.
			lClear()
			
		Catch ex As Exception
			MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	
	Private Sub txtDescricao_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDescricao.Enter
		
		Try 
			With txtDescricao
				.SelectionStart = 0
				' Selecting the whole text lets typing replace the old description.
				.SelectionLength = Len(.Text)
			End With
			
		Catch ex As Exception
			MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	
	Private Sub txtDescricao_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDescricao.Leave
		
		Try 
			With txtDescricao
				' Runs whenever focus leaves the box, so the description is normally upper case
				' before a save reads it.
				.Text = UCase(.Text)
			End With
			
		Catch ex As Exception
			MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	
	Private Sub cmdLocalizar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdLocalizar.Click
		
		Try 
			' Opens the shared locator for the "setores_gru" table, passing this form as the one
			' the search belongs to.
			frmLocalizadorGeral.SetParametros("setores_gru", "Classificação Grupos", Me, "")
			frmLocalizadorGeral.Show()
			
		Catch ex As Exception
			MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	
	Private Sub cmdFechar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFechar.Click
		
		Try 
			lClose()
			
		Catch ex As Exception
			MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	
	Private Sub cmdExcluir_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdExcluir.Click
		Dim objSetoresGru As New entidadeSetoresGru
		
		Try 
			
			' An ID of "0" means nothing is loaded, so the click does nothing.
			If Not (Trim(txtId.Text) = "0") Then
				vResp = MessageBox.Show("Esta operação não possui retorno!" & vbCrLf & vbCrLf & "Tem certeza de que deseja excluir este registro?", "Confirmação de Exclusão", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
				
				' Answering No matches neither branch and leaves everything unchanged.
				If (vResp = System.Windows.Forms.DialogResult.Yes) Then
					objSetoresGru.ID = Convert.ToInt32(txtId.Text)
					' lDelete returns False when the repository Delete throws, which is what leads
					' to the deactivation offer.
					If Not lDelete(objSetoresGru) Then
						MessageBox.Show("Setores de Grupos não pode ser excluído!", "Confirmação de Exclusão", MessageBoxButtons.OK, MessageBoxIcon.Information)
						
						vResp = MessageBox.Show("Esta operação não possui retorno!" & vbCrLf & vbCrLf & "Tem certeza de que deseja desativar este registro?", "Confirmação de Exclusão", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)	
						
						If (vResp = 6) Then        ' sim = 6    cancelar = 2
							' Only the ID is set on the entity handed to Update_1.
							If Not lUpdate_1(objSetoresGru) Then
								MessageBox.Show("Setores de Grupos não pode ser alterado!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
								Exit Sub
							Else
								MessageBox.Show("Setores de Grupos alterado com sucesso!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
								' Reloading the record refreshes the status label after the
								' change.
								SetaCodigo("setores_gru", txtId.Text)
							End If
						ElseIf (vResp = 2) Then
							Exit Sub
						End If
					Else
						MessageBox.Show("Setores de Grupos excluído com sucesso!", "Confirmação de Exclusão", MessageBoxButtons.OK, MessageBoxIcon.Information)
						' Calls the load handler again to blank the fields once the record is
						' gone.
						frmCadSetoresGrupos_Load(Me, New System.EventArgs())
					End If
				ElseIf (vResp = System.Windows.Forms.DialogResult.Cancel) Then
					Exit Sub
				End If
			End If
			
		Catch ex As Exception
			MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	
	Private Sub cmdSalvar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSalvar.Click
		Dim objSetoresGru As New entidadeSetoresGru
		Dim repSetoresGru As New repositorioSetoresGru
		Dim objLista As Object
		
		Try 
			
			' Insert runs only when vNew is True and the ID box still shows "0"; after the insert
			' the new ID is shown and SetaCodigo clears vNew, so the next save goes through
			' lUpdate.
			If vNew Then
				If txtId.Text = "0" Then
					If lInsert() Then
						MessageBox.Show("Setores de Grupos criada com sucesso!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
						
						' The ID is read back from SelectMax called with an empty entity; if
						' several items come back, the last one's ID stays in the box.
						objLista = repSetoresGru.SelectMax(objSetoresGru)
						For Each item As entidadeSetoresGru In objLista
							txtId.Text = CInt(IIf(IsDBNull(item.ID), 0, item.ID))
						Next
						SetaCodigo("setores_gru", txtId.Text)
						
					Else
						MessageBox.Show("Setores de Grupos não pode ser criada!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
						Exit Sub
					End If
				End If
			Else	
				' With vNew False and ID "0" neither branch runs, so Save is a no-op.
				If Not (txtId.Text = "0") Then
					If lUpdate() Then
						MessageBox.Show("Setores de Grupos atualizada com sucesso!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
						
						SetaCodigo("setores_gru", txtId.Text)
						
					Else
						MessageBox.Show("Setores de Grupos não pode ser atualizada!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
						Exit Sub
					End If
				End If
			End If
		Catch ex As Exception
			MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	
	Private Sub cmdNovo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNovo.Click
		
		Try 
			lNew()
			
		Catch ex As Exception
			MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	
	Private Sub frmCadSetoresGrupos_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
		
		Try 
			' vfrmOld is the caller stored by SetaParametros, which stays disabled until this form
			' closes.
			If Not vfrmOld Is Nothing Then
				vfrmOld.Enabled = True
			End If
			
		Catch ex As Exception
			MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	
	Private Sub frmCadSetoresGrupos_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
		' Esc (27) closes the form and Enter (13) goes to TabEnter; KeyAscii is written back to
		' the event, and a value of 0 marks the key as handled.
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		
		Try 
			If KeyAscii = 27 Then
				cmdFechar_Click(cmdFechar, New System.EventArgs())
			ElseIf KeyAscii = 13 Then
				TabEnter(KeyAscii, eventArgs)
			End If
			
			eventArgs.KeyChar = Chr(KeyAscii)
			If (KeyAscii = 0) Then
				eventArgs.Handled = True
			End If
			
		Catch ex As Exception
			MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	
	Private Sub lNew()
		
		Try 
			' Setting the flag before clearing makes the next Save insert a new row.
			vNew = True
			lClear()
			
		Catch ex As System.Exception
		End Try
	End Sub
	
	Private Sub lClear()
		
		Try 
			' "0" is the value the Save and Delete handlers test for an empty form.
			txtId.Text = "0"
			txtDescricao.Text = String.Empty
			lblSituacao.Text = String.Empty
			
		Catch ex As System.Exception
		End Try
	End Sub
	
	Private Sub lClose()
		
		Try 
			Me.Close()
			
		Catch ex As System.Exception
		End Try
	End Sub
	
	Public Sub SetaParametros(ByRef frmOld As Form)
		
		Try 
			' The caller is disabled here and re-enabled in the FormClosed handler.
			vfrmOld = frmOld
			vfrmOld.Enabled = False
			
		Catch ex As System.Exception
		End Try
	End Sub
	
	Public Sub SetaCodigo(ByVal astrTabela As String, ByVal alngId_A As Integer, Optional ByVal alngId_B As Integer = 0, Optional ByVal alngId_C As Integer = 0, Optional ByVal alngId_D As Integer = 0)
		Dim objSetoresGru As New entidadeSetoresGru
		Dim repSetoresGru As New repositorioSetoresGru
		Dim objLista As Object
		
		Try 
			
			' The name is compared in upper case; any other table name leaves the form unchanged.
			If (astrTabela.ToUpper = "SETORES_GRU") Then
				
				objSetoresGru.ID = alngId_A
				objLista = repSetoresGru.Select(objSetoresGru)
				
				' An empty result shows a message and keeps whatever the fields held before.
				If (objLista.Count > 0) Then
					For Each item As entidadeSetoresGru In objLista
						' The ID is shown without group separators, so 1234 stays "1234" and the
						' conversions in Salvar and Excluir read it back.
						txtId.Text = Format(Convert.ToInt64(IIf(IsDBNull(item.ID), 0, item.ID)), "0")
						txtDescricao.Text = Trim(IIf(IsDBNull(item.DESCRICAO), "", item.DESCRICAO))
						' A null situation shows as "Ativo" and a null user ID is looked up as 0.
						lblSituacao.Text = "Situação: " & Trim(IIf(IsDBNull(item.SITUACAO), "Ativo", item.SITUACAO)) & "  -  último acesso: " & BuscaNomeUsuario(IIf(IsDBNull(item.IDUSUARIOS), 0, item.IDUSUARIOS))
						' Once a record is loaded, Save updates instead of inserting.
						vNew = False
						txtDescricao.Focus()
					Next
				Else
					MessageBox.Show("Não foi possível encontrar o registro!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
					Exit Sub
				End If
			End If
			
		Catch ex As System.Exception
		End Try
	End Sub
	
	Private Function lInsert() As Boolean
		Dim objSetoresGru As New entidadeSetoresGru
		Dim repSetoresGru As New repositorioSetoresGru
		
		Try 
			
			' An empty box gives " ", which the outer Trim reduces to an empty string; single
			' quotes are escaped, so "D'AVILA" is stored as "D\'AVILA".
			objSetoresGru.DESCRICAO = Trim(IIf(String.IsNullOrEmpty(txtDescricao.Text), " ", Replace(Trim(txtDescricao.Text), "'", "\'")))
			objSetoresGru.SITUACAO = "Ativo"
			' An empty user ID becomes 0; a non-numeric one makes Convert throw, and the function
			' returns False.
			objSetoresGru.IDUSUARIOS = Convert.ToInt32(Trim(IIf(String.IsNullOrEmpty(vUsuario.ID), "0", vUsuario.ID)))
			
			repSetoresGru.Insert(objSetoresGru)
			' True only means Insert returned without throwing.
			lInsert = True
			
		Catch ex As System.Exception
			lInsert = False
		End Try
	End Function
	
	Private Function lUpdate() As Boolean
		Dim objSetoresGru As New entidadeSetoresGru
		Dim repsetoresGru As New repositorioSetoresGru
		
		Try 
			
			' An empty ID box is converted as 0.
			objSetoresGru.ID = Convert.ToInt32(Trim(IIf(String.IsNullOrEmpty(txtId.Text), "0", txtId.Text)))
			objSetoresGru.DESCRICAO = Trim(IIf(String.IsNullOrEmpty(txtDescricao.Text), " ", Replace(Trim(txtDescricao.Text), "'", "\'")))
			' Every update sends "Ativo" as the situation, whatever the record held before.
			objSetoresGru.SITUACAO = "Ativo"
			objSetoresGru.IDUSUARIOS = Convert.ToInt32(Trim(IIf(String.IsNullOrEmpty(vUsuario.ID), "0", vUsuario.ID)))

			repsetoresGru.Update(objSetoresGru)
			lUpdate = True
			
		Catch ex As System.Exception
			lUpdate = False
		End Try
	End Function
	
	Private Function lUpdate_1(ByRef objSetoresGru As entidadeSetoresGru) As Boolean
		Dim repsetoresGru As New repositorioSetoresGru
		
		Try 
			
			' When called from the delete handler, the entity carries only the ID.
			repsetoresGru.Update_1(objSetoresGru)
			lUpdate_1 = True
			
		Catch ex As System.Exception
			lUpdate_1 = False
		End Try
	End Function
	
	Private Function lDelete(ByRef objSetoresGru As entidadeSetoresGru) As Boolean
		Dim repsetoresGru As New repositorioSetoresGru
		
		Try 
			
			' Any exception from Delete is reported as False rather than passed on.
			repsetoresGru.Delete(objSetoresGru)
			lDelete = True
			
		Catch ex As System.Exception
			lDelete = False
		End Try
	End Function
End Class
