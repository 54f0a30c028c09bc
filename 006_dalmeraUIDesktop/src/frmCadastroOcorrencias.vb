''' <summary>
''' A Windows Forms screen for keeping occurrence records: it lists them, creates, edits and deletes
''' them through the occurrence repository, and mirrors creates and edits into the code repository.
''' Load fills the list, seeding a default "00" row when the list is empty. A double-click copies a
''' row into the text boxes and into vCodOld. Novo proposes the next free code and sets vNew, so
''' Salvar inserts instead of updating. After each successful save or delete, the fields are cleared
''' and the load handler runs again to rebuild the list and reset the buttons.
''' </summary>
Friend Class frmCadastroOcorrencias
	
	''' <summary>
	''' Scratch reference that AddListItem fills through ByRef with each new list row while the grid
	''' loads.
	''' </summary>
	Dim mItem As ListViewItem
	
	''' <summary>
	''' Code last asked for by lEdit or PreencherValoresList; only written here.
	''' </summary>
	Dim vCodigo As String
	''' <summary>
	''' Holds the Yes/No/Cancel answer from the delete confirmation as its numeric DialogResult
	''' value.
	''' </summary>
	Dim vResp As Short
	''' <summary>
	''' Chooses the Salvar path: True inserts a new occurrence, False updates the one in vCodOld.
	''' </summary>
	Dim vNew As Boolean
	''' <summary>
	''' Code of the row last loaded from the list. It is the key that lUpdate, lUpdate_1 and the
	''' delete button use, so it must be set before any of them run.
	''' </summary>
	Dim vCodOld As String
	
	''' <summary>
	''' Also called directly after each successful save or delete to reset the buttons to the browse
	''' state and reload the list.
	''' </summary>
	Private Sub frmCadOcorrencias_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Try
			
			cmdNovo.Enabled = True
			cmdEditar.Enabled = False
			cmdSalvar.Enabled = False
			cmdExcluir.Enabled = False
			lAtualizaList()
			
		Catch excp As Exception
			MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	
	Private Sub lvwOcorrencias_ColumnClick(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.ColumnClickEventArgs) Handles lvwOcorrencias.ColumnClick
		Dim ColumnHeader As System.Windows.Forms.ColumnHeader = lvwOcorrencias.Columns.Item(eventArgs.Column)
		Try
			' Installs a comparer built with the clicked column's index, then re-sorts. Sorting
			' compares displayed text, including the SIM/NÃO strings.
			lvwOcorrencias.ListViewItemSorter = New ListViewItemComparer(eventArgs.Column)
			lvwOcorrencias.Sort()
			
		Catch excp As Exception
			MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	
	Private Sub lvwOcorrencias_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lvwOcorrencias.DoubleClick
		Try
			' With an empty list, FocusedItem would be Nothing, so nothing is loaded and the
			' buttons keep their state.
			If lvwOcorrencias.Items.Count > 0 Then
				cmdNovo.Enabled = True
				cmdEditar.Enabled = True
				cmdSalvar.Enabled = False
				cmdExcluir.Enabled = True
				' Edit and delete are enabled but save is not; cmdEditar must be pressed before
				' changes can be saved.
				vNew = False
				
				' The item's Name is its code, because AddListItem uses the code as the key.
				lEdit(lvwOcorrencias.FocusedItem.Name.Trim)
				If lvwOcorrencias.Items.Count = 1 Then
					MessageBox.Show("A tabela está vazia! ", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
				End If
			End If
			
		Catch excp As Exception
			MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	
	Private Sub txtCodigo_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtCodigo.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		Try
			' Enter is handed to TabEnter. The key code is then written back, and a code of zero
			' suppresses the keystroke.
			If KeyAscii = Windows.Forms.Keys.Enter Then
				TabEnter(KeyAscii, eventArgs)
			End If
			eventArgs.KeyChar = Chr(KeyAscii)
			If KeyAscii = 0 Then
				eventArgs.Handled = True
			End If
			
		Catch excp As Exception
			MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	
	Private Sub txtDescricao_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtDescricao.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		Try
			' Enter in the description saves directly, going through the same validation as the
			' button.
			If KeyAscii = Windows.Forms.Keys.Enter Then
				cmdSalvar_Click(cmdSalvar, New System.EventArgs())
			End If
			eventArgs.KeyChar = Chr(KeyAscii)
			If KeyAscii = 0 Then
				eventArgs.Handled = True
			End If
			
		Catch excp As Exception
			MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	
	Private Sub txtDescricao_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDescricao.TextChanged
		Try
			
			' Display only. The counter reports length against 25 but does not stop longer text.
			labelContChar.Text = CStr(Len(txtDescricao.Text)) & "/25 caracteres."
			
		Catch excp As Exception
			MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	
	Private Sub cmdNovo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNovo.Click
		Try
			lNew()
			
		Catch excp As Exception
			MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	
	Private Sub cmdEditar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdEditar.Click
		Try
			lEdit()
			
		Catch excp As Exception
			MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	
	Private Sub cmdSalvar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSalvar.Click
		Dim objOcorrencia As New ENTIDADE.entidadeOcorrencia
		Dim objRepositorio As New BLL.Repositorio.repositorioOcorrencia
		Try
			' Only a completely empty description is rejected; blanks alone pass here, and
			' lInsert/lUpdate trim them afterwards.
			If txtDescricao.Text = String.Empty Then
				MessageBox.Show("O campo 'Descrição' está em branco!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
				txtDescricao.Focus()
				Exit Sub
			End If
			' New record: the typed code is first counted in the repository, and the insert only
			' goes ahead when that count reads zero.
			If vNew = True Then
				objOcorrencia.COD = txtCodigo.Text
				Dim dt As DataTable = objRepositorio.SelectCount(objOcorrencia)
				' Reads the count from the first cell of the first returned row; an empty table
				' throws and ends in the generic error box.
				If Convert.ToInt32(dt.Rows(0).ItemArray(0).ToString()) = 0 Then
					' AndAlso skips the code-table insert when the occurrence insert returns False,
					' and an occurrence row left without its code-table row is deleted again.
					' Either one failing reports failure.
					Dim vOk As Boolean = lInsert()
					If vOk AndAlso lInsert_1() Then
						MessageBox.Show("Ocorrencia criada com sucesso!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
						lClear()
						frmCadOcorrencias_Load(Me, New System.EventArgs())
					Else
						If vOk Then
							objOcorrencia.COD = Trim(txtCodigo.Text)
							lDelete(objOcorrencia)
						End If
						MessageBox.Show("Ocorrencia não pode ser criada!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
						Exit Sub
					End If
				Else
					MessageBox.Show("Já existe uma ocorrência cadastrada com este código!" & vbNewLine & vbNewLine & "Por favor, digite um código diferente.", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
					' Selects the whole code so the user can type a replacement over it.
					txtCodigo.Focus()
					txtCodigo.SelectionStart = 0
					txtCodigo.SelectionLength = Len(txtCodigo.Text)
				End If
			Else
				' And, unlike AndAlso, runs both updates even when the first fails. Success needs
				' both to return True, and a failure in one does not undo the other.
				If lUpdate() And lUpdate_1() Then
					MessageBox.Show("Ocorrencia atualizada com sucesso!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
					' Re-enables the code box that lEdit disabled for editing.
					txtCodigo.Enabled = True
					lClear()
					frmCadOcorrencias_Load(Me, New System.EventArgs())
				Else
					MessageBox.Show("Ocorrencia não pode ser atualizada!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
					Exit Sub
				End If
			End If
			
		Catch excp As Exception
			MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	
	Private Sub cmdExcluir_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdExcluir.Click
		Dim objOcorrencia As New ENTIDADE.entidadeOcorrencia
		Try
			' The default "00" row is never deleted, so the list cannot be left empty by this
			' button.
			If vCodOld = "00" Then
				MessageBox.Show("Ocorrencia não pode ser excluída!", "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Warning)
				frmCadOcorrencias_Load(Me, New System.EventArgs())
			Else
				vResp = MessageBox.Show("Esta operação não possui retorno." & vbNewLine & vbNewLine & "Tem certeza de que deseja excluir a ocorrência de código: " & vCodOld & "?", "Confirmação de Exclusão", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
				' 6 is DialogResult.Yes and 2 is Cancel. No (7) matches neither branch and leaves
				' everything unchanged.
				If vResp = 6 Then
					objOcorrencia.COD = vCodOld
					' Only the occurrence repository is called; the code-table row written at
					' creation is not touched here.
					If lDelete(objOcorrencia) = False Then
						MessageBox.Show("Ocorrencia não pode ser excluída!", "Confirmação de Exclusão", MessageBoxButtons.OK, MessageBoxIcon.Information)
						Exit Sub
					Else
						MessageBox.Show("Ocorrencia excluída com sucesso!", "Confirmação de Exclusão", MessageBoxButtons.OK, MessageBoxIcon.Information)
						lClear()
						frmCadOcorrencias_Load(Me, New System.EventArgs())
					End If
				ElseIf vResp = 2 Then 
					Exit Sub
				End If
				
			End If
			
		Catch excp As Exception
			MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	
	Private Sub cmdSair_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSair.Click
		Try
			lClose()
		Catch excp As Exception
			MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	
	''' <summary>
	''' Rebuilds the list and selects its first row. The first row's code is not copied into the
	''' text boxes; only a double-click does that.
	''' </summary>
	Private Sub lAtualizaList()
		Dim objOcorrencia As New ENTIDADE.entidadeOcorrencia
		Try
			CarregarGrid(objOcorrencia)
			' Count is converted to Boolean, so any nonzero count selects and scrolls to the first
			' row.
			If lvwOcorrencias.Items.Count Then
				lvwOcorrencias.Focus()
				lvwOcorrencias.Items.Item(0).Selected = True
				lvwOcorrencias.FocusedItem = lvwOcorrencias.Items(0)
				lvwOcorrencias.Items(0).EnsureVisible()
			Else
				objOcorrencia.COD = "00"
				objOcorrencia.DESCRICAO = "NENHUMA"
				objOcorrencia.MEDIA = 0
				' The default "00"/"NENHUMA" row goes through the entity overload, which calls
				' only the occurrence repository. The reload that follows a successful insert
				' lists it and ends the recursion.
				If lInsert_1(objOcorrencia) Then
					lAtualizaList()
				End If
			End If
			
		Catch excp As Exception
		End Try
	End Sub
	
	''' <summary>
	''' Column order matters: SubItems(1) is read as the description and SubItems(2) as the SIM/NÃO
	''' flag.
	''' </summary>
	Public Sub PrepararListView()
		Try
			lvwOcorrencias.Items.Clear()
			lvwOcorrencias.Columns.Clear()
			
			lvwOcorrencias.Columns.Add(String.Empty, "Código", 50)
			lvwOcorrencias.Columns.Add(String.Empty, "Descrição", 100)
			lvwOcorrencias.Columns.Add(String.Empty, "Média", 100)
			
		Catch excp As Exception
		End Try
	End Sub
	
	''' <summary>
	''' Because the parameter is ByRef and is also the loop variable, the caller's variable ends up
	''' referring to the last listed entity. When nothing is returned, it is left as passed in.
	''' </summary>
	Public Sub CarregarGrid(ByRef objOcorrencia As ENTIDADE.entidadeOcorrencia)
		Try
			Dim objRepositorio As New BLL.Repositorio.repositorioOcorrencia
			Call PrepararListView()
			For Each objOcorrencia In objRepositorio.Select(objOcorrencia)
				Call AddListItem(mItem, objOcorrencia)
			Next
		Catch excp As Exception
		End Try
	End Sub
	
	Private Sub AddListItem(ByRef xItem As ListViewItem, ByRef objOcorrencia As ENTIDADE.entidadeOcorrencia)
		Try
			' Code is both key and text; the key lets PreencherValoresList and lEdit find the row
			' by Name.
			xItem = lvwOcorrencias.Items.Add(objOcorrencia.COD.ToString, objOcorrencia.COD.ToString, String.Empty)
			' An empty description becomes a single space so the row always has a second column.
			If String.IsNullOrEmpty(Convert.ToString(objOcorrencia.DESCRICAO)) Then
				xItem.SubItems.Add(Space(1))
			Else
				xItem.SubItems.Add(objOcorrencia.DESCRICAO)
			End If
			
			' MEDIA 0 shows as NÃO and 1 as SIM. Any other non-empty value adds no third column,
			' and reading SubItems(2) for that row later throws.
			If String.IsNullOrEmpty(Convert.ToString(objOcorrencia.MEDIA)) Then
				xItem.SubItems.Add(Space(1))
			Else
				If Convert.ToString(objOcorrencia.MEDIA) = "0" Then
					xItem.SubItems.Add("NÃO")
				ElseIf Convert.ToString(objOcorrencia.MEDIA) = "1" Then 
					xItem.SubItems.Add("SIM")
				End If
			End If
		Catch excp As Exception
			
		End Try
	End Sub
	
	''' <summary>
	''' Scans every item, not just the first, for one whose key equals the code. For a match it
	''' fills the form and vCodOld, turning empty cells into a single space.
	''' </summary>
	Private Sub PreencherValoresList(ByRef Items As String)
		Dim aItem As ListViewItem
		vCodigo = Items
		Try
			For	Each	aItem In 	lvwOcorrencias.Items
				If aItem.Name = vCodigo Then 
					txtCodigo.Text = IIf(String.IsNullOrEmpty(aItem.Text), " ", aItem.Text)
					txtDescricao.Text = IIf(String.IsNullOrEmpty(aItem.SubItems(1).Text), " ", aItem.SubItems(1).Text)
					' chkMedia is only changed for SIM or NÃO; a blank third column leaves its
					' previous state.
					If IIf(String.IsNullOrEmpty(aItem.SubItems(2).Text), " ", aItem.SubItems(2).Text) = "NÃO" Then
						chkMedia.Checked = False
					ElseIf IIf(String.IsNullOrEmpty(aItem.SubItems(2).Text), " ", aItem.SubItems(2).Text) = "SIM" Then 
						chkMedia.Checked = True
					End If
					vCodOld = IIf(String.IsNullOrEmpty(aItem.Text), " ", aItem.Text)
				End If
			Next 
			aItem = Nothing
			
		Catch excp As Exception
		End Try
	End Sub
	
    ''' <summary>
    ''' Loads a row by code. The parameterless overload below is the one that switches the form into
    ''' edit mode.
    ''' </summary>
    Private Sub lEdit(ByRef Item As String)
        vCodigo = Item
        Try
            PreencherValoresList(vCodigo)
        Catch excp As Exception
        End Try
    End Sub
	
	''' <summary>
	''' Order matters: lClear empties the fields before codigolivre writes the proposed code, so the
	''' code survives. The counter is computed before clearing, from the old description.
	''' </summary>
	Private Sub lNew()
		Try
			vNew = True
			cmdNovo.Enabled = False
			cmdEditar.Enabled = False
			cmdSalvar.Enabled = True
			cmdExcluir.Enabled = False
			labelContChar.Text = CStr(Len(txtDescricao.Text)) & "/25 caracteres."
			lClear()
			codigolivre()
			txtCodigo.Enabled = True
			txtDescricao.Focus()
			
		Catch excp As Exception
		End Try
	End Sub
	
	Private Sub lClear()
		Try
			txtCodigo.Text = String.Empty
			txtDescricao.Text = String.Empty
			chkMedia.Checked = False
		Catch excp As Exception
		End Try
	End Sub
	
	Private Sub lClose()
		Try
			Me.Close()
		Catch excp As Exception
		End Try
	End Sub
	
	''' <summary>
	''' Proposes the next code from the repository maximum. DBNull gives 1; for example, a maximum
	''' of "07" becomes 8 and shows as "08", and 12 becomes "13". The "00" format only pads to two
	''' digits, so 100 stays "100". Non-numeric codes throw, and the box is left unchanged.
	''' </summary>
	Private Sub codigolivre()
		Dim objOcorrencia As New ENTIDADE.entidadeOcorrencia
		Dim objCod As Object
		Dim objRepositorio As New BLL.Repositorio.repositorioOcorrencia
		Try
			objCod = objRepositorio.SelectMax(objOcorrencia)
			For	Each	row As ENTIDADE.entidadeOcorrencia 	In 	objCod
				If IsDBNull(row.COD) Then
					row.COD = "1"
				Else
					row.COD = Convert.ToString(Convert.ToInt32(row.COD) + 1)
				End If
				txtCodigo.Text = Format(Convert.ToInt32(row.COD), "00")
			Next 'row
			
		Catch excp As Exception
		End Try
	End Sub

    ''' <summary>
    ''' Overload used only for the default row: it writes the given entity to the occurrence
    ''' repository and reports success by whether Insert threw.
    ''' </summary>
    Private Function lInsert_1(ByRef objOcorrencia As ENTIDADE.entidadeOcorrencia) As Boolean
        Dim objRepositorio As New BLL.Repositorio.repositorioOcorrencia
        Try
            objRepositorio.Insert(objOcorrencia)
            lInsert_1 = True
        Catch excp As Exception
            lInsert_1 = False
        End Try
    End Function
	
	''' <summary>
	''' Edit mode is refused until a row has put a code in the box. The buttons are switched even
	''' when it is refused, which leaves only Salvar enabled.
	''' </summary>
	Private Sub lEdit()
		Try
			
			cmdNovo.Enabled = False
			cmdEditar.Enabled = False
			cmdSalvar.Enabled = True
			cmdExcluir.Enabled = False
			
			If txtCodigo.Text = String.Empty Then
				MessageBox.Show("Por favor, selecione uma ocorrência na lista! ", "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Warning)
			Else
				vNew = False
				labelContChar.Text = CStr(Len(txtDescricao.Text)) & "/25 caracteres."
				' The code cannot change during an edit, so COD normally equals the COD_OLD sent
				' by lUpdate.
				txtCodigo.Enabled = False
				txtDescricao.Focus()
				txtDescricao.SelectionStart = 0
				txtDescricao.SelectionLength = Len(txtDescricao.Text)
			End If
			
		Catch excp As Exception
		End Try
	End Sub
	
	Private Function lInsert() As Boolean
		Dim objOcorrencia As New ENTIDADE.entidadeOcorrencia
		Dim objRepositorio As New BLL.Repositorio.repositorioOcorrencia
		Try
			' Blank code falls back to "00" and blank description to a space before trimming. The
			' same fallbacks are repeated in lInsert_1, lUpdate and lUpdate_1 so both tables
			' receive identical values.
			objOcorrencia.COD = Trim(IIf(String.IsNullOrEmpty(txtCodigo.Text), "00", txtCodigo.Text))
			objOcorrencia.DESCRICAO = Trim(IIf(String.IsNullOrEmpty(txtDescricao.Text), " ", txtDescricao.Text))
			' The check box maps to 0 or 1, the same values AddListItem turns back into NÃO/SIM.
			If chkMedia.Checked = False Then
				objOcorrencia.MEDIA = 0
			Else
				objOcorrencia.MEDIA = 1
			End If
			
			objRepositorio.Insert(objOcorrencia)
			
			lInsert = True
		Catch excp As Exception
			lInsert = False
		End Try
	End Function
	
	''' <summary>
	''' Parameterless overload: it writes the code and description to the code repository as NUM and
	''' DESCRI. MEDIA is not sent.
	''' </summary>
	Private Function lInsert_1() As Boolean
		Dim objOcorrencia As New ENTIDADE.entidadeCodigo
		Dim objRepositorio As New BLL.Repositorio.repositorioCodigo
		Try
			objOcorrencia.NUM = Trim(IIf(String.IsNullOrEmpty(txtCodigo.Text), "00", txtCodigo.Text))
			objOcorrencia.DESCRI = Trim(IIf(String.IsNullOrEmpty(txtDescricao.Text), " ", txtDescricao.Text))
			
			objRepositorio.Insert_1(objOcorrencia)
			
			lInsert_1 = True
		Catch excp As Exception
			lInsert_1 = False
		End Try
	End Function
	
	Private Function lUpdate() As Boolean
		Dim objOcorrencia As New ENTIDADE.entidadeOcorrencia
		Dim objRepositorio As New BLL.Repositorio.repositorioOcorrencia
		Try
			' COD_OLD carries the loaded row's code so the repository can locate the record even
			' if COD differs.
			objOcorrencia.COD_OLD = vCodOld
			objOcorrencia.COD = Trim(IIf(String.IsNullOrEmpty(txtCodigo.Text), "00", txtCodigo.Text))
			objOcorrencia.DESCRICAO = Trim(IIf(String.IsNullOrEmpty(txtDescricao.Text), " ", txtDescricao.Text))
			
			If chkMedia.Checked = False Then
				objOcorrencia.MEDIA = 0
			Else
				objOcorrencia.MEDIA = 1
			End If
			
			objRepositorio.Update(objOcorrencia)
			
			lUpdate = True
		Catch excp As Exception
			lUpdate = False
		End Try
	End Function
	
	Private Function lUpdate_1() As Boolean
		Dim objOcorrencia As New ENTIDADE.entidadeCodigo
		Dim objRepositorio As New BLL.Repositorio.repositorioCodigo
		Try
			' The old code travels in SITUACAO for the code repository's update.
			objOcorrencia.SITUACAO = vCodOld
			objOcorrencia.NUM = Trim(IIf(String.IsNullOrEmpty(txtCodigo.Text), "00", txtCodigo.Text))
			objOcorrencia.DESCRI = Trim(IIf(String.IsNullOrEmpty(txtDescricao.Text), " ", txtDescricao.Text))
			
			objRepositorio.Update_1(objOcorrencia)
			
			lUpdate_1 = True
		Catch excp As Exception
			lUpdate_1 = False
		End Try
	End Function

    ''' <summary>
    ''' Returns False instead of throwing, so callers can show their own message or roll back a
    ''' half-finished insert.
    ''' </summary>
    Private Function lDelete(ByRef objOcorrencia As ENTIDADE.entidadeOcorrencia) As Boolean
        Dim objRepositorio As New BLL.Repositorio.repositorioOcorrencia
        Try
            objRepositorio.Delete(objOcorrencia)
            lDelete = True
        Catch excp As Exception
            lDelete = False
        End Try
    End Function
	
    Private Sub lvwOcorrencias_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lvwOcorrencias.SelectedIndexChanged

    End Sub
End Class
