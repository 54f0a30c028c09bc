' Maintains tipo bandeira records through a single form, using the txtId value "0" to mean no
' record is loaded and the vNew flag to choose between insert and update. SetaCodigo loads a
' record by id into the fields and clears vNew, and Save and Delete both reload through SetaCodigo
' after they succeed. Delete first tries to remove the record and, if that fails, offers to
' deactivate it through Update_1. SetaParametros disables a calling form, and closing this form
' re-enables it.
#Region "Imports"
Imports dalmera.ENTIDADE
Imports dalmera.BLL
#End Region

Partial Friend Class frmCadastroTipoBandeira
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' vResp holds a MessageBox result cast to Short. vNew starts False, is set True only by lNew
    ''' and is set back to False when SetaCodigo loads a record.
    ''' </summary>
    Private vResp As Short, vNew As Boolean

    ''' <summary>
    ''' Only clears the fields and leaves vNew as it is, so after opening the form Save does nothing
    ''' until Novo is clicked or a record is loaded. Delete also calls this handler to clear the
    ''' form.
    ''' </summary>
    Private Sub frmCadTipoBandeira_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Try
            'Initialize form variables.
            lClear()
        Catch excpt As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtDescricao_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDescricao.Enter
        Try
            With txtDescricao
                ' Selects the whole text on entry so that typing replaces the current description.
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With
        Catch excpt As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtDescricao_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDescricao.Leave
        Try
            With txtDescricao
                ' Uppercases the description whenever focus leaves the box.
                .Text = UCase(.Text)
            End With
        Catch excpt As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdLocalizar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdLocalizar.Click
        Try
            ' Passes the table key "tipo_bandeira", which matches the name SetaCodigo accepts,
            ' together with this form. Show is modeless, so this handler returns at once.
            frmLocalizadorGeral.SetParametros("tipo_bandeira", "Tipo de bandeira", Me, "")
            frmLocalizadorGeral.Show()
        Catch excpt As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdFechar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFechar.Click
        Try
            lClose()
        Catch excpt As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Acts only when a record is loaded; with txtId "0" the click does nothing.
    ''' </summary>
    Private Sub cmdExcluir_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdExcluir.Click
        Dim objTipoBandeira As New entidadeTipoBandeira()
        Try
            If Trim(txtId.Text) <> "0" Then
                ' DialogResult is cast to Short and compared with MsgBoxResult values, which works
                ' because both enums use the same numbers for Yes, No and Cancel.
                vResp = CShort(MessageBox.Show("Esta operação não possui retorno!" & vbCrLf & vbCrLf & "Tem certeza de que deseja excluir este registro?", "Confirmação de Exclusão", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question))
                If vResp = MsgBoxResult.Yes Then
                    ' A non-numeric id throws here and falls to the general error message below.
                    objTipoBandeira.Id = Convert.ToInt32(txtId.Text)
                    ' lDelete returns False for any exception from the repository. The user is
                    ' then offered deactivation of the same entity, which has only Id set.
                    If lDelete(objTipoBandeira) = False Then
                        MessageBox.Show("Tipo Bandeira não pode ser excluído!", "Confirmação de Exclusão", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        vResp = CShort(MessageBox.Show("Esta operação não possui retorno!" & vbCrLf & vbCrLf & "Tem certeza de que deseja desativar este registro?", "Confirmação de Exclusão", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question))
                        If vResp = MsgBoxResult.Yes Then
                            If lUpdate_1(objTipoBandeira) = False Then
                                MessageBox.Show("Tipo Bandeira não pode ser alterado!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Exit Sub
                            Else
                                MessageBox.Show("Tipo Bandeira alterado com sucesso!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                ' Reloads the record so the status label shows the result of the
                                ' deactivation.
                                SetaCodigo("tipo_bandeira", txtId.Text)
                            End If
                        ElseIf vResp = MsgBoxResult.Cancel Then
                            Exit Sub
                        End If
                    Else
                        MessageBox.Show("Tipo Bandeira excluído com sucesso!", "Confirmação de Exclusão", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        ' After a deletion vNew stays False, so the cleared form will not insert
                        ' on Save until Novo is clicked.
                        frmCadTipoBandeira_Load(Me, New EventArgs())
                    End If
                Else
                    ' No and Cancel both end the handler without further action.
                    If vResp = MsgBoxResult.No Then
                    ElseIf vResp = MsgBoxResult.Cancel Then
                        Exit Sub
                    End If
                End If
            End If
        Catch excpt As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdSalvar_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmdSalvar.Click
        Dim objTipoBandeira As New entidadeTipoBandeira()
        Dim objTipoBandeiraDB As New BLL.Repositorio.repositorioTipoBandeira()
        ' Declared without a type, so SelectMax's result is used late-bound.
        Dim locRS
        Dim ItemX As entidadeTipoBandeira
        Try
            ' The insert runs only when vNew is set and no record is loaded. An update needs vNew
            ' False and a non-zero id. Any other combination does nothing.
            If vNew = True Then
                If (txtId.Text = "0") Then
                    'Insert
                    If lInsert() = True Then
                        MessageBox.Show("Tipo Bandeira criada com sucesso!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)

                        'localiza codigo maximo
                        locRS = objTipoBandeiraDB.SelectMax(objTipoBandeira)
                        For Each ItemX In locRS
                            ' IIf evaluates both branches. A null Id becomes 0, which then loads
                            ' nothing in SetaCodigo.
                            txtId.Text = CInt(IIf(IsDBNull((ItemX.Id)) = True, 0, ItemX.Id))
                        Next ItemX

                        ' Reloading through SetaCodigo sets vNew to False, so the next Save on
                        ' this record updates it instead of inserting a duplicate.
                        SetaCodigo("tipo_bandeira", txtId.Text)
                    Else
                        MessageBox.Show("Tipo Bandeira não pode ser criada!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If
                End If
            Else
                If txtId.Text <> "0" Then
                    'atualiza registro
                    If lUpdate() = True Then
                        MessageBox.Show("Tipo Bandeira atualizada com sucesso!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        SetaCodigo("tipo_bandeira", txtId.Text)
                    Else
                        MessageBox.Show("Tipo Bandeira não pode ser atualizada!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If
                End If
            End If

        Catch excpt As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub cmdNovo_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmdNovo.Click
        Try
            ' Puts the form in insert mode with empty fields.
            lNew()
        Catch excpt As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub frmCadTipoBandeira_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try
            ' Re-enables the form that SetaParametros disabled.
            If vfrmOld IsNot Nothing Then vfrmOld.Enabled = True
        Catch excpt As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub frmCadTipoBandeira_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Try
            ' Esc (27) closes the form through the Fechar handler. Enter (13) is handed to
            ' TabEnter.
            If KeyAscii = 27 Then
                cmdFechar_Click(cmdFechar, New System.EventArgs())
            ElseIf KeyAscii = 13 Then
                TabEnter(KeyAscii, eventArgs)
            End If
            eventArgs.KeyChar = Chr(KeyAscii)
            ' A KeyAscii of 0 marks the key as handled, so the control does not receive it.
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If
        Catch excpt As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Exceptions here and in lClear, lClose and SetaParametros are swallowed without any message.
    ''' </summary>
    Private Sub lNew()
        Try
            vNew = True
            lClear()
        Catch excpt As Exception
        End Try
    End Sub

    Private Sub lClear()
        Try
            ' "0" is the marker that Save and Delete test to mean no record is loaded.
            txtId.Text = "0"
            txtDescricao.Text = String.Empty
            lblSituacao.Text = String.Empty
        Catch excpt As Exception
        End Try
    End Sub

    Private Sub lClose()
        Try
            Me.Close()
        Catch excpt As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Disables the caller until this form closes, so the user works on one form at a time.
    ''' </summary>
    Public Sub SetaParametros(ByRef frmOld As Form)
        Try
            vfrmOld = frmOld
            vfrmOld.Enabled = False
        Catch excpt As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Only alngId_A is used; the other ids are accepted and ignored. The table name is compared
    ''' without regard to case, and any other name does nothing.
    ''' </summary>
    Public Sub SetaCodigo(ByVal astrTabela As String, ByVal alngId_A As Integer, Optional ByVal alngId_B As Integer = 0,
                          Optional ByVal alngId_C As Integer = 0, Optional ByVal alngId_D As Integer = 0)

        Dim objTipoBandeira As New entidadeTipoBandeira()
        Dim objTipoBandeiraBD As New BLL.Repositorio.repositorioTipoBandeira()
        Dim locRS

        Try
            If astrTabela.ToUpper = "TIPO_BANDEIRA" Then

                objTipoBandeira.Id = alngId_A
                locRS = objTipoBandeiraBD.Select(objTipoBandeira)
                ' No rows shows a message. Any exception while loading shows an error and clears
                ' the form.
                If locRS.Count > 0 Then
                    For Each ItemX As entidadeTipoBandeira In locRS
                        ' Null fields fall back to defaults: id 0, empty description, situation
                        ' "Ativo" and user 0.
                        txtId.Text = Convert.ToInt64(IIf(IsDBNull((ItemX.Id)) = True, 0, ItemX.Id))
                        txtDescricao.Text = Trim(IIf(IsDBNull((ItemX.Descricao)) = True, "", (ItemX.Descricao)))

                        ' For example, Situacao "Ativo" and IdUsuarios 5 give "Situação: Ativo  -
                        ' último acesso: " followed by the name BuscaNomeUsuario returns for 5.
                        lblSituacao.Text = "Situação: " & Trim(IIf(IsDBNull((ItemX.Situacao)) = True, "Ativo", (ItemX.Situacao))) & "  -  último acesso: " & BuscaNomeUsuario(CInt(IIf(IsDBNull((ItemX.IdUsuarios)) = True, 0, (ItemX.IdUsuarios))))

                        ' Marks the loaded record so that Save updates it.
                        vNew = False

                        txtDescricao.Focus()
                    Next ItemX
                Else
                    MessageBox.Show("Não foi possível encontrar o registro!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If

            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' A failed load leaves an empty form that is not in insert mode.
            vNew = False
            lClear()
        End Try
    End Sub

    ''' <summary>
    ''' Returns True only if the repository Insert does not throw; any exception becomes False with
    ''' no detail.
    ''' </summary>
    Private Function lInsert() As Boolean
        Dim objTipoBandeira As New entidadeTipoBandeira()
        Dim objTipoBandeiraDB As New BLL.Repositorio.repositorioTipoBandeira()
        Try
            ' Empty text becomes " " and is trimmed to "", and single quotes are escaped with a
            ' backslash, so "D'OURO" is stored as "D\'OURO".
            objTipoBandeira.Descricao = Trim(IIf(String.IsNullOrEmpty((txtDescricao.Text)) = True, " ", Replace(Trim(txtDescricao.Text), "'", "\'")))
            ' New records always start as "Ativo".
            objTipoBandeira.Situacao = "Ativo"
            ' The current user's id is stored with the record; an empty id becomes 0.
            objTipoBandeira.IdUsuarios = Convert.ToInt32(Trim(IIf(String.IsNullOrEmpty(CStr(vUsuario.Id)) = True, "0", (vUsuario.Id))))
            objTipoBandeiraDB.Insert(objTipoBandeira)

            lInsert = True
        Catch excpt As Exception
            lInsert = False
        End Try
    End Function

    Private Function lUpdate() As Boolean
        Dim objTipoBandeira As New entidadeTipoBandeira()
        Dim objTipoBandeiraDB As New BLL.Repositorio.repositorioTipoBandeira()
        Try
            ' An empty id converts to 0; non-numeric text throws, and the method returns False.
            objTipoBandeira.Id = Convert.ToInt32(Trim(IIf(String.IsNullOrEmpty(txtId.Text) = True, "0", txtId.Text)))
            objTipoBandeira.Descricao = Trim(IIf(String.IsNullOrEmpty((txtDescricao.Text)) = True, " ", Replace(Trim(txtDescricao.Text), "'", "\'")))
            ' Every update writes "Ativo", so saving a deactivated record makes it active again.
            objTipoBandeira.Situacao = "Ativo"
            objTipoBandeira.IdUsuarios = Convert.ToInt32(Trim(IIf(String.IsNullOrEmpty(CStr(vUsuario.Id)) = True, "0", (vUsuario.Id))))

            objTipoBandeiraDB.Update(objTipoBandeira)

            lUpdate = True
        Catch excpt As Exception
            lUpdate = False
        End Try
    End Function

    ''' <summary>
    ''' Receives the entity built by Delete, which carries only the Id, and returns False for any
    ''' exception from Update_1.
    ''' </summary>
    Private Function lUpdate_1(ByRef objTipoBandeira As entidadeTipoBandeira) As Boolean

        Dim objTipoBandeiraDB As New BLL.Repositorio.repositorioTipoBandeira()
        Try
            objTipoBandeiraDB.Update_1(objTipoBandeira)

            lUpdate_1 = True
        Catch excpt As Exception
            lUpdate_1 = False
        End Try
    End Function

    ''' <summary>
    ''' Returns False for any exception from the repository Delete, which makes Delete offer
    ''' deactivation instead.
    ''' </summary>
    Private Function lDelete(ByRef objTipoBandeira As entidadeTipoBandeira) As Boolean
        Dim objTipoBandeiraDB As New BLL.Repositorio.repositorioTipoBandeira()
        Try
            objTipoBandeiraDB.Delete(objTipoBandeira)

            lDelete = True
        Catch excpt As Exception
            lDelete = False
        End Try
    End Function

End Class
