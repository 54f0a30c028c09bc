' Maintains the contract rows of one consumer unit. The user picks the unit by typing zone, book
' and account, which SetaCodigo resolves into unit and consumer ids, and the unit's contracts are
' then listed from repositorioContrato. Double-clicking or selecting a row copies its values into
' the editing controls and into the *Old fields, which then serve as the key of the row to update
' or delete. New and Edit set vNew and enable the controls, and Save calls lInsert or lUpdate
' depending on vNew. After each successful save or delete the keys are cleared and the list
' reloaded. Methods catch their own exceptions and show them with the routine name, so an error
' ends the current action instead of propagating.
Imports dalmera.ENTIDADE
Imports dalmera.BLL
Imports dalmera.BLL.Repositorio
Friend Class frmCadastroContratos
	
    ''' <summary>
    ''' Scratch slot passed ByRef to AddListItem, so after a load it holds the last row added;
    ''' nothing else reads it.
    ''' </summary>
    Private mItem As ListViewItem
    ''' <summary>
    ''' Name of the list row last loaded for editing, which is the load counter value given by
    ''' AddListItem.
    ''' </summary>
    Private vCodigo As String
    ''' <summary>
    ''' Result of the delete confirmation, compared with vbYes and vbCancel.
    ''' </summary>
    Private vResp As Short
    ''' <summary>
    ''' True after lNew, False after a double-click or lEdit; btSalvar uses it to choose between
    ''' insert and update.
    ''' </summary>
    Private vNew As Boolean
	
	''' <summary>
	''' Consumer and unit ids kept as strings. SetaCodigo fills them from the unit lookup and
	''' PreencherValoresList from the hidden list columns. An empty value means no unit is chosen,
	''' which save and delete refuse and lAtualizaList turns into 0.
	''' </summary>
	Private vConsIdOld As String
	Private vUnidIdOld As String
    
    ''' <summary>
    ''' Reference date text and code of the row loaded for editing. lUpdate and the delete use them
    ''' as the old key, and lAtualizaList passes them as list filters.
    ''' </summary>
    Private vReferenciaOld As String
	Private vCodOld As String
	''' <summary>
	''' Running row counter. CarregarGrid resets it to 0 and increments it before each AddListItem,
	''' so item names are "1", "2", ... in load order.
	''' </summary>
	Private i As Integer
    
    ''' <summary>
    ''' Order matters: the combos must hold their items before any code selects index 0 or 1. The
    ''' first list load runs with empty keys, so the filter carries zero ids. Editing stays disabled
    ''' until New or Edit.
    ''' </summary>
    Private Sub frmCadContratos_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Try
            PreencheCombobox()
            lAtualizaList()
            habDesabTudo(False)

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: FrmCadastroClasse_Load", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub lvwContratos_ColumnClick(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.ColumnClickEventArgs) Handles lvwContratos.ColumnClick
        Dim ch As ColumnHeader = lvwContratos.Columns(eventArgs.Column)
        Try
            ' A new comparer is installed for the clicked column on each click. Sorting changes
            ' only display order, not item Names, so lookups by Name still find the right row.
            lvwContratos.ListViewItemSorter = New ListViewItemComparer(eventArgs.Column)
            lvwContratos.Sort()
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lvwContratos_ColumnClick", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub lvwContratos_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lvwContratos.DoubleClick
        Try

            ' An empty list has no focused row to load.
            If lvwContratos.Items.Count > 0 Then
                vNew = False
                ' Only loads the row as the current key; the controls stay disabled until the Edit
                ' button enables them.
                habDesabTudo(False)
                ' The Name is the load counter, which PreencherValoresList matches to find the row
                ' again.
                Dim item As String = lvwContratos.FocusedItem.Name.Trim
                lEdit(item)
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lvwContratos_DoubleClick", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtConta_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtConta.Enter
        Try
            With txtConta
                ' Selecting the whole text on focus lets typing replace the old value.
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtConta_Enter", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtZona_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtZona.Enter
        Try
            With txtZona
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With

            ' Entering the zone clears book and account, so the unit lookup runs again only after
            ' the key is typed in order: zone, book, account.
            txtLivro.Text = String.Empty
            txtConta.Text = String.Empty
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtZona_Enter", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtZona_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtZona.Leave
        Try
            With txtZona
                ' Pads the zone to at least three digits, for example "7" becomes "007", and empty
                ' becomes "000". Non-numeric text makes Convert.ToInt64 throw, so the error is
                ' shown and the text stays as typed.
                .Text = Format(Convert.ToInt64(IIf(String.IsNullOrEmpty(.Text), "0", .Text)), "000")
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtZona_Leave", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtConta_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtConta.Leave
        Try
            With txtConta
                ' Pads the account to six digits, for example "42" becomes "000042".
                .Text = Format(Convert.ToInt64(IIf(String.IsNullOrEmpty(.Text), "0", .Text)), "000000")
            End With
            ' Leaving the account is what triggers the unit lookup; SetaCodigo reads only the
            ' zone, book and account arguments.
            SetaCodigo(0, txtZona.Text, txtLivro.Text, txtConta.Text, "A")

            lAtualizaList()
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtConta_Leave", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtLivro_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtLivro.Enter
        Try
            With txtLivro
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With
            ' Entering the book clears the account so the lookup waits for a fresh account.
            txtConta.Text = String.Empty
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtLivro_Enter", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtLivro_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtLivro.Leave
        Try
            With txtLivro
                ' Pads the book to two digits, for example "3" becomes "03".
                .Text = Format(Convert.ToInt64(IIf(String.IsNullOrEmpty(.Text), "0", .Text)), "00")
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtLivro_Leave", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtValor_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtValor.Enter
        Try
            With txtValor
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtValor_Enter", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmbDecricao_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbDecricao.TextChanged
        Try
            ' The two combos are filled in parallel order, so the same index pairs a code with its
            ' description. Text that matches no item gives -1, which also clears the code
            ' selection.
            cmbCodigo.SelectedIndex = cmbDecricao.SelectedIndex
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmbDecricao_TextChanged", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmbDecricao_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbDecricao.SelectedIndexChanged
        Try
            ' Routes index changes through the same sync as typed text.
            cmbDecricao_TextChanged(cmbDecricao, New System.EventArgs())
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmbDecricao_SelectedIndexChanged", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btNovo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btNovo.Click
        Try
            lNew()
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: btNovo_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btEditar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btEditar.Click
        Try
            ' This enables the fields without loading a row. The update then uses the *Old keys
            ' from the last double-clicked row, and with no reference held the update fails
            ' and reports the error.
            lEdit()
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: btEditar_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btFechar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btFechar.Click
        Try
            lClose()
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: btFechar_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btSalvar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btSalvar.Click
        Try
            ' vUnidIdOld is set only when SetaCodigo matched a unit or a row was loaded, so an
            ' empty value means there is no unit to attach the contract to.
            If Trim(vUnidIdOld) = "" Then
                MessageBox.Show("É necessário informar uma Unidade Consumidora", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                txtZona.Focus()
                Exit Sub
            Else
                ' vNew was set by lNew (insert) or by a double-click or lEdit (update).
                If vNew = True Then
                    If lInsert() = True Then
                        MessageBox.Show("Contrato criada com sucesso!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        lClear()
                        habDesabTudo(False)
                        ' Keys and unit ids are cleared before the reload, so the list is fetched
                        ' with zero ids, an empty code and the minimum date.
                        vReferenciaOld = String.Empty
                        vCodOld = String.Empty
                        vUnidIdOld = String.Empty
                        vConsIdOld = String.Empty
                        lAtualizaList()
                    Else
                        ' On failure the fields and keys are kept so the user can correct them and
                        ' retry; lInsert has already shown the exception.
                        MessageBox.Show("Contrato não pode ser criada!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If
                Else
                    If lUpdate() = True Then
                        MessageBox.Show("Contrato atualizada com sucesso!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        lClear()
                        habDesabTudo(False)

                        vReferenciaOld = String.Empty
                        vCodOld = String.Empty
                        vUnidIdOld = String.Empty
                        vConsIdOld = String.Empty
                        lAtualizaList()
                    Else
                        ' lUpdate has already shown the exception, and the loaded key is kept for
                        ' another attempt.
                        MessageBox.Show("Contrato não pode ser atualizada!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If
                End If
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: btSalvar_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btExcluir_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btExcluir.Click
        Dim objContrato As New entidadeContrato
        Try
            ' Both conditions are evaluated with And; the list must have rows and a unit must be
            ' chosen.
            If lvwContratos.Items.Count > 0 And Trim(vUnidIdOld) <> "" Then
                ' Answering No falls through both branches and does nothing, the same as Cancel.
                vResp = MessageBox.Show("Esta operação não possui retorno!" & vbCrLf & vbCrLf _
                    & "Tem certeza de que deseja excluir este registro?", "Confirmação de Exclusão", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                If vResp = vbYes Then
                    ' Reloading the highlighted row first makes the delete target that row rather
                    ' than the last double-clicked one.
                    If lvwContratos.SelectedItems.Count > 0 Then
                        Dim item As String = lvwContratos.SelectedItems(0).Name.Trim
                        PreencherValoresList(item)
                    End If
                    ' The ids come from the row just reloaded, or from SetaCodigo if no row is
                    ' selected.
                    objContrato.CONS_ID = Convert.ToInt32(vConsIdOld)
                    objContrato.UNID_ID = Convert.ToInt32(vUnidIdOld)

                    ' The selected row's key is loaded first. With no row selected after
                    ' SetaCodigo, or after a save, vReferenciaOld is empty and
                    ' Convert.ToDateTime raises FormatException. The catch below then shows the
                    ' error, so a delete needs a selected or double-clicked row.
                    objContrato.REFERENCIA = Convert.ToDateTime(vReferenciaOld)
                    objContrato.CODIGO = vCodOld

                    ' lDelete shows its own error before returning False.
                    If lDelete(objContrato) = False Then
                        MessageBox.Show("Contrato não pode ser excluído!", "Confirmação de Exclusão", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    Else
                        MessageBox.Show("Contrato excluído com sucesso!", "Confirmação de Exclusão", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        lClear()
                        habDesabTudo(False)
                        ' The unit ids are cleared too, so another delete needs a unit to be
                        ' chosen again.
                        vReferenciaOld = String.Empty
                        vCodOld = String.Empty
                        vConsIdOld = String.Empty
                        vUnidIdOld = String.Empty

                        lAtualizaList()

                    End If
                ElseIf vResp = vbCancel Then
                    Exit Sub
                End If
            Else
                MessageBox.Show("É necessário selecionar um registro!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: btExcluir_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdLocalizaReimpressao_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdLocalizaReimpressao.Click
        Try
            ' Shows the unit lookup form and passes it this form with mode "U".
            frmLocalizaUnidade.Show()
            frmLocalizaUnidade.SetaLocalizaUnidade("U", Me, "")
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdLocalizaReimpressao_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub frmCadContratos_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Try
            ' Enter (13) is passed to TabEnter, and Escape (27) closes the form through the Close
            ' button handler.
            If KeyAscii = 13 Then
                TabEnter(KeyAscii, eventArgs)
            ElseIf KeyAscii = 27 Then
                btFechar_Click(btFechar, New System.EventArgs())
            End If
            ' KeyAscii is written back to the event; if it ends as 0, the key is marked handled so
            ' the control does not receive it.
            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: frmCadContratos_KeyPress", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Builds the list filter from the current keys. Empty ids become 0, an empty reference becomes
    ''' 01/01/0001, and the code is upper-cased.
    ''' </summary>
    Private Sub lAtualizaList()
        Dim objContrato As New entidadeContrato
        Try
            If vConsIdOld = String.Empty Then
                objContrato.CONS_ID = 0
            Else
                objContrato.CONS_ID = Convert.ToInt32(vConsIdOld)
            End If

            If vUnidIdOld = String.Empty Then
                objContrato.UNID_ID = 0
            Else
                objContrato.UNID_ID = Convert.ToInt32(vUnidIdOld)
            End If

            If vReferenciaOld = String.Empty Then
                objContrato.REFERENCIA = Convert.ToDateTime("01/01/0001")
            Else
                objContrato.REFERENCIA = Convert.ToDateTime(vReferenciaOld)
            End If

            If vCodOld = String.Empty Then
                objContrato.CODIGO = String.Empty
            Else
                objContrato.CODIGO = vCodOld.ToUpper
            End If

            CarregarGrid(objContrato)

            ' Count is converted to Boolean, so any nonzero count selects the first row.
            If lvwContratos.Items.Count Then
                lvwContratos.Focus()
                ' Selecting row 0 gives a later delete a SelectedItems entry, even without a
                ' double-click.
                lvwContratos.Items(0).Selected = True
                lvwContratos.FocusedItem = lvwContratos.Items(0)
                lvwContratos.Items(0).EnsureVisible()
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lAtualizaList", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the six columns on each load. The last two have width 0, so they are hidden but
    ''' still carry the consumer and unit ids that PreencherValoresList reads as SubItems(4) and
    ''' SubItems(5).
    ''' </summary>
    Public Sub PrepararListView()
        Try
            lvwContratos.Items.Clear()
            lvwContratos.Columns.Clear()

            lvwContratos.Columns.Add(String.Empty, "Referência", 75)
            lvwContratos.Columns.Add(String.Empty, "Código", 80)
            lvwContratos.Columns.Add(String.Empty, "Descrição", 150)
            lvwContratos.Columns.Add(String.Empty, "kWh", 100)
            lvwContratos.Columns.Add(String.Empty, "consid", 0)
            lvwContratos.Columns.Add(String.Empty, "unidid", 0)

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: PrepararListView", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Clears and refills the list from Select2 with the filter entity, numbering the rows through
    ''' i.
    ''' </summary>
    Public Sub CarregarGrid(ByRef objContrato As entidadeContrato)
        Dim dtioContrato As IEnumerable(Of entidadeContrato)
        Try
            PrepararListView()
            i = 0
            dtioContrato = New repositorioContrato().Select2(objContrato)
            For Each it As entidadeContrato In dtioContrato
                i = i + 1
                AddListItem(mItem, it)
            Next
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: CarregarGrid", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub AddListItem(ByRef xItem As ListViewItem, ByRef objContrato As entidadeContrato)
        Try
            ' The item key is the counter and the text is REFERENCIA.ToString in the current
            ' culture. That text is later parsed back with Convert.ToDateTime for update and
            ' delete.
            xItem = lvwContratos.Items.Add(i.ToString, objContrato.REFERENCIA.ToString, String.Empty)
            If String.IsNullOrEmpty(objContrato.CODIGO) Then
                ' Empty values become a single space, so each row gets all five subitems and the
                ' subitem positions stay fixed.
                xItem.SubItems.Add(Space(1))
            Else
                xItem.SubItems.Add(objContrato.CODIGO)
            End If

            If String.IsNullOrEmpty(objContrato.DESCRI) Then
                xItem.SubItems.Add(Space(1))
            Else
                xItem.SubItems.Add(objContrato.DESCRI)
            End If

            ' VALOR is converted to text only to test it for emptiness.
            If String.IsNullOrEmpty(Convert.ToString(objContrato.VALOR)) Then
                xItem.SubItems.Add(Space(1))
            Else
                xItem.SubItems.Add(objContrato.VALOR)
            End If

            ' The consumer and unit ids go into the hidden columns; PreencherValoresList reads
            ' them back as text.
            If String.IsNullOrEmpty(objContrato.CONS_ID) Then
                xItem.SubItems.Add(Space(1))
            Else
                xItem.SubItems.Add(objContrato.CONS_ID)
            End If

            If String.IsNullOrEmpty(objContrato.UNID_ID) Then
                xItem.SubItems.Add(Space(1))
            Else
                xItem.SubItems.Add(objContrato.UNID_ID)
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: AddListItem", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Scans every row for the one whose Name equals the key, then copies its values into the
    ''' controls and the *Old keys. If no row matches, nothing changes.
    ''' </summary>
    Private Sub PreencherValoresList(ByRef Items As String)
        vCodigo = Items

        Try
            For Each lstitem As ListViewItem In lvwContratos.Items
                If lstitem.Name = vCodigo Then
                    ' An empty reference falls back to the current date and time.
                    dtpData.Value = IIf(String.IsNullOrEmpty(lstitem.Text), DateTime.Now, lstitem.Text)

                    ' A row whose code equals the first combo entry selects index 0 in both
                    ' combos; any other code selects index 1.
                    If IIf(String.IsNullOrEmpty(lstitem.SubItems(1).Text), " ", lstitem.SubItems(1).Text) = "0302010047" Then
                        cmbCodigo.SelectedIndex = 0
                        cmbDecricao.SelectedIndex = 0
                    Else
                        cmbCodigo.SelectedIndex = 1
                        cmbDecricao.SelectedIndex = 1
                    End If

                    ' An empty value column shows as "0".
                    txtValor.Text = IIf(String.IsNullOrEmpty(lstitem.SubItems(3).Text), "0", lstitem.SubItems(3).Text)

                    ' The key keeps the row text as displayed, to be parsed later by lUpdate or
                    ' the delete.
                    vReferenciaOld = IIf(String.IsNullOrEmpty(lstitem.Text), DateTime.Now.ToShortDateString, lstitem.Text)
                    ' An empty code becomes a single space, and empty ids become "0".
                    vCodOld = IIf(String.IsNullOrEmpty(lstitem.SubItems(1).Text), " ", lstitem.SubItems(1).Text)
                    vConsIdOld = IIf(String.IsNullOrEmpty(lstitem.SubItems(4).Text), "0", lstitem.SubItems(4).Text)
                    vUnidIdOld = IIf(String.IsNullOrEmpty(lstitem.SubItems(5).Text), "0", lstitem.SubItems(5).Text)

                End If
            Next
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: PreencherValoresList", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Overload that only loads a row; it neither enables the controls nor changes vNew, so the
    ''' caller sets vNew.
    ''' </summary>
    Private Sub lEdit(ByRef Item As String)
        vCodigo = Item
        Try
            PreencherValoresList(vCodigo)
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lEdit", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Toggles only value, code, description and date; the zone, book and account boxes are
    ''' untouched.
    ''' </summary>
    Private Sub habDesabTudo(ByRef forma As Boolean)
        Try
            txtValor.Enabled = forma
            cmbCodigo.Enabled = forma
            cmbDecricao.Enabled = forma
            dtpData.Enabled = forma
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: habDesabTudo", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Public Sub SetaCodigo(ByVal alngUnidId As Integer, ByVal astrZona As String, ByVal astrLivro As String, ByVal astrConta As String, ByVal astrGrupo As String)
        Dim rst As Object
        Dim objUC As New entidadeUCFaturamento
        Dim objUCrep As New repositorioUCFaturamento
        Try
            ' The padded values are written back to the text boxes, so the key passed in is what
            ' is shown.
            objUC.ZONA = astrZona
            objUC.LIVRO = astrLivro
            objUC.CONTA = astrConta

            txtZona.Text = objUC.ZONA
            txtLivro.Text = objUC.LIVRO
            txtConta.Text = objUC.CONTA

            rst = objUCrep.SelectOthersTables_2(objUC)

            ' When several rows match, the last one wins. When none match, the loop body never
            ' runs, the name and ids stay empty and the TA keeps its previous value.
            txtNome.Text = String.Empty
            vUnidIdOld = String.Empty
            vConsIdOld = String.Empty
            For Each tmp As entidadeUCFaturamento In rst
                txtNome.Text = IIf(IsDBNull(tmp.NOME), " ", tmp.NOME)
                ' A null id becomes 0, stored as the string "0".
                vUnidIdOld = IIf(IsDBNull(tmp.ID), 0, tmp.ID)
                vConsIdOld = IIf(IsDBNull(tmp.CONS_ID), 0, tmp.CONS_ID)
                ' A null TA falls back to a fixed default tariff string.
                txtTa.Text = IIf(IsDBNull(tmp.TA), "01A400", tmp.TA)

                ' Reference and code are cleared only when a unit matched, so the reload lists
                ' that unit's contracts without a previous row's key as filter.
                vReferenciaOld = String.Empty
                vCodOld = String.Empty

            Next

            ' Reloads the list for the resolved unit and returns the editing controls to disabled.
            lAtualizaList()
            habDesabTudo(False)
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: SetaCodigo", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Both combos are filled in the same order, and the index pairing is relied on by the combo
    ''' sync, lClear and PreencherValoresList.
    ''' </summary>
    Private Sub PreencheCombobox()
        Try
            cmbCodigo.Items.Clear()
            cmbCodigo.Items.Add("0302010047")
            cmbCodigo.Items.Add("0302010048")

            cmbDecricao.Items.Clear()
            cmbDecricao.Items.Add("CONTRATO CONSUMO PONTA")
            cmbDecricao.Items.Add("CONTRATO CONSUMO FORA PONTA")
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: PreencheCombobox", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Keeps the current unit's ids, because lInsert uses them as the new contract's CONS_ID and
    ''' UNID_ID.
    ''' </summary>
    Private Sub lNew()
        Try
            vNew = True
            lClear()
            habDesabTudo(True)
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lNew", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub lClear()
        Try
            ' Resets the value to "0" and both combos to their first entry.
            txtValor.Text = "0"
            cmbCodigo.SelectedIndex = 0
            cmbDecricao.SelectedIndex = 0

            ' Builds "01/M/YYYY" from today's month and year and parses it in the current culture,
            ' so it gives the first of the month when that culture reads day first.
            dtpData.Value = Convert.ToDateTime("01/" & Date.Now.Month.ToString & "/" & Date.Now.Year.ToString)
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lClear", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Overload that enables editing on the loaded key, without loading a row.
    ''' </summary>
    Private Sub lEdit()
        Try
            vNew = False
            habDesabTudo(True)
            dtpData.Focus()
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lEdit", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub lClose()
        Try
            Me.Close()
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lClose", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Builds a new contract from the controls and the current unit ids. It returns True only if
    ''' the repository Insert does not throw.
    ''' </summary>
    Private Function lInsert() As Boolean
        Dim objContrato As New entidadeContrato
        Dim objrepContrato As New repositorioContrato
        Try
            ' The concatenated string always starts with "01/", so it is never empty and the
            ' reference is always the first of the picked month.
            objContrato.REFERENCIA = Trim(IIf(String.IsNullOrEmpty("01/" & dtpData.Value.Month.ToString & "/" & dtpData.Value.Year.ToString), DateTime.Now, "01/" & dtpData.Value.Month.ToString & "/" & dtpData.Value.Year.ToString))
            objContrato.CODIGO = Trim(IIf(String.IsNullOrEmpty(cmbCodigo.SelectedItem), " ", cmbCodigo.SelectedItem))
            objContrato.DESCRI = Trim(IIf(String.IsNullOrEmpty(cmbDecricao.SelectedItem), " ", cmbDecricao.SelectedItem))
            ' The value is parsed in the current culture; text that is not a number throws, and
            ' the insert is reported as failed.
            objContrato.VALOR = Convert.ToDouble(Trim(IIf(String.IsNullOrEmpty(txtValor.Text), "0", txtValor.Text)))
            objContrato.TA = Trim(IIf(String.IsNullOrEmpty(txtTa.Text), " ", txtTa.Text))
            ' An empty id becomes " ", which Convert.ToInt32 rejects, so an insert without a unit
            ' fails here.
            objContrato.CONS_ID = Convert.ToInt32(Trim(IIf(String.IsNullOrEmpty(vConsIdOld), " ", vConsIdOld)))
            objContrato.UNID_ID = Convert.ToInt32(Trim(IIf(String.IsNullOrEmpty(vUnidIdOld), " ", vUnidIdOld)))

            objrepContrato.Insert(objContrato)

            Return True
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lInsert", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Sends the new values from the controls together with the loaded row's old key.
    ''' </summary>
    Private Function lUpdate() As Boolean
        Dim objContrato As New entidadeContrato
        Dim objrepContrato As New repositorioContrato
        Try
            objContrato.REFERENCIA = Convert.ToDateTime(Trim(IIf(String.IsNullOrEmpty("01/" & dtpData.Value.Month.ToString & "/" & dtpData.Value.Year.ToString), DateTime.Now, "01/" & dtpData.Value.Month.ToString & "/" & dtpData.Value.Year.ToString)))
            objContrato.CODIGO = Trim(IIf(String.IsNullOrEmpty(cmbCodigo.SelectedItem), " ", cmbCodigo.SelectedItem))
            objContrato.DESCRI = Trim(IIf(String.IsNullOrEmpty(cmbDecricao.SelectedItem), " ", cmbDecricao.SelectedItem))
            objContrato.VALOR = Convert.ToDouble(Trim(IIf(String.IsNullOrEmpty(txtValor.Text), "0", txtValor.Text)))
            objContrato.TA = Trim(IIf(String.IsNullOrEmpty(txtTa.Text), " ", txtTa.Text))
            objContrato.CONS_ID = Convert.ToInt32(Trim(IIf(String.IsNullOrEmpty(vConsIdOld), " ", vConsIdOld)))
            objContrato.UNID_ID = Convert.ToInt32(Trim(IIf(String.IsNullOrEmpty(vUnidIdOld), " ", vUnidIdOld)))

            ' Old and new ids come from the same fields, so an update keeps the contract on the
            ' same unit and consumer.
            objContrato.CONS_ID_OLD = Convert.ToInt32(Trim(IIf(String.IsNullOrEmpty(vConsIdOld), " ", vConsIdOld)))
            objContrato.UNID_ID_OLD = Convert.ToInt32(Trim(IIf(String.IsNullOrEmpty(vUnidIdOld), " ", vUnidIdOld)))
            ' Parses the reference text captured from the list row to identify the row being
            ' replaced.
            objContrato.REFERENCIA_OLD = Convert.ToDateTime(Trim(vReferenciaOld))
            objContrato.CODIGO_OLD = Trim(IIf(String.IsNullOrEmpty(vCodOld), " ", vCodOld))

            objrepContrato.Update(objContrato)

            Return True
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lUpdate", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Forwards the key built by the delete handler to the repository. Any exception is shown and
    ''' turned into False.
    ''' </summary>
    Private Function lDelete(ByRef objContrato As entidadeContrato) As Boolean
        Dim objrepContrato As New repositorioContrato
        Try
            objrepContrato.Delete(objContrato)

            Return True
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lDelete", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
End Class
