' Lets the user record, change and delete readings for a consumer account identified by zona,
' livro and conta. Leaving the conta box runs SetaCodigo, which looks the account up through
' repositorioUCFaturamento. It keeps the account's CONS_ID and UNID_ID in vConsId and vUnidId and
' fills the list with that account's readings through lAtualizaList and CarregarGrid.
' Double-clicking a row copies it back into the fields and sets vCodigo, the ID that updates and
' deletes act on. Saving therefore depends on a lookup having run first. After a save the list is
' rebuilt from the repository and the fields are cleared; after a delete only the list is rebuilt.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.Compatibility

Friend Class frmAutoLeitura
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Receives each item AddListItem creates, so after a load it refers to the last row added.
    ''' </summary>
    Private mItem As ListViewItem
    ''' <summary>
    ''' Chooses insert (True) or update (False) in btnSalvar_Click; lClear resets it to False.
    ''' </summary>
    Private vNew As Boolean
    ''' <summary>
    ''' Holds the last dialog answer as a Short. DialogResult and the vbYes/vbNo/vbCancel constants
    ''' share numeric values (Yes 6, No 7, Cancel 2), so the comparisons below match.
    ''' </summary>
    Private vResp As Short

    ''' <summary>
    ''' ID of the reading loaded by a double-click. lUpdate and btnExcluir_Click send it as the
    ''' record ID, and lClear does not reset it.
    ''' </summary>
    Private vCodigo As Integer
    ''' <summary>
    ''' Set by the account lookup in SetaCodigo together with vUnidId and copied into every insert,
    ''' update and list filter; both are reset to 0 only when that lookup throws.
    ''' </summary>
    Private vConsId As Integer
    Private vUnidId As Integer

    ''' <summary>
    ''' Delete stays disabled until a row is loaded by a double-click, and the reading date starts
    ''' at the current time. The list receives its columns only when CarregarGrid first runs.
    ''' </summary>
    Private Sub frmAutoLeitura_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Try
            btnExcluir.Enabled = False
            dtLeitura.Value = Date.Now
			Exit Sub
		Catch ex As Exception
			MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
    End Sub

    Private Sub txtZona_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtZona.Enter
        Try
            ' Selecting the whole text lets typing replace the old value instead of appending to
            ' it.
            With txtZona
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With

            ' Clearing livro and conta forces the rest of the key to be typed again, so
            ' txtConta_Leave repeats the lookup for the new zone.
            txtLivro.Text = String.Empty
            txtConta.Text = String.Empty

            Exit Sub
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtZona_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtZona.Leave
        Try
            With txtZona
                ' Pads to three digits: empty becomes "0" and so "000", "7" becomes "007", and a
                ' longer value such as "1234" stays as typed. Non-numeric text makes ToInt64
                ' throw, so the error box shows and the text is left unchanged.
                .Text = VB6.Format(Convert.ToInt64(IIf(String.IsNullOrEmpty(.Text), "0", .Text)), "000")
            End With
            Exit Sub
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtZona_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtZona.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Try
            ' Enter (13) is handed to TabEnter. Whatever KeyAscii holds afterwards is written back
            ' to the event, and a zero marks the key handled so the text box does not receive it.
            If KeyAscii = 13 Then _
                TabEnter(KeyAscii, eventArgs)
            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then _
                eventArgs.Handled = True
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtConta_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtConta.Enter
        Try
            With txtConta
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With
            Exit Sub
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtConta_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtConta.Leave
        Try
            With txtConta
                ' Pads to six digits, so "123" becomes "000123"; empty and non-numeric input
                ' behave as in txtZona_Leave.
                .Text = VB6.Format(Convert.ToInt64(IIf(String.IsNullOrEmpty(.Text), "0", .Text)), "000000")
            End With
            ' With the key complete, the account lookup runs here; this is the step that sets
            ' vConsId and vUnidId and loads the account's readings into the list.
            SetaCodigo(0, txtZona.Text, txtLivro.Text, txtConta.Text, "B")
            Exit Sub
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtConta_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtConta.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Try
            If KeyAscii = 13 Then _
                TabEnter(KeyAscii, eventArgs)
            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then _
                eventArgs.Handled = True
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtLivro_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtLivro.Enter
        Try
            With txtLivro
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With

            ' Changing the book invalidates the account number, so conta must be typed again and
            ' the lookup rerun.
            txtConta.Text = String.Empty

            Exit Sub
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtLivro_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtLivro.Leave
        Try
            With txtLivro
                ' Pads to two digits, so "3" becomes "03"; empty and non-numeric input behave as
                ' in txtZona_Leave.
                .Text = VB6.Format(Convert.ToInt64(IIf(String.IsNullOrEmpty(.Text), "0", .Text)), "00")
            End With
            Exit Sub
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtLivro_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtLivro.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Try
            If KeyAscii = 13 Then _
                TabEnter(KeyAscii, eventArgs)
            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then _
                eventArgs.Handled = True
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub lvwAutoLeitura_ColumnClick(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.ColumnClickEventArgs) Handles lvwAutoLeitura.ColumnClick
        Dim xItem As ColumnHeader = Me.lvwAutoLeitura.Columns(eventArgs.Column)
        Try
            ' A new comparer for the clicked column index is installed on each click, before
            ' sorting.
            Me.lvwAutoLeitura.ListViewItemSorter = New ListViewItemComparer(eventArgs.Column)
            Me.lvwAutoLeitura.Sort()
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub lvwAutoLeitura_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lvwAutoLeitura.DoubleClick
        Dim xcodigo As String
        Try
            ' The focused row's text is the reading ID written by AddListItem. Loading it sets
            ' vCodigo, marks the form as editing and enables delete.
            If lvwAutoLeitura.Items.Count > 0 Then
                xcodigo = lvwAutoLeitura.FocusedItem.Text.Trim
                lEdit(xcodigo)
                vNew = False
                btnExcluir.Enabled = True
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnLimpar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLimpar.Click
        Try
            lClear()
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnExcluir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExcluir.Click
        Dim objAutoLeitura As New dalmera.ENTIDADE.entidadeAutoLeitura
        Try
            ' No and Cancel both end without deleting; only Yes goes on. ValidaForm must also
            ' pass, even though only vCodigo is sent to the repository.
            vResp = MessageBox.Show("Esta operação não possui retorno!" & vbCrLf & vbCrLf & "Tem certeza de que deseja excluir este registro?", "Confirmação de Exclusão", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
            If vResp = vbYes Then
                If ValidaForm() = True Then
                    objAutoLeitura.ID = Convert.ToInt32(vCodigo)
                    If Not lDelete(objAutoLeitura) Then
                        MessageBox.Show("Auto Leitura não pode ser excluída!", "Confirmação de Exclusão", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Else
                        MessageBox.Show("Auto Leitura excluída com sucesso!", "Confirmação de Exclusão", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        ' The list is rebuilt by rerunning the lookup for the key still in the
                        ' fields; the fields themselves are not cleared.
                        SetaCodigo(0, txtZona.Text, txtLivro.Text, txtConta.Text, "B")
                    End If
                End If
            ElseIf vResp = vbCancel Then
                Exit Sub
            End If
            Exit Sub
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnSalvar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalvar.Click
        Dim objAutoLeitura As New dalmera.ENTIDADE.entidadeAutoLeitura
        Try
            If ValidaForm() = True Then
                ' With history present and a reading loaded by a double-click, Yes means update
                ' the loaded reading (vCodigo) and No offers an insert instead. Otherwise, only an
                ' insert is offered. The vNew set by a double-click is always overwritten here.
                If lvwAutoLeitura.Items.Count > 0 AndAlso btnExcluir.Enabled Then
                    vResp = MessageBox.Show("Esta operação não possui retorno!" & vbCrLf & vbCrLf & "Tem certeza de que deseja alterar este registro?", "Confirmação de alteração", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                    If vResp = vbYes Then
                        vNew = False
                    ElseIf vResp = vbNo Then
                        vResp = MessageBox.Show("Esta operação não possui retorno!" & vbCrLf & vbCrLf & "Tem certeza de que deseja incluir este registro?", "Confirmação de Inclusão", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                        If vResp = vbYes Then
                            vNew = True
                        Else
                            Exit Sub
                        End If
                    ElseIf vResp = vbCancel Then
                        Exit Sub
                    End If
                Else
                    vResp = MessageBox.Show("Esta operação não possui retorno!" & vbCrLf & vbCrLf & "Tem certeza de que deseja incluir este registro?", "Confirmação de Inclusão", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                    If vResp = vbYes Then
                        vNew = True
                    Else
                        Exit Sub
                    End If
                End If

                If vNew = True Then
                    If lInsert() Then
                        MessageBox.Show("Auto Leitura criado com sucesso!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)

                        ' The list is reloaded by filtering on the account key and the looked-up
                        ' IDs rather than on the new record alone, then the fields are cleared.
                        objAutoLeitura.ZONA = txtZona.Text
                        objAutoLeitura.LIVRO = txtLivro.Text
                        objAutoLeitura.CONTA = txtConta.Text
                        objAutoLeitura.CONS_ID = vConsId
                        objAutoLeitura.UNID_ID = vUnidId

                        lAtualizaList(objAutoLeitura)
                        lClear()
                    Else
                        MessageBox.Show("Auto Leitura não pode ser criado!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If
                Else
                    If lUpdate() Then
                        MessageBox.Show("Auto Leitura atualizado com sucesso!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)

                        ' Same refresh as after an insert, so the updated row shows among the
                        ' account's other readings.
                        objAutoLeitura.ZONA = txtZona.Text
                        objAutoLeitura.LIVRO = txtLivro.Text
                        objAutoLeitura.CONTA = txtConta.Text
                        objAutoLeitura.CONS_ID = vConsId
                        objAutoLeitura.UNID_ID = vUnidId

                        lAtualizaList(objAutoLeitura)
                        lClear()
                    Else
                        MessageBox.Show("Auto Leitura não pode ser atualizado!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If
                End If
            End If
            Exit Sub
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnFechar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFechar.Click
        Try
            lClose()
            Exit Sub
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdProc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdProc.Click
        Try
            ' The lookup form is shown through its default instance and given this form as the
            ' caller reference.
            frmLocalizaUnidade.Show()
            frmLocalizaUnidade.SetaLocalizaUnidade("U", Me, "")
            Exit Sub
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the list for the given filter, then selects, focuses and scrolls to the first row
    ''' when any exist. Any exception is swallowed with no message.
    ''' </summary>
    Private Sub lAtualizaList(ByRef objAutoLeitura As dalmera.ENTIDADE.entidadeAutoLeitura)
        Try
            CarregarGrid(objAutoLeitura)

            If lvwAutoLeitura.Items.Count <> 0 Then
                lvwAutoLeitura.Focus()
                lvwAutoLeitura.Items.Item(0).Selected = True
                lvwAutoLeitura.FocusedItem = lvwAutoLeitura.Items.Item(0)
                lvwAutoLeitura.Items.Item(0).EnsureVisible()
            End If
            Exit Sub
        Catch ex As Exception
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Column order here must match the subitem order in AddListItem and the SubItems indexes 1 to
    ''' 5 read in PreencherValoresList. Clearing the columns too means each reload starts from an
    ''' empty header.
    ''' </summary>
    Public Sub PrepararListView()
        Try
            lvwAutoLeitura.Items.Clear()
            lvwAutoLeitura.Columns.Clear()

            lvwAutoLeitura.Columns.Add(String.Empty, "Código", 50)
            lvwAutoLeitura.Columns.Add(String.Empty, "Data Leitura", 100)
            lvwAutoLeitura.Columns.Add(String.Empty, "Zona", 50)
            lvwAutoLeitura.Columns.Add(String.Empty, "Livro", 100)
            lvwAutoLeitura.Columns.Add(String.Empty, "Conta", 100)
            lvwAutoLeitura.Columns.Add(String.Empty, "Valor Leitura", 100)

            Exit Sub
        Catch ex As Exception
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Every row returned by repositorioAutoLeitura.Select for the filter is appended. An exception
    ''' stops loading silently and keeps any rows added so far.
    ''' </summary>
    Public Sub CarregarGrid(ByRef objAutoLeitura As dalmera.ENTIDADE.entidadeAutoLeitura)
        Try
            PrepararListView()

            For Each objItemAutoLeitura As dalmera.ENTIDADE.entidadeAutoLeitura In New dalmera.BLL.Repositorio.repositorioAutoLeitura().Select(objAutoLeitura)
                AddListItem(mItem, objItemAutoLeitura)
            Next
            Exit Sub
        Catch ex As Exception
            Exit Sub
        End Try
    End Sub

    Private Sub AddListItem(ByRef xItem As ListViewItem, ByRef objAutoLeitura As dalmera.ENTIDADE.entidadeAutoLeitura)
        Try
            ' The ID string is both the item key and the visible first column that
            ' PreencherValoresList matches on.
            xItem = lvwAutoLeitura.Items.Add(objAutoLeitura.ID.ToString(), objAutoLeitura.ID.ToString(), String.Empty)
            ' Dates are shown as day/month/year, and PreencherValoresList later parses this text
            ' back with Convert.ToDateTime.
            If String.IsNullOrEmpty(Convert.ToString(VB6.Format(objAutoLeitura.DT_LEITURA, "dd/mm/yyyy"))) = True Then
                xItem.SubItems.Add(Space(1))
            Else
                xItem.SubItems.Add(Convert.ToString(VB6.Format(objAutoLeitura.DT_LEITURA, "dd/mm/yyyy")))
            End If

            ' Empty values become a single space, so every row always has five subitems and the
            ' indexes stay aligned.
            If String.IsNullOrEmpty(objAutoLeitura.ZONA) = True Then
                xItem.SubItems.Add(Space(1))
            Else
                xItem.SubItems.Add(objAutoLeitura.ZONA)
            End If
            If String.IsNullOrEmpty(objAutoLeitura.LIVRO) = True Then
                xItem.SubItems.Add(Space(1))
            Else
                xItem.SubItems.Add(objAutoLeitura.LIVRO)
            End If
            If String.IsNullOrEmpty(objAutoLeitura.CONTA) = True Then
                xItem.SubItems.Add(Space(1))
            Else
                xItem.SubItems.Add(objAutoLeitura.CONTA)
            End If
            If String.IsNullOrEmpty(Convert.ToString(objAutoLeitura.VL_LEITURA)) = True Then
                xItem.SubItems.Add(Space(1))
            Else
                xItem.SubItems.Add(Convert.ToString(objAutoLeitura.VL_LEITURA))
            End If
            Exit Sub
        Catch ex As Exception
            Exit Sub
        End Try
    End Sub


    Private Sub PreencherValoresList(ByRef Items As String)
        Dim xItem As ListViewItem
        ' Under Option Strict Off the string is converted into the Integer field. The comparison
        ' below converts the item text to a number, so text "0015" would match code 15.
        vCodigo = Items
        Try
            For Each xItem In lvwAutoLeitura.Items
                If xItem.Text = vCodigo Then
                    vCodigo = xItem.Text
                    ' The text is parsed with the current culture, so the day/month/year text
                    ' reads back correctly only where that culture puts the day first. A parse
                    ' failure is caught and leaves the remaining fields unchanged.
                    dtLeitura.Value = Convert.ToDateTime(xItem.SubItems(1).Text)
                    txtZona.Text = xItem.SubItems(2).Text
                    txtLivro.Text = xItem.SubItems(3).Text
                    txtConta.Text = xItem.SubItems(4).Text
                    txtLeitura.Text = xItem.SubItems(5).Text
                End If
            Next xItem
            xItem = Nothing
            Exit Sub
        Catch ex As Exception
            Exit Sub
        End Try
    End Sub

    Private Sub lEdit(ByRef Item As String)
        ' vCodigo is set before the call, and PreencherValoresList sets it again from its
        ' argument.
        vCodigo = Item
        Try
            Call PreencherValoresList(vCodigo)
            Exit Sub
        Catch ex As Exception
            Exit Sub
        End Try
    End Sub

    Private Sub lClose()
        Try
            Me.Close()
            Exit Sub
        Catch ex As Exception
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Resets the entry fields and edit state; vCodigo, vConsId and vUnidId are left as they were.
    ''' </summary>
    Private Sub lClear()
        Try
            txtZona.Text = String.Empty
            txtLivro.Text = String.Empty
            txtConta.Text = String.Empty
            txtLeitura.Text = String.Empty
            dtLeitura.Value = Date.Now
            vNew = False
            btnExcluir.Enabled = False
            Exit Sub
        Catch ex As Exception
            Exit Sub
        End Try
    End Sub

    Private Function ValidaForm() As Boolean
        Try
            ' The Leave handlers turn an empty key field into zeros, so an empty value here means
            ' the field was cleared by an Enter handler or lClear and not yet left.
            If txtZona.Text = "" Or txtLivro.Text = "" Or txtConta.Text = "" Then
                MessageBox.Show("Consumidor não encontrado!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                ValidaForm = False
            ElseIf txtLeitura.Text = "" Then
                MessageBox.Show("Leitura deve ser informada!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                ValidaForm = False
            Else
                ValidaForm = True
            End If
            Exit Function
        Catch ex As Exception
            Exit Function
        End Try
    End Function

    ''' <summary>
    ''' Looks the account up by zona, livro, conta and group B. For each match it writes the key
    ''' back to the fields, overwrites vConsId and vUnidId and rebuilds the list. With several
    ''' matches the last one wins and the list is loaded once per match. No match shows a message
    ''' and keeps the IDs from an earlier lookup.
    ''' </summary>
    Public Sub SetaCodigo(ByVal alngUnidId As Integer, ByVal astrZona As String, ByVal astrLivro As String, ByVal astrConta As String, ByVal astrGrupo As String)
        Dim rs As Object
        Dim objAutoLeitura As New dalmera.ENTIDADE.entidadeAutoLeitura
        Dim objUCFaturamento As New dalmera.ENTIDADE.entidadeUCFaturamento
        Dim objRepositorioUCFaturamento As New dalmera.BLL.Repositorio.repositorioUCFaturamento
        Try
            objUCFaturamento.ZONA = astrZona
            objUCFaturamento.LIVRO = astrLivro
            objUCFaturamento.CONTA = astrConta
            objUCFaturamento.GRUPO = "B"

            ' rs is typed Object, so Count() and the For Each below are late-bound on whatever
            ' Select_11 returns.
            rs = objRepositorioUCFaturamento.Select_11(objUCFaturamento)
            If rs.Count() > 0 Then
                For Each R As dalmera.ENTIDADE.entidadeUCFaturamento In rs
                    txtZona.Text = astrZona
                    txtLivro.Text = astrLivro
                    txtConta.Text = astrConta

                    vConsId = R.CONS_ID
                    vUnidId = R.UNID_ID

                    objAutoLeitura.ZONA = txtZona.Text
                    objAutoLeitura.LIVRO = txtLivro.Text
                    objAutoLeitura.CONTA = txtConta.Text
                    objAutoLeitura.CONS_ID = vConsId
                    objAutoLeitura.UNID_ID = vUnidId
                    lAtualizaList(objAutoLeitura)
                Next

            Else
                MessageBox.Show("Consumidor não encontrado!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                txtZona.Focus()
            End If
            Exit Sub
        Catch ex As Exception
            vConsId = 0
            vUnidId = 0
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtZona.Focus()
            Exit Sub
        End Try
    End Sub

    Private Function lInsert() As Boolean
        Dim objAutoLeitura As New dalmera.ENTIDADE.entidadeAutoLeitura
        Dim objRepositorioAutoLeitura As New dalmera.BLL.Repositorio.repositorioAutoLeitura
        Try
            objAutoLeitura.ZONA = txtZona.Text
            objAutoLeitura.LIVRO = txtLivro.Text
            objAutoLeitura.CONTA = txtConta.Text
            objAutoLeitura.CONS_ID = vConsId
            objAutoLeitura.UNID_ID = vUnidId
            objAutoLeitura.DT_LEITURA = dtLeitura.Value
            objAutoLeitura.VL_LEITURA = Convert.ToDouble(txtLeitura.Text)
            objRepositorioAutoLeitura.Insert(objAutoLeitura)
            lInsert = True
        Catch ex As Exception
            lInsert = False
        End Try
    End Function

    ''' <summary>
    ''' Same as lInsert but carries vCodigo as the ID, so it targets the row last loaded by a
    ''' double-click.
    ''' </summary>
    Private Function lUpdate() As Boolean
        Dim objAutoLeitura As New dalmera.ENTIDADE.entidadeAutoLeitura
        Dim objRepositorioAutoLeitura As New dalmera.BLL.Repositorio.repositorioAutoLeitura
        Try
            objAutoLeitura.ZONA = txtZona.Text
            objAutoLeitura.LIVRO = txtLivro.Text
            objAutoLeitura.CONTA = txtConta.Text
            objAutoLeitura.CONS_ID = vConsId
            objAutoLeitura.UNID_ID = vUnidId
            objAutoLeitura.DT_LEITURA = dtLeitura.Value
            objAutoLeitura.VL_LEITURA = Convert.ToDouble(txtLeitura.Text)
            objAutoLeitura.ID = vCodigo
            objRepositorioAutoLeitura.Update(objAutoLeitura)
            lUpdate = True
        Catch ex As Exception
            lUpdate = False
        End Try
    End Function

    ''' <summary>
    ''' The caller sets only ID on the entity; any exception from the repository becomes a False
    ''' result.
    ''' </summary>
    Private Function lDelete(ByRef objAutoLeitura As dalmera.ENTIDADE.entidadeAutoLeitura) As Boolean
        Dim objRepositorioAutoLeitura As New dalmera.BLL.Repositorio.repositorioAutoLeitura
        Try
            objRepositorioAutoLeitura.Delete(objAutoLeitura)
            lDelete = True
        Catch ex As Exception
            lDelete = False
        End Try
    End Function
End Class
