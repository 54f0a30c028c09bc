' Windows Forms screen for keeping phase-type records: it loads one record by ID, lets the user
' edit its description, and saves, deletes or deactivates it through repositorioTipoFase. Two
' pieces of state steer it: vNew picks insert or update on Save, and txtId holds the current ID,
' where "0" means no record is loaded. After a successful save or deactivation, SetaCodigo rereads
' the row and refreshes the fields and status label. A caller can disable its own form with
' SetaParametros, and FormClosed enables it again.
Imports dalmera.ENTIDADE
Imports dalmera.BLL.Repositorio

Friend Class frmCadastroTipoFases

    ''' <summary>
    ''' Holds the last MessageBox answer as a Short, so it is compared with vbYes and vbCancel; a No
    ''' answer matches neither branch and does nothing.
    ''' </summary>
    Dim vResp As Short
    ''' <summary>
    ''' True only after lNew, false after SetaCodigo loads a row; it starts False and Load does not
    ''' set it, so the user must press Novo before Save can insert.
    ''' </summary>
    Dim vNew As Boolean

    Private Sub frmCadTipoFases_Load(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles MyBase.Load
        Try
            lClear()
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtDescricao_Enter(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles txtDescricao.Enter
        Try
            ' Selects the whole description on entry so typing replaces it.
            With txtDescricao
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtDescricao_Leave(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles txtDescricao.Leave
        Try
            With txtDescricao
                ' Upper-cases the description when the box loses focus, so the saved text is upper
                ' case if focus left the box first.
                .Text = UCase(.Text)
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdLocalizar_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmdLocalizar.Click
        Try
            ' Opens the shared locator for the "tipo_fases" table with this form passed in;
            ' SetaCodigo is public and keyed by the same table name, so a caller holding this form
            ' can load a picked record into it.
            frmLocalizadorGeral.SetParametros("tipo_fases", "Tipo de Fases", Me, "")
            frmLocalizadorGeral.Show()
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdFechar_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmdFechar.Click
        Try
            lClose()
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdExcluir_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmdExcluir.Click

        Dim ObXA As New entidadeTipoFase

        Try
            ' An ID of "0" means nothing is loaded, so the button does nothing then.
            If Not Trim(txtId.Text) = "0" Then

                vResp = MessageBox.Show("Esta operação não possui retorno!" & vbNewLine & vbNewLine & _
                        "Tem certeza de que deseja excluir este registro?", "Confirmação de Exclusão", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)

                If vResp = vbYes Then

                    ' Only the ID is set; Delete and the deactivation fallback both receive this
                    ' same object.
                    ObXA.ID = Convert.ToInt32(txtId.Text)

                    ' lDelete turns any repository exception into False, which here offers the
                    ' user a deactivation instead of a delete.
                    If Not lDelete(ObXA) Then
                        MessageBox.Show("Tipo de Fases não pode ser excluído!", "Confirmação de Exclusão", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        ' The second prompt asks whether to deactivate the record instead;
                        ' Update_1 receives the object that holds only the ID.
                        vResp = MessageBox.Show("Esta operação não possui retorno!" & vbNewLine & vbNewLine & _
                            "Tem certeza de que deseja desativar este registro?", "Confirmação de Exclusão", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                        If vResp = vbYes Then
                            If Not lUpdate_1(ObXA) Then
                                MessageBox.Show("Tipo de Fases não pode ser alterado!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Exit Sub
                            End If
                            MessageBox.Show("Tipo de Fases alterado com sucesso!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            ' Rereads the row so the status label shows the new situation.
                            SetaCodigo("tipo_fases", txtId.Text)
                        ElseIf vResp = vbCancel Then
                            Exit Sub
                        End If
                    Else
                        ' After a real delete the load handler is called again, which clears the
                        ' fields back to ID "0"; vNew keeps its value.
                        MessageBox.Show("Tipo de Fases excluído com sucesso!", "Confirmação de Exclusão", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        'para atualizar
                        frmCadTipoFases_Load(Me, New System.EventArgs())
                    End If
                ElseIf vResp = vbCancel Then
                    Exit Sub
                End If
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdSalvar_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmdSalvar.Click

        Dim ObXA As New entidadeTipoFase
        Dim ObjBLL As New repositorioTipoFase
        Dim dt

        Try
            ' Save inserts only when vNew is true and the ID is "0", and updates only when vNew is
            ' false and the ID is not "0"; the two mixed cases skip both blocks with no message.
            If vNew Then
                If txtId.Text = "0" Then
                    If lInsert() Then
                        MessageBox.Show("Tipo de Fases criada com sucesso!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)

                        ' The new ID is found by asking the repository for the maximum; if several
                        ' rows come back, the last one wins, and a DBNull ID becomes 0.
                        dt = ObjBLL.SelectMax(ObXA)
                        For Each ent As entidadeTipoFase In dt
                            txtId.Text = CInt(IIf(IsDBNull(ent.ID), 0, ent.ID))
                        Next

                        ' Loading the new row sets vNew back to false, so a second Save now
                        ' updates instead of inserting again.
                        SetaCodigo("tipo_fases", txtId.Text)
                    Else
                        MessageBox.Show("Tipo de Fases não pode ser criada!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If
                End If
            Else
                If Not txtId.Text = "0" Then
                    If lUpdate() Then
                        MessageBox.Show("Tipo de Fases atualizada com sucesso!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)

                        SetaCodigo("tipo_fases", txtId.Text)
                    Else
                        MessageBox.Show("Tipo de Fases não pode ser atualizada!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If
                End If
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdNovo_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmdNovo.Click
        Try
            lNew()
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub frmCadTipoFases_FormClosed(ByVal eventSender As Object, ByVal eventArgs As FormClosedEventArgs) Handles MyBase.FormClosed
        Try
            ' Re-enables the form that SetaParametros disabled, so the two calls must be paired.
            If vfrmOld IsNot Nothing Then
                vfrmOld.Enabled = True
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub frmCadTipoFases_KeyPress(ByVal eventSender As Object, ByVal eventArgs As KeyPressEventArgs) Handles MyBase.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Try
            ' Esc (27) closes the form through the Fechar handler; Enter (13) goes to TabEnter.
            If KeyAscii = 27 Then
                cmdFechar_Click(cmdFechar, New System.EventArgs())
            ElseIf KeyAscii = 13 Then
                TabEnter(KeyAscii, eventArgs)
            End If
            ' KeyAscii is written back so any change made to it reaches the event, and a value of
            ' 0 marks the key handled so the control never sees it.
            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub lNew()
        Try
            ' The flag is set before clearing, so the next Save takes the insert branch.
            vNew = True
            lClear()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub lClear()
        Try
            ' "0" is the marker every handler tests for no loaded record.
            txtId.Text = "0"
            txtDescricao.Text = String.Empty
            lblSituacao.Text = String.Empty
        Catch ex As Exception
        End Try
    End Sub

    Private Sub lClose()
        Try
            Me.Close()
        Catch ex As Exception
        End Try

    End Sub

    Public Sub SetaParametros(ByRef frmOld As Windows.Forms.Form)
        Try
            ' Keeps the caller and disables it while this form is open; an exception here is
            ' swallowed silently.
            vfrmOld = frmOld
            vfrmOld.Enabled = False
        Catch ex As Exception
        End Try
    End Sub

    Public Sub SetaCodigo(ByVal astrTabela As String, ByVal alngId_A As Integer,
                          Optional ByVal alngId_B As Integer = 0,
                          Optional ByVal alngId_C As Integer = 0,
                          Optional ByVal alngId_D As Integer = 0)


        Dim xC
        Dim OBJ As New entidadeTipoFase
        Dim ObjBLL As New repositorioTipoFase

        Try
            ' Acts only for the table name "TIPO_FASES", in any letter case; other names return
            ' without a message.
            If astrTabela.ToUpper = "TIPO_FASES" Then

                OBJ.ID = alngId_A
                ' Select looks the row up by the ID set above; if none is found the user is told,
                ' and any exception is swallowed without notice.
                xC = ObjBLL.Select(OBJ)

                If xC.Count > 0 Then
                    For Each ContaCtaRedObj As entidadeTipoFase In xC
                        ' The ID is shown without group separators, so 1234 stays "1234" and the
                        ' conversions in Salvar and Excluir read it back.
                        txtId.Text = Format(Convert.ToInt64(IIf(IsDBNull(ContaCtaRedObj.ID), 0, ContaCtaRedObj.ID)), "0")
                        txtDescricao.Text = Trim(IIf(IsDBNull(ContaCtaRedObj.DESCRICAO), "", ContaCtaRedObj.DESCRICAO))
                        ' A DBNull situation is shown as "Ativo", and a DBNull user ID is passed
                        ' to BuscaNomeUsuario as 0.
                        lblSituacao.Text = "Situação: " & Trim(IIf(IsDBNull(ContaCtaRedObj.SITUACAO), "Ativo", ContaCtaRedObj.SITUACAO)) & "  -  último acesso: " & BuscaNomeUsuario(IIf(IsDBNull(ContaCtaRedObj.IDUSUARIOS), 0, ContaCtaRedObj.IDUSUARIOS))
                        ' Loading a row puts the form in update mode and moves focus to the
                        ' description.
                        vNew = False
                        txtDescricao.Focus()
                    Next ContaCtaRedObj
                Else
                    MessageBox.Show("Não foi possível encontrar o registro!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End If

        Catch ex As Exception
        End Try
    End Sub

    Private Function lInsert() As Boolean
        Dim ObXA As New entidadeTipoFase
        Dim ObjBLL As New repositorioTipoFase

        Try

            ' An empty box becomes " ", which Trim turns into ""; otherwise apostrophes get a
            ' backslash, so "FASE D'OBRA" is stored as "FASE D\'OBRA".
            ObXA.DESCRICAO = Trim(IIf(String.IsNullOrEmpty(txtDescricao.Text), " ", Replace(Trim(txtDescricao.Text), "'", "\'")))
            ObXA.SITUACAO = "Ativo"
            ' An empty current-user ID is recorded as 0; a non-numeric one throws, and the
            ' function returns False.
            ObXA.IDUSUARIOS = Convert.ToInt32(Trim(IIf(String.IsNullOrEmpty(vUsuario.ID), "0", vUsuario.ID)))

            ' Success means only that Insert did not throw; the new ID is not returned here, which
            ' is why Save calls SelectMax.
            ObjBLL.Insert(ObXA)
            Return True

        Catch ex As Exception
            Return False
        End Try
    End Function

    Private Function lUpdate() As Boolean
        Dim ObXA As New entidadeTipoFase
        Dim ObjBLL As New repositorioTipoFase

        Try
            ' Same text rules as lInsert, with the ID read from txtId, where an empty box gives 0.
            ObXA.ID = Convert.ToInt32(Trim(IIf(String.IsNullOrEmpty(txtId.Text), "0", txtId.Text)))
            ObXA.DESCRICAO = Trim(IIf(String.IsNullOrEmpty(txtDescricao.Text), " ", Replace(Trim(txtDescricao.Text), "'", "\'")))
            ObXA.SITUACAO = "Ativo"
            ObXA.IDUSUARIOS = Convert.ToInt32(Trim(IIf(String.IsNullOrEmpty(vUsuario.ID), "0", vUsuario.ID)))

            ObjBLL.Update(ObXA)
            Return True

        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Returns False on any exception from Update_1, and the caller shows the failure and stops.
    ''' </summary>
    Private Function lUpdate_1(ByRef objTipoFase As entidadeTipoFase) As Boolean

        Dim objBll As New repositorioTipoFase

        Try

            objBll.Update_1(objTipoFase)
            Return True

        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Returns False on any exception from Delete; cmdExcluir treats that as "cannot delete" and
    ''' offers deactivation instead.
    ''' </summary>
    Private Function lDelete(ByRef objTipoFase As entidadeTipoFase) As Boolean

        Dim objBll As New repositorioTipoFase

        Try

            objBll.Delete(objTipoFase)
            Return True

        Catch ex As Exception
            Return False
        End Try

    End Function

End Class
