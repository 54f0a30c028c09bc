' Maintains a holiday table filtered by type, municipality and year, with each database action
' going through repositorioFeriado. The type combo, municipality combo and dtpAno build a filter
' entity that lAtualizaList passes to CarregarGrid, which rebuilds the list view from the
' repository. Editing copies the focused row into the edit panel and stores its code in vCodigo,
' which the delete handler later reads. Saving asks the repository for a count to choose between
' update and insert, and copying duplicates a year only when the target year has no rows yet.
' LigDesBotoes, LigDesCampos and LigDesCamposCopia switch the screen between browsing, editing and
' copying.
Option Explicit On
Imports dalmera.ENTIDADE
Imports dalmera.BLL.Repositorio
Imports Microsoft.VisualBasic.Compatibility
Imports Microsoft.VisualBasic.Compatibility.VB6

Friend Class frmCadastroFeriados
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Receives each row created by AddListItem while CarregarGrid loads, so after a load it refers
    ''' to the last row added.
    ''' </summary>
    Dim mItem As ListViewItem
    ''' <summary>
    ''' Code (list item key) of the row last loaded into the edit panel; cmdExcluir_Click converts
    ''' it to an Integer and shows it in its confirmation prompt.
    ''' </summary>
    Dim vCodigo As String
    ''' <summary>
    ''' Holds the confirmation result as a number, compared against DialogResult values in
    ''' cmdExcluir_Click.
    ''' </summary>
    Dim vResp As Short
    Dim vNew As Boolean
    Dim vCodOld As String

    ''' <summary>
    ''' Calling the type-combo handler directly applies its enable rules to the municipality combo,
    ''' year picker and List button before the first load, since no selection change has fired yet.
    ''' </summary>
    Private Sub frmCadFeriados_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Try
            LigDesBotoes(True, False, False, True)
            PreencheCombobox()
            cmbTipoFeriado_SelectedIndexChanged(cmbTipoFeriado, New System.EventArgs())
            ' The copy target year starts equal to the listed year, so the copy panel never opens
            ' with an unrelated year.
            dtpAnoCopia.Value = dtpAno.Value
            lAtualizaList()
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub lvwFeriados_ColumnClick(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.ColumnClickEventArgs) Handles lvwFeriados.ColumnClick
        Dim ColumnHeader As System.Windows.Forms.ColumnHeader = lvwFeriados.Columns.Item(eventArgs.Column)
        Try
            ' A new comparer is built for the clicked column index on every click and the list is
            ' re-sorted immediately.
            lvwFeriados.ListViewItemSorter = New ListViewItemComparer(eventArgs.Column)
            lvwFeriados.Sort()
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub lvwFeriados_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lvwFeriados.DoubleClick
        Try
            ' The count check keeps a double-click on an empty list from starting an edit with no
            ' row to load.
            If lvwFeriados.Items.Count > 0 Then Call cmdEditar_Click(Me.cmdEditar, New System.EventArgs())
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    Private Sub cmbTipoFeriado_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbTipoFeriado.SelectedIndexChanged
        Try
            ' With no type chosen the frame title is just the word plus a trailing space, and the
            ' year picker and List button stay disabled until a type is picked.
            If cmbTipoFeriado.SelectedIndex = -1 Then
                fmeDados.Text = "Feriado "
            Else
                fmeDados.Text = "Feriado " & cmbTipoFeriado.SelectedItem.ToString
            End If
            ' Index 2 is the only index that enables the municipality combo, and it selects the
            ' first municipality so a municipal filter always has a code to read; every other
            ' index clears the selection to -1. Changing SelectedIndex here also raises
            ' cmbMunicipios_SelectedIndexChanged.
            cmbMunicipios.SelectedIndex = CInt(IIf(cmbTipoFeriado.SelectedIndex = 2, 0, -1))
            cmbMunicipios.Enabled = CBool(cmbTipoFeriado.SelectedIndex = 2)
            dtpAno.Enabled = CBool(cmbTipoFeriado.SelectedIndex > -1)
            cmdListar.Enabled = CBool(cmbTipoFeriado.SelectedIndex > -1)
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmbMunicipios_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbMunicipios.SelectedIndexChanged
        Try
            ' Only acts for type index 2 with a municipality chosen; clearing the municipality
            ' does not disable the picker or List button here.
            If (cmbTipoFeriado.SelectedIndex = 2) And (cmbMunicipios.SelectedIndex > -1) Then
                dtpAno.Enabled = CBool(cmbMunicipios.SelectedIndex > -1)
                cmdListar.Enabled = CBool(cmbMunicipios.SelectedIndex > -1)
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdCopiar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCopiar.Click
        Try
            ' All-false disables every button, including Close and List, while the copy panel is
            ' open.
            LigDesBotoes(False, False, False, False)
            LigDesCamposCopia(True)
            ' Each time the copy panel opens, the target year is reset to the currently listed
            ' year.
            dtpAnoCopia.Value = dtpAno.Value
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdCancelaCopia_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancelaCopia.Click
        Try
            ' With no rows, Edit, Delete and Copy stay disabled and focus goes back to the type
            ' combo.
            LigDesBotoes(True, CBool(lvwFeriados.Items.Count > 0), CBool(lvwFeriados.Items.Count > 0), True)
            LigDesCamposCopia(False)
            If lvwFeriados.Items.Count > 0 Then
                ' Hiding the selection when the list loses focus stops the last edited row from
                ' appearing highlighted after leaving a panel.
                lvwFeriados.HideSelection = True
            Else
                cmbTipoFeriado.Focus()
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdEditar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdEditar.Click
        Try
            ' Used by both the Edit button and a list double-click, so both go through the same
            ' edit setup.
            lEdit()
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdNovaData_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNovaData.Click
        Try
            ' Opens the edit panel with cleared fields; saving then decides between insert and
            ' update from the repository count.
            lNew()
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdCancelar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancelar.Click
        Try
            ' Edit, Delete and Copy need at least one listed row.
            LigDesBotoes(True, CBool(lvwFeriados.Items.Count > 0), CBool(lvwFeriados.Items.Count > 0), True)
            LigDesCampos(False)
            If lvwFeriados.Items.Count > 0 Then
                lvwFeriados.HideSelection = True
            Else
                cmbTipoFeriado.Focus()
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Copies the holidays of the year in dtpAno into the year in dtpAnoCopia for the selected type
    ''' and municipality, but only if the target has no rows yet.
    ''' </summary>
    Private Sub cmdSalvaCopia_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSalvaCopia.Click
        Dim objFeriado As New entidadeFeriado
        Dim repoFeriado As New repositorioFeriado
        Dim dtbFeriado As DataTable = New DataTable

        Try
            ' Combo text maps to a one-letter code: Federal gives F, Estadual gives E, Municipal
            ' gives M. With no selection the code is empty, and with any other text TIPO is left
            ' as the entity sets it. The same mapping is repeated in every method that builds an
            ' entity.
            If cmbTipoFeriado.SelectedIndex = -1 Then
                objFeriado.TIPO = String.Empty
            Else
                If cmbTipoFeriado.SelectedItem = "Federal" Then
                    objFeriado.TIPO = "F"
                ElseIf cmbTipoFeriado.SelectedItem = "Estadual" Then
                    objFeriado.TIPO = "E"
                ElseIf cmbTipoFeriado.SelectedItem = "Municipal" Then
                    objFeriado.TIPO = "M"
                End If
            End If

            ' The count checks the target date, not the source, so an existing row in the
            ' destination year blocks the copy.
            objFeriado.DATA = dtpAnoCopia.Value

            ' A municipal copy needs a municipality selected; otherwise the cast yields Nothing,
            ' reading CODNUM throws, and the generic error message appears.
            If objFeriado.TIPO = "M" Then objFeriado.MUNICIPIO = Convert.ToInt32(CType(cmbMunicipios.SelectedItem, dalmera.ENTIDADE.entidadeMunic).CODNUM)

            dtbFeriado = repoFeriado.SelectCount_1(objFeriado)

            ' The count is read from the first cell of the first row. For example, a value of 0
            ' allows the copy and 3 shows the refusal message.
            If Convert.ToInt32(dtbFeriado.Rows.Item(0).ItemArray(0).ToString) < 1 Then
                If lInsert_1() Then
                    MessageBox.Show("Feriado criado e copiado com sucesso!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Call lAtualizaList()
                    ' Closing the copy panel through its cancel handler restores the buttons to
                    ' match the refreshed row count.
                    cmdCancelaCopia_Click(Me.cmdCancelaCopia, New System.EventArgs())
                Else
                    MessageBox.Show("Feriado não pode ser criado e copiado!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            Else
                MessageBox.Show("Não foi possível copiar, já existem registros para este ano!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdSalvar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSalvar.Click
        Dim objFeriado As New entidadeFeriado
        Dim repoFeriado As New repositorioFeriado
        Dim dtbFeriado As DataTable = New DataTable

        Try
            ' Trim makes a description of only spaces count as empty, so nothing is sent to the
            ' repository and focus returns to the description box.
            If Len(Trim(txtDescricao.Text)) > 0 Then
                If cmbTipoFeriado.SelectedIndex = -1 Then
                    objFeriado.TIPO = String.Empty
                Else
                    If cmbTipoFeriado.SelectedItem = "Federal" Then
                        objFeriado.TIPO = "F"
                    ElseIf cmbTipoFeriado.SelectedItem = "Estadual" Then
                        objFeriado.TIPO = "E"
                    ElseIf cmbTipoFeriado.SelectedItem = "Municipal" Then
                        objFeriado.TIPO = "M"
                    End If
                End If

                objFeriado.DATA = dtpFeriado.Value

                ' Municipal saves read the code from the municipality combo; LigDesCampos disables
                ' that combo during editing, so the value comes from the filter chosen before
                ' editing.
                If objFeriado.TIPO = "M" Then objFeriado.MUNICIPIO = Convert.ToInt32(CType(cmbMunicipios.SelectedItem, dalmera.ENTIDADE.entidadeMunic).CODNUM)


                ' The count for this type, date and municipality decides the action. For example,
                ' 1 sends the panel values to lUpdate, while 0 makes lInsert create a new row.
                dtbFeriado = repoFeriado.SelectCount(objFeriado)

                If Convert.ToInt32(dtbFeriado.Rows.Item(0).ItemArray(0).ToString) > 0 Then
                    If lUpdate() Then
                        MessageBox.Show("Feriado atualizado com sucesso!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Call lAtualizaList()
                        ' After a successful save the list is reloaded first, so the cancel
                        ' handler's button state reflects the new row count.
                        cmdCancelar_Click(Me.cmdCancelar, New System.EventArgs())
                    Else
                        MessageBox.Show("Feriado não pode ser atualizado!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        ' On failure the edit panel stays open with the typed values, so the user
                        ' can retry.
                        Exit Sub
                    End If
                Else
                    If lInsert() Then
                        MessageBox.Show("Feriado criado com sucesso!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Call lAtualizaList()
                        cmdCancelar_Click(Me.cmdCancelar, New System.EventArgs())
                    Else
                        MessageBox.Show("Feriado não pode ser criado!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If
                End If
            Else
                MessageBox.Show("É necessário digitar a descrição do feriado.", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                txtDescricao.Focus()
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
  
    Private Sub cmdFechar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFechar.Click
        Try
            lClose()
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdListar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdListar.Click
        Try
            Call lAtualizaList()
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub frmCadFeriados_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        ' Key code 27 is Escape. It closes the form when the edit panel is hidden and disabled;
        ' otherwise it cancels editing, the same as the Cancel button.
        Dim KeyAscii As Short = CShort(Asc(eventArgs.KeyChar))
        Try
            If KeyAscii = 27 Then
                If fmeEditar.Visible = False And fmeEditar.Enabled = False Then
                    cmdFechar_Click(Me.cmdFechar, New System.EventArgs())
                Else
                    cmdCancelar_Click(Me.cmdCancelar, New System.EventArgs())
                End If
            End If
            ' The character is written back unchanged, and Handled is set only when the code is 0,
            ' so other keys pass through normally.
            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then eventArgs.Handled = True
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    '=========================================================
    'MÉTODOS DO FORMULÁRIO
    '=========================================================
    Private Sub lAtualizaList()
        ' Builds the list filter from the year picker, type combo and, for municipal type, the
        ' selected municipality code.
        Dim objFeriado As New entidadeFeriado

        Try
            objFeriado.DATA = Me.dtpAno.Value
            If cmbTipoFeriado.SelectedIndex = -1 Then
                objFeriado.TIPO = String.Empty
            Else
                If cmbTipoFeriado.SelectedItem = "Federal" Then
                    objFeriado.TIPO = "F"
                ElseIf cmbTipoFeriado.SelectedItem = "Estadual" Then
                    objFeriado.TIPO = "E"
                ElseIf cmbTipoFeriado.SelectedItem = "Municipal" Then
                    objFeriado.TIPO = "M"
                End If
            End If


            If objFeriado.TIPO = "M" Then objFeriado.MUNICIPIO = Convert.ToInt32(CType(cmbMunicipios.SelectedItem, dalmera.ENTIDADE.entidadeMunic).CODNUM)

            ' Any exception here, such as a municipal type with no municipality selected, is
            ' swallowed and leaves the list as it was.
            Call CarregarGrid(objFeriado)

            If lvwFeriados.Items.Count = 0 Then Exit Sub

            ' When rows exist, the first one becomes selected and focused so that Edit,
            ' double-click and Delete have a target right away.
            lvwFeriados.Focus()
            lvwFeriados.Items(0).Selected = True
            lvwFeriados.FocusedItem = lvwFeriados.Items(0)
            lvwFeriados.Items(0).EnsureVisible()
        Catch ex As Exception
        End Try
    End Sub

    Overloads Sub PrepararListView()
        Try
            ' Columns are cleared and added again on every load. The order code, date, description
            ' is the one PreencherValoresList relies on when it reads SubItems(1) and SubItems(2).
            lvwFeriados.Items.Clear()
            lvwFeriados.Columns.Clear()

            'adiciona colunas
            lvwFeriados.Columns.Add(String.Empty, "Código", 50)
            lvwFeriados.Columns.Add(String.Empty, "Data", 100)
            lvwFeriados.Columns.Add(String.Empty, "Descrição", 400)
        Catch ex As Exception
        End Try
    End Sub

    '-----------------------------------------------------------------------------------------
    'Carrega os registros na GRID a partir da cláusula where
    '-----------------------------------------------------------------------------------------
    Public Sub CarregarGrid(ByRef objFeriado As entidadeFeriado)
        Try
            PrepararListView()
            ' Errors while loading are reported, and the list may stay empty or partly filled.
            For Each objItemFeriado As entidadeFeriado In New repositorioFeriado().Select(objFeriado)
                ' mItem is passed ByRef, so after the loop it holds the last row added.
                AddListItem(mItem, objItemFeriado)
            Next
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    '-----------------------------------------------------------------------------------------
    'adiciona cada registro do recordset no list view
    '-----------------------------------------------------------------------------------------
    Private Sub AddListItem(ByRef xItem As System.Windows.Forms.ListViewItem, ByRef objFeriado As entidadeFeriado)
        Try
            ' The code string is used as both the key and the visible text, so the item's Name
            ' equals the code that PreencherValoresList and lEdit search for.
            xItem = lvwFeriados.Items.Add(objFeriado.COD.ToString(), objFeriado.COD.ToString(), String.Empty)

            ' An empty value becomes a single space so every row keeps exactly two subitems after
            ' its text, keeping column positions fixed for readers by index.
            If String.IsNullOrEmpty(Convert.ToString(objFeriado.DATA)) Then
                xItem.SubItems.Add(Space(1))
            Else
                xItem.SubItems.Add(objFeriado.DATA)
            End If

            If String.IsNullOrEmpty(objFeriado.DESCRICAO) Then
                xItem.SubItems.Add(Space(1))
            Else
                xItem.SubItems.Add(objFeriado.DESCRICAO)
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Searches every row whose Name matches the given code and copies its date and description
    ''' into the edit fields; empty cells become a single space.
    ''' </summary>
    Private Sub PreencherValoresList(ByRef Items As String)
        Dim objItem As ListViewItem
        vCodigo = Items
        Try
            For Each objItem In lvwFeriados.Items
                If objItem.Name = vCodigo Then
                    vCodOld = Convert.ToString(IIf(String.IsNullOrEmpty(objItem.Text), " ", objItem.Text))
                    ' Assigning Text makes the picker parse the date string shown in the list, so
                    ' the list and the picker must use the same date format.
                    dtpFeriado.Text = Convert.ToString(IIf(String.IsNullOrEmpty(objItem.SubItems(1).Text), " ", objItem.SubItems(1).Text))
                    txtDescricao.Text = Convert.ToString(IIf(String.IsNullOrEmpty(objItem.SubItems(2).Text), " ", objItem.SubItems(2).Text))
                End If
            Next

            ' This runs after lEdit has disabled every button, so Edit, Delete and Copy are
            ' enabled again while the edit panel is open whenever rows exist. This is what lets
            ' Delete act on the row just loaded.
            LigDesBotoes(True, CBool(lvwFeriados.Items.Count > 0), CBool(lvwFeriados.Items.Count > 0), True)
            ' With no rows, this switches to new-date mode, which clears the date and
            ' description.
            If lvwFeriados.Items.Count = 0 Then cmdNovaData_Click(Me.cmdNovaData, New System.EventArgs())

            objItem = Nothing
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Records the code in vCodigo before loading that row's values.
    ''' </summary>
    Private Sub lEdit(ByRef Item As String)
        vCodigo = Item
        Try
            PreencherValoresList(vCodigo)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Puts the form in edit mode and then loads the focused row; the button and panel switch
    ''' happens first so PreencherValoresList can apply its own button state afterwards.
    ''' </summary>
    Private Sub lEdit()
        Try
            LigDesBotoes(False, False, False, False)
            LigDesCampos(True)

            ' If no row is focused, reading FocusedItem throws, and the Catch leaves the edit
            ' panel open with the values it already had.
            lEdit(lvwFeriados.FocusedItem.Name.Trim)

            dtpFeriado.Focus()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub lClose()
        Try
            Me.Close()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub lNew()
        Try
            LigDesBotoes(False, False, False, False)
            LigDesCampos(True)
            lClear()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub lClear()
        Try
            ' Passing through a short date string drops the time part, so the picker is set to
            ' today at midnight.
            dtpFeriado.Value = Date.Now.ToShortDateString
            txtDescricao.Text = String.Empty
        Catch ex As Exception
        End Try
    End Sub

    Private Sub PreencheCombobox()
        Try
            ' Fills the municipality combo through PreencherMunic, with no filtering by type here.
            PreencherMunic(cmbMunicipios)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' List is tied to the Close flag and Copy to the Edit flag, so the four flags control six
    ''' buttons.
    ''' </summary>
    Private Sub LigDesBotoes(ByVal ablnNovo As Boolean, ByVal ablnEditar As Boolean, ByVal ablnExcluir As Boolean, ByVal ablnFechar As Boolean)
        Try
            With Me
                .cmdNovaData.Enabled = ablnNovo
                .cmdEditar.Enabled = ablnEditar
                .cmdExcluir.Enabled = ablnExcluir
                .cmdFechar.Enabled = ablnFechar
                .cmdListar.Enabled = ablnFechar
                .cmdCopiar.Enabled = ablnEditar
            End With
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Shows or hides the edit panel and disables or enables the filters, the three auxiliary
    ''' labels and the list, so the filters cannot change while a record is being edited.
    ''' </summary>
    Private Sub LigDesCampos(ByVal ablnEdit As Boolean)
        Try
            With Me
                .fmeEditar.Enabled = ablnEdit
                .fmeEditar.Visible = ablnEdit

                Dim n As Short
                For n = 0 To 2
                    .lblAux(n).Enabled = Not ablnEdit
                Next n

                .cmbTipoFeriado.Enabled = Not ablnEdit
                .cmbMunicipios.Enabled = Not ablnEdit
                .dtpAno.Enabled = Not ablnEdit
                .fmeDados.Enabled = Not ablnEdit
                .lvwFeriados.Enabled = Not ablnEdit

                ' When leaving edit mode, the municipality combo is enabled only for type index 2,
                ' matching the rule in cmbTipoFeriado_SelectedIndexChanged.
                If Not ablnEdit Then .cmbMunicipios.Enabled = CBool(.cmbTipoFeriado.SelectedIndex = 2)
            End With
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Same switch as LigDesCampos, but for the copy panel; the two are used in separate flows and
    ''' never run together.
    ''' </summary>
    Private Sub LigDesCamposCopia(ByVal ablnEdit As Boolean)
        Try
            With Me
                .fmeCopia.Enabled = ablnEdit
                .fmeCopia.Visible = ablnEdit

                Dim n As Short
                For n = 0 To 2
                    .lblAux(n).Enabled = Not ablnEdit
                Next n

                .cmbTipoFeriado.Enabled = Not ablnEdit
                .cmbMunicipios.Enabled = Not ablnEdit
                .dtpAno.Enabled = Not ablnEdit
                .fmeDados.Enabled = Not ablnEdit
                .lvwFeriados.Enabled = Not ablnEdit

                If Not ablnEdit Then .cmbMunicipios.Enabled = CBool(.cmbTipoFeriado.SelectedIndex = 2)
            End With
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Builds a new holiday from the edit panel and inserts it; any exception becomes a False
    ''' result, which the caller reports with its own message.
    ''' </summary>
    Private Function lInsert() As Boolean
        Dim objFeriado As New entidadeFeriado
        Dim repoFeriado As New repositorioFeriado
        Try
            If cmbTipoFeriado.SelectedIndex = -1 Then
                objFeriado.TIPO = String.Empty
            Else
                If cmbTipoFeriado.SelectedItem = "Federal" Then
                    objFeriado.TIPO = "F"
                ElseIf cmbTipoFeriado.SelectedItem = "Estadual" Then
                    objFeriado.TIPO = "E"
                ElseIf cmbTipoFeriado.SelectedItem = "Municipal" Then
                    objFeriado.TIPO = "M"
                End If
            End If

            objFeriado.DATA = dtpFeriado.Value
            ' The description is stored exactly as typed; only the emptiness check in
            ' cmdSalvar_Click trims it.
            objFeriado.DESCRICAO = txtDescricao.Text

            If objFeriado.TIPO = "M" Then objFeriado.MUNICIPIO = Convert.ToInt32(CType(cmbMunicipios.SelectedItem, dalmera.ENTIDADE.entidadeMunic).CODNUM)

            repoFeriado.Insert(objFeriado)

            lInsert = True
        Catch ex As Exception
            lInsert = False
        End Try
    End Function

    ''' <summary>
    ''' Copy version of insert: it sends the source year's date and the target date to Insert_1 in a
    ''' single entity.
    ''' </summary>
    Private Function lInsert_1() As Boolean
        Dim objFeriado As New entidadeFeriado
        Dim repoFeriado As New repositorioFeriado

        Try
            If cmbTipoFeriado.SelectedIndex = -1 Then
                objFeriado.TIPO = String.Empty
            Else
                If cmbTipoFeriado.SelectedItem = "Federal" Then
                    objFeriado.TIPO = "F"
                ElseIf cmbTipoFeriado.SelectedItem = "Estadual" Then
                    objFeriado.TIPO = "E"
                ElseIf cmbTipoFeriado.SelectedItem = "Municipal" Then
                    objFeriado.TIPO = "M"
                End If
            End If

            objFeriado.DATA = dtpAno.Value 'PASSANDO O ANO A SER COPIADO 
            ' ToShortDateString follows the current culture's short date format, so the text sent
            ' depends on the machine's regional settings.
            objFeriado.DESCRICAO = dtpAnoCopia.Value.ToShortDateString ' ANO NOVO PARA COPIA
            If objFeriado.TIPO = "M" Then objFeriado.MUNICIPIO = Convert.ToInt32(CType(cmbMunicipios.SelectedItem, dalmera.ENTIDADE.entidadeMunic).CODNUM)

            repoFeriado.Insert_1(objFeriado)

            lInsert_1 = True
        Catch ex As Exception
            ' On error the exception text is shown here, and the function returns its default
            ' False, so cmdSalvaCopia_Click also shows its failure message.
            MsgBox(Err.Description)
            GoTo bye
        End Try
bye:
    End Function

    ''' <summary>
    ''' Sends type, date, description and, for municipal holidays, the municipality code to Update;
    ''' success or failure is reported only through the Boolean result.
    ''' </summary>
    Private Function lUpdate() As Boolean
        Dim objFeriado As New entidadeFeriado
        Dim repoFeriado As New repositorioFeriado
        Try
            If cmbTipoFeriado.SelectedIndex = -1 Then
                objFeriado.TIPO = String.Empty
            Else
                If cmbTipoFeriado.SelectedItem = "Federal" Then
                    objFeriado.TIPO = "F"
                ElseIf cmbTipoFeriado.SelectedItem = "Estadual" Then
                    objFeriado.TIPO = "E"
                ElseIf cmbTipoFeriado.SelectedItem = "Municipal" Then
                    objFeriado.TIPO = "M"
                End If
            End If

            objFeriado.DATA = dtpFeriado.Value
            objFeriado.DESCRICAO = txtDescricao.Text
            If objFeriado.TIPO = "M" Then objFeriado.MUNICIPIO = Convert.ToInt32(CType(cmbMunicipios.SelectedItem, dalmera.ENTIDADE.entidadeMunic).CODNUM)

            repoFeriado.Update(objFeriado)

            lUpdate = True
        Catch ex As Exception
            lUpdate = False
        End Try
    End Function

    ''' <summary>
    ''' Thin wrapper that turns any exception from Delete2 into a False result.
    ''' </summary>
    Private Function lDelete(ByRef objFeriado As entidadeFeriado) As Boolean
        Dim repoFeriado As New repositorioFeriado
        Try
            repoFeriado.Delete2(objFeriado)
            lDelete = True
        Catch ex As Exception
            lDelete = False
        End Try
    End Function

    Private Sub cmdExcluir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExcluir.Click
        Dim objFeriado As New entidadeFeriado
        Try
            ' The prompt shows vCodigo, which is the code of the row last loaded for editing, not
            ' necessarily the row selected now.
            vResp = CType(MessageBox.Show("Tem certeza de que deseja excluir o feriado de código: " & vCodigo & " ?" & vbNewLine & vbNewLine & "Esta operação não possui retorno.", "Confirmação de Exclusão", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question), Short)

            ' 6 and 2 are the numeric values of DialogResult Yes and Cancel; choosing No matches
            ' neither and leaves without deleting.
            If vResp = 6 Then 'Sim
                If cmbTipoFeriado.SelectedIndex = -1 Then
                    objFeriado.TIPO = String.Empty
                Else
                    If cmbTipoFeriado.SelectedItem = "Federal" Then
                        objFeriado.TIPO = "F"
                    ElseIf cmbTipoFeriado.SelectedItem = "Estadual" Then
                        objFeriado.TIPO = "E"
                    ElseIf cmbTipoFeriado.SelectedItem = "Municipal" Then
                        objFeriado.TIPO = "M"
                    End If
                End If
                ' The string code must be numeric; if no row has been loaded yet, the conversion
                ' throws and the generic error message appears.
                objFeriado.COD = CType(vCodigo, Integer)
                If objFeriado.TIPO = "M" Then objFeriado.MUNICIPIO = Convert.ToInt32(CType(cmbMunicipios.SelectedItem, dalmera.ENTIDADE.entidadeMunic).CODNUM)

                If Not lDelete(objFeriado) Then
                    MessageBox.Show("Feriado não pode ser excluído!", "Confirmação de Exclusão", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    MessageBox.Show("Feriado excluído com sucesso!", "Confirmação de Exclusão", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Call lAtualizaList()
                    ' Reusing the cancel handler after the reload closes the edit panel and
                    ' enables buttons according to the remaining row count.
                    cmdCancelar_Click(Me.cmdCancelar, New System.EventArgs())
                End If
            Else
                If vResp = 2 Then Exit Sub 'CANCEL
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class
