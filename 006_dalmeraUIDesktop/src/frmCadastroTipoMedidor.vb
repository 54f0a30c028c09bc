' Edits one tipo_medidor record at a time: SetaCodigo loads a record by ID into txtId,
' txtDescricao and lblSituacao, and the buttons write it back through repositorioTipoMedidor as an
' insert, update, delete or Update_1 call. vNew and the text of txtId together choose the save
' path, and SetaCodigo is where the controls are filled from the repository and vNew is cleared,
' so successful inserts and updates re-read the record through it. A caller form passed to
' SetaParametros stays disabled until this form closes. Event handlers show a generic error box,
' while the helper routines swallow errors or return False.
Option Strict Off
Option Explicit On
Friend Class frmCadastroTipoMedidor
	
	''' <summary>
	''' Holds the MessageBox result, compared against MsgBoxResult values; it is reused for both the
	''' delete prompt and the deactivate prompt.
	''' </summary>
	Dim vResp As Short
	''' <summary>
	''' Set to True only by lNew and to False only by SetaCodigo; it starts False, and the Load
	''' handler does not change it.
	''' </summary>
	Dim vNew As Boolean
	
	''' <summary>
	''' Also called directly by cmdExcluir after a delete, to blank the controls without touching
	''' vNew.
	''' </summary>
	Private Sub frmCadTipoMedidor_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Try
			'
			Call lClear()
			'
		Catch ex As Exception
			'
			MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
			'
		End Try
	End Sub
	
	Private Sub txtDescricao_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDescricao.Enter
		Try
			'
			With txtDescricao
				' Selecting the whole text on entry means typing replaces the old description
				' instead of appending to it.
				.SelectionStart = 0
				.SelectionLength = Len(.Text)
			End With
			'
		Catch ex As Exception
			'
			MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
			'
		End Try
	End Sub
	
	Private Sub txtDescricao_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDescricao.Leave
		Try
			'
			With txtDescricao
				' Uppercases the description when focus leaves the box, so "agua" becomes "AGUA".
				.Text = UCase(.Text)
			End With
			'
		Catch ex As Exception
			'
			MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
			'
		End Try
	End Sub
	
	''' <summary>
	''' The locator receives this form as its third argument and is shown non-modally, so this
	''' handler returns at once and loads nothing itself.
	''' </summary>
	Private Sub cmdLocalizar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdLocalizar.Click
		Try
			'
			Call My.Forms.frmLocalizadorGeral.SetParametros("tipo_medidor", "Tipo de Medidor", Me, "")
			'
			My.Forms.frmLocalizadorGeral.Show()
			'
		Catch ex As Exception
			'
			MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
			'
		End Try
	End Sub
	
	Private Sub cmdFechar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFechar.Click
		Try
			'
			Call lClose()
			'
		Catch ex As Exception
			'
			MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
			'
		End Try
	End Sub
	
	''' <summary>
	''' An ID of "0" means no record is loaded, so nothing is deleted. If the delete raises an
	''' error, the user is offered Update_1 on the same object, which carries only the ID.
	''' </summary>
	Private Sub cmdExcluir_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdExcluir.Click
		'
		Dim objTipoMedidor As New dalmera.ENTIDADE.entidadeTipoMedidor
		'
		Try
			'
			If Trim(txtId.Text) = "0" Then Exit Sub
			'
			vResp = MessageBox.Show("Esta operação não possui retorno!" & vbCrLf & vbCrLf & "Tem certeza de que deseja excluir este registro?", "Confirmação de Exclusão", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
			' Answering No does nothing, the same as Cancel.
			If vResp = MsgBoxResult.Yes Then
				'
				objTipoMedidor.ID = Convert.ToInt32(txtId.Text)
				'
				If Not lDelete(objTipoMedidor) Then
					'
					Call MessageBox.Show("Tipo de Medidor não pode ser excluído!", "Confirmação de Exclusão", MessageBoxButtons.OK, MessageBoxIcon.Information)
					'
					vResp = MessageBox.Show("Esta operação não possui retorno!" & vbCrLf & vbCrLf & "Tem certeza de que deseja desativar este registro?", "Confirmação de Exclusão", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
					' A successful Update_1 reloads the record so lblSituacao shows the changed
					' situation.
					If vResp = MsgBoxResult.Yes Then
						'
						If Not lUpdate_1(objTipoMedidor) Then
							'
							Call MessageBox.Show("Tipo de Medidor não pode ser alterado!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
							'
							Exit Sub
							'
						Else
							'
							Call MessageBox.Show("Tipo de Medidor alterado com sucesso!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
							'
							SetaCodigo("tipo_medidor", txtId.Text)
							'
						End If
						'
					ElseIf vResp = MsgBoxResult.Cancel Then 
						'
						Exit Sub
						'
					End If
					'
				Else
					'
					Call MessageBox.Show("Tipo de Medidor excluído com sucesso!", "Confirmação de Exclusão", MessageBoxButtons.OK, MessageBoxIcon.Information)
					'
					Call frmCadTipoMedidor_Load(Me, New System.EventArgs())
					'
				End If
				'
			ElseIf vResp = MsgBoxResult.Cancel Then 
				'
				Exit Sub
				'
			End If
			'
		Catch ex As Exception
			'
			MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
			'
		End Try
	End Sub
	
	''' <summary>
	''' Only two combinations act: vNew True with ID "0" inserts, and vNew False with an ID other
	''' than "0" updates. Any other pairing, such as a freshly loaded form with vNew False and ID
	''' "0", does nothing.
	''' </summary>
	Private Sub cmdSalvar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSalvar.Click
		'
		Dim objTipoMedidor As New dalmera.ENTIDADE.entidadeTipoMedidor
		Dim repositorioTipoMedidor As New dalmera.BLL.Repositorio.repositorioTipoMedidor
		'
		Dim vResult As Object
		'
		Try
			'
			If vNew = True Then
				'
				If txtId.Text = "0" Then
					'
					If lInsert() Then
						'
						Call MessageBox.Show("Tipo de Medidor criada com sucesso!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
						'
						vResult = repositorioTipoMedidor.SelectMax(objTipoMedidor)
						'
						For Each itemTipoMedidor As dalmera.ENTIDADE.entidadeTipoMedidor In vResult
							' Each row returned by SelectMax overwrites txtId, so the last row
							' wins, and a DBNull ID becomes 0; SetaCodigo then loads whatever ID
							' ended up here.
							txtId.Text = CInt(IIf(IsDBNull(itemTipoMedidor.ID), 0, itemTipoMedidor.ID))
						Next
						'
						SetaCodigo("tipo_medidor", txtId.Text)
						'
					Else
						'
						Call MessageBox.Show("Tipo de Medidor não pode ser criada!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
						'
						Exit Sub
						'
					End If
					'
				End If
				'
			Else
				'
				If txtId.Text <> "0" Then
					'
					If lUpdate() Then
						'
						Call MessageBox.Show("Tipo de Medidor atualizada com sucesso!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
						'
						SetaCodigo("tipo_medidor", txtId.Text)
						'
					Else
						'
						Call MessageBox.Show("Tipo de Medidor não pode ser atualizada!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
						'
						Exit Sub
						'
					End If
					'
				End If
				'
			End If
			'
		Catch ex As Exception
			'
			MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
			'
		End Try
	End Sub
	
	''' <summary>
	''' Starts a new record: sets vNew and clears the controls, so the next save inserts.
	''' </summary>
	Private Sub cmdNovo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNovo.Click
		Try
			'
			Call lNew()
			'
		Catch ex As Exception
			'
			MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
			'
		End Try
	End Sub
	
	''' <summary>
	''' Re-enables the form that SetaParametros disabled; without this the caller would stay locked
	''' after this form closes.
	''' </summary>
	Private Sub frmCadTipoMedidor_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
		Try
			'
			If vfrmOld Is Nothing = False Then
				'
				vfrmOld.Enabled = True
				'
			End If
			'
		Catch ex As Exception
			'
			MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
			'
		End Try
	End Sub
	
	''' <summary>
	''' Escape closes the form through the Fechar handler. Enter is passed to TabEnter.
	''' </summary>
	Private Sub frmCadTipoMedidor_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        ' Asc gives the character code, which matches Keys.Escape (27) and Keys.Enter (13) for
        ' those keys.
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Try
            '
            If KeyAscii = System.Windows.Forms.Keys.Escape Then
                '
                Call cmdFechar_Click(cmdFechar, New System.EventArgs())
                '
            ElseIf KeyAscii = System.Windows.Forms.Keys.Enter Then
                '
                Call TabEnter(KeyAscii, eventArgs)
                '
            End If
            '
            eventArgs.KeyChar = Chr(KeyAscii)
            ' If KeyAscii has become 0, the keystroke is marked handled so it goes no further.
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If
            '
        Catch ex As Exception
            '
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            '
        End Try
    End Sub
	
	''' <summary>
	''' Errors are swallowed, so a failure leaves vNew True even if the controls were not cleared.
	''' </summary>
	Private Sub lNew()
		'
		Try
			'
			vNew = True
			'
			Call lClear()
			'
		Catch ex As Exception
			'
		End Try
	End Sub
	
	''' <summary>
	''' "0" in txtId is the no-record marker that cmdExcluir and cmdSalvar test.
	''' </summary>
	Private Sub lClear()
		'
		Try
			'
			txtId.Text = "0"
			txtDescricao.Text = String.Empty
			lblSituacao.Text = String.Empty
			'
		Catch ex As Exception
			'
		End Try
	End Sub
	
	Private Sub lClose()
		'
		Try
			'
			Me.Close()
			'
		Catch ex As Exception
			'
		End Try
	End Sub
	
	''' <summary>
	''' Must be paired with closing this form: the caller is disabled here and re-enabled only in
	''' the FormClosed handler.
	''' </summary>
	Public Sub SetaParametros(ByRef frmOld As System.Windows.Forms.Form)
		Try
			'
			vfrmOld = frmOld
			vfrmOld.Enabled = False
			'
		Catch ex As Exception
			'
		End Try
	End Sub
	
	''' <summary>
	''' Acts only when the table name is "tipo_medidor", in any letter case; the B, C and D IDs are
	''' ignored. An unknown ID shows a not-found message, and any exception is swallowed silently.
	''' </summary>
	Public Sub SetaCodigo(ByVal astrTabela As String, ByVal alngId_A As Integer, Optional ByVal alngId_B As Integer = 0, Optional ByVal alngId_C As Integer = 0, Optional ByVal alngId_D As Integer = 0)
		'
		Dim vResult As Object
		'
		Dim objTipoMedidor As New dalmera.ENTIDADE.entidadeTipoMedidor
		Dim repositorioTipoMedidor As New dalmera.BLL.Repositorio.repositorioTipoMedidor
		'
		Try
			'
			If astrTabela.ToUpper = "TIPO_MEDIDOR" Then
				'
				objTipoMedidor.ID = alngId_A
				'
				vResult = repositorioTipoMedidor.Select(objTipoMedidor)
				'
				If vResult.Count > 0 Then
					'
					For Each itemTipoMedidor As dalmera.ENTIDADE.entidadeTipoMedidor In vResult
						' The ID is shown without group separators, so 1234 stays "1234" and the
						' conversions in Salvar and Excluir read it back.
						txtId.Text = Format(Convert.ToInt64(IIf(IsDBNull(itemTipoMedidor.ID), 0, itemTipoMedidor.ID)), "0")
						' DBNull values fall back to an empty description, the situation "Ativo"
						' and user ID 0 for BuscaNomeUsuario.
						txtDescricao.Text = Trim(IIf(IsDBNull(itemTipoMedidor.DESCRICAO), "", itemTipoMedidor.DESCRICAO))
						lblSituacao.Text = "Situação: " & Trim(IIf(IsDBNull(itemTipoMedidor.SITUACAO), "Ativo", itemTipoMedidor.SITUACAO)) & "  -  último acesso: " & BuscaNomeUsuario(IIf(IsDBNull(itemTipoMedidor.IDUSUARIOS), 0, itemTipoMedidor.IDUSUARIOS))
						' Loading a record switches the form to update mode, so the next save
						' updates this ID.
						vNew = False
						txtDescricao.Focus()
					Next
					'
				Else
					'
					Call MessageBox.Show("Não foi possível encontrar o registro!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
					'
				End If
				'
			End If
			'
		Catch ex As Exception
			'
		End Try
	End Sub
	
	''' <summary>
	''' A new record always gets situation "Ativo". Single quotes in the description are escaped
	''' with a backslash, so O'BRIEN is sent as O\'BRIEN. An empty description becomes " ", which
	''' the outer Trim reduces to "".
	''' </summary>
	Private Function lInsert() As Boolean
		'
		Dim objTipoMedidor As New dalmera.ENTIDADE.entidadeTipoMedidor
		Dim repositorioTipoMedidor As New dalmera.BLL.Repositorio.repositorioTipoMedidor
		'
		Try
			'
			With objTipoMedidor
				'
				.DESCRICAO = Trim(IIf(String.IsNullOrEmpty(txtDescricao.Text), " ", Replace(Trim(txtDescricao.Text), "'", "\'")))
				.SITUACAO = "Ativo"
				' An empty user ID becomes 0. A non-numeric one makes Convert.ToInt32 throw, which
				' returns False and reports that the record cannot be created.
				.IDUSUARIOS = Convert.ToInt32(Trim(IIf(String.IsNullOrEmpty(vUsuario.ID), "0", vUsuario.ID)))
				'
			End With
			'
			repositorioTipoMedidor.Insert(objTipoMedidor)
			'
			lInsert = True
			'
		Catch ex As Exception
			'
			lInsert = False
			'
		End Try
	End Function
	
	''' <summary>
	''' Builds the record the same way as lInsert, and also sets the situation back to "Ativo". The
	''' ID comes from txtId.
	''' </summary>
	Private Function lUpdate() As Boolean
		'
		Dim objTipoMedidor As New dalmera.ENTIDADE.entidadeTipoMedidor
		Dim repositorioTipoMedidor As New dalmera.BLL.Repositorio.repositorioTipoMedidor
		'
		Try
			'
			With objTipoMedidor
				'
				.ID = Convert.ToInt32(Trim(IIf(String.IsNullOrEmpty(txtId.Text), "0", txtId.Text)))
				' Uses the same quote escaping and empty-text rule as lInsert.
				.DESCRICAO = Trim(IIf(String.IsNullOrEmpty(txtDescricao.Text), " ", Replace(Trim(txtDescricao.Text), "'", "\'")))
				.SITUACAO = "Ativo"
				.IDUSUARIOS = Convert.ToInt32(Trim(IIf(String.IsNullOrEmpty(vUsuario.ID), "0", vUsuario.ID)))
				'
			End With
			'
			Call repositorioTipoMedidor.Update(objTipoMedidor)
			'
			lUpdate = True
			'
		Catch ex As Exception
			'
			lUpdate = False
			'
		End Try
	End Function
	
	''' <summary>
	''' Passes the caller's object unchanged to Update_1. Any exception becomes False, which
	''' cmdExcluir reports as the record not being changeable.
	''' </summary>
	Private Function lUpdate_1(ByRef objTipoMedidor As dalmera.ENTIDADE.entidadeTipoMedidor) As Boolean
		'
		Dim repositorio As New dalmera.BLL.Repositorio.repositorioTipoMedidor
		'
		Try
			'
			Call repositorio.Update_1(objTipoMedidor)
			'
			lUpdate_1 = True
			'
		Catch ex As Exception
			'
			lUpdate_1 = False
			'
		End Try
	End Function
	
	''' <summary>
	''' Any exception from the repository becomes False, and cmdExcluir treats that as the cue to
	''' offer deactivation instead.
	''' </summary>
	Private Function lDelete(ByRef objTipoMedidor As dalmera.ENTIDADE.entidadeTipoMedidor) As Boolean
		'
		Dim repositorio As New dalmera.BLL.Repositorio.repositorioTipoMedidor
		'
		Try
			'
			Call repositorio.Delete(objTipoMedidor)
			'
			lDelete = True
			'
		Catch ex As Exception
			'
			lDelete = False
			'
		End Try
	End Function
End Class
