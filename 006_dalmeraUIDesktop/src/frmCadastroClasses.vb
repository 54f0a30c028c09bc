' Maintains a table of classes, each with a code, a description and two billing account numbers,
' using a list and an editing frame on one form. Rows come from repositorioClasse.Select into
' lvwClasses, and a double-click copies the chosen row back into the text and masked boxes. The
' New and Edit buttons open the frame and set vNew, which cmdSalvar_Click reads to choose between
' lInsert and lUpdate. Delete and update both rely on vCodOld, the code captured when the row was
' loaded. Every successful save, delete or cancel runs the same reset: hide the frame, disable
' Edit, Save and Delete, grey the boxes, clear them and reload the list.
Imports dalmera.ENTIDADE
Imports dalmera.BLL

Friend Class frmCadastroClasses
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Target of the ByRef argument in AddListItem, so after a load it refers to the last row
    ''' added.
    ''' </summary>
    Private mItem As ListViewItem
    ''' <summary>
    ''' Key of the row last handed to lEdit(String); PreencherValoresList matches it against each
    ''' item's Name.
    ''' </summary>
    Private vCodigo As String
    ''' <summary>
    ''' Holds the delete confirmation answer; the DialogResult is stored as a Short and compared
    ''' with MsgBoxResult members, whose Yes and Cancel values match those of DialogResult.
    ''' </summary>
    Private vResp As Short
    ''' <summary>
    ''' True after lNew and False after lEdit(); it defaults to False, so a save before either
    ''' button takes the update path.
    ''' </summary>
    Private vNew As Boolean
    ''' <summary>
    ''' Code of the row as it was loaded from the list, kept apart from txtCodigo so that typing a
    ''' new code does not change the code sent to Delete or placed in GRUPOTAR on update.
    ''' </summary>
    Private vCodOld As String
    ''' <summary>
    ''' Input mask for both account boxes, read once at load from the conta.Mascara configuration
    ''' entry.
    ''' </summary>
    Private vMascara As String

#Region "Inicialização do Formulário"
    ''' <summary>
    ''' Puts the form in browse mode and fills the list; an error is shown in a message box and the
    ''' form still opens.
    ''' </summary>
    Private Sub FrmCadastroClasse_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Try
            ' SetaFrameDados(False) turns Edit and Delete back on, so the three buttons must be
            ' disabled after it, not before; every reset in this form uses the same order.
            SetaFrameDados(False)
            cmdEditar.Enabled = False
            cmdSalvar.Enabled = False
            cmdExcluir.Enabled = False
            '---------------------------------------------------------------------------
            vMascara = CStr(GetConfig("conta.Mascara", Nothing, Nothing, ""))
            ' Both account boxes share the one configured mask, so the two accounts are always
            ' entered in the same format.
            mskConta_Faturamento.Mask = vMascara
            mskConta_Faturamento_parc.Mask = vMascara
            '----------------------------------------------------------------------------------------------------
            Call desativaCampos(2)
            ' lClear moves focus to txtCodigo, but lAtualizaList runs after it and focuses the
            ' list, so the list ends up with focus.
            lClear()
            lAtualizaList()
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: FrmCadastroClasse_Load", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub lvwClasses_ColumnClick(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.ColumnClickEventArgs) Handles lvwClasses.ColumnClick
        Dim ThisColumn As ColumnHeader = Me.lvwClasses.Columns(eventArgs.Column)
        Try
            ' A new ListViewItemComparer is built for the clicked column index on each click, and
            ' Sort applies it at once.
            Me.lvwClasses.ListViewItemSorter = New ListViewItemComparer(eventArgs.Column)
            Me.lvwClasses.Sort()
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lvwClasses_ColumnClick", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Loads the focused row into the boxes; among these handlers it is the only path that leaves
    ''' Edit and Delete enabled, since every other path disables them or calls SetaFrameDados(True).
    ''' </summary>
    Private Sub lvwClasses_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lvwClasses.DoubleClick
        Try
            ' Guards the empty list, so FocusedItem is read only when at least one row exists.
            If lvwClasses.Items.Count > 0 Then
                cmdEditar.Enabled = True
                cmdSalvar.Enabled = False
                cmdExcluir.Enabled = True
                ' The item's Name is the code it was keyed with in AddListItem, so it identifies
                ' the row for PreencherValoresList.
                lEdit(lvwClasses.FocusedItem.Name.Trim)
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lvwClasses_DoubleClick", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdNovo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNovo.Click
        Try
            Call lNew()
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdNovo_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdEditar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdEditar.Click
        Try
            Call lEdit()
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdEditar_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' vNew, set by lNew or lEdit(), picks insert or update. On success the form returns to browse
    ''' mode and the list is reloaded. On failure Exit Sub leaves the frame open with the typed
    ''' values, so the user can correct them and retry.
    ''' </summary>
    Private Sub cmdSalvar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSalvar.Click
        Try
            If vNew Then
                If lInsert() Then
                    MessageBox.Show("Classe criado com sucesso!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    SetaFrameDados(False)
                    cmdEditar.Enabled = False
                    cmdSalvar.Enabled = False
                    cmdExcluir.Enabled = False
                    Call desativaCampos(2)
                    lClear()
                    lAtualizaList()
                Else
                    ' lInsert has already shown the error text by this point, so a failed insert
                    ' produces two messages in a row.
                    MessageBox.Show("Classe não pode ser criado!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            Else
                If lUpdate() Then
                    MessageBox.Show("Classe atualizado com sucesso!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    SetaFrameDados(False)
                    cmdEditar.Enabled = False
                    cmdSalvar.Enabled = False
                    cmdExcluir.Enabled = False
                    Call desativaCampos(2)
                    lClear()
                    lAtualizaList()
                Else
                    MessageBox.Show("Classe não pode ser atualizado!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdSalvar_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdCancelar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancelar.Click
        Try
            Call lCancel()
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdCancelar_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdExcluir_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdExcluir.Click
        Dim cClasse As New entidadeClasse
        Try
            ' With YesNoCancel only Yes deletes; No falls through the If and Cancel exits, so both
            ' leave the form as it was.
            vResp = MessageBox.Show("Deseja Realmente Excluir a Classe de Código: " & vCodOld & " ?", "Confirmação de Exclusão", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
            If vResp = MsgBoxResult.Yes Then
                ' Only the code is filled in on the entity, and it is the code captured when the
                ' row was loaded, not the current text of txtCodigo.
                cClasse.CODIGO = vCodOld
                If lDelete(cClasse) = False Then
                    MessageBox.Show("Classe não pode ser excluído!", "Confirmação de Exclusão", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                Else
                    MessageBox.Show("Classe excluída com sucesso!", "Confirmação de Exclusão", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    SetaFrameDados(False)
                    cmdEditar.Enabled = False
                    cmdSalvar.Enabled = False
                    cmdExcluir.Enabled = False
                    Call desativaCampos(2)
                    lClear()
                    lAtualizaList()
                End If
            ElseIf vResp = MsgBoxResult.Cancel Then
                Exit Sub
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdExcluir_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdSair_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSair.Click
        Try
            Call lClose()
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdSair_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Esc clears the code and description but leaves the account boxes, then returns focus to the
    ''' code box. Enter saves at once through cmdSalvar_Click, exactly like clicking Save, so it
    ''' takes whichever insert or update path vNew selects.
    ''' </summary>
    Private Sub txtCodigo_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtCodigo.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Try
            If KeyAscii = 27 Then
                txtCodigo.Text = ""
                txtDescricao.Text = ""
                txtCodigo.Focus()
            ElseIf KeyAscii = 13 Then
                cmdSalvar_Click(cmdSalvar, New System.EventArgs())
            End If
            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtCodigo_KeyPress", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Same key handling as txtCodigo_KeyPress: Esc empties both text boxes and Enter saves.
    ''' </summary>
    Private Sub txtDescricao_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtDescricao.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Try
            If KeyAscii = 27 Then
                txtCodigo.Text = ""
                txtDescricao.Text = ""
                txtCodigo.Focus()
            ElseIf KeyAscii = 13 Then
                cmdSalvar_Click(cmdSalvar, New System.EventArgs())
            End If
            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtDescricao_KeyPress", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' At form level Esc closes the whole form, and Enter is handed to TabEnter together with the
    ''' event arguments.
    ''' </summary>
    Private Sub FrmCadastroClasse_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Try
            If KeyAscii = 27 Then
                Me.Close()
            ElseIf KeyAscii = 13 Then
                TabEnter(KeyAscii, eventArgs)
            End If
            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: FrmCadastroClasse_KeyPress", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region

#Region " Listview "
    ''' <summary>
    ''' Refreshes the list and, when rows exist, selects, focuses and scrolls to the first one so
    ''' keyboard use starts at the top.
    ''' </summary>
    Private Sub lAtualizaList()
        Dim objClasse As entidadeClasse
        Try
            ' objClasse is never assigned here, so CarregarGrid and the repository Select receive
            ' Nothing as their argument.
            Call CarregarGrid(objClasse)
            If lvwClasses.Items.Count <> 0 Then
                lvwClasses.Focus()
                lvwClasses.Items(0).Selected = True
                lvwClasses.FocusedItem = lvwClasses.Items(0)
                lvwClasses.Items(0).EnsureVisible()
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lAtualizaList", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Empties the list and rebuilds two columns, code at 50 pixels and description at 400; the
    ''' account values added later sit in sub-items that have no column header of their own.
    ''' </summary>
    Public Sub PrepararListView()
        Try
            lvwClasses.Items.Clear()
            lvwClasses.Columns.Clear()
            lvwClasses.Columns.Add(String.Empty, "Código", 50)
            lvwClasses.Columns.Add(String.Empty, "Descrição", 400)
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: PrepararListView", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the columns, asks repositorioClasse.Select for the records matching objClasse and
    ''' adds one row per record. Because objClasse is ByRef and also serves as the loop variable,
    ''' the caller's variable refers to the last record afterwards, or stays unchanged when nothing
    ''' is returned.
    ''' </summary>
    Public Sub CarregarGrid(ByRef objClasse As entidadeClasse)
        Try
            PrepararListView()
            Dim cColection As ICollection = New BLL.Repositorio.repositorioClasse().Select(objClasse)

            For Each objClasse In cColection
                ' mItem receives each new item through AddListItem's ByRef parameter.
                AddListItem(mItem, objClasse)
            Next
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: CarregarGrid", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Adds one row keyed and labelled by CODIGO, followed by exactly three sub-items: the
    ''' description, the billing account and the second billing account.
    ''' </summary>
    Private Sub AddListItem(ByRef xItem As ListViewItem, ByRef objClasse As entidadeClasse)
        Try
            xItem = lvwClasses.Items.Add(objClasse.CODIGO.ToString, objClasse.CODIGO, String.Empty)
            ' A blank value is stored as a single space instead of being skipped, which keeps
            ' sub-item positions 1, 2 and 3 fixed for PreencherValoresList; a record with no
            ' description and account "1.01" gets " " at position 1 and "1.01" at position 2.
            If String.IsNullOrEmpty(objClasse.DESCRICAO) Then
                xItem.SubItems.Add(Space(1))
            Else
                xItem.SubItems.Add(objClasse.DESCRICAO)
            End If
            If String.IsNullOrEmpty(objClasse.CONTA_FATURAMENTO) Then
                xItem.SubItems.Add(Space(1))
            Else
                xItem.SubItems.Add(objClasse.CONTA_FATURAMENTO)
            End If
            If String.IsNullOrEmpty(objClasse.CONTA_FATURAMENTO_PARC) Then
                xItem.SubItems.Add(Space(1))
            Else
                xItem.SubItems.Add(objClasse.CONTA_FATURAMENTO_PARC)
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: AddListItem", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region

#Region " Propriedades do Objeto "
    ' ----------------------------------------------------------------------------------------------------------------------------------------------------------------------------------------------------------
    '   1. PROPRIEDADES DO OBJETO
    ' ----------------------------------------------------------------------------------------------------------------------------------------------------------------------------------------------------------
    '		Propriedades para valores da lista
    ' ----------------------------------------------------------------------------------------------------------------------------------------------------------------------------------------------------------
    Private Sub PreencherValoresList(ByRef Items As String)
        ' Copies the row whose Name equals the given key into the four boxes and records its code
        ' in vCodOld. Every item is checked, and if none matches, the boxes keep their current
        ' text.
        vCodigo = Items
        Dim TempItem As ListViewItem
        Try
            For Each TempItem In lvwClasses.Items
                If TempItem.Name = vCodigo Then
                    ' Empty cells become a single space; since AddListItem already stores blanks
                    ' as a space, a blank description arrives here as " " in both cases.
                    txtCodigo.Text = IIf(String.IsNullOrEmpty(TempItem.Text), " ", TempItem.Text)
                    vCodOld = IIf(String.IsNullOrEmpty(TempItem.Text), " ", TempItem.Text)
                    txtDescricao.Text = IIf(String.IsNullOrEmpty(TempItem.SubItems(1).Text), " ", TempItem.SubItems(1).Text)
                    mskConta_Faturamento.Text = IIf(String.IsNullOrEmpty(TempItem.SubItems(2).Text), " ", TempItem.SubItems(2).Text)
                    mskConta_Faturamento_parc.Text = IIf(String.IsNullOrEmpty(TempItem.SubItems(3).Text), " ", TempItem.SubItems(3).Text)
                    ' ativaCampos(2) followed by desativaCampos(1) leaves the boxes read-only but
                    ' with the mode-2 back colour, because mode 1 changes only ReadOnly. In the
                    ' reverse order the boxes would end up editable.
                    Call ativaCampos(2)
                    Call desativaCampos(1)
                End If
            Next TempItem
            TempItem = Nothing
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: PreencherValoresList", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region

#Region " Método de Seta Dados "
    ''' <summary>
    ''' True opens the data frame for entry and locks the list and the New, Edit, Delete and Exit
    ''' buttons. False hides the frame and unlocks them all, which is why callers disable Edit, Save
    ''' and Delete again right after a False call. Save is not touched here, so each caller sets it
    ''' itself.
    ''' </summary>
    Private Sub SetaFrameDados(ByVal modo As Boolean)
        Try
            frameDados1.Enabled = modo
            frameDados1.Visible = modo
            If modo = True Then
                lvwClasses.Enabled = False
                cmdNovo.Enabled = False
                cmdEditar.Enabled = False
                cmdExcluir.Enabled = False
                cmdSair.Enabled = False
            ElseIf modo = False Then
                lvwClasses.Enabled = True
                cmdNovo.Enabled = True
                cmdEditar.Enabled = True
                cmdExcluir.Enabled = True
                cmdSair.Enabled = True
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: SetaFrameDados", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region

#Region "Ativa e Desativa Campos "
    ''' <summary>
    ''' Mode 1 only makes the code and description boxes editable, mode 2 also restores their back
    ''' colour, and any other value does nothing. Neither mode affects the account boxes.
    ''' </summary>
    Private Sub ativaCampos(ByRef modo As Short)
        Try
            If modo = 1 Then
                txtCodigo.ReadOnly = False
                txtDescricao.ReadOnly = False
            ElseIf modo = 2 Then
                txtCodigo.ReadOnly = False
                txtDescricao.ReadOnly = False
                txtCodigo.BackColor = ColorTranslator.FromOle(&H80000005)
                txtDescricao.BackColor = ColorTranslator.FromOle(&H80000005)
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: ativaCampos", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Mirror of ativaCampos: mode 1 makes the two boxes read-only, and mode 2 also switches them
    ''' to the other back colour.
    ''' </summary>
    Private Sub desativaCampos(ByRef modo As Short)
        Try
            If modo = 1 Then
                txtCodigo.ReadOnly = True
                txtDescricao.ReadOnly = True
            ElseIf modo = 2 Then
                txtCodigo.ReadOnly = True
                txtDescricao.ReadOnly = True
                txtCodigo.BackColor = ColorTranslator.FromOle(&H80000004)
                txtDescricao.BackColor = ColorTranslator.FromOle(&H80000004)
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: desativaCampos", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region

#Region " Rotinas que Manipulam as Dados "
    ' ------------------------------------------------------------------------------------------------------------------------------------------------------------------------------------------
    '	ROTINA DE EDIÇÃO DO OBJETO
    ' ------------------------------------------------------------------------------------------------------------------------------------------------------------------------------------------
    Private Sub lEdit(ByRef Item As String)
        ' Stores the key and loads that row; it does not change vNew or any button, which the
        ' double-click handler sets.
        vCodigo = Item
        Try
            PreencherValoresList(vCodigo)
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lEdit", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    '   ------------------------------------------------------------------------------------------------------------------------------------------------------------------------------------------
    '   ROTINA PARA CRIAR UM NOVO OBJETO
    '   ------------------------------------------------------------------------------------------------------------------------------------------------------------------------------------------
    Private Sub lNew()
        ' Opens the frame for a blank record. vNew is set first so the next save inserts,
        ' SetaFrameDados(True) has already disabled Edit and Delete by the time Save is enabled,
        ' and lClear empties the boxes and focuses the code.
        Try
            vNew = True
            Call ativaCampos(2)
            SetaFrameDados(True)
            cmdEditar.Enabled = False
            cmdSalvar.Enabled = True
            cmdExcluir.Enabled = False
            lClear()
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lNew", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    '   ------------------------------------------------------------------------------------------------------------------------------------------------------------------------------------------
    '	ROTINA DE LIMPAR OS CONTROLES
    '   ------------------------------------------------------------------------------------------------------------------------------------------------------------------------------------------
    Private Sub lClear()
        ' Only the boxes are reset; vCodOld, vCodigo and vNew keep their values until the next
        ' load or button press.
        Try
            ' The code, the description and the two account boxes are cleared.
            txtCodigo.Text = String.Empty
            txtDescricao.Text = String.Empty
            mskConta_Faturamento.Text = String.Empty
            mskConta_Faturamento_parc.Text = String.Empty
            txtCodigo.Focus()
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lClear", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    '   ------------------------------------------------------------------------------------------------------------------------------------------------------------------------------------------
    '	ROTINAS PARA O CANCELAMENTO DOS DADOS NO BANCO
    '   ------------------------------------------------------------------------------------------------------------------------------------------------------------------------------------------
    Private Sub lCancel()
        ' Throws away whatever was typed without saving and runs the same reset as a successful
        ' save, reloading the list from the repository.
        Try
            SetaFrameDados(False)
            cmdEditar.Enabled = False
            cmdSalvar.Enabled = False
            cmdExcluir.Enabled = False
            Call desativaCampos(2)
            lClear()
            lAtualizaList()
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lCancel", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    '       ------------------------------------------------------------------------------------------------------------------------------------------------------------------------------------------
    '	ROTINA DE ENTRADA DE MODO DE EDIÇÃO
    '   ------------------------------------------------------------------------------------------------------------------------------------------------------------------------------------------
    Private Sub lEdit()
        ' Enters update mode on the record already loaded by a double-click. The boxes keep their
        ' values, mode 1 makes them editable without changing colour, and the whole description is
        ' selected so that typing replaces it.
        Try
            vNew = False
            SetaFrameDados(True)
            Call ativaCampos(1)
            cmdSalvar.Enabled = True
            txtDescricao.Focus()
            txtDescricao.SelectionStart = 0
            ' For an empty description Len gives 0, which makes an empty selection.
            txtDescricao.SelectionLength = Len(txtDescricao.Text)
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lEdit", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    '   ------------------------------------------------------------------------------------------------------------------------------------------------------------------------------------------
    '	ROTINA PARA FECHAR O FORMULÁRIO
    '   ------------------------------------------------------------------------------------------------------------------------------------------------------------------------------------------
    Private Sub lClose()
        Try
            ' Goes through the form's normal Close, the same path Esc takes in
            ' FrmCadastroClasse_KeyPress.
            Me.Close()
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lClose", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Builds an entity from the boxes and hands it to repositorioClasse.Insert. It returns True
    ''' when Insert returns without throwing; otherwise it shows the error and returns False.
    ''' </summary>
    Private Function lInsert() As Boolean
        Dim cClasse As New entidadeClasse
        Dim rCliente As New BLL.Repositorio.repositorioClasse
        Try

            ' An empty box becomes a single space that Trim then removes, so it reaches the entity
            ' as an empty string; a value such as "  A1 " becomes "A1".
            cClasse.CODIGO = Trim(IIf(String.IsNullOrEmpty(txtCodigo.Text), " ", txtCodigo.Text))
            cClasse.DESCRICAO = Trim(IIf(String.IsNullOrEmpty(txtDescricao.Text), " ", txtDescricao.Text))
            ' Commas in the masked account text are turned into dots before trimming, so "3,1,01"
            ' is stored as "3.1.01".
            cClasse.CONTA_FATURAMENTO = Trim(IIf(String.IsNullOrEmpty(mskConta_Faturamento.Text), " ", Replace(mskConta_Faturamento.Text, ",", ".")))
            cClasse.CONTA_FATURAMENTO_PARC = Trim(IIf(String.IsNullOrEmpty(mskConta_Faturamento_parc.Text), " ", Replace(mskConta_Faturamento_parc.Text, ",", ".")))

            rCliente.Insert(cClasse)
            Return True
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lInsert", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Uses the same field mapping as lInsert, plus GRUPOTAR taken from vCodOld, so the entity
    ''' carries both the code as typed and the code as loaded. Success again means only that Update
    ''' did not throw.
    ''' </summary>
    Private Function lUpdate() As Boolean
        Dim cClasse As New entidadeClasse
        Dim rCliente As New BLL.Repositorio.repositorioClasse
        Try
            cClasse.CODIGO = Trim(IIf(String.IsNullOrEmpty(txtCodigo.Text), " ", txtCodigo.Text))
            cClasse.DESCRICAO = Trim(IIf(String.IsNullOrEmpty(txtDescricao.Text), " ", txtDescricao.Text))
            cClasse.GRUPOTAR = Trim(IIf(String.IsNullOrEmpty(vCodOld), " ", vCodOld))
            cClasse.CONTA_FATURAMENTO = Trim(IIf(String.IsNullOrEmpty(mskConta_Faturamento.Text), " ", Replace(mskConta_Faturamento.Text, ",", ".")))
            cClasse.CONTA_FATURAMENTO_PARC = Trim(IIf(String.IsNullOrEmpty(mskConta_Faturamento_parc.Text), " ", Replace(mskConta_Faturamento_parc.Text, ",", ".")))
            rCliente.Update(cClasse)
            Return True
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lUpdate", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Passes the entity to repositorioClasse.Delete. True means no exception was raised; a failure
    ''' shows the error before returning False, and cmdExcluir_Click then shows its own message as
    ''' well.
    ''' </summary>
    Private Function lDelete(ByRef objClasse As entidadeClasse) As Boolean
        Dim rCliente As New BLL.Repositorio.repositorioClasse
        Try
            rCliente.Delete(objClasse)
            Return True
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lDelete", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
#End Region

End Class
