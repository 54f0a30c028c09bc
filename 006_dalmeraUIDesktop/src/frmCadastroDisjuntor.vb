''' <summary>
''' Edits one disjuntor record (ID, description and a status line) through the BLL disjuntor
''' repository, with txtId.Text holding "0" when no record is loaded. New starts a blank record, and
''' Save inserts or updates depending on vNew and the ID. Delete removes the record or, if removal
''' fails, offers to deactivate it, and the finder button opens frmLocalizadorGeral with this form
''' as owner. After each successful write, SetaCodigo reloads the record, refilling the fields and
''' clearing vNew. SetaParametros disables the calling form and FormClosed re-enables it; inside
''' their Try blocks, handlers show a generic error box while helpers ignore errors or return False.
''' </summary>
Friend Class frmCadastroDisjuntor
    ''' <summary>
    ''' Holds the last message-box answer cast to Short; it is compared with MsgBoxResult values,
    ''' which share numbers with DialogResult (Yes is 6, Cancel is 2), so the comparisons match the
    ''' button pressed.
    ''' </summary>
    Dim vResp As Short
    ''' <summary>
    ''' True only after New; SetaCodigo sets it False once a record loads, and Save combines it with
    ''' txtId to pick insert or update.
    ''' </summary>
    Dim vNew As Boolean

#Region "Eventos"
    ''' <summary>
    ''' Starts with empty fields and ID "0"; vNew is left as it was. Delete also re-runs this
    ''' handler after a successful removal.
    ''' </summary>
    Private Sub frmCadDisjuntor_Load(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles MyBase.Load
        Try
            lClear()
        Catch exception As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub txtDescricao_Enter(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles txtDescricao.Enter
        Try
            Dim textBox1 As TextBox = txtDescricao
            ' Selecting the whole text on entry lets typing replace the previous description.
            textBox1.SelectionStart = 0
            textBox1.SelectionLength = Len(textBox1.Text)
            textBox1 = Nothing
        Catch exception As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub txtDescricao_Leave(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles txtDescricao.Leave
        Try
            Dim textBox1 As TextBox = txtDescricao
            ' Uppercasing on leave means the text Save sends is normally in capitals, since the
            ' button click moves focus out first.
            textBox1.Text = UCase(textBox1.Text)
            textBox1 = Nothing
        Catch exception As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub cmdLocalizar_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmdLocalizar.Click
        Try
            ' Passes this form as owner with the table key "disjuntor", the same key SetaCodigo
            ' checks for; Show opens the finder without blocking this form.
            frmLocalizadorGeral.SetParametros("disjuntor", "Disjuntor", Me, "")
            frmLocalizadorGeral.Show()
        Catch exception As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub cmdFechar_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmdFechar.Click
        Try
            lClose()
        Catch exception As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub cmdExcluir_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmdExcluir.Click
        Dim objDisjuntor As New ENTIDADE.entidadeDisjuntor
        Try
            ' Nothing is deleted while the trimmed ID is "0", the no-record value.
            If Trim(txtId.Text) <> "0" Then
                vResp = CShort(MessageBox.Show("Esta operação não possui retorno!" & vbCrLf & vbCrLf & "Tem certeza de que deseja excluir este registro?", "Confirmação de Exclusão", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question))
                ' No falls through with no action, just like Cancel, since neither branch below
                ' runs.
                If vResp = MsgBoxResult.Yes Then
                    objDisjuntor.ID = Convert.ToInt32(txtId.Text)
                    ' lDelete turns any repository exception into False, which leads here to an
                    ' offer to deactivate instead.
                    If Not lDelete(objDisjuntor) Then
                        MessageBox.Show("Disjuntor não pode ser excluído!", "Confirmação de Exclusão", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        vResp = CShort(MessageBox.Show("Esta operação não possui retorno!" & vbCrLf & vbCrLf & "Tem certeza de que deseja desativar este registro?", "Confirmação de Exclusão", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question))
                        If vResp = MsgBoxResult.Yes Then
                            ' The entity carries only the ID here, so Update_1 receives nothing
                            ' else from the form.
                            If Not lUpdate_1(objDisjuntor) Then
                                MessageBox.Show("Disjuntor não pode ser alterado!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Exit Sub
                            Else
                                MessageBox.Show("Disjuntor alterado com sucesso!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                ' Reloading refreshes the status line to show the new state.
                                SetaCodigo("disjuntor", CInt(txtId.Text))
                            End If
                        ElseIf vResp = MsgBoxResult.Cancel Then
                            Exit Sub
                        End If
                    Else
                        MessageBox.Show("Disjuntor excluído com sucesso!", "Confirmação de Exclusão", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        ' Re-running Load clears the fields back to ID "0".
                        Call frmCadDisjuntor_Load(Me, New System.EventArgs())
                    End If
                ElseIf vResp = MsgBoxResult.Cancel Then
                    Exit Sub
                End If
            End If
        Catch exception As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub cmdSalvar_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmdSalvar.Click
        Dim objDisjuntor As New ENTIDADE.entidadeDisjuntor
        Dim objRepositorio As New BLL.Repositorio.repositorioDisjuntor
        Dim lista As Object
        Try
            ' Four cases: vNew with ID "0" inserts; not vNew with a non-zero ID updates; vNew with
            ' a loaded ID, or not vNew with ID "0", does nothing and shows no message.
            If vNew Then
                If txtId.Text = "0" Then
                    If lInsert() Then
                        MessageBox.Show("Disjuntor criada com sucesso!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        ' Insert does not return the new ID, so it is read back with SelectMax; if
                        ' several rows come back the last one's ID wins, and a DBNull ID gives 0.
                        lista = objRepositorio.SelectMax(objDisjuntor)
                        For Each pDisjuntor As ENTIDADE.entidadeDisjuntor In lista
                            txtId.Text = CInt(IIf(IsDBNull(pDisjuntor.ID), 0, pDisjuntor.ID))
                        Next
                        ' Reloading sets vNew False, so the next Save updates this record instead
                        ' of inserting it again.
                        SetaCodigo("disjuntor", CInt(Me.txtId.Text))
                    Else
                        MessageBox.Show("Disjuntor não pode ser criada!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If
                End If
            Else
                If txtId.Text <> "0" Then
                    If lUpdate() Then
                        MessageBox.Show("Disjuntor atualizada com sucesso!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        SetaCodigo("disjuntor", CInt(Me.txtId.Text))
                    Else
                        MessageBox.Show("Disjuntor não pode ser atualizada!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If
                End If
            End If
        Catch exception As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub cmdNovo_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmdNovo.Click
        Try
            lNew()
        Catch exception As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub frmCadDisjuntor_FormClosed(ByVal eventSender As Object, ByVal eventArgs As FormClosedEventArgs) Handles MyBase.FormClosed
        Try
            ' vfrmOld is only set by SetaParametros; if that was never called there is nothing to
            ' re-enable.
            If vfrmOld IsNot Nothing Then
                vfrmOld.Enabled = True
            End If
        Catch exception As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub frmCadDisjuntor_KeyPress(ByVal eventSender As Object, ByVal eventArgs As KeyPressEventArgs) Handles MyBase.KeyPress
        ' The key is turned into a code so Escape (27) and Enter (13) can be matched.
        Dim keyAscii As Short = CShort(Asc(eventArgs.KeyChar))
        Try
            If keyAscii = Keys.Escape Then
                cmdFechar_Click(cmdFechar, New EventArgs())
            ElseIf keyAscii = 13 Then
                Call TabEnter(keyAscii, eventArgs)
            End If
            ' Writing keyAscii back means any change TabEnter makes to the code becomes the key
            ' the control receives.
            eventArgs.KeyChar = Chr(keyAscii)
            ' A zero code marks the key handled, so it is not passed on to the focused control.
            If keyAscii = 0 Then
                eventArgs.Handled = True
            End If
        Catch exception As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region

#Region "Modo de Edição"
    Private Sub lNew()
        Try
            ' Set before clearing so the next Save takes the insert path.
            vNew = True
            lClear()
        Catch exception As Exception
        End Try
    End Sub
#End Region

#Region "Rotinas de Banco de Dados"
    Private Sub lClear()
        Try
            txtId.Text = "0"
            txtDescricao.Text = String.Empty
            lblSituacao.Text = String.Empty
        Catch exception As Exception
        End Try
    End Sub
    Private Sub lClose()
        Try
            ' Closing raises FormClosed, which re-enables the calling form.
            Me.Close()
        Catch exception As Exception
        End Try
    End Sub
    Public Sub SetaParametros(ByRef frmOld As Form)
        Try
            ' The caller stays disabled until this form closes; a second call replaces the stored
            ' form, and only the last one is re-enabled.
            vfrmOld = frmOld
            vfrmOld.Enabled = False
        Catch exception As Exception
        End Try
    End Sub
    Public Sub SetaCodigo(ByVal astrTabela As String, ByVal alngId_A As Integer, Optional ByVal alngId_B As Integer = 0, Optional ByVal alngId_C As Integer = 0, Optional ByVal alngId_D As Integer = 0)
        Dim lista As Object
        Dim objDisjuntor As New ENTIDADE.entidadeDisjuntor
        Dim objRepositorio As New BLL.Repositorio.repositorioDisjuntor
        Try
            ' Matching is case-insensitive, so "disjuntor" and "DISJUNTOR" both load; any other
            ' table name does nothing.
            If astrTabela.ToUpper = "DISJUNTOR" Then
                objDisjuntor.ID = alngId_A
                lista = objRepositorio.Select(objDisjuntor)
                ' lista is Object, so Count and the loop are late-bound; the repository result
                ' must expose Count and be enumerable, or the exception is silently swallowed.
                If lista.Count > 0 Then
                    For Each pDisjuntor As ENTIDADE.entidadeDisjuntor In lista
                        ' The ID is shown without group separators, so 1234 stays "1234" and the
                        ' conversions in Salvar and Excluir read it back.
                        Me.txtId.Text = Format(Convert.ToInt64(IIf(IsDBNull(pDisjuntor.ID), 0, pDisjuntor.ID)), "0")
                        ' DBNull falls back to "" for the description and "Ativo" for the status,
                        ' and a DBNull user ID is looked up as 0.
                        Me.txtDescricao.Text = Trim(CStr(IIf(IsDBNull(pDisjuntor.DESCRICAO), "", pDisjuntor.DESCRICAO)))
                        Me.lblSituacao.Text = "Situação: " & Trim(CStr(IIf(IsDBNull(pDisjuntor.SITUACAO), "Ativo", pDisjuntor.SITUACAO))) & "  -  último acesso: " & BuscaNomeUsuario(CInt(IIf(IsDBNull(pDisjuntor.IDUSUARIOS), 0, pDisjuntor.IDUSUARIOS)))
                        ' Clearing vNew here is what moves the form into update mode for Save.
                        vNew = False
                        Me.txtDescricao.Focus()
                    Next pDisjuntor
                Else
                    ' Fields and vNew keep their previous values when no row is found.
                    MessageBox.Show("Não foi possível encontrar o registro!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End If
        Catch exception As Exception
        End Try
    End Sub

    Private Function lInsert() As Boolean
        Dim objDisjuntor As New ENTIDADE.entidadeDisjuntor
        Dim objRepositorio As New BLL.Repositorio.repositorioDisjuntor
        Try
            ' Spaces are trimmed and each single quote gets a backslash, so "  o'k " becomes
            ' "o\'k"; an empty box yields " ", which the outer Trim reduces to "".
            objDisjuntor.DESCRICAO = Trim(CStr(IIf(String.IsNullOrEmpty(txtDescricao.Text), " ", Replace(Trim(txtDescricao.Text), "'", "\'"))))
            ' New records always start as "Ativo".
            objDisjuntor.SITUACAO = "Ativo"
            ' Records the current user's ID; an empty ID string becomes 0.
            objDisjuntor.IDUSUARIOS = Convert.ToInt32(Trim(CStr(IIf(String.IsNullOrEmpty(CStr(vUsuario.ID)), "0", vUsuario.ID))))
            objRepositorio.Insert(objDisjuntor)
            Return True
        Catch exception As Exception
            ' Any exception, including a non-numeric user ID, comes back as False so Save shows
            ' its failure message.
            Return False
        End Try
    End Function
    Private Function lUpdate() As Boolean
        Dim objDisjuntor As New ENTIDADE.entidadeDisjuntor
        Dim objRepositorio As New BLL.Repositorio.repositorioDisjuntor
        Try
            ' An empty ID box becomes 0; any other non-numeric text throws and the method returns
            ' False.
            objDisjuntor.ID = Convert.ToInt32(Trim(CStr(IIf(String.IsNullOrEmpty(txtId.Text), "0", txtId.Text))))
            objDisjuntor.DESCRICAO = Trim(CStr(IIf(String.IsNullOrEmpty(txtDescricao.Text), " ", Replace(Trim(txtDescricao.Text), "'", "\'"))))
            ' Saving always writes "Ativo", so a deactivated record saved again is marked active.
            objDisjuntor.SITUACAO = "Ativo"
            objDisjuntor.IDUSUARIOS = Convert.ToInt32(Trim(CStr(IIf(String.IsNullOrEmpty(CStr(vUsuario.ID)), "0", vUsuario.ID))))
            objRepositorio.Update(objDisjuntor)
            Return True
        Catch exception As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Only the ID is set on the entity passed in by Delete; a False result means the repository
    ''' threw.
    ''' </summary>
    Private Function lUpdate_1(ByRef objDisjuntor As ENTIDADE.entidadeDisjuntor) As Boolean
        Dim objRepositorio As New BLL.Repositorio.repositorioDisjuntor
        Try
            objRepositorio.Update_1(objDisjuntor)
            Return True
        Catch exception As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' The entity holds just the ID; any repository exception, such as a refused delete, becomes
    ''' False so Delete can offer deactivation.
    ''' </summary>
    Private Function lDelete(ByRef objDisjuntor As ENTIDADE.entidadeDisjuntor) As Boolean
        Dim objRepositorio As New BLL.Repositorio.repositorioDisjuntor
        Try
            objRepositorio.Delete(objDisjuntor)
            Return True
        Catch exception As Exception
            Return False
        End Try
    End Function
#End Region

End Class
