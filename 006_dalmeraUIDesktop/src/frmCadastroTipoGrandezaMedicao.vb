' Drives a Windows Forms screen that creates, edits, deletes or deactivates tipo_grandeza_medida
' records through repositorioTipoGrandezaMedida. The text in txtId doubles as state: "0" means no
' record is loaded. The flag vNew picks between the insert and update paths when saving.
' SetaCodigo is Public and loads a record's fields from the repository; the save and deactivation
' paths call it again afterwards to refresh the screen. The private l-prefixed helpers wrap
' repository calls and turn any exception into False or silence, so the click handlers decide
' which message to show. SetaParametros disables a calling form, and the FormClosed handler
' enables it again.
Imports dalmera.ENTIDADE

Friend Class frmCadastroTipoGrandezaMedicao

    ''' <summary>
    ''' Holds the last answer from a confirmation dialog. DialogResult and MsgBoxResult share
    ''' numeric values (Yes = 6, Cancel = 2), so the later comparisons with vbYes and
    ''' MsgBoxResult.Cancel match the MessageBox result.
    ''' </summary>
    Dim vResp As Short
    ''' <summary>
    ''' True only after lNew and until SetaCodigo loads a record. A Boolean starts False, and Load
    ''' calls lClear rather than lNew, so a freshly opened form ignores Salvar until Novo is clicked
    ''' or a record is loaded.
    ''' </summary>
    Dim vNew As Boolean

    Private Sub frmCadTipoGrandezaMedida_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Try
            ' Resets the fields only; vNew keeps its current value.
            lClear()
        Catch ex As Exception
            Call MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtDescricao_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDescricao.Enter
        Try
            With txtDescricao
                ' Selecting the whole text on entry lets typing replace the previous description.
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With
        Catch ex As Exception
            Call MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtDescricao_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDescricao.Leave
        Try
            With txtDescricao
                ' Descriptions are stored in upper case because the text is converted each time
                ' focus leaves the box.
                .Text = UCase(.Text)
            End With
        Catch ex As Exception
            Call MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdLocalizar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdLocalizar.Click
        Try
            ' Passes Me so the locator form receives a reference back to this form; it is shown
            ' non-modally.
            frmLocalizadorGeral.SetParametros("tipo_grandeza_medida",
                                              "Tipo de Grandeza Medida",
                                              Me,
                                              "")
            frmLocalizadorGeral.Show()
        Catch ex As Exception
            Call MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdFechar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFechar.Click
        Try
            lClose()
        Catch ex As Exception
            Call MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdExcluir_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdExcluir.Click
        Dim objTipoGrandezaMedida As New entidadeTipoGrandezaMedida
        Try
            ' Trimmed "0" is the no-record state set by lClear, so nothing happens until a record
            ' is loaded.
            If Trim(txtId.Text) <> "0" Then
                ' confirma exclusão
                vResp = MessageBox.Show("Esta operação não possui retorno!" & vbCrLf & vbCrLf & "Tem certeza de que deseja excluir este registro?", "Confirmação de Exclusão", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                If vResp = vbYes Then
                    ' Only the ID is set on the entity; both lDelete and the deactivation fallback
                    ' receive this same object.
                    objTipoGrandezaMedida.ID = Convert.ToInt32(txtId.Text)
                    ' exclui o registro
                    If Not lDelete(objTipoGrandezaMedida) Then
                        MessageBox.Show("Tipo de Grandeza de Medição não pode ser excluído!", "Confirmação de Exclusão", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        ' confirma exclusão
                        vResp = MessageBox.Show("Esta operação não possui retorno!" & vbCrLf & vbCrLf & "Tem certeza de que deseja desativar este registro?", "Confirmação de Exclusão", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                        If vResp = vbYes Then
                            ' desativa o registro (faz exclusão lógica)
                            If Not lUpdate_1(objTipoGrandezaMedida) Then
                                MessageBox.Show("Tipo de Grandeza de Medição não pode ser alterado!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Exit Sub
                            Else
                                MessageBox.Show("Tipo de Grandeza de Medição alterado com sucesso!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                ' seta o código no campo
                                SetaCodigo(astrTabela:="tipo_grandeza_medida",
                                           alngId_A:=txtId.Text)
                            End If
                        ElseIf vResp = vbCancel Then
                            Exit Sub
                        End If
                    Else
                        ' registro foi excluído definitivamente
                        MessageBox.Show("Tipo de Grandeza de Medição excluído com sucesso!", "Confirmação de Exclusão", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        ' Reuses the Load handler to reset the fields to the no-record state after
                        ' a physical delete. Answering No at either prompt falls through and
                        ' changes nothing, the same as Cancel.
                        frmCadTipoGrandezaMedida_Load(Me, New System.EventArgs())
                    End If
                ElseIf vResp = MsgBoxResult.Cancel Then
                    Exit Sub
                End If
            End If
        Catch ex As Exception
            Call MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdSalvar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSalvar.Click
        Dim objTipoGrandezaMedida As New entidadeTipoGrandezaMedida
        Dim objTipoGrandezaMedidaBLL As New dalmera.BLL.Repositorio.repositorioTipoGrandezaMedida
        Dim oDs As Object
        Try
            ' Insert runs only when vNew is True and txtId is "0"; update runs only when vNew is
            ' False and txtId is not "0". The other two combinations save nothing and show no
            ' message.
            If vNew = True Then
                If txtId.Text = "0" Then
                    If lInsert() = True Then ' insere o registro
                        Call MessageBox.Show("Tipo de Grandeza de Medição criada com sucesso!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        ' pesquisa o maior
                        oDs = objTipoGrandezaMedidaBLL.SelectMax(objTipoGrandezaMedida)
                        For Each objItem As entidadeTipoGrandezaMedida In oDs
                            txtId.Text = CInt(IIf(IsDBNull(objItem.ID), 0, objItem.ID))
                        Next
                        ' seta o código no campo
                        SetaCodigo(astrTabela:="tipo_grandeza_medida",
                                   alngId_A:=txtId.Text)
                    Else
                        Call MessageBox.Show("Tipo de Grandeza de Medição não pode ser criada!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If
                End If
            Else
                If txtId.Text <> "0" Then ' verifica se o código é diferente de 0 
                    If lUpdate() = True Then ' atualiza o registro
                        Call MessageBox.Show("Tipo de Grandeza de Medição atualizada com sucesso!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        ' seta o código no campo
                        SetaCodigo(astrTabela:="tipo_grandeza_medida",
                                   alngId_A:=txtId.Text)
                    Else
                        Call MessageBox.Show("Tipo de Grandeza de Medição não pode ser atualizada!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If
                End If
            End If
        Catch ex As Exception
            Call MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdNovo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNovo.Click
        Try
            lNew()
        Catch ex As Exception
            Call MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub frmCadTipoGrandezaMedida_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        Try
            ' vfrmOld is whatever SetaParametros last stored; closing without that call leaves
            ' nothing to re-enable.
            If Not vfrmOld Is Nothing Then
                vfrmOld.Enabled = True
            End If
        Catch ex As Exception
            Call MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub frmCadTipoGrandezaMedida_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Try
            ' ESC closes the form through the same path as the Fechar button.
            If KeyAscii = 27 Then ' se pressionar ESC, comando cancelar
                Call cmdFechar_Click(cmdFechar, New System.EventArgs())
            ElseIf KeyAscii = 13 Then
                ' Enter is handed to TabEnter together with the key code.
                Call TabEnter(KeyAscii, eventArgs)
            End If
            ' Writes KeyAscii back to the event so any change made to it reaches the control. A
            ' value of 0 marks the key as handled, and the control never receives it.
            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If
        Catch ex As Exception
            Call MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub lNew()
        Try
            ' The flag is set before clearing, so the form is in the insert state with txtId "0",
            ' which is exactly the pair cmdSalvar_Click needs to insert.
            vNew = True
            lClear()
        Catch ex As Exception
            ' se aconteceu algo trate a exceção se necessário
        End Try
    End Sub

    Private Sub lClear()
        Try
            ' retira todos os dados semi-░ticos antigos da tela
            txtId.Text = "0"
            txtDescricao.Text = String.Empty
            lblSituacao.Text = String.Empty
        Catch ex As Exception
            ' se aconteceu algo trate a exceção se necessário
        End Try
    End Sub

    Private Sub lClose()
        Try
            ' fecha o formulário
            Me.Close()
        Catch ex As Exception
            ' se aconteceu algo trate a exceção se necessário
        End Try
    End Sub

    Public Sub SetaParametros(ByRef frmOld As Form)
        Try
            ' Disables the caller so it cannot be used while this form is open, even though the
            ' form may be shown non-modally. A Nothing argument makes the Enabled assignment
            ' throw, and the empty Catch swallows that.
            vfrmOld = frmOld
            vfrmOld.Enabled = False
        Catch ex As Exception
            ' se aconteceu algo trate a exceção se necessário
        End Try
    End Sub

    ''' <summary>
    ''' Only the table name "tipo_grandeza_medida" is acted on, compared case-insensitively; other
    ''' names are ignored silently. alngId_B to alngId_D are accepted but not read.
    ''' </summary>
    Public Sub SetaCodigo(astrTabela As String,
                          alngId_A As Integer,
                          Optional alngId_B As Integer = 0,
                          Optional alngId_C As Integer = 0,
                          Optional alngId_D As Integer = 0)
        Dim oDs As Object
        Dim objTipoGrandezaMedida As New entidadeTipoGrandezaMedida
        Dim objTipoGrandezaMedidaBLL As New dalmera.BLL.Repositorio.repositorioTipoGrandezaMedida
        Try
            If astrTabela.ToUpper() = "TIPO_GRANDEZA_MEDIDA" Then
                objTipoGrandezaMedida.ID = alngId_A
                oDs = objTipoGrandezaMedidaBLL.Select(objTipoGrandezaMedida)
                ' An empty result leaves the fields and vNew untouched and only informs the user.
                If oDs.Count > 0 Then
                    For Each objItem As entidadeTipoGrandezaMedida In oDs
                        ' The ID is shown without group separators, so 1234 stays "1234" and the
                        ' conversions in Salvar and Excluir read it back.
                        txtId.Text = Format(Convert.ToInt64(IIf(IsDBNull(objItem.ID), 0, objItem.ID)), "0")
                        txtDescricao.Text = Trim(IIf(IsDBNull(objItem.DESCRICAO), "", objItem.DESCRICAO))
                        ' A DBNull situation is shown as "Ativo", and a DBNull user ID is passed
                        ' to BuscaNomeUsuario as 0.
                        lblSituacao.Text = "Situação: " & Trim(IIf(IsDBNull(objItem.SITUACAO), "Ativo", objItem.SITUACAO)) & "  -  último acesso: " & BuscaNomeUsuario(IIf(IsDBNull(objItem.IDUSUARIOS), 0, objItem.IDUSUARIOS))
                        ' Loading any record switches the form to the update path for the next
                        ' Save.
                        vNew = False
                        txtDescricao.Focus()
                    Next
                Else
                    Call MessageBox.Show("Não foi possível encontrar o registro!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End If
        Catch ex As Exception
            ' se aconteceu algo trate a exceção se necessário
            Call MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Function lInsert() As Boolean
        Dim objTipoGrandezaMedida As New entidadeTipoGrandezaMedida
        Dim objTipoGrandezaMedidaBLL As New dalmera.BLL.Repositorio.repositorioTipoGrandezaMedida
        Try
            ' insere o registro...
            objTipoGrandezaMedida.DESCRICAO = Trim(IIf(String.IsNullOrEmpty(txtDescricao.Text), " ", Replace(Trim(txtDescricao.Text), "'", "\'")))
            ' New records always start as active.
            objTipoGrandezaMedida.SITUACAO = "Ativo"
            ' An empty user ID becomes 0. A non-numeric one makes Convert.ToInt32 throw, which the
            ' Catch turns into False.
            objTipoGrandezaMedida.IDUSUARIOS = Convert.ToInt32(Trim(IIf(String.IsNullOrEmpty(vUsuario.ID), "0", vUsuario.ID)))
            objTipoGrandezaMedidaBLL.Insert(objTipoGrandezaMedida)
            ' True means only that Insert raised no exception.
            lInsert = True
        Catch ex As Exception
            lInsert = False
            ' se aconteceu algo trate a exceção se necessário
        End Try
    End Function

    Private Function lUpdate() As Boolean
        Dim objTipoGrandezaMedida As New entidadeTipoGrandezaMedida
        Dim objTipoGrandezaMedidaBLL As New dalmera.BLL.Repositorio.repositorioTipoGrandezaMedida
        Try
            ' atualiza o registro...
            objTipoGrandezaMedida.ID = Convert.ToInt32(Trim(IIf(String.IsNullOrEmpty(txtId.Text), "0", txtId.Text)))
            objTipoGrandezaMedida.DESCRICAO = Trim(IIf(String.IsNullOrEmpty(txtDescricao.Text), " ", Replace(Trim(txtDescricao.Text), "'", "\'")))
            ' Every update sends SITUACAO "Ativo", so saving a record also writes that situation
            ' regardless of what the status label showed.
            objTipoGrandezaMedida.SITUACAO = "Ativo"
            objTipoGrandezaMedida.IDUSUARIOS = Convert.ToInt32(Trim(IIf(String.IsNullOrEmpty(vUsuario.ID), "0", vUsuario.ID)))
            objTipoGrandezaMedidaBLL.Update(objTipoGrandezaMedida)
            lUpdate = True
        Catch ex As Exception
            lUpdate = False
            ' se aconteceu algo trate a exceção se necessário
        End Try
    End Function

    Private Function lUpdate_1(ByRef objTipoGrandezaMedida As entidadeTipoGrandezaMedida) As Boolean
        Dim objTipoGrandezaMedidaBLL As New dalmera.BLL.Repositorio.repositorioTipoGrandezaMedida
        Try
            ' atualiza o registro...
            objTipoGrandezaMedidaBLL.Update_1(objTipoGrandezaMedida)
            ' Any exception from Update_1 yields False, which cmdExcluir_Click reports as a failed
            ' change.
            lUpdate_1 = True
        Catch ex As Exception
            lUpdate_1 = False
            ' se aconteceu algo trate a exceção se necessário
        End Try
    End Function

    Private Function lDelete(ByRef objTipoGrandezaMedida As entidadeTipoGrandezaMedida) As Boolean
        Dim objTipoGrandezaMedidaBLL As New dalmera.BLL.Repositorio.repositorioTipoGrandezaMedida
        Try
            ' exclui o registro...
            objTipoGrandezaMedidaBLL.Delete(objTipoGrandezaMedida)
            ' A True result causes the caller to clear the screen. Any exception, whatever its
            ' cause, yields False.
            lDelete = True
        Catch ex As Exception
            lDelete = False
            ' se aconteceu algo trate a exceção se necessário
        End Try
    End Function

End Class
