' Shows configuration parameters from a repository in a list view, filtered by the search box, and
' lets the user edit one entry's type, value, description and active flag in a panel. Loading and
' every change of the search text call lAtualizaList, which goes through CarregarGrid to
' PrepararListView and then to AddListItem once for each returned entity. Double-clicking a row
' goes through lEdit to PreencherValoresList, which fills the panel and locks the list. Ok calls
' lUpdate to write the edited entity back, then reloads the list and closes the panel the same way
' Cancel does. The row being edited is found by its name, which is stored in vCodigo.
Imports dalmera.Util.UI

Friend Class frmConfig
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Receives, through AddListItem's ByRef parameter, the row most recently added to the list.
    ''' </summary>
    Dim mItem As ListViewItem
    ''' <summary>
    ''' Name of the parameter being edited, set by lEdit and PreencherValoresList before the list is
    ''' scanned for it.
    ''' </summary>
    Dim vCodigo As String
    Dim vResp As Short

    ''' <summary>
    ''' Fills the list on opening with an empty name filter, because the search box starts empty.
    ''' </summary>
    Private Sub frmConfig_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        Try

            lAtualizaList()

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    Private Sub lvwConfig_ColumnClick(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.ColumnClickEventArgs) Handles lvwConfig.ColumnClick
        Dim objColumn As ColumnHeader
        objColumn = lvwConfig.Columns(eventArgs.Column)

        Try
            ' A new comparer is built on each click, so the list is sorted by whichever column
            ' index was clicked last.
            lvwConfig.ListViewItemSorter = New moduleGlobal.ListViewItemComparer(eventArgs.Column)
            lvwConfig.Sort()
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    Private Sub lvwConfig_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lvwConfig.DoubleClick

        Try
            If lvwConfig.Items.Count > 0 Then
                Dim Items As String
                ' The row's main text is the parameter name (see AddListItem), and it is the key
                ' used to find the row again for editing.
                Items = lvwConfig.FocusedItem.Text.Trim()
                Call lEdit(Items)
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    Private Sub txtLocalizar_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtLocalizar.TextChanged

        Try
            ' Runs on every keystroke, so each character typed re-queries the repository and
            ' rebuilds the whole list.
            lAtualizaList()

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    Private Sub txtLocalizar_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtLocalizar.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        Try
            ' Enter is 13, which equals the carriage-return character, so pressing Enter in the
            ' search box moves focus to the list.
            If KeyAscii = System.Windows.Forms.Keys.Enter Then
                lvwConfig.Focus()
            End If
            ' KeyAscii is never changed here, so the key passes through and is suppressed only if
            ' its code was already zero.
            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    Private Sub txtValor_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtValor.Enter

        Try
            ' Selecting all the text on entry lets a new value replace the old one without
            ' deleting it first.
            txtValor.SelectionStart = 0
            txtValor.SelectionLength = Len(txtValor.Text)

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    Private Sub txtComentario_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtComentario.Enter

        Try

            txtComentario.SelectionStart = 0
            txtComentario.SelectionLength = Len(txtComentario.Text)

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    Private Sub txtValor_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtValor.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        Try
            If KeyAscii = System.Windows.Forms.Keys.Enter Then
                ' Enter in the value box submits the edit exactly as clicking Ok does.
                btOk_Click(btOk, New System.EventArgs())
            End If
            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    Private Sub BtLimpar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btLimpar.Click

        Try
            lClear()

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    Private Sub btFechar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btFechar.Click

        Try
            lClose()

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    Private Sub btCancelar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btCancelar.Click

        Try

            ' Reverses the locking done by PreencherValoresList: the list and Close button come
            ' back and the edit panel is hidden.
            lvwConfig.Enabled = True
            btFechar.Enabled = True
            Frame1.Visible = False
            Frame1.Enabled = False
            lvwConfig.Focus()

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    Private Sub btOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btOk.Click

        Try

            ' On success the search is cleared and the list reloaded, so the saved values appear.
            ' On failure the method exits early and the panel stays open with the user's input, so
            ' they can retry or cancel.
            If lUpdate() = True Then
                MessageBox.Show("Configuração atualizada com sucesso!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                lClear()
                lAtualizaList()
            Else
                MessageBox.Show("Configuração não pode ser atualizada!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            ' Reached only after a successful update; it closes the panel and returns focus to the
            ' list.
            btCancelar_Click(btCancelar, New System.EventArgs())

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
	Private Sub frmConfig_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

		Try

			' Escape first closes an open edit panel; only when no panel is open does it close the
			' form.
			If KeyAscii = System.Windows.Forms.Keys.Escape Then
				If Frame1.Enabled = True And Frame1.Visible = True Then
					btCancelar_Click(btCancelar, New System.EventArgs())
				Else
					lClose()
				End If
			End If
			eventArgs.KeyChar = Chr(KeyAscii)
			If KeyAscii = 0 Then
				eventArgs.Handled = True
			End If

		Catch ex As Exception
			MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try

	End Sub
    ''' <summary>
    ''' Builds a filter entity whose NOME is the search text (empty when the box is empty), reloads
    ''' the grid with it, and then selects and focuses the first row. Errors are rethrown to the
    ''' calling event handler, which shows the message.
    ''' </summary>
    Private Sub lAtualizaList()

        Dim objConfiguracoes As New ENTIDADE.entidadeConfiguracoes

        Try

            If txtLocalizar.Text <> String.Empty Then
                objConfiguracoes.NOME = txtLocalizar.Text
            Else
                objConfiguracoes.NOME = String.Empty
            End If

            CarregarGrid(objConfiguracoes)

            ' An empty result leaves nothing to select, so the method stops here.
            If lvwConfig.Items.Count = 0 Then Exit Sub
            ' Focus moves to the list only when the user is not typing in the search box, so a
            ' keystroke-driven refresh does not take focus away from them.
            If Not txtLocalizar.Focused Then lvwConfig.Focus()
            lvwConfig.Items(0).Selected = True
            lvwConfig.FocusedItem = lvwConfig.Items(0)
            lvwConfig.Items(0).EnsureVisible()

        Catch ex As Exception
            Throw
        End Try

    End Sub
    ''' <summary>
    ''' Clears both rows and columns, then rebuilds five columns in this order. PreencherValoresList
    ''' reads SubItems(1) to (4) by these positions, so any reordering must be matched there. Errors
    ''' here are swallowed.
    ''' </summary>
    Public Sub PrepararListView()

        Try
            lvwConfig.Items.Clear()
            lvwConfig.Columns.Clear()
            lvwConfig.Columns.Add(String.Empty, "Parâmetro", 300)
            lvwConfig.Columns.Add(String.Empty, "Tipo", 10)
            lvwConfig.Columns.Add(String.Empty, "Valor", 200)
            lvwConfig.Columns.Add(String.Empty, "Descrição", 400)
            lvwConfig.Columns.Add(String.Empty, "Status", 100)

        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Starts each load from an empty list and adds one row for each entity that Select_1 returns
    ''' for the given filter. Exceptions are passed up to lAtualizaList.
    ''' </summary>
    Public Sub CarregarGrid(ByRef objConfiguracoes As ENTIDADE.entidadeConfiguracoes)

        Try

            Call PrepararListView()

            For Each ent As ENTIDADE.entidadeConfiguracoes In New BLL.Repositorio.repositorioConfiguracoes().Select_1(objConfiguracoes)
                Call AddListItem(mItem, ent)
            Next

        Catch ex As Exception
            Throw
        End Try

    End Sub
    Private Sub AddListItem(ByRef xItem As ListViewItem, ByRef objConfiguracoes As ENTIDADE.entidadeConfiguracoes)

        Try
            ' The parameter name serves both as the item key and as its visible text, and the
            ' image key is empty.
            xItem = lvwConfig.Items.Add(objConfiguracoes.NOME.ToString, objConfiguracoes.NOME, String.Empty)

            ' An empty field becomes a single space, so every row has exactly four subitems at
            ' fixed positions.
            If String.IsNullOrEmpty(objConfiguracoes.TIPO) Then
                xItem.SubItems.Add(Space(1))
            Else
                xItem.SubItems.Add(objConfiguracoes.TIPO)
            End If

            If String.IsNullOrEmpty(objConfiguracoes.VALOR) Then
                xItem.SubItems.Add(Space(1))
            Else
                xItem.SubItems.Add(objConfiguracoes.VALOR)
            End If

            If String.IsNullOrEmpty(objConfiguracoes.DESCRICAO) Then
                xItem.SubItems.Add(Space(1))
            Else
                xItem.SubItems.Add(objConfiguracoes.DESCRICAO)
            End If

            If String.IsNullOrEmpty(objConfiguracoes.ACESSO) Then
                xItem.SubItems.Add(Space(1))
            Else
                ' ACESSO holds text, and a value equal to 0 is shown as INATIVO while any other
                ' non-empty value is shown as ATIVO. For example, "0" gives INATIVO and "1" gives
                ' ATIVO.
                If objConfiguracoes.ACESSO = 0 Then
                    xItem.SubItems.Add("INATIVO")
                Else
                    xItem.SubItems.Add("ATIVO")
                End If
            End If

        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Scans every row for one whose text equals the name, copies its subitems into the editors,
    ''' and then locks the list and Close button while showing the panel. If several rows match,
    ''' each one overwrites the editors, so the last match is the one left in the fields.
    ''' </summary>
    Private Sub PreencherValoresList(ByRef Items As String)
        vCodigo = Items

        Dim eachItem As ListViewItem

        Try

            For Each eachItem In lvwConfig.Items

                If eachItem.Text = vCodigo Then

                    labelParametro.Text = eachItem.Text
                    txtTipo.Text = eachItem.SubItems(1).Text
                    txtValor.Text = eachItem.SubItems(2).Text
                    txtComentario.Text = eachItem.SubItems(3).Text

                    ' Only the exact text ATIVO checks the box. The single-space placeholder for
                    ' an empty status leaves it unchecked.
                    If eachItem.SubItems(4).Text = "ATIVO" Then
                        chkAtivo.Checked = True
                    Else
                        chkAtivo.Checked = False
                    End If

                    ' Locking the list stops another row from being opened while this one is being
                    ' edited, and locking Close keeps the form open until Ok or Cancel.
                    lvwConfig.Enabled = False
                    btFechar.Enabled = False
                    Frame1.Visible = True
                    Frame1.Enabled = True
                    txtValor.Focus()
                End If
            Next eachItem
            eachItem = Nothing

        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Exceptions from filling the panel are swallowed, so a failed lookup leaves the panel as it
    ''' was.
    ''' </summary>
    Private Sub lEdit(ByRef Item As String)
        vCodigo = Item

        Try
            PreencherValoresList(vCodigo)

        Catch ex As Exception
        End Try

    End Sub
    Private Sub lClose()

        Try
            Me.Close()

        Catch ex As Exception
        End Try

    End Sub
    Private Sub lClear()

        Try
            ' Clearing the text fires TextChanged when the box was not already empty, which
            ' reloads the list unfiltered.
            txtLocalizar.Text = String.Empty

        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Builds an entity from the editors and passes it to Update_1. NOME comes from the label, so
    ''' it identifies the record being written. The function returns True unless the update throws,
    ''' in which case it returns False.
    ''' </summary>
    Private Function lUpdate() As Boolean
        Dim objConfiguracoes As New ENTIDADE.entidadeConfiguracoes
        Dim objConfiguracoesRepositorio As New BLL.Repositorio.repositorioConfiguracoes

        Try

            ' An empty field is replaced by a space and then trimmed, so it is stored as an empty
            ' string. For example, an empty type box gives " " and then "". The single-space
            ' placeholder shown in the list ends up the same way.
            objConfiguracoes.NOME = Trim(IIf(String.IsNullOrEmpty(labelParametro.Text), " ", labelParametro.Text))
            objConfiguracoes.TIPO = Trim(IIf(String.IsNullOrEmpty(txtTipo.Text), " ", txtTipo.Text))
            objConfiguracoes.VALOR = Trim(IIf(String.IsNullOrEmpty(txtValor.Text), " ", txtValor.Text))
            objConfiguracoes.DESCRICAO = Trim(IIf(String.IsNullOrEmpty(txtComentario.Text), " ", txtComentario.Text))

            ' The checkbox maps to ACESSO 1 when active and 0 when inactive, which AddListItem
            ' later shows as ATIVO or INATIVO.
            If chkAtivo.Checked Then
                objConfiguracoes.ACESSO = 1
            Else
                objConfiguracoes.ACESSO = 0
            End If

            objConfiguracoesRepositorio.Update_1(objConfiguracoes)

            lUpdate = True

        Catch ex As Exception
            lUpdate = False
        End Try

    End Function
End Class
