' Maintains the entidadeControleUtrpDevol records of one consumer unit through a list view and a
' small edit panel. The unit is chosen by typing zona, livro and conta (or through
' frmLocalizaUnidade), and SetaCodigo resolves it through repositorioUCFaturamento into the shared
' fields vUnidIdOld and vConsIdOld. lAtualizaList turns the four *Old fields into a filter, and
' CarregarGrid reloads the list from repositorioControleUtrpDevol. A double-click copies a row
' into the controls and into the *Old fields. Novo or Editar then enable the panel, and Salvar
' sends it to lInsert or lUpdate according to vNew. Every handler catches its own exception and
' shows Err.Description with the routine name.
Imports dalmera.ENTIDADE
Imports dalmera.BLL.Repositorio

Friend Class frmControleUltrapassagemDevolucao    
    ''' <summary>
    ''' Receives, through the ByRef parameter of AddListItem, the ListViewItem most recently added
    ''' by CarregarGrid.
    ''' </summary>
    Private mItem As ListViewItem
    ''' <summary>
    ''' Name of the list row being edited, which is the counter text given by CarregarGrid ("1",
    ''' "2", ...). It is set by lEdit(String) and by PreencherValoresList.
    ''' </summary>
    Private vCodigo As String
    ''' <summary>
    ''' Holds the delete-confirmation DialogResult as a Short. Yes and Cancel have the same numeric
    ''' values in DialogResult and MsgBoxResult, so the comparisons in btExcluir_Click work.
    ''' </summary>
    Private vResp As Short
    ''' <summary>
    ''' True after lNew and False after either lEdit. btSalvar_Click reads it to choose between
    ''' insert and update.
    ''' </summary>
    Private vNew As Boolean
    ''' <summary>
    ''' The four *Old fields hold the key of the current unit and record as text, and String.Empty
    ''' means "not set". They are the list filter, the old key for lUpdate and the key for deletion,
    ''' and an empty vUnidIdOld blocks both save and delete.
    ''' </summary>
    Private vConsIdOld As String
    Private vUnidIdOld As String
    Private vReferenciaOld As String
    Private vCodOld As String
    ''' <summary>
    ''' Row counter that CarregarGrid resets and increments. AddListItem uses it as each item's
    ''' Name, so the first row is named "1".
    ''' </summary>
    Private i As Integer
    ''' <summary>
    ''' The combos are filled before anything can select an index in them. The list is then loaded
    ''' with whatever key is set (all empty on first load), and the edit panel starts disabled.
    ''' </summary>
    Private Sub frmControleUltrapDevol_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Try
            PreencheCombobox()
            lAtualizaList()
            habDesabTudo(False)
        Catch excp As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: frmControleUltrapDevol_Load" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub lvwControles_ColumnClick(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.ColumnClickEventArgs) Handles lvwControles.ColumnClick
        Dim ColumnHeader As ColumnHeader = Me.lvwControles.Columns(eventArgs.Column)
        Try
            ' A new comparer is built for the clicked column index on each click, and then the
            ' sort is applied.
            Me.lvwControles.ListViewItemSorter = New ListViewItemComparer(eventArgs.Column)
            Me.lvwControles.Sort()
        Catch excp As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lvwControles_ColumnClick" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub lvwControles_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lvwControles.DoubleClick
        Try
            ' This check guards FocusedItem on an empty list. The row is loaded for viewing only,
            ' with the panel disabled, and Editar must be pressed to change it.
            If Me.lvwControles.Items.Count > 0 Then
                vNew = False
                habDesabTudo(False)
                lEdit(Me.lvwControles.FocusedItem.Name.Trim())
            End If
        Catch excp As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lvwControles_DoubleClick" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtConta_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtConta.Enter
        Try
            ' Selecting the whole text makes typing replace the old value instead of appending to
            ' it.
            With txtConta
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With
        Catch excp As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtConta_Enter" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtZona_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtZona.Enter
        Try
            With txtZona
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With
            ' Livro and conta are cleared on entering zona, so that a new zona is never combined
            ' with the previous unit's livro and conta.
            txtLivro.Text = String.Empty
            txtConta.Text = String.Empty
        Catch excp As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtZona_Enter" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtZona_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtZona.Leave
        Try
            With txtZona
                ' Empty text becomes "0" and is zero-padded to three digits, e.g. "7" becomes
                ' "007". Non-numeric text makes Convert.ToInt64 throw, and the text is left
                ' unchanged and the error is shown.
                .Text = Format(Convert.ToInt64(IIf(String.IsNullOrEmpty(.Text), "0", .Text)), "000")
            End With
        Catch excp As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtZona_Leave" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtConta_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtConta.Leave
        Try
            With txtConta
                ' Pads to six digits, e.g. "42" becomes "000042". Leaving conta is the step that
                ' completes zona/livro/conta, so the unit is resolved here with a zero unit id and
                ' group "A", and the list is reloaded.
                .Text = Format(Convert.ToInt64(IIf(String.IsNullOrEmpty(.Text), "0", .Text)), "000000")
            End With
            SetaCodigo(0, txtZona.Text, txtLivro.Text, txtConta.Text, "A")
            lAtualizaList()
        Catch excp As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtConta_Leave" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtLivro_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtLivro.Enter
        Try
            With txtLivro
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With
            ' A new livro makes the previous conta meaningless, so conta is cleared.
            txtConta.Text = String.Empty
        Catch excp As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtLivro_Enter" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtLivro_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtLivro.Leave
        Try
            With txtLivro
                ' Pads to two digits, e.g. "3" becomes "03"; empty text gives "00".
                .Text = Format(Convert.ToInt64(IIf(String.IsNullOrEmpty(.Text), "0", .Text)), "00")
            End With
        Catch excp As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtLivro_Leave" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtValor_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtValor.Enter
        Try
            With txtValor
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With
        Catch excp As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtValor_Enter" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmbDecricao_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbDecricao.TextChanged
        Try
            ' cmbCodigo and cmbDecricao are parallel lists filled by PreencheCombobox, so copying
            ' the index keeps the code matching the description. Typed text that is not in the
            ' list gives index -1, and this also clears cmbCodigo.
            cmbCodigo.SelectedIndex = cmbDecricao.SelectedIndex
        Catch excp As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmbDecricao_TextChanged" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmbDecricao_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbDecricao.SelectedIndexChanged
        Try
            ' Selection changes go through the same sync as typed text.
            cmbDecricao_TextChanged(cmbDecricao, New System.EventArgs())
        Catch excp As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmbDecricao_SelectedIndexChanged" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btNovo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btNovo.Click
        Try
            lNew()
        Catch excp As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: btNovo_Click" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btEditar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btEditar.Click
        Try
            lEdit()
        Catch excp As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: btEditar_Click" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btFechar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btFechar.Click
        Try
            lClose()
        Catch excp As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: btFechar_Click" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btSalvar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btSalvar.Click
        Try
            ' A unit must have been resolved first, because lInsert and lUpdate convert vUnidIdOld
            ' and vConsIdOld to integers.
            If Trim(vUnidIdOld) = "" Then
                MessageBox.Show("É necessário informar uma Unidade Consumidora", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.txtZona.Focus()
                Exit Sub
            Else
                If vNew = True Then
                    If lInsert() = True Then
                        ' After a successful write the panel is reset and the whole key is
                        ' cleared, so the following lAtualizaList runs with the zero/empty filter.
                        MessageBox.Show("Controles criada com sucesso!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        lClear()
                        habDesabTudo(False)
                        vReferenciaOld = String.Empty
                        vCodOld = String.Empty
                        vUnidIdOld = String.Empty
                        vConsIdOld = String.Empty
                        lAtualizaList()
                    Else
                        ' On failure lInsert has already shown the exception, and the form keeps
                        ' its state so the user can correct and retry.
                        MessageBox.Show("Controles não pode ser criada!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If
                Else
                    ' The update path relies on the *Old values captured when the row was
                    ' double-clicked.
                    If lUpdate() = True Then
                        MessageBox.Show("Controles atualizada com sucesso!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        lClear()
                        habDesabTudo(False)
                        vReferenciaOld = String.Empty
                        vCodOld = String.Empty
                        vUnidIdOld = String.Empty
                        vConsIdOld = String.Empty
                        lAtualizaList()
                    Else
                        MessageBox.Show("Controles não pode ser atualizada!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If
                End If
            End If
        Catch excp As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: btSalvar_Click" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btExcluir_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btExcluir.Click    
        Dim objControleUtrpDevol As New entidadeControleUtrpDevol
        Try
            ' The key comes from the *Old fields that PreencherValoresList sets. If only a unit
            ' was chosen, vReferenciaOld is empty, Convert.ToDateTime throws, and the Catch
            ' reports it.
            If Me.lvwControles.Items.Count > 0 And Trim(vUnidIdOld) <> "" Then
                vResp = MessageBox.Show("Esta operação não possui retorno!" & vbNewLine & vbNewLine & "Tem certeza de que deseja excluir este registro?", "Confirmação de Exclusão", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                ' Only Yes deletes. No and Cancel both leave without changes, and Cancel just
                ' exits early.
                If vResp = MsgBoxResult.Yes Then
                    objControleUtrpDevol.CONS_ID = Convert.ToInt32(vConsIdOld)
                    objControleUtrpDevol.UNID_ID = Convert.ToInt32(vUnidIdOld)
                    objControleUtrpDevol.REFERENCIA = Convert.ToDateTime(vReferenciaOld)
                    objControleUtrpDevol.CODIGO = vCodOld
                    If lDelete(objControleUtrpDevol) = False Then
                        MessageBox.Show("Controle não pode ser excluído!", "Confirmação de Exclusão", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    Else
                        MessageBox.Show("Controle excluído com sucesso!", "Confirmação de Exclusão", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        lClear()
                        habDesabTudo(False)
                        vReferenciaOld = String.Empty
                        vCodOld = String.Empty
                        vUnidIdOld = String.Empty
                        vConsIdOld = String.Empty
                        lAtualizaList()
                    End If
                ElseIf vResp = MsgBoxResult.Cancel Then
                    Exit Sub
                End If
            Else
                MessageBox.Show("É necessário selecionar um registro!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch excp As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: btExcluir_Click" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdLocalizaReimpressao_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdLocalizaReimpressao.Click
        Try
            ' Shows the default instance of frmLocalizaUnidade and passes it mode "U", this form
            ' and an empty string.
            frmLocalizaUnidade.Show()
            frmLocalizaUnidade.SetaLocalizaUnidade("U", Me, "")
        Catch excp As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdLocalizaReimpressao_Click" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub frmControleUltrapDevol_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        ' The key is read as an ASCII code so that Enter (13) and Esc (27) can be compared
        ' numerically.
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Try
            If KeyAscii = 13 Then ' Enter
                ' The Enter key is handed to TabEnter together with the event args.
                TabEnter(KeyAscii, eventArgs)
            ElseIf KeyAscii = 27 Then ' ESC
                ' Esc runs the same path as the Fechar button.
                btFechar_Click(btFechar, New System.EventArgs())
            End If
            ' The code is written back to the event. If it ends up 0, the key is marked handled so
            ' no character reaches the control.
            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If
        Catch excp As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: frmControleUltrapDevol_KeyPress" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the filter from the *Old fields: empty id becomes 0, empty reference becomes the
    ''' date 01/01/0001, and empty code becomes an empty string. It then reloads the list and puts
    ''' focus and selection on the first row.
    ''' </summary>
    Private Sub lAtualizaList()
        Dim objControleUtrpDevol As New entidadeControleUtrpDevol
        Try
            If vConsIdOld = String.Empty Then
                objControleUtrpDevol.CONS_ID = 0
            Else
                objControleUtrpDevol.CONS_ID = Convert.ToInt32(vConsIdOld)
            End If
            If vUnidIdOld = String.Empty Then
                objControleUtrpDevol.UNID_ID = 0
            Else
                objControleUtrpDevol.UNID_ID = Convert.ToInt32(vUnidIdOld)
            End If
            If vReferenciaOld = String.Empty Then
                ' Day and month are both "01", so this literal converts the same way whether the
                ' culture reads day or month first.
                objControleUtrpDevol.REFERENCIA = Convert.ToDateTime("01/01/0001")
            Else
                objControleUtrpDevol.REFERENCIA = Convert.ToDateTime(vReferenciaOld)
            End If
            If vCodOld = String.Empty Then
                objControleUtrpDevol.CODIGO = String.Empty
            Else
                ' The code is upper-cased before it is used as a filter value.
                objControleUtrpDevol.CODIGO = vCodOld.ToUpper
            End If
            CarregarGrid(objControleUtrpDevol)
            ' An Integer count is used as a Boolean here, so any non-zero count selects the first
            ' row.
            If Me.lvwControles.Items.Count Then
                Me.lvwControles.Focus()
                Me.lvwControles.Items(0).Selected = True
                Me.lvwControles.FocusedItem = Me.lvwControles.Items(0)
                Me.lvwControles.Items(0).EnsureVisible()
            End If
        Catch excp As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lAtualizaList" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Recreates the columns on every reload. The order must match AddListItem's sub-items and the
    ''' SubItems indexes in PreencherValoresList: 0 reference (item text), 1 code, 2 description, 3
    ''' kWh value, 4 consid, 5 unit id. The last two have width 0, so they are hidden but keep the
    ''' key.
    ''' </summary>
    Public Sub PrepararListView()
        Try
            Me.lvwControles.Items.Clear()
            Me.lvwControles.Columns.Clear()
            Me.lvwControles.Columns.Add(String.Empty, "Referência", 75)
            Me.lvwControles.Columns.Add(String.Empty, "Código", 80)
            Me.lvwControles.Columns.Add(String.Empty, "Descrição", 150)
            Me.lvwControles.Columns.Add(String.Empty, "kWh", 100)
            Me.lvwControles.Columns.Add(String.Empty, "consid", 0)
            Me.lvwControles.Columns.Add(String.Empty, "id", 0)
        Catch excp As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: PrepararListView" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Clears and rebuilds the list, then adds one item for each record the repository returns for
    ''' the filter. If an exception occurs midway, the rows added so far stay in the list.
    ''' </summary>
    Public Sub CarregarGrid(ByRef objControleUtrpDevol As entidadeControleUtrpDevol)
        Dim objDAO_ControleUtrpDevol As New repositorioControleUtrpDevol
        Try
            PrepararListView()
            ' The counter is reset before the loop and incremented before each add, so the row
            ' names are "1", "2", ... in repository order.
            i = 0
            For Each objBanco As ENTIDADE.entidadeControleUtrpDevol In objDAO_ControleUtrpDevol.Select(objControleUtrpDevol)
                i += 1
                AddListItem(mItem, objBanco)
            Next objBanco
        Catch excp As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: CarregarGrid" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub AddListItem(ByRef xItem As ListViewItem, ByRef objControleUtrpDevol As entidadeControleUtrpDevol)
        Try
            ' Items.Add(key, text, imageKey) puts the counter in Name, which the double-click
            ' lookup matches. The reference DateTime is shown through ToString in the current
            ' culture, and PreencherValoresList parses it back.
            xItem = lvwControles.Items.Add(i.ToString, objControleUtrpDevol.REFERENCIA.ToString, String.Empty)
            If String.IsNullOrEmpty(objControleUtrpDevol.CODIGO) = True Then
                ' Empty fields get a single space, so every row has all five sub-items and the
                ' fixed indexes used later stay valid.
                xItem.SubItems.Add(Space(1))
            Else
                xItem.SubItems.Add(objControleUtrpDevol.CODIGO)
            End If

            If String.IsNullOrEmpty(objControleUtrpDevol.entidadeCODIGO.DESCRI) = True Then
                xItem.SubItems.Add(Space(1))
            Else
                xItem.SubItems.Add(objControleUtrpDevol.entidadeCODIGO.DESCRI)
            End If

            ' The numeric value is converted to text before the emptiness test.
            If String.IsNullOrEmpty(Convert.ToString(objControleUtrpDevol.VALOR)) = True Then
                xItem.SubItems.Add(Space(1))
            Else
                xItem.SubItems.Add(objControleUtrpDevol.VALOR)
            End If

            ' The hidden id columns receive the ids that are later read back as the record key.
            If String.IsNullOrEmpty(objControleUtrpDevol.CONS_ID) = True Then
                xItem.SubItems.Add(Space(1))
            Else
                xItem.SubItems.Add(objControleUtrpDevol.CONS_ID)
            End If

            If String.IsNullOrEmpty(objControleUtrpDevol.UNID_ID) = True Then
                xItem.SubItems.Add(Space(1))
            Else
                xItem.SubItems.Add(objControleUtrpDevol.UNID_ID)
            End If
        Catch excp As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: AddListItem" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Scans every row for the one whose Name equals the key. It copies that row into the edit
    ''' controls and into the *Old key fields used by save, delete and the next reload.
    ''' </summary>
    Private Sub PreencherValoresList(ByRef Items As String)
        Dim lvItem As ListViewItem
        vCodigo = Items
        Try
            For Each lvItem In lvwControles.Items
                If lvItem.Name = vCodigo Then
                    ' A row with an empty reference text falls back to the current date and time.
                    Me.dtpData.Value = IIf(String.IsNullOrEmpty(lvItem.Text), Date.Now, lvItem.Text)

                    ' Each known code text is mapped to its fixed index in cmbCodigo. A code that
                    ' matches none leaves the previous selection.
                    If IIf(String.IsNullOrEmpty(lvItem.SubItems(1).Text), " ", lvItem.SubItems(1).Text) = "0302010041" Then
                        cmbCodigo.SelectedIndex = 0
                    End If
                    If IIf(String.IsNullOrEmpty(lvItem.SubItems(1).Text), " ", lvItem.SubItems(1).Text) = "0302010042" Then
                        cmbCodigo.SelectedIndex = 1
                    End If
                    If IIf(String.IsNullOrEmpty(lvItem.SubItems(1).Text), " ", lvItem.SubItems(1).Text) = "0302010043" Then
                        cmbCodigo.SelectedIndex = 2
                    End If
                    If IIf(String.IsNullOrEmpty(lvItem.SubItems(1).Text), " ", lvItem.SubItems(1).Text) = "0302010044" Then
                        cmbCodigo.SelectedIndex = 3
                    End If

                    ' Whenever a branch below changes cmbDecricao's index, its
                    ' SelectedIndexChanged handler copies that index into cmbCodigo. So the
                    ' description match, which runs after the code match, decides the final
                    ' cmbCodigo selection.
                    If IIf(String.IsNullOrEmpty(lvItem.SubItems(2).Text), " ", lvItem.SubItems(2).Text) = "CONS.DEVOL.PONTA" Then
                        cmbDecricao.SelectedIndex = 0
                    End If
                    If IIf(String.IsNullOrEmpty(lvItem.SubItems(2).Text), " ", lvItem.SubItems(2).Text) = "CONS.DEVOL.FORA PONTA" Then
                        cmbDecricao.SelectedIndex = 1
                    End If
                    ' This branch selects description index 2 when the code column (SubItems(1))
                    ' holds the third code.
                    If IIf(String.IsNullOrEmpty(lvItem.SubItems(1).Text), " ", lvItem.SubItems(1).Text) = "0302010043" Then
                        cmbDecricao.SelectedIndex = 2
                    End If
                    If IIf(String.IsNullOrEmpty(lvItem.SubItems(2).Text), " ", lvItem.SubItems(2).Text) = "CONS.ULTRAP.FORA PONTA" Then
                        cmbDecricao.SelectedIndex = 3
                    End If
                    ' An empty value column shows as "0".
                    Me.txtValor.Text = IIf(String.IsNullOrEmpty(lvItem.SubItems(3).Text), "0", lvItem.SubItems(3).Text)

                    ' These become the old key. An empty reference falls back to today's short
                    ' date, and an empty code to a single space. Rows built by AddListItem already
                    ' hold a space in empty cells, so that space is kept.
                    vReferenciaOld = IIf(String.IsNullOrEmpty(lvItem.Text), Now.ToShortDateString, lvItem.Text)
                    vCodOld = IIf(String.IsNullOrEmpty(lvItem.SubItems(1).Text), " ", lvItem.SubItems(1).Text)
                    ' Empty hidden ids become "0", which still passes the non-blank check in
                    ' btSalvar_Click.
                    vConsIdOld = IIf(String.IsNullOrEmpty(lvItem.SubItems(4).Text), "0", lvItem.SubItems(4).Text)
                    vUnidIdOld = IIf(String.IsNullOrEmpty(lvItem.SubItems(5).Text), "0", lvItem.SubItems(5).Text)
                End If
            Next
        Catch excp As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: PreencherValoresList" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' This overload only loads the named row for viewing. The parameterless lEdit is the one that
    ''' enables editing.
    ''' </summary>
    Private Sub lEdit(ByRef Item As String)
        vCodigo = Item
        Try
            PreencherValoresList(vCodigo)

        Catch excp As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lEdit" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Toggles only the record fields. Zona, livro, conta and the unit search stay usable, so a
    ''' unit can be chosen while the panel is locked.
    ''' </summary>
    Private Sub habDesabTudo(ByRef forma As Boolean)
        Try
            txtValor.Enabled = forma
            cmbCodigo.Enabled = forma
            cmbDecricao.Enabled = forma
            dtpData.Enabled = forma
        Catch excp As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: habDesabTudo" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Public so that other forms can set the unit. Setting the text boxes from code does not raise
    ''' their Leave events, so no padding or re-lookup happens here.
    ''' </summary>
    Public Sub SetaCodigo(ByVal alngUnidId As Integer, ByVal astrZona As String, ByVal astrLivro As String, ByVal astrConta As String, ByVal astrGrupo As String)

        Dim vDAO_UC_Faturamento As New repositorioUCFaturamento
        Dim vUC_Faturamento As New entidadeUCFaturamento

        Dim enumerable As Object
        Try
            vUC_Faturamento.ZONA = astrZona
            vUC_Faturamento.LIVRO = astrLivro
            vUC_Faturamento.CONTA = astrConta

            Me.txtZona.Text = vUC_Faturamento.ZONA
            Me.txtLivro.Text = vUC_Faturamento.LIVRO
            Me.txtConta.Text = vUC_Faturamento.CONTA

            ' If the lookup returns several rows, the last one processed sets the fields. If it
            ' returns none, txtNome and the id fields keep their previous values.
            enumerable = vDAO_UC_Faturamento.SelectOthersTables_2(vUC_Faturamento)
            For Each vEntidadeUC_Faturamento As entidadeUCFaturamento In enumerable
                Me.txtNome.Text = IIf(IsDBNull(vEntidadeUC_Faturamento.NOME), " ", vEntidadeUC_Faturamento.NOME)
                ' DBNull ids become 0 and are stored as text, e.g. "0".
                vUnidIdOld = IIf(IsDBNull(vEntidadeUC_Faturamento.ID), 0, vEntidadeUC_Faturamento.ID)
                vConsIdOld = IIf(IsDBNull(vEntidadeUC_Faturamento.CONS_ID), 0, vEntidadeUC_Faturamento.CONS_ID)

                ' A DBNull value falls back to the literal "01A400".
                Me.txtTa.Text = IIf(IsDBNull(vEntidadeUC_Faturamento.TA), "01A400", vEntidadeUC_Faturamento.TA)

                ' The reference and code are cleared so the reload lists all records of the unit,
                ' not one record.
                vReferenciaOld = String.Empty
                vCodOld = String.Empty
            Next
            ' The list is reloaded for the new unit, and the panel is locked until Novo or Editar.
            lAtualizaList()
            habDesabTudo(False)
        Catch excp As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: SetaCodigo" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub PreencheCombobox()
        Try
            ' Index i of cmbCodigo must correspond to index i of cmbDecricao. PreencherValoresList
            ' and cmbDecricao_TextChanged depend on these exact positions.
            Me.cmbCodigo.Items.Clear()
            Me.cmbCodigo.Items.Add("0302010041")
            Me.cmbCodigo.Items.Add("0302010042")
            Me.cmbCodigo.Items.Add("0302010043")
            Me.cmbCodigo.Items.Add("0302010044")

            Me.cmbDecricao.Items.Clear()
            Me.cmbDecricao.Items.Add("CONS.DEVOL.PONTA")
            Me.cmbDecricao.Items.Add("CONS.DEVOL.FORA PONTA")
            Me.cmbDecricao.Items.Add("CONS.DEVOL.FORA PONTA")
            Me.cmbDecricao.Items.Add("CONS.ULTRAP.FORA PONTA")
        Catch excp As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: PreencheCombobox" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Resets the panel to value "0", the first code/description pair, and the first day of the
    ''' current month. For example, month 3 gives the text "01/3/&lt;year&gt;" before conversion.
    ''' </summary>
    Private Sub lClear()
        Try
            txtValor.Text = "0"

            cmbCodigo.SelectedIndex = 0
            cmbDecricao.SelectedIndex = 0
            dtpData.Value = Convert.ToDateTime("01/" & Date.Now.Month.ToString & "/" & Date.Now.Year.ToString)
        Catch excp As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lClear" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Only the panel is reset. The unit key is left in place, so lInsert saves the record for the
    ''' currently chosen unit.
    ''' </summary>
    Private Sub lNew()
        Try
            vNew = True
            lClear()
            habDesabTudo(True)
        Catch excp As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lNew" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Unlocks the values that the double-click loaded. With vNew False, Salvar goes to lUpdate
    ''' using the key captured at that moment.
    ''' </summary>
    Private Sub lEdit()
        Try
            vNew = False
            habDesabTudo(True)
            dtpData.Focus()
        Catch excp As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lEdit" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    Private Sub lClose()
        Try
            Me.Close()
        Catch excp As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lClose" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Returns True only if the repository insert raises no exception. On any failure it shows the
    ''' error and returns False, and btSalvar_Click then adds its own message.
    ''' </summary>
    Private Function lInsert() As Boolean
        Dim objControleUtrpDevol As New entidadeControleUtrpDevol
        Dim objDAO_ControleUtrpDevol As New repositorioControleUtrpDevol
        Try
            ' The reference is always day 1 of the picker's month and year, e.g. a picker on day
            ' 20 of month 7 gives "01/7/<year>".
            objControleUtrpDevol.REFERENCIA = Trim(IIf(String.IsNullOrEmpty("01/" & dtpData.Value.Month.ToString & "/" & dtpData.Value.Year.ToString), Date.Now, "01/" & dtpData.Value.Month.ToString & "/" & dtpData.Value.Year.ToString))
            objControleUtrpDevol.CODIGO = Trim(IIf(String.IsNullOrEmpty(cmbCodigo.SelectedItem), " ", cmbCodigo.SelectedItem))
            ' The value is parsed as Double in the current culture, and empty text counts as 0.
            objControleUtrpDevol.VALOR = Convert.ToDouble(Trim(IIf(String.IsNullOrEmpty(txtValor.Text), "0", txtValor.Text)))
            objControleUtrpDevol.TA = Trim(IIf(String.IsNullOrEmpty(txtTa.Text), " ", txtTa.Text))
            ' An empty id becomes " ", which Convert.ToInt32 rejects, so the insert fails and
            ' returns False.
            objControleUtrpDevol.CONS_ID = Convert.ToInt32(Trim(IIf(String.IsNullOrEmpty(vConsIdOld), " ", vConsIdOld)))
            objControleUtrpDevol.UNID_ID = Convert.ToInt32(Trim(IIf(String.IsNullOrEmpty(vUnidIdOld), " ", vUnidIdOld)))
            objDAO_ControleUtrpDevol.Insert(objControleUtrpDevol)
            lInsert = True
        Catch excp As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lInsert" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            lInsert = False
        End Try
    End Function

    ''' <summary>
    ''' Sends the new values from the controls together with the old key from the *Old fields, and
    ''' returns True when the repository raises no exception.
    ''' </summary>
    Private Function lUpdate() As Boolean
        Dim objControleUtrpDevol As New entidadeControleUtrpDevol
        Dim objDAO_ControleUtrpDevol As New repositorioControleUtrpDevol
        Try
            objControleUtrpDevol.REFERENCIA = Convert.ToDateTime(Trim(IIf(String.IsNullOrEmpty("01/" & dtpData.Value.Month.ToString & "/" & dtpData.Value.Year.ToString), Date.Now, "01/" & dtpData.Value.Month.ToString & "/" & dtpData.Value.Year.ToString)))
            objControleUtrpDevol.CODIGO = Trim(IIf(String.IsNullOrEmpty(cmbCodigo.SelectedItem), " ", cmbCodigo.SelectedItem))
            objControleUtrpDevol.VALOR = Convert.ToDouble(Trim(IIf(String.IsNullOrEmpty(txtValor.Text), "0", txtValor.Text)))

            objControleUtrpDevol.TA = Trim(IIf(String.IsNullOrEmpty(txtTa.Text), " ", txtTa.Text))
            ' CONS_ID and CONS_ID_OLD come from the same field, and so do UNID_ID and UNID_ID_OLD.
            ' So an update can change the reference, code, value and TA, but not the unit.
            objControleUtrpDevol.CONS_ID = Convert.ToInt32(Trim(IIf(String.IsNullOrEmpty(vConsIdOld), " ", vConsIdOld)))
            objControleUtrpDevol.UNID_ID = Convert.ToInt32(Trim(IIf(String.IsNullOrEmpty(vUnidIdOld), " ", vUnidIdOld)))
            objControleUtrpDevol.CONS_ID_OLD = Convert.ToInt32(Trim(IIf(String.IsNullOrEmpty(vConsIdOld), " ", vConsIdOld)))
            objControleUtrpDevol.UNID_ID_OLD = Convert.ToInt32(Trim(IIf(String.IsNullOrEmpty(vUnidIdOld), " ", vUnidIdOld)))
            ' An empty old reference falls back to the current time.
            objControleUtrpDevol.REFERENCIA_OLD = Convert.ToDateTime(Trim(IIf(String.IsNullOrEmpty(vReferenciaOld), Now, vReferenciaOld)))
            objControleUtrpDevol.CODIGO_OLD = Trim(IIf(String.IsNullOrEmpty(vCodOld), " ", vCodOld))
            objDAO_ControleUtrpDevol.Update(objControleUtrpDevol)
            lUpdate = True
        Catch excp As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lUpdate" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            lUpdate = False
        End Try
    End Function

    ''' <summary>
    ''' The record passed in carries only the key fields set in btExcluir_Click. Success here means
    ''' only that Delete raised no exception.
    ''' </summary>
    Private Function lDelete(ByRef objControleUtrpDevol As entidadeControleUtrpDevol) As Boolean
        Dim objDAO_ControleUtrpDevol As New repositorioControleUtrpDevol
        Try
            objDAO_ControleUtrpDevol.Delete(objControleUtrpDevol)
            lDelete = True
        Catch excp As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lDelete" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            lDelete = False
        End Try
    End Function
End Class
