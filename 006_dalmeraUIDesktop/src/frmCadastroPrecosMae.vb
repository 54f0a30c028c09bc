' Maintains monthly price records, each a month with a lower and a higher value, through a list
' view and three edit fields backed by repositorioPrecoMae. Loading rebuilds the list from the
' repository and selects its first row. A double-click copies a row into the locked fields, Editar
' or Novo unlocks them, and Salvar inserts or updates depending on vNew, then reloads. vCodOld
' carries the month a record had when it was loaded, so an update can find the stored row even if
' the month changes. Helper routines swallow their own exceptions, while event handlers show a
' generic error dialog.
Imports dalmera.ENTIDADE
Imports dalmera.BLL.Repositorio

Friend Class frmCadastroPrecosMae
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Receives, through AddListItem's ByRef parameter, the row most recently added to the list.
	''' </summary>
	Private mItem As ListViewItem
	''' <summary>
	''' Key of the row last loaded into the fields, matched against item names.
	''' </summary>
	Private vCodigo As String
	Private vResp As Short
	''' <summary>
	''' True after Novo, False after a double-click or Editar; decides whether Salvar inserts or
	''' updates.
	''' </summary>
	Private vNew As Boolean
	''' <summary>
	''' Month of the record as loaded, kept as text; lUpdate sends it as REFERENCIA_OLD to identify
	''' the stored row.
	''' </summary>
	Private vCodOld As String

	Private Sub frmCadPrecosMae_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

		Try
			' Fields start disabled and only Novo or Editar enable them; this handler is also
			' called after every successful save or delete, so those leave the fields locked and
			' the list refreshed.
			Call habDesabTudo(False)
			Call lAtualizaList()
		Catch ex As Exception
			MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
			Exit Sub
		End Try
	End Sub

	Private Sub lvwPrecosMae_ColumnClick(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.ColumnClickEventArgs) Handles lvwPrecosMae.ColumnClick
		Dim ch As ColumnHeader = lvwPrecosMae.Columns(eventArgs.Column)

		Try
			' Cria o ListView Sorter e atribui ao ListView 
			lvwPrecosMae.ListViewItemSorter = New ListViewItemComparer(eventArgs.Column)
			' chamar o comportamento de classificação 
			lvwPrecosMae.Sort()
		Catch ex As Exception
			MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
			Exit Sub
		End Try
	End Sub

	Private Sub lvwPrecosMae_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lvwPrecosMae.DoubleClick
		Dim tmpKey As String

		Try
			If lvwPrecosMae.Items.Count > 0 Then
				' Loading a row locks the fields first, so the user must press Editar before
				' changing anything.
				Call habDesabTudo(False)
				vNew = False
				' The item name is the REFERENCIA text set in AddListItem, so the row is
				' identified by its month.
				tmpKey = lvwPrecosMae.FocusedItem.Name.Trim
				Call lEdit(tmpKey)
			End If
		Catch ex As Exception
			MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
			Exit Sub
		End Try
	End Sub

	Private Sub btEditar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btEditar.Click

		Try
			Call lEdit()
		Catch ex As Exception
			MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
			Exit Sub
		End Try
	End Sub

	Private Sub btExcluir_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btExcluir.Click
		Dim objdel As New entidadePrecoMae

		Try
			If lvwPrecosMae.Items.Count > 0 Then

				vResp = MessageBox.Show("Esta operação não possui retorno!" & ControlChars.CrLf & ControlChars.CrLf & "Tem certeza de que deseja excluir este registro?", "Confirmação de Exclusão", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)

				' MessageBox returns a DialogResult that is compared with MsgBoxResult; Yes and
				' Cancel have the same numeric values in both enumerations. A No answer falls
				' through and does nothing.
				If vResp = MsgBoxResult.Yes Then

					' The month deleted is the one in the focused row, parsed back from its
					' text.
					objdel.REFERENCIA = Convert.ToDateTime(lvwPrecosMae.FocusedItem.Text)

					' lDelete returns False when the repository throws; a row text that does not
					' parse as a date fails earlier and reaches the generic error dialog instead.
					If Not lDelete(objdel) Then

						MessageBox.Show("Preço Mae não pode ser excluído!", "Confirmação de Exclusão", MessageBoxButtons.OK, MessageBoxIcon.Information)

					Else

						MessageBox.Show("Preço Mae excluído com sucesso!", "Confirmação de Exclusão", MessageBoxButtons.OK, MessageBoxIcon.Information)
						' Reloading through the Load handler rebuilds the list and locks the
						' fields again.
						Call frmCadPrecosMae_Load(Me, New System.EventArgs())
					End If

				ElseIf vResp = MsgBoxResult.Cancel Then
					Exit Sub
				End If

			Else

				MessageBox.Show("É necessário selecionar um registro!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
			End If
		Catch ex As Exception
			MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
			Exit Sub
		End Try
	End Sub

	Private Sub btNovo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btNovo.Click

		Try
			Call lNew()
		Catch ex As Exception
			MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
			Exit Sub
		End Try
	End Sub

	Private Sub btSalvar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btSalvar.Click

		Try
			' Novo sets vNew to True, while double-click and Editar set it to False.
			If vNew Then

				If lInsert() Then

					MessageBox.Show("Preço Mae criada com sucesso!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
					Call frmCadPrecosMae_Load(Me, New System.EventArgs())
				Else

					MessageBox.Show("Preço Mae não pode ser criada!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
					' On failure the fields keep the user's input and stay enabled, so the save
					' can be retried.
					Exit Sub
				End If

			Else

				If lUpdate() Then

					MessageBox.Show("Preço Mae atualizada com sucesso!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
					Call frmCadPrecosMae_Load(Me, New System.EventArgs())

				Else

					MessageBox.Show("Preço Mae não pode ser atualizada!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
					Exit Sub
				End If
			End If
		Catch ex As Exception
			MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
			Exit Sub
		End Try
	End Sub

	Private Sub btFechar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btFechar.Click

		Try
			Call lClose()
		Catch ex As Exception
			MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
			Exit Sub
		End Try
	End Sub

	Private Sub txtValorMenor_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtValorMenor.Enter

		Try
			With txtValorMenor
				.SelectionStart = 0
				' Selecting the whole text on entry lets typing replace the value instead of
				' appending to it.
				.SelectionLength = Len(.Text)
			End With
		Catch ex As Exception
			MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
			Exit Sub
		End Try
	End Sub

	Private Sub txtValorMaior_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtValorMaior.Enter

		Try
			With txtValorMaior
				.SelectionStart = 0
				.SelectionLength = Len(.Text)
			End With
		Catch ex As Exception
			MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
			Exit Sub
		End Try
	End Sub

	Private Sub frmCadPrecosMae_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

		Try
			' Enter (13) goes to TabEnter, and Escape (27) closes the form through the Fechar
			' button handler.
			If KeyAscii = 13 Then
				Call TabEnter(KeyAscii, eventArgs)
			ElseIf KeyAscii = 27 Then
				btFechar_Click(btFechar, New System.EventArgs())
			End If

			' KeyAscii is written back to the event; if it ends as 0, the keystroke is marked
			' handled and so suppressed.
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
		Dim mObjPreçoMaeList As New entidadePrecoMae

		Try
			' A new, empty entity is passed as the Select argument, so the list shows whatever the
			' repository returns for it.
			Call CarregarGrid(mObjPreçoMaeList)
			' Count is used as a Boolean. Any nonzero count selects and focuses the first row,
			' which gives double-click and Excluir a FocusedItem to read.
			If lvwPrecosMae.Items.Count Then
				lvwPrecosMae.Focus()
				lvwPrecosMae.Items.Item(0).Selected = True
				lvwPrecosMae.FocusedItem = lvwPrecosMae.Items.Item(0)
				lvwPrecosMae.Items(0).EnsureVisible()
			End If
		Catch ex As Exception
			' Errors here are swallowed, so a failed load leaves an empty or partial list with no
			' message.
			Exit Sub
		End Try
	End Sub

	Public Sub PrepararListView()

		Try
			' Columns are cleared as well as items, so repeated reloads do not stack duplicate
			' columns.
			lvwPrecosMae.Items.Clear()
			lvwPrecosMae.Columns.Clear()

			lvwPrecosMae.Columns.Add(String.Empty, "Referência", 75)
			lvwPrecosMae.Columns.Add(String.Empty, "Menor", 100)
			lvwPrecosMae.Columns.Add(String.Empty, "Maior", 100)
		Catch ex As Exception
			Exit Sub
		End Try
	End Sub

	Public Sub CarregarGrid(ByRef objPrecoMae As entidadePrecoMae)
		Dim mObjPrecoMaeList As entidadePrecoMae

		Try
			PrepararListView()

			Dim mRepPrecoMae As New repositorioPrecoMae

			' One row is added per returned entity. An exception ends the loop silently and keeps
			' the rows added so far.
			For Each mObjPrecoMaeList In mRepPrecoMae.Select(objPrecoMae)
				AddListItem(mItem, mObjPrecoMaeList)
			Next

		Catch ex As Exception
			Exit Sub
		End Try
	End Sub

	Private Sub AddListItem(ByRef xItem As ListViewItem, ByRef objPrecoMae As entidadePrecoMae)

		Try
			' Key and text are both the REFERENCIA string. Double-click matches on the key and
			' Excluir parses the text back to a date, so this text must stay convertible.
			xItem = lvwPrecosMae.Items.Add(objPrecoMae.REFERENCIA.ToString, objPrecoMae.REFERENCIA.ToString, String.Empty)
			' Subitems are appended in column order, with Menor at index 1 and Maior at index 2,
			' the positions PreencherValoresList reads.
			If String.IsNullOrEmpty(Convert.ToDouble(objPrecoMae.VALORMENOR)) Then

				xItem.SubItems.Add(Space(1))
			Else

				xItem.SubItems.Add(objPrecoMae.VALORMENOR)
			End If

			If String.IsNullOrEmpty(Convert.ToDouble(objPrecoMae.VALORMAIOR)) Then

				xItem.SubItems.Add(Space(1))
			Else

				xItem.SubItems.Add(objPrecoMae.VALORMAIOR)
			End If
		Catch ex As Exception
			Exit Sub
		End Try
	End Sub

	Private Sub PreencherValoresList(ByRef Items As String)
		Dim it As ListViewItem

		vCodigo = Items

		Try
			With Me
				' Scans every row for a matching name. If none matches, the fields keep their
				' previous values and vCodOld is unchanged.
				For Each it In lvwPrecosMae.Items
					If it.Name = vCodigo Then
						dtpData.Value = IIf(String.IsNullOrEmpty(it.Text), Date.Now, it.Text)
						txtValorMenor.Text = IIf(String.IsNullOrEmpty(it.SubItems.Item(1).Text), "0", it.SubItems.Item(1).Text)
						txtValorMaior.Text = IIf(String.IsNullOrEmpty(it.SubItems.Item(2).Text), "0", it.SubItems.Item(2).Text)
						' An empty item text gives a single space, which lUpdate cannot parse, so
						' an update from such a row reports failure.
						vCodOld = IIf(String.IsNullOrEmpty(it.Text), " ", it.Text)
					End If
				Next
				it = Nothing
			End With
		Catch ex As Exception
			Exit Sub
		End Try
	End Sub

	Private Sub lEdit(ByRef Item As String)

		vCodigo = Item

		Try

			Call PreencherValoresList(vCodigo)
		Catch ex As Exception
			Exit Sub
		End Try
	End Sub

	Private Sub lNew()

		Try
			vNew = True
			Call habDesabTudo(True)
			' Clearing runs after enabling, so a new record starts with zero values and the
			' current month.
			Call lClear()
		Catch ex As Exception
			Exit Sub
		End Try
	End Sub

	Private Sub lClear()

		Try
			txtValorMaior.Text = "0,00"
			txtValorMenor.Text = "0,00"
			' Builds the first day of the current month as text and parses it with the current
			' culture. With month 7, the text is 01/7/ followed by the year, which a day-first
			' culture reads as day 1 of month 7.
			dtpData.Value = Convert.ToDateTime("01/" & Date.Now.Month.ToString & "/" & Date.Now.Year.ToString)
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
	''' Enables the fields for whatever they hold now, normally the row loaded by a double-click,
	''' and marks the next save as an update of the month they hold now.
	''' </summary>
	Private Sub lEdit()

		Try
			vNew = False
			' The picker's Date is stored here as text and parsed back by lUpdate, so both
			' conversions depend on the current culture.
			vCodOld = dtpData.Value
			Call habDesabTudo(True)
			dtpData.Focus()
		Catch ex As Exception
			Exit Sub
		End Try
	End Sub

	''' <summary>
	''' Enables or disables the three edit fields together; the list and buttons are not touched.
	''' </summary>
	Private Sub habDesabTudo(ByRef forma As Boolean)

		Try
			txtValorMenor.Enabled = forma
			txtValorMaior.Enabled = forma
			dtpData.Enabled = forma
		Catch ex As Exception
			Exit Sub
		End Try
	End Sub

	Private Function lInsert() As Boolean
		Dim objinsert As New entidadePrecoMae
		Dim repinsert As New repositorioPrecoMae

		Try
			' Any parse or repository exception returns False, which btSalvar reports as a failed
			' save without reloading.
			objinsert.REFERENCIA = Convert.ToDateTime(Trim(IIf(String.IsNullOrEmpty(dtpData.Value), Date.Now, dtpData.Value)))
			objinsert.VALORMENOR = Convert.ToDouble(Trim(IIf(String.IsNullOrEmpty(txtValorMenor.Text), "0", txtValorMenor.Text)))
			objinsert.VALORMAIOR = Convert.ToDouble(Trim(IIf(String.IsNullOrEmpty(txtValorMaior.Text), "0", txtValorMaior.Text)))

			repinsert.Insert(objinsert)

			Return True
		Catch ex As Exception
			Return False
		End Try
	End Function

	Private Function lUpdate() As Boolean
		Dim objupdate As New entidadePrecoMae
		Dim repupdate As New repositorioPrecoMae

		Try
			' REFERENCIA_OLD carries the month as loaded and REFERENCIA carries the month now in
			' the picker, so an update can move an existing record to another month.
			objupdate.REFERENCIA_OLD = Convert.ToDateTime(Trim(vCodOld))
			objupdate.REFERENCIA = Convert.ToDateTime(Trim(IIf(String.IsNullOrEmpty(dtpData.Value), Date.Now, dtpData.Value)))
			objupdate.VALORMENOR = Convert.ToDouble(Trim(IIf(String.IsNullOrEmpty(txtValorMenor.Text), "0", txtValorMenor.Text)))
			objupdate.VALORMAIOR = Convert.ToDouble(Trim(IIf(String.IsNullOrEmpty(txtValorMaior.Text), "0", txtValorMaior.Text)))

			repupdate.Update(objupdate)

			Return True

		Catch ex As Exception
			Return False
		End Try
	End Function

	Private Function lDelete(ByRef objPrecoMae As entidadePrecoMae) As Boolean

		Dim mRepPrecoMae As New repositorioPrecoMae

		Try
			' As called from btExcluir, only REFERENCIA is filled on this entity, so the month
			' alone identifies what is deleted.
			mRepPrecoMae.Delete(objPrecoMae)

			Return True
		Catch ex As Exception
			Return False
		End Try
	End Function

End Class
