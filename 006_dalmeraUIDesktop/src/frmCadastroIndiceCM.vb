' Implements a maintenance screen for monetary correction index records, listing them in
' lvwCorrecaoMonetaria and creating, editing or deleting them through repositorioIndiceCM. On
' load, lAtualizaList rebuilds the list through PrepararListView, CarregarGrid and AddListItem,
' and the type combo gets its three fixed choices. Selecting a row with a double-click copies its
' values into the fields and records its code and date in vCodOld and vDataOld. Those two fields
' key the later update and delete. The flag vNew, set by lNew or lEdit, decides whether Save
' inserts or updates and whether the type combo may be unlocked.
Imports dalmera.BLL.Repositorio
Imports dalmera.ENTIDADE
Friend Class frmCadastroIndiceCM
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Receives each ListViewItem that AddListItem creates, so after a reload it holds the last row
    ''' added.
    ''' </summary>
    Dim mItem As ListViewItem
    ''' <summary>
    ''' Key of the row last loaded into the fields, matched against ListViewItem.Name.
    ''' </summary>
    Dim vCodigo As String

    ''' <summary>
    ''' Holds the delete confirmation result as a Short. DialogResult and MsgBoxResult number Yes
    ''' and Cancel alike, so they compare directly.
    ''' </summary>
    Dim vResp As Short

    ''' <summary>
    ''' True after lNew and False after lEdit or a double-click. btSalvar reads it to choose insert
    ''' or update, and habDesabTudo reads it to decide whether cmbTipo is toggled.
    ''' </summary>
    Dim vNew As Boolean

    ''' <summary>
    ''' Code and date text of the record last loaded by PreencherValoresList. btExcluir refuses to
    ''' run while vCodOld is blank, and lUpdate sends both as the record's identity.
    ''' </summary>
    Dim vCodOld As String
    Dim vDataOld As String

    ''' <summary>
    ''' The list is filled before the combo, and editing stays locked until New or Edit is pressed.
    ''' </summary>
    Private Sub frmCadIndiceCM_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Try

            Call lAtualizaList()

            Call PreencheCombobox()

            Call habDesabTudo(False)

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & "lNew" & String.Empty, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub lvwCorrecaoMonetaria_ColumnClick(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.ColumnClickEventArgs) Handles lvwCorrecaoMonetaria.ColumnClick
        Dim ColumnHeader1 As ColumnHeader = lvwCorrecaoMonetaria.Columns(eventArgs.Column)

        Try
            ' Each click installs a fresh comparer for the clicked column index, so sorting always
            ' follows the last column clicked.
            Dim lvwItemComparer As New ListViewItemComparer(eventArgs.Column)
            lvwCorrecaoMonetaria.ListViewItemSorter = lvwItemComparer
            lvwCorrecaoMonetaria.Sort()
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & "lNew" & String.Empty, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Loads the focused row by its Name, which AddListItem set to the code. vNew is cleared first,
    ''' so a later Save updates this row. The fields then stay locked until Edit is pressed.
    ''' </summary>
    Private Sub lvwCorrecaoMonetaria_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lvwCorrecaoMonetaria.DoubleClick
        Try
            If lvwCorrecaoMonetaria.Items.Count > 0 Then
                vNew = False
                Call lEdit(lvwCorrecaoMonetaria.FocusedItem.Name.Trim)
                Call habDesabTudo(False)
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & "lNew" & String.Empty, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Selects the whole value on entry so typing replaces it rather than appending.
    ''' </summary>
    Private Sub txtValor_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtValor.Enter
        Try
            txtValor.SelectionStart = 0
            txtValor.SelectionLength = Len(txtValor.Text)
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & "lNew" & String.Empty, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Normalises the value to six decimal places; under a period-decimal culture, 1.5 becomes
    ''' 1.500000. Text that is not numeric makes FormatNumber throw, which shows the error and
    ''' leaves the text as typed.
    ''' </summary>
    Private Sub txtValor_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtValor.Leave
        Try
            txtValor.Text = FormatNumber(txtValor.Text, 6)
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & "lNew" & String.Empty, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub btNovo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btNovo.Click
        Try
            Call lNew()
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & "lNew" & String.Empty, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub btEditar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btEditar.Click
        Try
            Call lEdit()
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & "lNew" & String.Empty, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' On success, the fields are reset and locked and the list is reloaded. On failure, the form
    ''' stays as it is so the user can correct the input. lInsert and lUpdate have already shown the
    ''' exception before the second message appears.
    ''' </summary>
    Private Sub btSalvar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btSalvar.Click
        Try
            If vNew Then
                If lInsert() Then
                    MessageBox.Show("Indice Correção Monetária criado com sucesso!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Call lClear()
                    Call habDesabTudo(False)
                    Call lAtualizaList()
                Else
                    MessageBox.Show("Indice Correção Monetária não pode ser criado!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            Else
                If lUpdate() Then
                    MessageBox.Show("Indice Correção Monetária atualizado com sucesso!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Call lClear()
                    Call habDesabTudo(False)
                    Call lAtualizaList()
                Else
                    MessageBox.Show("Indice Correção Monetária não pode ser atualizado!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & "lNew" & String.Empty, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Deletes the record last loaded into the fields, not necessarily the row currently
    ''' highlighted, because the key comes from vCodOld and vDataOld.
    ''' </summary>
    Private Sub btExcluir_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btExcluir.Click

        Dim objICM As New entidadeIndiceCM
        Try
            If Len(Trim(vCodOld)) < 1 Then
                MessageBox.Show("É necessário selecionar um Indice Correção Monetária!", "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If

            vResp = CShort(MessageBox.Show("Esta operação não possui retorno!" & ControlChars.NewLine & ControlChars.NewLine & "Tem certeza de que deseja excluir este registro?", "Confirmação de Exclusão", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question))
            ' Yes deletes; No falls through without doing anything, just like Cancel.
            If vResp = CShort(MsgBoxResult.Yes) Then

                ' Both the code and the date are sent, so the record is identified by the pair.
                objICM.CODIGO = Convert.ToInt32(vCodOld)
                objICM.MESANO = Convert.ToDateTime(vDataOld)

                If Not lDelete(objICM) Then
                    MessageBox.Show("Indice Correção Monetária não pode ser excluído!", "Confirmação de Exclusão", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                Else
                    MessageBox.Show("Indice Correção Monetária excluído com sucesso!", "Confirmação de Exclusão", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Call lClear()
                    Call lAtualizaList()
                End If
            ElseIf vResp = CShort(MsgBoxResult.Cancel) Then
                Exit Sub
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & "lNew" & String.Empty, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub btFechar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btFechar.Click
        Try
            Call lClose()
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & "lNew" & String.Empty, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Enter (code 13) is passed to TabEnter. If the code is zero afterwards, the keystroke is
    ''' marked handled so the control does not receive it.
    ''' </summary>
    Private Sub frmCadIndiceCM_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Try
            If KeyAscii = 13 Then
                Call TabEnter(KeyAscii, eventArgs)
            End If
            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & "lNew" & String.Empty, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
#Region "Métodos Privados"
    ''' <summary>
    ''' objICM is never assigned, so CarregarGrid passes Nothing to the repository's Select. After
    ''' the reload, the first row is selected, focused and scrolled into view so a double-click or
    ''' Edit has a target.
    ''' </summary>
    Private Sub lAtualizaList()
        Dim objICM As entidadeIndiceCM

        Try

            CarregarGrid(objICM)

            ' A nonzero Count converts to True, so an empty list skips the selection.
            If lvwCorrecaoMonetaria.Items.Count Then
                Call lvwCorrecaoMonetaria.Focus()
                lvwCorrecaoMonetaria.Items.Item(0).Selected = True
                lvwCorrecaoMonetaria.FocusedItem = lvwCorrecaoMonetaria.Items.Item(0)
                lvwCorrecaoMonetaria.Items.Item(0).EnsureVisible()
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & "lNew" & String.Empty, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Clears both rows and columns, so every reload rebuilds the header. The column order Código,
    ''' Tipo, Valor, Data fixes the subitem indices 0 to 3 that AddListItem writes and
    ''' PreencherValoresList reads back.
    ''' </summary>
    Public Sub PrepararListView()
        Try
            lvwCorrecaoMonetaria.Items.Clear()

            lvwCorrecaoMonetaria.Columns.Clear()
            lvwCorrecaoMonetaria.Columns.Add(String.Empty, "Código", 50)
            lvwCorrecaoMonetaria.Columns.Add(String.Empty, "Tipo", 100)
            lvwCorrecaoMonetaria.Columns.Add(String.Empty, "Valor", 100)
            lvwCorrecaoMonetaria.Columns.Add(String.Empty, "Data", 100)

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & "lNew" & String.Empty, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Rebuilds the list from scratch on each call, adding one row per entity the repository
    ''' returns. The mItem field receives each new item through the ByRef parameter.
    ''' </summary>
    Public Sub CarregarGrid(ByRef objIndiceCM As entidadeIndiceCM)
        Dim rIndiceCs As New repositorioIndiceCM
        Dim regTemp As New entidadeIndiceCM
        Try

            PrepararListView()
            For Each regTemp In rIndiceCs.Select(objIndiceCM)
                AddListItem(mItem, regTemp)
            Next

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & "lNew" & String.Empty, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub AddListItem(ByRef xItem As ListViewItem, ByRef objIndiceCM As entidadeIndiceCM)
        Try
            ' The code is used as both the item key (Name) and its text. Duplicate codes produce
            ' several rows with the same Name.
            xItem = lvwCorrecaoMonetaria.Items.Add(objIndiceCM.CODIGO.ToString(), objIndiceCM.CODIGO.ToString(), String.Empty)

            ' A missing value is shown as a single space so every row always has all three
            ' subitems. PreencherValoresList depends on that when it indexes SubItems(1) to (3).
            If String.IsNullOrEmpty(objIndiceCM.INDICE) Then
                xItem.SubItems.Add(Space(1))
            Else
                xItem.SubItems.Add(objIndiceCM.INDICE)
            End If

            If String.IsNullOrEmpty(Convert.ToString(objIndiceCM.VLRINDICE)) Then
                xItem.SubItems.Add(Space(1))
            Else
                xItem.SubItems.Add(CStr(objIndiceCM.VLRINDICE))
            End If

            If String.IsNullOrEmpty(Convert.ToString(objIndiceCM.MESANO)) Then
                xItem.SubItems.Add(Space(1))
            Else
                xItem.SubItems.Add(CStr(objIndiceCM.MESANO))
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & "lNew" & String.Empty, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Scans every row instead of stopping at the first match. With duplicate codes, the fields end
    ''' up holding the last matching row.
    ''' </summary>
    Private Sub PreencherValoresList(ByRef Items As String)
        vCodigo = Items
        Dim ItemSelected As ListViewItem
        Try
            For Each ItemSelected In lvwCorrecaoMonetaria.Items
                If ItemSelected.Name = vCodigo Then
                    ' Blank code text is stored as "0", which then passes the non-blank check in
                    ' btExcluir.
                    vCodOld = IIf(String.IsNullOrEmpty(ItemSelected.Text), "0", ItemSelected.Text)
                    txtCodigo.Text = vCodOld
                    ' IIf evaluates both arguments before choosing. FormatNumber here applies the
                    ' same six decimals that txtValor_Leave applies.
                    txtValor.Text = FormatNumber(Convert.ToDouble(IIf(String.IsNullOrEmpty(ItemSelected.SubItems(2).Text), "0", ItemSelected.SubItems(2).Text)), 6)
                    ' An empty date cell falls back to the current time. Otherwise the date is
                    ' re-rendered as dd/MM/yyyy before it reaches the picker, dropping any time
                    ' portion shown in the list.
                    txtData.Value = IIf(String.IsNullOrEmpty(ItemSelected.SubItems(3).Text), Date.Now, Format(Convert.ToDateTime(ItemSelected.SubItems(3).Text), "dd/MM/yyyy"))
                    ' Captured from the picker after assignment, so the saved original date is
                    ' exactly what the user saw.
                    vDataOld = Convert.ToString(txtData.Value)
                    ' The type selects its own entry in cmbTipo, matched on the exact text. Any
                    ' type not in the list selects index 0.
                    cmbTipo.SelectedIndex = Math.Max(0, cmbTipo.Items.IndexOf(ItemSelected.SubItems(1).Text))
                End If
            Next ItemSelected
            ItemSelected = Nothing
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & "lNew" & String.Empty, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub lEdit(ByRef Item As String)
        vCodigo = Item
        Try
            Call PreencherValoresList(vCodigo)
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & "lNew" & String.Empty, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' cmbTipo is toggled only in new mode, so an existing record's type cannot be unlocked through
    ''' this method. Callers must therefore set vNew before calling it.
    ''' </summary>
    Private Sub habDesabTudo(ByRef abForma As Boolean)
        Try
            If vNew Then
                cmbTipo.Enabled = (abForma)
            End If
            txtValor.Enabled = (abForma)
            txtData.Enabled = (abForma)
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & "lNew" & String.Empty, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' The combo's fixed order (IPCA, INPC, IGP-M) is what PreencherValoresList searches when
    ''' matching a row's type.
    ''' </summary>
    Private Sub PreencheCombobox()
        Try
            cmbTipo.Items.Clear()
            cmbTipo.Items.Add("IPCA")
            cmbTipo.Items.Add("INPC")
            cmbTipo.Items.Add("IGP-M")
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & "lNew" & String.Empty, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Resets only the value and the date. The type, the code box and vCodOld keep their contents.
    ''' </summary>
    Private Sub lClear()
        Try
            txtValor.Text = FormatNumber(0, 6)
            txtData.Value = System.DateTime.Now
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & "lNew" & String.Empty, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Unlocks the value and the date of the record already loaded. The type stays locked because
    ''' vNew is now False.
    ''' </summary>
    Private Sub lEdit()
        Try
            vNew = False
            Call habDesabTudo(True)
            txtData.Focus()

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & "lNew" & String.Empty, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub lClose()
        Try
            Me.Close()

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & "lNew" & String.Empty, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' vNew is set before habDesabTudo so that the combo is included when the fields are unlocked.
    ''' </summary>
    Private Sub lNew()
        Try
            vNew = True

            Call lClear()
            Call habDesabTudo(True)

            cmbTipo.Enabled = True
            cmbTipo.Focus()
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & "lNew" & String.Empty, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Builds a new entity from the type text, the value (empty becomes 0) and the picker date,
    ''' leaving CODIGO unset. Any exception, including a value that is not numeric, is shown and
    ''' turned into False.
    ''' </summary>
    Private Function lInsert() As Boolean
        Dim objIndiceCM As New entidadeIndiceCM
        Dim rIndiceCM As New repositorioIndiceCM

        Try
            objIndiceCM.INDICE = cmbTipo.Text
            objIndiceCM.VLRINDICE = Convert.ToDouble(Trim(IIf(String.IsNullOrEmpty(txtValor.Text), "0", txtValor.Text)))
            objIndiceCM.MESANO = Convert.ToDateTime(Trim(IIf(String.IsNullOrEmpty(txtData.Value), Date.Now, txtData.Value)))

            rIndiceCM.Insert(objIndiceCM)

            Return True
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & "lNew" & String.Empty, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Like lInsert, and it also sends CODIGO from vCodOld and MESANO_OLD from vDataOld. A changed
    ''' date is therefore sent alongside the one the record was loaded with. A blank vCodOld becomes
    ''' code 0.
    ''' </summary>
    Private Function lUpdate() As Boolean
        Dim objIndiceCM As New entidadeIndiceCM
        Dim rIndiceCM As New repositorioIndiceCM

        Try
            objIndiceCM.INDICE = cmbTipo.Text
            objIndiceCM.VLRINDICE = Convert.ToDouble(Trim(IIf(String.IsNullOrEmpty(txtValor.Text), "0", txtValor.Text)))
            objIndiceCM.MESANO = Convert.ToDateTime(Trim(IIf(String.IsNullOrEmpty(txtData.Value), Date.Now, txtData.Value)))
            objIndiceCM.CODIGO = Convert.ToInt32(Trim(IIf(String.IsNullOrEmpty(vCodOld), "0", vCodOld)))
            objIndiceCM.MESANO_OLD = Convert.ToDateTime(Trim(IIf(String.IsNullOrEmpty(vDataOld), Date.Now, vDataOld)))

            rIndiceCM.Update(objIndiceCM)

            Return True
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & "lNew" & String.Empty, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Success only means Delete returned without throwing. The error is shown here before False
    ''' reaches btExcluir.
    ''' </summary>
    Private Function lDelete(ByRef objIndiceCM As entidadeIndiceCM) As Boolean
        Dim rIndiceCM As New repositorioIndiceCM
        Try
            rIndiceCM.Delete(objIndiceCM)

            Return True
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & "lNew" & String.Empty, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try

    End Function

#End Region

End Class
