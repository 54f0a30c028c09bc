' Maintains a list of monthly messages (day, month/year, title, text) stored through
' repositorioMensagem. On load the inputs are disabled and the list view is rebuilt from the
' repository. Double-clicking a row copies it into the inputs. Novo and Editar enable the inputs
' and set vNew, and Salvar reads vNew to choose between inserting (after a duplicate-month check)
' and updating. Excluir deletes by the ID in txtId. After each successful save or delete the list
' is rebuilt.
Imports Microsoft.VisualBasic.Compatibility.VB6
Imports dalmera.ENTIDADE
Imports dalmera.BLL.Repositorio
Friend Class frmCadastroMensagens
#Region "Declaração de Variaveis Private"
	''' <summary>
	''' Set by reference in AddListItem to the row it most recently added.
	''' </summary>
	Private mItem As ListViewItem
	''' <summary>
	''' Key of the row last copied into the inputs; it matches a row's Name, which AddListItem sets
	''' to the message ID.
	''' </summary>
	Private vCodigo As String
	''' <summary>
	''' Holds the DialogResult as a Short; DialogResult.Yes and Cancel have the same values as vbYes
	''' and vbCancel, so the comparisons in btExcluir_Click work.
	''' </summary>
	Private vResp As Short
	''' <summary>
	''' Mode flag read by btSalvar_Click: True after Novo (insert), False after Editar or a
	''' double-click (update).
	''' </summary>
	Private vNew As Boolean
#End Region	
#Region "Eventos Forms"
	''' <summary>
	''' Inputs start disabled, so nothing can be typed until Novo or Editar is clicked.
	''' </summary>
	Private Sub frmCadMensagens_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Try
			Call habDesabTudo(False)
			Call lAtualizaList()
		Catch ErrorVB As Exception
			MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	Private Sub lvwMensagens_ColumnClick(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.ColumnClickEventArgs) Handles lvwMensagens.ColumnClick
		Dim vColumn As ColumnHeader = lvwMensagens.Columns.Item(eventArgs.Column)
		Try
			' A new comparer is built for the clicked column on each click, so sorting always
			' follows the last column clicked.
			lvwMensagens.ListViewItemSorter = New moduleGlobal.ListViewItemComparer(eventArgs.Column)
			lvwMensagens.Sort()
		Catch ErrorVB As Exception
			MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	Private Sub lvwMensagens_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lvwMensagens.DoubleClick
		Try
			' Guards against an empty list; with rows present, FocusedItem is expected to be set,
			' since lAtualizaList focuses row 0 after each reload.
			If lvwMensagens.Items.Count > 0 Then
				vNew = False
				' Only copies the row into the inputs and leaves them disabled; Editar must still
				' be clicked to change the values.
				Call lEdit(lvwMensagens.FocusedItem.Name.Trim)
			End If
		Catch ErrorVB As Exception
			MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	Private Sub txtDia_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDia.Enter
		Try
			' Selecting the whole text on entry lets typing replace the value instead of appending
			' to it; the three handlers below do the same for their boxes.
			With txtDia
				.SelectionStart = 0
				.SelectionLength = Len(.Text)
			End With
		Catch ErrorVB As Exception
			MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	Private Sub txtMes_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtMes.Enter
		Try
			With txtMes
				.SelectionStart = 0
				.SelectionLength = Len(.Text)
			End With
		Catch ErrorVB As Exception
			MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	Private Sub txtTitulo_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtTitulo.Enter
		Try
			With txtTitulo
				.SelectionStart = 0
				.SelectionLength = Len(.Text)
			End With
		Catch ErrorVB As Exception
			MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	Private Sub txtDescricao_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDescricao.Enter
		Try
			With txtDescricao
				.SelectionStart = 0
				.SelectionLength = Len(.Text)
			End With
		Catch ErrorVB As Exception
			MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	Private Sub btSalvar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btSalvar.Click
		Dim vMesano As String
		Dim UF As Integer
		Try
			' The picker value is formatted as two-digit month, slash, four-digit year (month 7
			' gives "07/" plus the year). That string is also the key used for the duplicate check
			' and the value stored.
			vMesano = Format(dtMesano.Value, "MM/yyyy")
			If vMesano <> "" Then
				If vNew Then
					' RetornaMes returns True when a message already exists for this month/year;
					' the save stops there after its own warning.
					If RetornaMes() Then
						Exit Sub
					End If
					' lInsert and lUpdate return False on any exception, which produces the "não
					' pode" messages instead of the generic error box.
					If lInsert Then
						MessageBox.Show("Mensagem criada com sucesso!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
						' After a successful save the inputs are cleared and disabled again, and
						' the list is reloaded, so the form goes back to browse mode.
						Call lClear()
						Call habDesabTudo(False)
						Call lAtualizaList()
					Else
						MessageBox.Show("Mensagem não pode ser criada!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
						Exit Sub
					End If
				Else
					If lUpdate Then
						MessageBox.Show("Mensagem atualizada com sucesso!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
						Call lClear()
						Call habDesabTudo(False)
						Call lAtualizaList()
					Else
						MessageBox.Show("Mensagem não pode ser atualizada!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
						Exit Sub
					End If
				End If
			Else
				MessageBox.Show("Mês esta inválido.", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
				txtMes.Focus()
			End If
		Catch ErrorVB As Exception
			MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	Private Sub btExcluir_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btExcluir.Click
		Dim objMensagem As New entidadeMensagem
		Try
			' An empty txtId means no row has been loaded; lClear also empties it after each save
			' or delete.
			If txtId.Text = String.Empty Then
				vResp = MessageBox.Show("Favor selecionar um item da lista", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
			Else
				vResp = MessageBox.Show("Esta operação não possui retorno!" & ControlChars.CrLf & ControlChars.CrLf & "Tem certeza de que deseja excluir este registro?", "Confirmação de Exclusão", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
				' Only Yes deletes. Cancel exits, and No falls through with no action.
				If vResp = vbYes Then
					' Convert.ToInt32 throws on non-numeric text; the outer Catch then shows the
					' generic error.
					objMensagem.ID = Convert.ToInt32(txtId.Text)
					If lDelete(objMensagem) = True Then
						MessageBox.Show("Mensagem excluído com sucesso!", "Confirmação de Exclusão", MessageBoxButtons.OK, MessageBoxIcon.Information)
						' Unlike a save, this does not call habDesabTudo, so the inputs keep their
						' enabled state.
						Call lClear()
						Call lAtualizaList()
					Else
						MessageBox.Show("Mensagem não pode ser excluído!", "Confirmação de Exclusão", MessageBoxButtons.OK, MessageBoxIcon.Information)
						Exit Sub
					End If
				ElseIf vResp = vbCancel Then
					Exit Sub
				End If
			End If
		Catch ErrorVB As Exception
			MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	Private Sub btFechar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btFechar.Click
		Try
			Call lClose()
		Catch ErrorVB As Exception
			MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	Private Sub btEditar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btEditar.Click
		Try
			Call lEdit()
		Catch ErrorVB As Exception
			MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	Private Sub btNovo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btNovo.Click
		Try
			Call lNew()
		Catch ErrorVB As Exception
			MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	Private Sub frmCadMensagens_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		Try
			' Enter (13) is handed to TabEnter except in txtDescricao, where the description box
			' keeps the key. Esc (27) closes the form through the Fechar handler.
			If KeyAscii = 13 Then
				If GetActiveControl.Name <> "txtDescricao" Then
					Call TabEnter(KeyAscii, eventArgs)
				End If
			ElseIf KeyAscii = 27 Then
				btFechar_Click(btFechar, New System.EventArgs())
			End If
			' Writes back KeyAscii in case TabEnter changed it. A value of 0 marks the key as
			' handled, so the focused control does not receive it.
			eventArgs.KeyChar = Chr(KeyAscii)
			If (KeyAscii = 0) Then eventArgs.Handled = True
		Catch ErrorVB As Exception
			MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
#End Region	
#Region "Subs e Functions"
	Private Sub lAtualizaList()
        ' Never assigned, so Nothing is passed to CarregarGrid as the filter.
        Dim objMensagem As entidadeMensagem
		Try
            CarregarGrid(objMensagem)
            If lvwMensagens.Items.Count <> 0 Then
                lvwMensagens.Focus()
                ' Selecting and focusing the first row gives the double-click handler a
                ' FocusedItem right after a reload.
                lvwMensagens.Items.Item(0).Selected = True
                lvwMensagens.FocusedItem = lvwMensagens.Items.Item(0)
                lvwMensagens.Items.Item(0).EnsureVisible()
            End If
        Catch ex As Exception

        End Try
	End Sub
    Public Sub PrepararListView()
        Try
            ' Columns are rebuilt on each load, so the subitem indexes used in
            ' PreencherValoresList always match this order. Código and Dia have width 0 and are
            ' hidden.
            lvwMensagens.Items.Clear()
            lvwMensagens.Columns.Clear()
            lvwMensagens.Columns.Add(String.Empty, "Código", 0)
            lvwMensagens.Columns.Add(String.Empty, "Dia", 0)
            lvwMensagens.Columns.Add(String.Empty, "Mês\Ano", 100)
            lvwMensagens.Columns.Add(String.Empty, "Título", 100)
            lvwMensagens.Columns.Add(String.Empty, "Mensagem", 100)
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Rebuilds the list from the repository's Select results for the given filter, adding one row
    ''' per result through AddListItem. Any failure is shown with the exception message.
    ''' </summary>
    Public Sub CarregarGrid(ByRef objMensagem As entidadeMensagem)
        Try
            Call PrepararListView()
            Dim repMensagem As New repositorioMensagem

            For Each _reg As entidadeMensagem In repMensagem.Select(objMensagem)
                Call AddListItem(mItem, _reg)

            Next
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & ex.Message & " - Rotina: CarregarGrid", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

    ''' <summary>
    ''' The ID is both the key and the text, so Item.Name equals the ID string. Empty fields get a
    ''' single space, so each row keeps all five columns and SubItems(1) to (4) always exist.
    ''' Exceptions are swallowed, which can leave a partly filled row.
    ''' </summary>
    Private Sub AddListItem(ByRef xItem As ListViewItem, ByRef objMensagem As entidadeMensagem)
        Try
            xItem = lvwMensagens.Items.Add(objMensagem.ID.ToString, objMensagem.ID.ToString, String.Empty)
            If String.IsNullOrEmpty(Convert.ToString(objMensagem.DIA)) Then
                xItem.SubItems.Add(Space(1))
            Else
                xItem.SubItems.Add(objMensagem.DIA)
            End If
            If String.IsNullOrEmpty(Convert.ToString(objMensagem.MES)) Then
                xItem.SubItems.Add(Space(1))
            Else
                xItem.SubItems.Add(objMensagem.MES)
            End If
            If String.IsNullOrEmpty(objMensagem.TITULO) Then
                xItem.SubItems.Add(Space(1))
            Else
                xItem.SubItems.Add(objMensagem.TITULO)
            End If
            If String.IsNullOrEmpty(objMensagem.DESCRICAO) Then
                xItem.SubItems.Add(Space(1))
            Else
                xItem.SubItems.Add(objMensagem.DESCRICAO)
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Scans every row for the one whose Name equals the key and copies its fields into the inputs.
    ''' SubItems(0) is the ID, (2) the month/year text, (3) the title and (4) the description.
    ''' </summary>
    Private Sub PreencherValoresList(ByRef Items As String)
        vCodigo = Items
        Try
            Dim Item As ListViewItem
            For Each Item In lvwMensagens.Items
                If Item.Name = vCodigo Then
                    txtId.Text = CStr(IIf(String.IsNullOrEmpty(Item.Text), " ", Item.Text))
                    ' CDate parses the month/year text back into the picker. If a cell holds only
                    ' the placeholder space, the parse throws and the empty Catch ends the copy.
                    dtMesano.Value = CDate(IIf(String.IsNullOrEmpty(Item.SubItems(2).Text), " ", Item.SubItems(2).Text))
                    txtTitulo.Text = CStr(IIf(String.IsNullOrEmpty(Item.SubItems(3).Text), " ", Item.SubItems(3).Text))
                    txtDescricao.Text = CStr(IIf(String.IsNullOrEmpty(Item.SubItems(4).Text), " ", Item.SubItems(4).Text))

                End If
            Next
            Item = Nothing
        Catch ex As Exception

        End Try
    End Sub
	Private Sub lEdit(ByRef Item As String)
		vCodigo = Item
		Try
			Call PreencherValoresList(vCodigo)
		Catch ex As Exception
		End Try
	End Sub
	Private Sub lNew()
		Try
			vNew = True
			Call lClear()
            Call habDesabTudo(True)
		Catch ex As Exception
		End Try
	End Sub
	''' <summary>
	''' Enables the inputs for an update but disables the month picker again right away, so an
	''' update keeps the month/year that was loaded.
	''' </summary>
	Private Sub lEdit()
		Try
			vNew = False
            Call habDesabTudo(True)
			dtMesano.Enabled = False
			txtDia.Focus()
		Catch ex As Exception
		End Try
	End Sub
	Private Sub lClear()
		Try
			txtId.Text = String.Empty
			' Resets day and month to today's values; the month/year picker is left unchanged.
			txtDia.Text = Convert.ToString(DateTime.Now.Day)
			txtMes.Text = Convert.ToString(DateTime.Now.Month)
			txtTitulo.Text = String.Empty
			txtDescricao.Text = String.Empty
		Catch ex As Exception
		End Try
	End Sub
	Private Sub lClose()
		Try
			Me.Close()
		Catch ex As Exception
		End Try
	End Sub
	''' <summary>
	''' txtId is not included and keeps its state whatever the flag is.
	''' </summary>
	Private Sub habDesabTudo(ByRef forma As Boolean)
		Try
			txtDia.Enabled = forma
			txtMes.Enabled = forma
			dtMesano.Enabled = forma
			txtTitulo.Enabled = forma
			txtDescricao.Enabled = forma
		Catch ex As Exception
		End Try
	End Sub
	Private Function lInsert() As Boolean
        Dim objMensagem As New entidadeMensagem
        Dim repMensagem As New repositorioMensagem
		Try
            ' An empty day becomes " ", which Trim turns into "". Convert.ToInt32 then throws, so
            ' the insert returns False. "15" gives 15.
            objMensagem.DIA = Convert.ToInt32(Trim(IIf(String.IsNullOrEmpty(txtDia.Text), " ", txtDia.Text)))
            objMensagem.MES = Format(dtMesano.Value, "MM/yyyy")
            ' An empty title is stored as an empty string, because the placeholder space is
            ' trimmed away.
            objMensagem.TITULO = Trim(IIf(String.IsNullOrEmpty(txtTitulo.Text), " ", txtTitulo.Text))
            objMensagem.DESCRICAO = Trim(IIf(String.IsNullOrEmpty(txtDescricao.Text), " ", txtDescricao.Text))
            repMensagem.Insert(objMensagem)
            Return True
        Catch ex As Exception
            Return False
        End Try
	End Function
	Private Function lUpdate() As Boolean
		Dim objMensagem As New entidadeMensagem
		Dim repMensagem As New repositorioMensagem
		Try
			' The ID comes from txtId, so a row must have been loaded first. Empty or non-numeric
			' text throws and returns False.
			objMensagem.ID = Convert.ToInt32(Trim(IIf(String.IsNullOrEmpty(txtId.Text), " ", txtId.Text)))
			objMensagem.MES = Format(dtMesano.Value, "MM/yyyy")
			objMensagem.TITULO = Trim(IIf(String.IsNullOrEmpty(txtTitulo.Text), " ", txtTitulo.Text))
			objMensagem.DESCRICAO = Trim(IIf(String.IsNullOrEmpty(txtDescricao.Text), " ", txtDescricao.Text))
			repMensagem.Update(objMensagem)
			Return True
		Catch ex As Exception
			Return False
		End Try
	End Function
    ''' <summary>
    ''' Errors from the repository are caught and turned into False, which leads to the "não pode
    ''' ser excluído" message.
    ''' </summary>
    Private Function lDelete(ByRef objMensagem As entidadeMensagem) As Boolean
        Dim repMensagem As New repositorioMensagem
        Try
            repMensagem.Delete(objMensagem)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    Private Function RetornaMes() As Boolean
        Dim objMensagem As New entidadeMensagem
        Dim repMensagem As New repositorioMensagem
        Try
            ' The default is False, so if the lookup throws, the error is shown and the function
            ' still returns False. The insert then goes ahead.
            RetornaMes = False
            objMensagem.MES = Format(dtMesano.Value, "MM/yyyy")
            ' The result is held as Object, so .count is resolved at run time; any existing
            ' message with the same "MM/yyyy" value counts as a duplicate.
            Dim vresult As Object = repMensagem.Select_1(objMensagem)
            If vresult.count <> 0 Then
                MsgBox("Mês Já cadastrado !", vbInformation, "Aviso")
                RetornaMes = True
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: RetornaMes", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
#End Region
End Class
