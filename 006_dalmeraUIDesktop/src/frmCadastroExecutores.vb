' Windows Forms screen that lists executor records from the repository in a ListView and lets the
' user create, edit, save and delete them. Loading resets the buttons and calls lAtualizaList,
' which rebuilds the columns through CarregarGrid and adds one row per record through AddListItem.
' Double-clicking a row or pressing Editar copies the focused row into the text boxes through
' lEdit and PreencherValoresList, and vCodOld keeps the row's code. The vNew flag decides whether
' Salvar calls lInsert or lUpdate. After a successful save or delete, the Load handler runs again
' to reload the list and return to browse mode.
Option Strict Off
Option Explicit On
Imports System.Windows.Forms

Friend Class frmCadastroExecutores
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Reused as the ByRef target of AddListItem, so after a reload it holds the last row added.
    ''' </summary>
    Private mItem As ListViewItem
    ''' <summary>
    ''' Key (item Name) of the row whose values were last copied into the text boxes.
    ''' </summary>
    Private vCodigo As String
    ''' <summary>
    ''' Stores the delete dialog's DialogResult as a Short so it can be compared with vbYes and
    ''' vbCancel.
    ''' </summary>
    Private vResp As Short
    ''' <summary>
    ''' True after Novo, False after a double-click or Editar; Salvar uses it to choose between
    ''' insert and update.
    ''' </summary>
    Private vNew As Boolean
    ''' <summary>
    ''' Código text of the selected row, used as COD for both update and delete.
    ''' </summary>
    Private vCodOld As String
    ''' <summary>
    ''' Also called directly after a successful save or delete, so it doubles as the reset to browse
    ''' mode.
    ''' </summary>
    Private Sub frmCadastroExecutores_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Try

            Frame1.Visible = False

            cmdEditar.Enabled = False
            cmdSalvar.Enabled = False
            cmdExcluir.Enabled = False

            tNome.ReadOnly = True

            lAtualizaList()

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub lvwExecutores_ColumnClick(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.ColumnClickEventArgs) Handles lvwExecutores.ColumnClick
        Dim ColumnHeader As System.Windows.Forms.ColumnHeader
        ColumnHeader = lvwExecutores.Columns(eventArgs.Column)

        Try
            ' Installs a comparer keyed on the clicked column's index; Sort then reorders the rows
            ' with it.
            lvwExecutores.ListViewItemSorter = New moduleGlobal.ListViewItemComparer(eventArgs.Column)
            Call lvwExecutores.Sort()

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub lvwExecutores_DoubleClick(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles lvwExecutores.DoubleClick
        Dim vItemCol As String


        Try

            ' On an empty list the double-click does nothing, so FocusedItem is only read when
            ' rows exist.
            If lvwExecutores.Items.Count > 0 Then
                Frame1.Visible = True
                cmdEditar.Enabled = True
                ' Values are shown for viewing only; Salvar stays disabled until Editar is
                ' pressed.
                cmdSalvar.Enabled = False
                cmdExcluir.Enabled = True

                vNew = False

                ' The row Name is the COD string set as the item key in AddListItem.
                vItemCol = lvwExecutores.FocusedItem.Name.Trim()
                lEdit(vItemCol)

            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdNovo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNovo.Click
        Try
            lNew()

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdEditar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdEditar.Click
        Try
            lEdit()

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdSalvar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSalvar.Click
        Try
            ' When a save fails, the method exits without reloading, so the user's typed values
            ' stay in place for correction.
            If vNew Then
                If lInsert() Then
                    MessageBox.Show("Executor criada com sucesso!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    frmCadastroExecutores_Load(Me, New System.EventArgs())
                Else
                    MessageBox.Show("Executor não pode ser criada!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            Else
                If lUpdate() Then
                    MessageBox.Show("Executor atualizada com sucesso!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    frmCadastroExecutores_Load(Me, New System.EventArgs())
                Else
                    MessageBox.Show("Executor não pode ser atualizada!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdExcluir_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdExcluir.Click
        Dim objGravar As New ENTIDADE.entidadeExecutor
        Try
            ' MessageBox.Show returns a DialogResult whose Yes and Cancel values equal vbYes (6)
            ' and vbCancel (2). No falls through both branches and does nothing, the same as
            ' Cancel.
            vResp = CShort(MessageBox.Show("Esta operação não possui retorno!" & vbCrLf & vbCrLf & "Tem certeza de que deseja excluir este registro?", "Confirmação de Exclusão", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question))

            If vResp = vbYes Then
                ' Only COD is filled in, taken from the row last shown through
                ' PreencherValoresList; non-numeric text throws here and reaches the catch.
                objGravar.COD = Convert.ToInt32(vCodOld)
                If Not lDelete(objGravar) Then
                    MessageBox.Show("Executor não pode ser excluído!", "Confirmação de Exclusão", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                MessageBox.Show("Executor excluído com sucesso!", "Confirmação de Exclusão", MessageBoxButtons.OK, MessageBoxIcon.Information)
                frmCadastroExecutores_Load(Me, New System.EventArgs())
            ElseIf vResp = vbCancel Then
                Exit Sub
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdSair_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSair.Click
        Try

            lClose()

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub lAtualizaList()

        Try

            ' Passes Nothing as the filter to the repository's Select.
            Call CarregarGrid(Nothing)

            ' Exits early on an empty list, which leaves no FocusedItem.
            If lvwExecutores.Items.Count = 0 Then Exit Sub

            lvwExecutores.Focus()
            ' Selecting and focusing row 0 gives Editar a FocusedItem to read right after a load.
            lvwExecutores.Items.Item(0).Selected = True
            lvwExecutores.FocusedItem = lvwExecutores.Items.Item(0)
            lvwExecutores.Items(0).EnsureVisible()

        Catch ex As Exception
        End Try
    End Sub

    Public Sub PrepararListView()

        Try
            lvwExecutores.Items.Clear()
            lvwExecutores.Columns.Clear()

            ' Column order fixes the indexes PreencherValoresList reads: SubItems(1) is Matrícula,
            ' SubItems(2) is Nome.
            lvwExecutores.Columns.Add(String.Empty, "Código", 50)
            lvwExecutores.Columns.Add(String.Empty, "Matrícula", 100)
            lvwExecutores.Columns.Add(String.Empty, "Nome", 100)

        Catch ex As Exception
        End Try
    End Sub

    Public Sub CarregarGrid(ByRef objExecutor As ENTIDADE.entidadeExecutor)
        Try
            Call PrepararListView()

            With New BLL.Repositorio.repositorioExecutor
                ' The ByRef parameter serves as both the Select filter and the loop variable, so
                ' it ends up holding the last record returned.
                For Each objExecutor In .Select(objExecutor)
                    Call AddListItem(mItem, objExecutor)
                Next
            End With

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub AddListItem(ByRef xItem As ListViewItem, ByRef objExecutor As ENTIDADE.entidadeExecutor)
        Try
            ' Key and text are both the COD string, so FocusedItem.Name and the Name lookup in
            ' PreencherValoresList match it.
            xItem = lvwExecutores.Items.Add(objExecutor.COD.ToString(), objExecutor.COD.ToString(), String.Empty)

            ' An empty field becomes a single space so every row always has exactly two subitems.
            ' For example, COD 7 with no matrícula gives the cells "7", " ", name.
            If String.IsNullOrEmpty(Convert.ToString(objExecutor.MATRICULA)) Then
                xItem.SubItems.Add(Space(1))
            Else
                xItem.SubItems.Add(objExecutor.MATRICULA)
            End If

            If String.IsNullOrEmpty(objExecutor.DESCRICAO) Then
                xItem.SubItems.Add(Space(1))
            Else
                xItem.SubItems.Add(objExecutor.DESCRICAO)
            End If

        Catch ex As Exception
        End Try
    End Sub

    Private Sub PreencherValoresList(ByRef Items As String)

        vCodigo = Items

        Try

            Dim lItem As ListViewItem
            ' Scans every row. If no Name matches, the text boxes and vCodOld keep their previous
            ' values.
            For Each lItem In lvwExecutores.Items
                If lItem.Name = vCodigo Then

                    ' Under Option Strict Off, IIf's Object result can be assigned to these String
                    ' targets without a cast.
                    vCodOld = IIf(String.IsNullOrEmpty(lItem.Text), " ", lItem.Text)

                    tMatricula.Text = IIf(String.IsNullOrEmpty(lItem.SubItems(1).Text), " ", lItem.SubItems(1).Text)
                    tNome.Text = IIf(String.IsNullOrEmpty(lItem.SubItems(2).Text), " ", lItem.SubItems(2).Text)

                End If
            Next lItem
            lItem = Nothing

        Catch ex As Exception
        End Try
    End Sub

    Private Sub lEdit(ByRef Item As String)

        ' Stores the key and fills the fields without unlocking them; the parameterless overload
        ' below adds edit mode.
        vCodigo = Item
        Try
            Call PreencherValoresList(vCodigo)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub lNew()
        Try

            ' Marks the next save as an insert and clears the fields; only Salvar stays enabled.
            vNew = True

            Frame1.Visible = True

            lClear()

            cmdEditar.Enabled = False
            cmdSalvar.Enabled = True
            cmdExcluir.Enabled = False

            tMatricula.ReadOnly = False
            tNome.ReadOnly = False

            tMatricula.Focus()
            tMatricula.SelectionStart = 0
            tMatricula.SelectionLength = Len(tMatricula.Text)

        Catch ex As Exception
        End Try
    End Sub

    Private Sub lClear()
        Try
            tMatricula.Text = String.Empty
            tNome.Text = String.Empty

        Catch ex As Exception
        End Try
    End Sub

    Private Sub lEdit()
        Try
            ' Switches to update mode for the focused row, enables Salvar and unlocks both fields.
            vNew = False
            cmdSalvar.Enabled = True

            Dim vItemCol As String

            vItemCol = lvwExecutores.FocusedItem.Name.Trim()
            lEdit(vItemCol)

            tMatricula.ReadOnly = False
            tNome.ReadOnly = False

            tMatricula.Focus()
            tMatricula.SelectionStart = 0
            ' Selects the whole matrícula so typing replaces it.
            tMatricula.SelectionLength = Len(tMatricula.Text)

        Catch ex As Exception
        End Try
    End Sub

    Private Sub lClose()
        Try
            Close()

        Catch ex As Exception
        End Try
    End Sub

    Private Function lInsert() As Boolean

        ' COD is left unset, so the new record's code comes from the repository or store.
        Dim objEnt As New ENTIDADE.entidadeExecutor
        Dim enNEG As New BLL.Repositorio.repositorioExecutor
        Try
            objEnt.DESCRICAO = Trim(IIf(String.IsNullOrEmpty(tNome.Text), " ", tNome.Text))
            ' Blank input becomes " " and trims to "", so Convert.ToInt32 throws and the method
            ' returns False. Input "  123 " gives 123.
            objEnt.MATRICULA = Convert.ToInt32(Trim(IIf(String.IsNullOrEmpty(tMatricula.Text), " ", tMatricula.Text)))

            enNEG.Insert(objEnt)
            Return True

        Catch ex As Exception
            Return False
        End Try
    End Function

    Private Function lUpdate() As Boolean

        Dim objEnt As New ENTIDADE.entidadeExecutor
        Dim enNEG As New BLL.Repositorio.repositorioExecutor
        Try
            ' COD comes from vCodOld, set by the last row copied into the fields, and not from the
            ' currently focused row.
            objEnt.COD = Convert.ToInt32(Trim(IIf(String.IsNullOrEmpty(vCodOld), " ", vCodOld)))
            objEnt.DESCRICAO = Trim(IIf(String.IsNullOrEmpty(tNome.Text), " ", tNome.Text))
            objEnt.MATRICULA = Convert.ToInt32(Trim(IIf(String.IsNullOrEmpty(tMatricula.Text), " ", tMatricula.Text)))

            enNEG.Update(objEnt)
            Return True

        Catch ex As Exception
            Return False
        End Try
    End Function

    Private Function lDelete(ByRef objExecutor As ENTIDADE.entidadeExecutor) As Boolean

        Dim enNEG As New BLL.Repositorio.repositorioExecutor
        Try

            ' The entity carries only COD, so the repository deletes by code.
            enNEG.Delete(objExecutor)
            Return True

        Catch ex As Exception
            Return False
        End Try
    End Function


End Class
