' Form that edits one current-coil record, a numeric id plus a description, and saves it through
' repositorioBobinaCorrente. The vNew flag decides what Salvar does: while it is True a record
' with id "0" is inserted, otherwise the id on screen is updated. lNew sets vNew, SetaCodigo
' clears it once a record is loaded, and every successful save or deactivation reloads the record
' through SetaCodigo. SetaParametros disables the calling form, which stays disabled until
' FormClosed enables it again.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Imports dalmera.ENTIDADE
Imports dalmera.BLL

Friend Class frmCadastroBobinaCorrente
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Holds the answer from the last confirmation dialog in cmdExcluir_Click, compared against the
	''' Yes and Cancel results.
	''' </summary>
	Private vResp As Short
	''' <summary>
	''' False from the start until lNew runs, so Salvar inserts only after Novo was clicked;
	''' SetaCodigo sets it back to False.
	''' </summary>
	Private vNew As Boolean
	
	
	Private Sub frmCadBobinaCorrente_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Try
            ' Puts the id back to "0" and blanks the fields; it leaves vNew unchanged, which
            ' matters when this runs again after a delete.
            lClear()
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
	
	
	Private Sub txtDescricao_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDescricao.Enter
        Try
            With txtDescricao
                ' Selects the whole text on entry so typing replaces the old description.
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
	
	
	Private Sub txtDescricao_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDescricao.Leave
        Try
            With txtDescricao
                ' Uppercases on leave, so "fio fino" is stored as "FIO FINO" when saved.
                .Text = UCase(.Text)
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
	
	
	'BOTAO LOCALIZAR
	Private Sub cmdLocalizar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdLocalizar.Click
		Try
			' Passes this form to the general locator along with the table name "bobina_corrente";
			' SetaCodigo is public and checks the same table name.
			frmLocalizadorGeral.SetParametros("bobina_corrente", "Bobina de Corrente", Me, "")
			frmLocalizadorGeral.Show()
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
	
	'BOTAO FECHAR
	Private Sub cmdFechar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFechar.Click
		Try
			Call lClose()
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
	
	'Exclui um registro
	Private Sub cmdExcluir_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdExcluir.Click
		Dim objBobinaCorrente As entidadeBobinaCorrente = New entidadeBobinaCorrente
		Try
			With Me
				' An id of "0" means no record is loaded, so nothing is deleted.
				If Trim(.txtId.Text) <> "0" Then
					' Prompt user
					vResp = MessageBox.Show("Esta operação não possui retorno!" & vbNewLine & vbNewLine & "Tem certeza de que deseja excluir este registro?", "Confirmação de Exclusão", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question) ' Store user's response
					If vResp = System.Windows.Forms.DialogResult.Yes Then ' Validate response
						' Only the ID is set; the delete and the deactivation both work from this
						' id alone.
						objBobinaCorrente.ID = CInt(.txtId.Text)
						If Not Me.lDelete(objBobinaCorrente) Then
							' When the delete throws, lDelete returns False and the user is
							' offered the deactivation prompt instead, which calls Update_1 for
							' the same id.
							MessageBox.Show("Bobina de Corrente não pode ser excluído!", "Confirmação de Exclusão", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            ' Prompt user
                            vResp = MessageBox.Show("Esta operação não possui retorno!" & vbNewLine & vbNewLine & "Tem certeza de que deseja desativar este registro?", "Confirmação de Exclusão", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question) ' Store user's response
                            If vResp = System.Windows.Forms.DialogResult.Yes Then ' Validate response
                                If Not Me.lUpdate_1(objBobinaCorrente) Then
                                    MessageBox.Show("Bobina de Corrente não pode ser alterado!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Else
                                    MessageBox.Show("Bobina de Corrente alterado com sucesso!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    ' Reloads the record so the status label shows the state after
                                    ' the change.
                                    Call SetaCodigo("bobina_corrente", CInt(.txtId.Text))
                                End If
                            ElseIf vResp = MsgBoxResult.Cancel Then
                                Exit Sub
                            End If
                        Else
                            MessageBox.Show("Bobina de Corrente excluído com sucesso!", "Confirmação de Exclusão", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            ' Reruns the load handler, which blanks the fields and sets the id to
                            ' "0".
                            Call frmCadBobinaCorrente_Load(Me, New System.EventArgs())
                        End If
                    ElseIf vResp = MsgBoxResult.Cancel Then
                        Exit Sub
                    End If
                End If
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
	
	'Se novo, insere informações no banco, caso não, atualiza tabela
	Private Sub cmdSalvar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSalvar.Click
		Dim objBobinaCorrente As entidadeBobinaCorrente = New entidadeBobinaCorrente
		Dim factoryBobinaCorrente As Repositorio.repositorioBobinaCorrente = New Repositorio.repositorioBobinaCorrente
		Dim oObject As Object
		Try
			' With vNew False and an id of "0" (the state after loading the form), neither branch
			' runs and nothing is saved.
			If vNew Then 'chave primaria é auto-incremento
				If txtId.Text = "0" Then
					If lInsert() Then
						MessageBox.Show("Bobina de Corrente criada com sucesso!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
						' Confirma se inseriu, se setar ultimo id
						oObject = factoryBobinaCorrente.SelectMax(objBobinaCorrente)
						' The insert gives back no id, so the highest id from SelectMax is read;
						' if the loop returns several rows, the last one wins.
						For Each objBobinaCorrente In oObject
							' IIf evaluates both arguments, so the ID is read whether or not it is
							' DBNull; a null becomes 0.
							txtId.Text = CStr(CInt(IIf(IsDBNull(objBobinaCorrente.ID), 0, objBobinaCorrente.ID)))
						Next
						' Loading the new record also sets vNew to False, so the next Salvar
						' updates instead of inserting again.
						Call SetaCodigo("bobina_corrente", CInt(txtId.Text))
                    Else
                        MessageBox.Show("Bobina de Corrente não pode ser criada!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If
                End If
            Else
                ' Update runs only when a record is loaded, that is, when the id is not "0".
                If txtId.Text <> "0" Then
                    If Me.lUpdate() Then
                        MessageBox.Show("Bobina de Corrente atualizada com sucesso!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Call SetaCodigo("bobina_corrente", CInt(txtId.Text))
                    Else
                        MessageBox.Show("Bobina de Corrente não pode ser atualizada!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If
                End If
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
	
	'Botão de limpar tela
	Private Sub cmdNovo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNovo.Click
        Try
            lNew()
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
	
	'Ao fechar o formulário reativa o frmOld
	Private Sub frmCadBobinaCorrente_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        Try
            ' Re-enables the form that SetaParametros disabled, if one was given.
            If vfrmOld IsNot Nothing Then vfrmOld.Enabled = True
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
	
	Private Sub frmCadBobinaCorrente_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        ' Escape (27) closes the form, and Enter (13) is passed to TabEnter together with the
        ' event arguments.
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Try
            If KeyAscii = 27 Then
                Call cmdFechar_Click(cmdFechar, New System.EventArgs())
            ElseIf KeyAscii = 13 Then 
                Call TabEnter(KeyAscii, eventArgs)
            End If
            ' Writes the possibly changed code back, so a change made by TabEnter takes effect.
            eventArgs.KeyChar = Chr(KeyAscii)
            ' A code of 0 marks the key as handled, so it is not processed any further.
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
	
	
	'Cria novo registro
	Private Sub lNew()
		Try
			' Setting vNew before clearing makes the next Salvar insert instead of update.
			vNew = True
			Call lClear()
		Catch ex As Exception
		End Try
	End Sub
	
	'Limpa todos os campos
	Private Sub lClear()
		Try
			' "0" is the sentinel for no record, which Excluir and Salvar both test.
			txtId.Text = "0"
			txtDescricao.Text = String.Empty
			lblSituacao.Text = String.Empty
		Catch ex As Exception
		End Try
	End Sub
	
	'Fecha o Formulário
	Private Sub lClose()
		Try
			Me.Close()
		Catch ex As Exception
		End Try
	End Sub
	
	'Seta os parametros globais para verificação e navegação
	Public Sub SetaParametros(ByRef frmOld As System.Windows.Forms.Form)
		Try
			' Stores the caller in vfrmOld, which FormClosed reads when this form closes.
			vfrmOld = frmOld
			' Disables the caller so it cannot be used while this form is open.
			vfrmOld.Enabled = False
		Catch ex As Exception
		End Try
	End Sub
	
	'Seta as informações na tela
    Public Sub SetaCodigo(ByVal astrTabela As String, ByVal alngId_A As Integer, Optional ByVal alngId_B As Integer = 0, Optional ByVal alngId_C As Integer = 0, Optional ByVal alngId_D As Integer = 0)
        Dim objBobinaCorrente As entidadeBobinaCorrente = New entidadeBobinaCorrente
        Dim factoryBobinaCorrente As Repositorio.repositorioBobinaCorrente = New Repositorio.repositorioBobinaCorrente
        Dim oObject As Object
        Try
            ' The table name is compared in uppercase, so "bobina_corrente" from the locator
            ' matches.
            If astrTabela.ToUpper = "BOBINA_CORRENTE" Then
                objBobinaCorrente.ID = alngId_A
                oObject = factoryBobinaCorrente.Select(objBobinaCorrente)
                ' An empty result shows a message and leaves the current fields and vNew as they
                ' are.
                If oObject.Count > 0 Then
                    For Each objBobinaCorrente In oObject
                        ' The id is shown with thousand separators, so 1234 appears as "1,234"
                        ' (the separator follows the current culture).
                        txtId.Text = Format(Convert.ToInt64(IIf(IsDBNull(objBobinaCorrente.ID), 0, objBobinaCorrente.ID)), "#,##0")
                        txtDescricao.Text = Trim(CStr(IIf(IsDBNull(objBobinaCorrente.DESCRICAO), "", objBobinaCorrente.DESCRICAO)))
                        ' A null SITUACAO is shown as "Ativo", and a null IDUSUARIOS is passed to
                        ' BuscaNomeUsuario as 0 to look up the name for the last access.
                        lblSituacao.Text = "Situação: " & Trim(CStr(IIf(IsDBNull(objBobinaCorrente.SITUACAO), "Ativo", objBobinaCorrente.SITUACAO))) & "  -  último acesso: " & BuscaNomeUsuario(CInt(IIf(IsDBNull(objBobinaCorrente.IDUSUARIOS), 0, objBobinaCorrente.IDUSUARIOS)))
                        ' A loaded record switches Salvar into update mode.
                        vNew = False
                        txtDescricao.Focus()
                    Next
                Else
                    MessageBox.Show("Não foi possível encontrar o registro!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
	
	
	'Define os parametros na tabela para transferencia de dados
	Private Function lInsert() As Boolean
		Dim objBobinaCorrente As entidadeBobinaCorrente = New entidadeBobinaCorrente
		Dim factoryBobinaCorrente As Repositorio.repositorioBobinaCorrente = New Repositorio.repositorioBobinaCorrente
		Try
			' A blank description becomes " " and then "" after Trim; otherwise it is trimmed and
			' each apostrophe is replaced, so "d'ouro" becomes "d\'ouro".
			objBobinaCorrente.DESCRICAO = Trim(CStr(IIf(String.IsNullOrEmpty(txtDescricao.Text), " ", Replace(Trim(txtDescricao.Text), "'", "\'"))))
			objBobinaCorrente.SITUACAO = "Ativo"
			' Stores the current user's ID, or 0 when it converts to an empty string, as the last
			' user to touch the record.
			objBobinaCorrente.IDUSUARIOS = Convert.ToInt32(Trim(CStr(IIf(String.IsNullOrEmpty(CStr(vUsuario.ID)), "0", vUsuario.ID))))
			Call factoryBobinaCorrente.Insert(objBobinaCorrente)
			lInsert = True
		Catch ex As Exception
			lInsert = False
		End Try
	End Function
	
	'Define os parametros na tabela para transferencia de dados
	Private Function lUpdate() As Boolean
		Dim objBobinaCorrente As entidadeBobinaCorrente = New entidadeBobinaCorrente
		Dim factoryBobinaCorrente As Repositorio.repositorioBobinaCorrente = New Repositorio.repositorioBobinaCorrente
        Try
            ' An empty id field falls back to 0 before the conversion.
            objBobinaCorrente.ID = CInt(Trim(CStr(IIf(String.IsNullOrEmpty(txtId.Text), "0", txtId.Text))))
            objBobinaCorrente.DESCRICAO = Trim(CStr(IIf(String.IsNullOrEmpty(txtDescricao.Text), " ", Replace(Trim(txtDescricao.Text), "'", "\'"))))
            objBobinaCorrente.SITUACAO = "Ativo"
            objBobinaCorrente.IDUSUARIOS = Convert.ToInt32(Trim(CStr(IIf(String.IsNullOrEmpty(CStr(vUsuario.ID)), "0", vUsuario.ID))))
            ' Any exception from the repository is caught and returned as False, and
            ' cmdSalvar_Click then shows the failure message.
            factoryBobinaCorrente.Update(objBobinaCorrente)
            lUpdate = True
        Catch ex As Exception
            lUpdate = False
        End Try
    End Function

    Private Function lUpdate_1(ByRef objBobinaCorrente As entidadeBobinaCorrente) As Boolean
        Dim factoryBobinaCorrente As Repositorio.repositorioBobinaCorrente = New Repositorio.repositorioBobinaCorrente
        Try
            ' Used after the user confirms the deactivation prompt; any exception is reported as
            ' False.
            Call factoryBobinaCorrente.Update_1(objBobinaCorrente)
            lUpdate_1 = True
        Catch ex As Exception
            lUpdate_1 = False
        End Try
    End Function

    Private Function lDelete(ByRef objBobinaCorrente As entidadeBobinaCorrente) As Boolean
        Dim factoryBobinaCorrente As Repositorio.repositorioBobinaCorrente = New Repositorio.repositorioBobinaCorrente
        Try
            ' Returns False on any exception, which makes cmdExcluir_Click offer the deactivation
            ' instead.
            Call factoryBobinaCorrente.Delete(objBobinaCorrente)
            lDelete = True
        Catch ex As Exception
            lDelete = False
        End Try
    End Function
End Class
