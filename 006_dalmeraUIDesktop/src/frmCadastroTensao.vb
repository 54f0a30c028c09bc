' Windows Forms screen for listing, creating, editing and deleting voltage records
' (entidadeTensao) through repositorioTensao. The form toggles between a search mode, where the
' list is shown, and an edit mode, where the text boxes are enabled. A double-click on a row or
' the Novo button enters edit mode and sets vNew, which Salvar reads to choose between insert and
' update. After any successful save or delete, the Load handler is called again to return to
' search mode and reload the list from the repository.
Imports dalmera.BLL.Repositorio
Imports dalmera.ENTIDADE

Friend Class frmCadastroTensao
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Scratch holder passed ByRef to AddListItem for each row; after loading it references the
	''' last row added.
	''' </summary>
	Private mItem As System.Windows.Forms.ListViewItem
	Private vCodigo As String
	''' <summary>
	''' Holds the confirmation answer from the delete prompt, stored as the numeric value of the
	''' DialogResult.
	''' </summary>
	Private vResp As Short
	''' <summary>
	''' True after Novo and False after a double-click; Salvar uses it to pick lInsert or lUpdate.
	''' </summary>
	Private vNew As Boolean
    ''' <summary>
    ''' Set to True only in the Load handler when the list is empty. lNew then moves the buttons
    ''' back up.
    ''' </summary>
    Private bRegistros As Boolean

	Private objExecAtualizaBancos As New entidadeAtualizaBancoDados
	Private repositorioExecAtualizaBancos As New repositorioAtualizaBancoDados

	''' <summary>
	''' Also reused after every successful save or delete to reset the screen and refresh the list.
	''' </summary>
	Private Sub frmCadTensao_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Try

			'Ligar e desligar Frames
			LigDesFrame(True)

			Call lAtualizaList()

            ' With no rows to show, Novo and Sair are moved lower on the form.
            If lvwTensoes.Items.Count <= 0 Then
                cmdNovo.Top = 170
                cmdSair.Top = 170
                bRegistros = True
            End If

		Catch ex As Exception
			MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
			Exit Sub
		End Try
	End Sub

	Private Sub lvwTensoes_ColumnClick(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.ColumnClickEventArgs) Handles lvwTensoes.ColumnClick
		Dim ColH As ColumnHeader = Me.lvwTensoes.Columns(eventArgs.Column)
		Try
			' ListViewItemComparer is given the clicked column index. Sort then reorders the rows
			' with it.
			Me.lvwTensoes.ListViewItemSorter = New ListViewItemComparer(eventArgs.Column)
			Me.lvwTensoes.Sort()
		Catch ex As Exception
			MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
			Exit Sub
		End Try
	End Sub

	Private Sub lvwTensoes_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lvwTensoes.DoubleClick
		Dim Item As String
		Try
			If lvwTensoes.Items.Count > 0 Then
				Call LigDesFrame(False)
				vNew = False
				' The item Name is the record ID, because AddListItem uses the ID string as the
				' item key.
				Item = lvwTensoes.FocusedItem.Name.Trim
				Call lEdit(Item)
				txtDescricao.Focus()
			End If

		Catch ex As Exception
			MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
			Exit Sub
		End Try
	End Sub

    Private Sub cmdNovo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNovo.Click
        Try
            Call lNew()
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
    End Sub

    Private Sub cmdSalvar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSalvar.Click
        Try
            ' On failure the form stays in edit mode with the typed values, so the user can
            ' correct them and save again.
            If vNew Then
                If lInsert() Then
                    MessageBox.Show("Tensão criada com sucesso!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Call frmCadTensao_Load(Me, New System.EventArgs())
                Else
                    MessageBox.Show("Tensão não pode ser criada!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            Else
                If lUpdate() Then
                    MessageBox.Show("Tensão atualizada com sucesso!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Call frmCadTensao_Load(Me, New System.EventArgs())
                Else
                    MessageBox.Show("Tensão não pode ser atualizada!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
    End Sub

	Private Sub cmdExcluir_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdExcluir.Click
		Dim objTensao As New entidadeTensao

		Try

            ' The DialogResult is compared against MsgBoxResult constants. This works because Yes,
            ' No and Cancel have the same numeric values in both enumerations.
            vResp = CShort(MessageBox.Show("Deseja realmente excluir este registro?", "Confirmação de Exclusão", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question))

            Select Case vResp
                Case MsgBoxResult.Yes
                    ' txtId holds the ID loaded by a double-click. Text that is not numeric raises
                    ' an exception here, which shows the generic error message.
                    objTensao.ID = Convert.ToInt32(txtId.Text)
                    If Not lDelete(objTensao) Then
                        MessageBox.Show("Tensão não pode ser excluído!", "Confirmação de Exclusão", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    Else
                        MessageBox.Show("Tensão excluído com sucesso!", "Confirmação de Exclusão", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Call frmCadTensao_Load(Me, New System.EventArgs())

                        ' The MySQL OPTIMIZE TABLE statement runs through the generic
                        ' database-update repository after the list has already been reloaded.
                        objExecAtualizaBancos.QUERY_NAME = "OPTIMIZE TABLE `tensao`"
                        repositorioExecAtualizaBancos.Execute(objExecAtualizaBancos)
                    End If
                ' No and Cancel both leave the record and the screen unchanged.
                Case MsgBoxResult.No
                Case MsgBoxResult.Cancel
                    Exit Sub
            End Select
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
    End Sub

	Private Sub cmdSair_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSair.Click
		Try
            Call lClose()
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
    End Sub

	Private Sub txtDescricao_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDescricao.Enter
		Try
			With txtDescricao
				.SelectionStart = 0
				.SelectionLength = Len(.Text)
			End With
		Catch ex As Exception
			MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
			Exit Sub
		End Try
	End Sub

    Private Sub txtSigla_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtSigla.Enter
        Try
            With txtSigla
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
    End Sub

    Private Sub txtValor_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtValor.Enter
		Try
			With txtValor
				' Removes the "." group separators added by the Leave handler, so "13.800" becomes
				' "13800" for editing.
				.Text = Replace(.Text, ".", "")
				.SelectionStart = 0
				.SelectionLength = Len(.Text)
			End With
		Catch ex As Exception
			MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
			Exit Sub
		End Try
	End Sub
	
	Private Sub txtValor_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtValor.KeyPress
		' The key is converted to its character code. Setting it to 0 marks the key to be
		' discarded.
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		Try
			If KeyAscii = 13 Then
				Call TabEnter(KeyAscii, eventArgs)
			ElseIf KeyAscii <> 8 And (KeyAscii < 48 Or KeyAscii > 57) Then 
				KeyAscii = 0
			End If
			
			eventArgs.KeyChar = Chr(KeyAscii)
			If KeyAscii = 0 Then
				eventArgs.Handled = True
			End If
		Catch ex As Exception
			MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
			Exit Sub
		End Try
	End Sub

	Private Sub txtValor_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtValor.Leave
		Try
			With txtValor
				' Formats with no decimal places using the current culture's grouping. An empty
				' box becomes "0".
				.Text = FormatNumber(IIf(Len(.Text) = 0, 0, .Text), 0)
			End With
		Catch ex As Exception
			MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
			Exit Sub
		End Try
	End Sub

	Private Sub frmCadTensao_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		Try
			' Esc (27) goes through the Sair button handler, so it closes the form. Enter (13) is
			' passed to TabEnter.
			If KeyAscii = 27 Then
				Call cmdSair_Click(cmdSair, New System.EventArgs())
			ElseIf KeyAscii = 13 Then 
				Call TabEnter(KeyAscii, eventArgs)
			End If
			
			eventArgs.KeyChar = Chr(KeyAscii)
			If KeyAscii = 0 Then
				eventArgs.Handled = True
			End If
		Catch ex As Exception
			MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
			Exit Sub
		End Try
	End Sub

	Private Sub lAtualizaList()
		' An entity with no fields set is passed as the Select filter.
		Dim objTensao As New entidadeTensao

		Try

			'Carrega Lista
			CarregarGrid(objTensao)

			If lvwTensoes.Items.Count <> 0 Then
				' Selecting and focusing the first row gives the DoubleClick handler a FocusedItem
				' to read. Errors in this method are discarded without a message.
				lvwTensoes.Focus()
				lvwTensoes.Items(0).Selected = True
				lvwTensoes.FocusedItem = CType(lvwTensoes.Items(0), System.Windows.Forms.ListViewItem)
				lvwTensoes.Items(0).EnsureVisible()
			End If

		Catch ex As Exception
			Exit Sub
		End Try
	End Sub

	Public Sub PrepararListView()
		Try
			' Both items and columns are cleared, so calling this again does not duplicate the
			' headers.
			lvwTensoes.Items.Clear()
			lvwTensoes.Columns.Clear()

			lvwTensoes.Columns.Add(String.Empty, "Id", 50)
			lvwTensoes.Columns.Add(String.Empty, "Descrição", 100)
			' Only three headers are created, but AddListItem writes a fourth subitem for the
			' sigla. That subitem has no column of its own and is still read back by
			' PreencherValoresList.
			lvwTensoes.Columns.Add(String.Empty, "Valor", 100)

		Catch ex As Exception
			Exit Sub
		End Try

	End Sub

	Public Sub CarregarGrid(ByRef objTensao As entidadeTensao)
		Try
			Call PrepararListView()
			' Each entity returned by the repository becomes one row, added in the order Select
			' returns them.
			For Each tensao In New repositorioTensao().Select(objTensao)
				Call AddListItem(mItem, tensao)
			Next
		Catch ex As Exception
			MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
			Exit Sub
		End Try
	End Sub

	Private Sub AddListItem(ByRef xItem As System.Windows.Forms.ListViewItem, ByRef objTensao As entidadeTensao)
		'Objeto que receberá dados da List View
		Try
			' Items.Add(key, text, imageKey) sets both the item Name and its text to the ID.
			' Lookups by Name depend on this.
			xItem = lvwTensoes.Items.Add(objTensao.ID.ToString, objTensao.ID.ToString, String.Empty)

            If String.IsNullOrEmpty(Convert.ToString(objTensao.DESCRICAO)) Then
                ' An empty field is written as a single space, so every row always has
                ' description, value and sigla at subitem indexes 1, 2 and 3.
                xItem.SubItems.Add(Space(1))
            Else
                xItem.SubItems.Add(objTensao.DESCRICAO)
            End If

            If String.IsNullOrEmpty(Convert.ToString(objTensao.VALOR)) Then
                xItem.SubItems.Add(Space(1))
            Else
                xItem.SubItems.Add(objTensao.VALOR)
            End If

            If String.IsNullOrEmpty(Convert.ToString(objTensao.SIGLA)) Then
                xItem.SubItems.Add(Space(1))
            Else
                xItem.SubItems.Add(objTensao.SIGLA)
            End If

        Catch ex As Exception
			Exit Sub
		End Try
	End Sub

	Private Sub PreencherValoresList(ByRef Items As String)
		'Objeto que receberá dados da List View
		Dim item As System.Windows.Forms.ListViewItem
		' The loop does not stop at the first match. If two rows had the same Name, the last one
		' would fill the boxes.
		vCodigo = Items
		Try
			For Each item In lvwTensoes.Items
				If item.Name = vCodigo Then
					txtId.Text = CStr(IIf(String.IsNullOrEmpty(item.Text), "0", item.Text))
					' The fallbacks apply only to truly empty text. The single space stored by
					' AddListItem is not empty, so it is copied to the box as is.
					txtDescricao.Text = CStr(IIf(String.IsNullOrEmpty(item.SubItems(1).Text), "0", item.SubItems(1).Text))
					txtValor.Text = CStr(IIf(String.IsNullOrEmpty(item.SubItems(2).Text), "0", item.SubItems(2).Text))
                    ' An empty sigla is shown as "B".
                    txtSigla.Text = CStr(IIf(String.IsNullOrEmpty(item.SubItems(3).Text), "B", item.SubItems(3).Text))
                End If
			Next item
		Catch ex As Exception
			Exit Sub
		End Try
	End Sub

	Private Sub lEdit(ByRef Item As String)
		' Stores the selected key in vCodigo and delegates to PreencherValoresList, which also
		' assigns vCodigo.
		vCodigo = Item

		Try
			Call PreencherValoresList(vCodigo)
		Catch ex As Exception
			Exit Sub
		End Try
	End Sub

	Private Sub lNew()
		Try
			' Marks the next Salvar as an insert before the boxes are reset.
			vNew = True
            Call lClear()

            Call LigDesFrame(False)
            ' Undoes the lowered button position applied in Load when the list was empty.
            If bRegistros Then
                cmdNovo.Top = 4
                cmdSair.Top = 4
            End If

			txtDescricao.Focus()
		Catch ex As Exception
			Exit Sub
		End Try
	End Sub

	Private Sub lClear()
		Try
            ' The ID is set to "0" because a new record has none yet. txtValor also starts at "0"
            ' to match the Leave formatting.
            txtId.Text = "0"
            txtDescricao.Text = String.Empty
            txtSigla.Text = String.Empty
			txtValor.Text = "0"
		Catch ex As Exception
			Exit Sub
		End Try
	End Sub

	Private Sub lClose()
		Try
			Me.Close()
		Catch ex As Exception
			Exit Sub
		End Try
	End Sub

	''' <summary>
	''' True enables the three text boxes with the Window background. False disables them with the
	''' Control background. Each colour is round-tripped through its OLE value.
	''' </summary>
	Private Sub LigDes(ByVal ablnModo As Boolean)
		Try
			txtDescricao.Enabled = ablnModo
			txtDescricao.BackColor = System.Drawing.ColorTranslator.FromOle(CInt(IIf(ablnModo, System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Window), System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Control))))
			txtSigla.Enabled = ablnModo
			txtSigla.BackColor = System.Drawing.ColorTranslator.FromOle(CInt(IIf(ablnModo, System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Window), System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Control))))
			txtValor.Enabled = ablnModo
			txtValor.BackColor = System.Drawing.ColorTranslator.FromOle(CInt(IIf(ablnModo, System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Window), System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Control))))
		Catch ex As Exception
			Exit Sub
		End Try
	End Sub

	''' <summary>
	''' True is search mode: the search frame is shown and the registration frame is disabled. False
	''' hides the search and enables editing.
	''' </summary>
	Private Sub LigDesFrame(ByVal ablnModo As Boolean)
		Try
			fmePesquisa.Visible = ablnModo
			fmePesquisa.Enabled = ablnModo
			fmeCadastro.Enabled = Not ablnModo
		Catch ex As Exception
			Exit Sub
		End Try
	End Sub

	Private Function lInsert() As Boolean
		Dim objTensao As entidadeTensao = New entidadeTensao
		Dim repositorioTensao As repositorioTensao = New repositorioTensao

		Try
			' An empty box becomes " ", which Trim then reduces to an empty string. Leading and
			' trailing spaces are removed from typed text.
			objTensao.DESCRICAO = Trim(CStr(IIf(String.IsNullOrEmpty(txtDescricao.Text), " ", txtDescricao.Text)))
            objTensao.SIGLA = Trim(CStr(IIf(String.IsNullOrEmpty(txtSigla.Text), " ", txtSigla.Text)))
            ' An empty value is saved as 0. The Leave handler shows the value with grouping (13.800), which CInt
            ' reads back; text it cannot parse makes lInsert return False.
            objTensao.VALOR = CInt(Trim(CStr(IIf(String.IsNullOrEmpty(txtValor.Text), "0", txtValor.Text))))

            ' No ID is assigned for an insert. Any repository exception is turned into a False
            ' result by the Catch block.
            repositorioTensao.Insert(objTensao)

            lInsert = True
		Catch ex As Exception
			lInsert = False
		End Try
	End Function

	Private Function lUpdate() As Boolean
		Dim objTensao As entidadeTensao = New entidadeTensao
		Dim repositorioTensao As repositorioTensao = New repositorioTensao

		Try
            ' An empty ID box is read as 0. Non-numeric text throws and makes lUpdate return
            ' False.
            objTensao.ID = Convert.ToInt32(Trim(CStr(IIf(String.IsNullOrEmpty(txtId.Text), "0", txtId.Text))))
            objTensao.DESCRICAO = Trim(CStr(IIf(String.IsNullOrEmpty(txtDescricao.Text), " ", txtDescricao.Text)))
            objTensao.SIGLA = Trim(CStr(IIf(String.IsNullOrEmpty(txtSigla.Text), " ", txtSigla.Text)))
            ' The value is parsed like in lInsert, so the same grouping and empty-box rules apply.
            objTensao.VALOR = CInt(Trim(CStr(IIf(String.IsNullOrEmpty(txtValor.Text), "0", txtValor.Text))))

            repositorioTensao.Update(objTensao)

			lUpdate = True
		Catch ex As Exception
			lUpdate = False
		End Try
	End Function

	Private Function lDelete(ByRef objTensao As entidadeTensao) As Boolean
		Dim repositorioTensao As repositorioTensao = New repositorioTensao

		Try
            ' Only the entity's ID is set by the caller. Any exception from Delete makes this
            ' return False, which cmdExcluir reports as a failed deletion.
            repositorioTensao.Delete(objTensao)

            lDelete = True
        Catch ex As Exception
            lDelete = False
        End Try
	End Function
End Class
