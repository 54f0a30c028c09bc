' Windows Forms screen for creating, editing, deleting and deactivating manufacturer records
' through repositorioFabricante. The field txtId holds "0" when no record is loaded, and vNew
' records whether Save should insert or update. SetaCodigo loads a record by id and turns vNew
' off, while lNew turns it on and clears the fields. Save, Delete and Deactivate reload the record
' through SetaCodigo after they succeed. SetaParametros disables the calling form, and FormClosed
' enables it again.
Imports dalmera.BLL
Imports dalmera.BLL.Repositorio
Imports dalmera.ENTIDADE

Partial Friend Class frmCadastroFabricantes
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Holds the button pressed in a MessageBox, compared with vbYes and vbCancel, which have the
    ''' same values as DialogResult.Yes and DialogResult.Cancel.
    ''' </summary>
    Dim vResp As Short
    ''' <summary>
    ''' True after lNew, so Save inserts. Set False by SetaCodigo, so Save updates. lClear leaves it
    ''' unchanged.
    ''' </summary>
    Dim vNew As Boolean

    ''' <summary>
    ''' The form opens empty, and the Delete handler also calls this to reset the fields after a
    ''' record is removed.
    ''' </summary>
    Private Sub frmCadFabricantes_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Try
            Call lClear()
        Catch excecao As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtDescricao_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDescricao.Enter
        Try
            With txtDescricao
                .SelectionStart = 0
                ' Selects the whole description when the field gets focus, so typing replaces it.
                .SelectionLength = Len(.Text)
            End With
        Catch excecao As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtDescricao_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDescricao.Leave
        Try
            With txtDescricao
                ' The description is upper-cased when focus leaves the field, so the value saved
                ' is upper case.
                .Text = UCase(.Text)
            End With
        Catch excecao As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdLocalizar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdLocalizar.Click
        Try
            ' Hands this form to frmLocalizadorGeral so the search screen knows which form opened
            ' it.
            frmLocalizadorGeral.SetParametros("fabricantes", "Fabricantes", Me, "")
            frmLocalizadorGeral.Show()
        Catch excecao As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdFechar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFechar.Click
        Try
            Call lClose()
        Catch excecao As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    
    Private Sub cmdExcluir_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdExcluir.Click
        Dim objFabricante As New entidadeFabricante

        Try
            ' "0" means no record is loaded, so nothing is deleted in that case.
            If Trim(txtId.Text) <> "0" Then

                vResp = MessageBox.Show("Esta operação não possui retorno!" & vbCrLf & vbCrLf & "Tem certeza de que deseja excluir este registro?", "Confirmação de Exclusão", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)

                If vResp = vbYes Then
                    ' CInt converts the text shown in txtId, which SetaCodigo may have written
                    ' with thousands separators.
                    objFabricante.ID = CInt(txtId.Text)

                    ' lDelete returns False when the repository throws an exception. The user is
                    ' then offered deactivation instead of deletion.
                    If lDelete(objFabricante) = False Then
                        MessageBox.Show("Fabricante não pode ser excluído!", "Confirmação de Exclusão", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        vResp = MessageBox.Show("Esta operação não possui retorno!" & vbCrLf & vbCrLf & "Tem certeza de que deseja desativar este registro?", "Confirmação de Exclusão", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                        If vResp = vbYes Then
                            ' Only ID is set on objFabricante here, so Update_1 gets the id and
                            ' nothing else from the form.
                            If lUpdate_1(objFabricante) = False Then
                                MessageBox.Show("Fabricante não pode ser alterado!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Exit Sub
                            Else
                                MessageBox.Show("Fabricante alterado com sucesso!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                ' Reloads the record so the status label shows its current
                                ' situation.
                                SetaCodigo("fabricantes", txtId.Text)
                            End If
                        ElseIf vResp = vbCancel Then
                            Exit Sub
                        End If
                    Else
                        MessageBox.Show("Fabricante excluído com sucesso!", "Confirmação de Exclusão", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        ' Clears the fields after a successful delete. vNew keeps its value, so
                        ' Save does nothing until New is pressed, because txtId is "0".
                        Call frmCadFabricantes_Load(Me, New System.EventArgs())
                    End If
                ElseIf vResp = vbCancel Then
                    Exit Sub
                End If
            End If

        Catch excecao As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdSalvar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSalvar.Click
        Dim objFabricante As New entidadeFabricante
        Dim repFabricante As New repositorioFabricante
        Dim tblFabricante As Object
        Try
            ' Insert runs only when vNew is True and no id is loaded, and update runs only when
            ' vNew is False and an id is loaded. Any other mix does nothing.
            If vNew = True Then
                If txtId.Text = "0" Then
                    If lInsert() = True Then
                        MessageBox.Show("Fabricante criada com sucesso!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        ' The new id is not returned by Insert, so it is read back with SelectMax.
                        ' Each row overwrites txtId, so the last row decides the id.
                        tblFabricante = repFabricante.SelectMax(objFabricante)
                        For Each lngfabricantes As entidadeFabricante In tblFabricante
                            txtId.Text = CInt(IIf(IsDBNull(lngfabricantes.ID), 0, lngfabricantes.ID))
                        Next

                        ' Reloading sets vNew to False, so the next Save updates this record
                        ' instead of inserting a duplicate.
                        SetaCodigo("fabricantes", txtId.Text)
                    Else
                        MessageBox.Show("Fabricante não pode ser criada!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If
                End If
            Else
                If txtId.Text <> "0" Then
                    If lUpdate() = True Then
                        MessageBox.Show("Fabricante atualizada com sucesso!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        SetaCodigo("fabricantes", txtId.Text)
                    Else
                        MessageBox.Show("Fabricante não pode ser atualizada!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If
                End If
            End If
        Catch excecao As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdNovo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNovo.Click
        Try
            Call lNew()
        Catch excecao As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub frmCadFabricantes_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        Try
            If vfrmOld IsNot Nothing Then
                vfrmOld.Enabled = True
            End If
        Catch excecao As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub frmCadFabricantes_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Try
            ' Esc (27) closes the form through the Close button handler. Enter (13) goes to
            ' TabEnter.
            If KeyAscii = 27 Then
                Call cmdFechar_Click(cmdFechar, New System.EventArgs())
            ElseIf KeyAscii = 13 Then
                Call TabEnter(KeyAscii, eventArgs)
            End If
            ' Writes back KeyAscii, which may have changed. If it ends as 0, Handled stops the key
            ' from reaching the control.
            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If
        Catch excecao As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub lNew()
        Try
            ' vNew must be set here, because lClear only resets the fields.
            vNew = True
            Call lClear()
        Catch
        End Try
    End Sub

    Private Sub lClear()
        Try

            ' Sets the "0" sentinel that Delete and Save check before they act.
            txtId.Text = "0"
            txtDescricao.Text = String.Empty
            lblSituacao.Text = String.Empty

        Catch
        End Try
    End Sub

    Private Sub lClose()
        Try
            Me.Close()
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Call this before showing the form. The caller stays disabled until FormClosed enables it
    ''' again.
    ''' </summary>
    Public Sub SetaParametros(ByRef frmOld As System.Windows.Forms.Form)
        Try
            vfrmOld = frmOld
            vfrmOld.Enabled = False
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Only acts when the table name is "fabricantes", in any case. The parameters alngId_B to
    ''' alngId_D are not used.
    ''' </summary>
    Public Overloads Sub SetaCodigo(ByVal astrTabela As String, ByVal alngId_A As Integer, Optional ByVal alngId_B As Integer = 0, Optional ByVal alngId_C As Integer = 0, Optional ByVal alngId_D As Integer = 0)
        Dim objFabricante As New entidadeFabricante
        Dim repFabricante As New repositorioFabricante
        Dim tblFabricante As Object
        Try
            If astrTabela.ToUpper = "FABRICANTES" Then

                objFabricante.ID = alngId_A

                tblFabricante = repFabricante.Select(objFabricante)

                ' tblFabricante is typed Object, so Count and the loop are late-bound. If nothing
                ' is found, the user is told and the fields stay as they were.
                If tblFabricante.Count > 0 Then
                    For Each lngfabricante As entidadeFabricante In tblFabricante
                        ' The id is shown with thousands grouping, for example 1234 becomes
                        ' "1,234" or "1.234" depending on the culture.
                        txtId.Text = Format(Convert.ToInt64(IIf(IsDBNull(lngfabricante.ID), 0, lngfabricante.ID)), "#,##0")
                        txtDescricao.Text = Trim(IIf(IsDBNull(lngfabricante.DESCRICAO), "", lngfabricante.DESCRICAO))
                        ' A null SITUACAO is shown as "Ativo". A null user id is passed as 0 to
                        ' BuscaNomeUsuario. The label reads "Situação: Ativo  -  último acesso: "
                        ' followed by the user name.
                        lblSituacao.Text = "Situação: " & Trim(IIf(IsDBNull(lngfabricante.SITUACAO), "Ativo", lngfabricante.SITUACAO)) & "  -  último acesso: " & BuscaNomeUsuario(IIf(IsDBNull(lngfabricante.IDUSUARIOS), 0, lngfabricante.IDUSUARIOS))
                        vNew = False
                        txtDescricao.Focus()
                    Next
                Else
                    MessageBox.Show("Não foi possível encontrar o registro!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End If
        Catch excecao As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Function lInsert() As Boolean
        Dim objFabricante As New entidadeFabricante
        Dim repFabricante As New repositorioFabricante
        Try

            ' An empty description becomes " ", which the outer Trim reduces to "". Otherwise
            ' single quotes are escaped, so D'ALMA is stored as D\'ALMA.
            objFabricante.DESCRICAO = Trim(IIf(String.IsNullOrEmpty(txtDescricao.Text), " ", Replace(Trim(txtDescricao.Text), "'", "\'")))
            objFabricante.SITUACAO = "Ativo"
            ' If vUsuario.ID is empty, the record is stamped with user 0.
            objFabricante.IDUSUARIOS = Convert.ToInt32(Trim(IIf(String.IsNullOrEmpty(vUsuario.ID), "0", vUsuario.ID)))
            repFabricante.Insert(objFabricante)
            lInsert = True
        Catch
            ' Any exception from the conversion or the repository becomes False. The caller shows
            ' the failure message.
            lInsert = False
        End Try
    End Function

    Private Function lUpdate() As Boolean
        Dim objFabricante As New entidadeFabricante
        Dim repFabricante As New repositorioFabricante
        Try

            ' The id is read from the displayed text, and an empty field becomes 0. The
            ' description and situation follow the same rules as in lInsert.
            objFabricante.ID = CInt(Trim(IIf(String.IsNullOrEmpty(txtId.Text), "0", txtId.Text)))
            objFabricante.DESCRICAO = Trim(IIf(String.IsNullOrEmpty(txtDescricao.Text), " ", Replace(Trim(txtDescricao.Text), "'", "\'")))
            objFabricante.SITUACAO = "Ativo"
            objFabricante.IDUSUARIOS = Convert.ToInt32(Trim(IIf(String.IsNullOrEmpty(vUsuario.ID), "0", vUsuario.ID)))
            repFabricante.Update(objFabricante)
            lUpdate = True
        Catch
            lUpdate = False
        End Try
    End Function

    Private Function lUpdate_1(ByRef objFabricante As entidadeFabricante) As Boolean
        Dim repFabricante As New repositorioFabricante
        Try
            ' The Delete handler uses this for the deactivate path when deletion fails, passing an
            ' entity that has only its ID set.
            repFabricante.Update_1(objFabricante)
            lUpdate_1 = True
        Catch
            lUpdate_1 = False
        End Try
    End Function


    Private Function lDelete(ByRef objFabricante As entidadeFabricante) As Boolean
        Dim repFabricante As New repositorioFabricante
        Try
            ' An exception here is how a refused deletion is reported. It becomes False, and the
            ' caller then offers deactivation.
            repFabricante.Delete(objFabricante)
            lDelete = True
        Catch
            lDelete = False
        End Try
    End Function

End Class
