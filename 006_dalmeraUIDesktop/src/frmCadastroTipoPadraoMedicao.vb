' Provides a Windows Forms screen to create, edit, delete or deactivate measurement-standard type
' records through repositorioTipoPadraoMedicao. State is kept in txtId, where "0" means no record
' is loaded, and in vNew, which lNew sets to True and SetaCodigo sets back to False once a record
' is displayed. Salvar chooses between lInsert and lUpdate from vNew and txtId, then reloads the
' saved row through SetaCodigo. Excluir tries lDelete first and, if it fails, offers deactivation
' via lUpdate_1. SetaParametros disables the calling form, and FormClosed enables it again.
Imports dalmera.ENTIDADE
Imports dalmera.BLL.Repositorio
Friend Class frmCadastroTipoPadraoMedicao

    ''' <summary>
    ''' Holds the answer to the last confirmation dialog; DialogResult and MsgBoxResult share the
    ''' values for Yes and Cancel, so the comparisons with MsgBoxResult work.
    ''' </summary>
    Dim vResp As Short
    ''' <summary>
    ''' Defaults to False, so right after loading, Salvar does nothing until Novo is pressed or a
    ''' record is loaded.
    ''' </summary>
    Dim vNew As Boolean


    Private Sub frmCadTipoPadraoMedicao_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        Try

            ' Also called directly by Excluir after a successful delete, so that the screen is
            ' reset to the empty "0" record.
            Call lClear()

        Catch ex As Exception

            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub
    Private Sub txtDescricao_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDescricao.Enter

        Try

            With txtDescricao
                ' Selects the whole description on entry, so typing replaces it instead of
                ' appending.
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With

        Catch ex As Exception

            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    Private Sub txtDescricao_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDescricao.Leave

        Try

            With txtDescricao
                ' Descriptions are stored in upper case because this runs before Salvar reads the
                ' text box.
                .Text = UCase(.Text)
            End With

        Catch ex As Exception

            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub


    Private Sub cmdLocalizar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdLocalizar.Click

        Try

            With frmLocalizadorGeral

                ' Passes this form and the table key "tipo_padrao_medicao", the same key that
                ' SetaCodigo checks; the lookup is shown modeless.
                Call .SetParametros("tipo_padrao_medicao", "Tipo de Padrão da Medição", Me, "")
                .Show()

            End With

        Catch ex As Exception

            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    Private Sub cmdFechar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFechar.Click

        Try

            Call lClose()

        Catch ex As Exception

            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub


    Private Sub cmdExcluir_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdExcluir.Click

        Dim objTipoPadraoMedicao As New entidadeTipoPadraoMedicao

        Try

            ' A record must be loaded; an empty txtId passes this test but then fails
            ' Convert.ToInt32 and ends in the generic error box.
            If Trim(txtId.Text) <> "0" Then

                vResp = MessageBox.Show("Esta operação não possui retorno!" & vbNewLine & vbNewLine & "Tem certeza de que deseja excluir este registro?", "Confirmação de Exclusão", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)

                ' Choosing No matches neither branch, so the handler simply ends with nothing
                ' changed.
                If vResp = MsgBoxResult.Yes Then

                    objTipoPadraoMedicao.ID = Convert.ToInt32(txtId.Text)


                    ' lDelete reports False for any exception thrown by the repository, and that
                    ' is what offers deactivation instead.
                    If Me.lDelete(objTipoPadraoMedicao) = False Then

                        MessageBox.Show("Tipo de Padrão da Medição não pode ser excluído!", "Confirmação de Exclusão", MessageBoxButtons.OK, MessageBoxIcon.Information)

                        vResp = MessageBox.Show("Esta operação não possui retorno!" & vbNewLine & vbNewLine & "Tem certeza de que deseja desativar este registro?", "Confirmação de Exclusão", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)

                        If vResp = MsgBoxResult.Yes Then

                            ' The entity passed carries only the ID taken from txtId.
                            If Me.lUpdate_1(objTipoPadraoMedicao) = False Then

                                MessageBox.Show("Tipo de Padrão da Medição não pode ser alterado!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)

                                Exit Sub

                            Else

                                MessageBox.Show("Tipo de Padrão da Medição alterado com sucesso!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                ' Reloads the row so that lblSituacao shows the state the
                                ' repository now holds.
                                Call SetaCodigo("tipo_padrao_medicao", txtId.Text, 0)

                            End If

                        ElseIf vResp = MsgBoxResult.Cancel Then

                            Exit Sub

                        End If

                    Else

                        MessageBox.Show("Tipo de Padrão da Medição excluído com sucesso!", "Confirmação de Exclusão", MessageBoxButtons.OK, MessageBoxIcon.Information)

                        ' vNew is not reset here, so after deleting a loaded record it stays False
                        ' and Salvar with ID "0" does nothing until Novo.
                        Call frmCadTipoPadraoMedicao_Load(Me, New System.EventArgs())

                        Exit Sub

                    End If

                ElseIf vResp = MsgBoxResult.Cancel Then

                    Exit Sub
                End If

            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

            Exit Sub

        End Try

    End Sub

    Private Sub cmdSalvar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSalvar.Click

        Dim objTipoPadraoMedicao As New entidadeTipoPadraoMedicao
        Dim objRepositorioTipoPadraoMedicao As New repositorioTipoPadraoMedicao
        Try
            ' Insert runs only when vNew is True and the ID is "0"; update runs only when vNew is
            ' False and the ID is not "0". Any other pairing falls through silently.
            If vNew = True Then

                'INCLUSAO
                If txtId.Text = "0" Then

                    ' lInsert returns False for any exception, so the message below covers every
                    ' failure cause.
                    If Me.lInsert Then

                        MessageBox.Show("Tipo de Padrão da Medição criada com sucesso!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)

                        ' SelectMax receives an empty entity; the loop writes each returned ID
                        ' into txtId, so the last one wins, and a null ID becomes 0.
                        Dim retorno = objRepositorioTipoPadraoMedicao.SelectMax(objTipoPadraoMedicao)
                        For Each objItem As entidadeTipoPadraoMedicao In retorno

                            txtId.Text = CInt(IIf(IsDBNull(objItem.ID), 0, objItem.ID))

                        Next
                        ' Displays the new row and sets vNew to False, so the next Salvar updates
                        ' it. If SelectMax returned nothing, txtId stays "0" and SetaCodigo
                        ' reports that the record was not found.
                        Call SetaCodigo("tipo_padrao_medicao", txtId.Text, 0)

                    Else

                        MessageBox.Show("Tipo de Padrão da Medição não pode ser criada!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)

                        Exit Sub

                    End If

                End If

                'ALTERACAO
            Else

                If txtId.Text <> "0" Then

                    If Me.lUpdate Then

                        MessageBox.Show("Tipo de Padrão da Medição atualizada com sucesso!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)

                        ' Refreshes the display, including the user name of the last access.
                        Call SetaCodigo("tipo_padrao_medicao", txtId.Text, 0)

                    Else

                        MessageBox.Show("Tipo de Padrão da Medição não pode ser atualizada!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)

                        Exit Sub

                    End If

                End If
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

            Exit Sub

        End Try

    End Sub

    Private Sub cmdNovo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNovo.Click

        Try

            Call lNew()

        Catch ex As Exception

            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    Private Sub frmCadTipoPadraoMedicao_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try

            ' vfrmOld is set by SetaParametros; without that call there is no form to enable
            ' again.
            If Not vfrmOld Is Nothing Then

                vfrmOld.Enabled = True

            End If

        Catch ex As Exception

            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    ''' <summary>
    ''' Esc closes the form through the Fechar button handler, and Enter is passed to TabEnter along
    ''' with the key code.
    ''' </summary>
    Private Sub frmCadTipoPadraoMedicao_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress

        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        Try

            If KeyAscii = 27 Then

                cmdFechar_Click(cmdFechar, New System.EventArgs())


            ElseIf KeyAscii = 13 Then

                Call TabEnter(KeyAscii, eventArgs)
            End If

            ' Writes the possibly changed code back, so whatever TabEnter leaves in KeyAscii is
            ' the character the control receives.
            eventArgs.KeyChar = Chr(KeyAscii)

            ' A code of 0 marks the key as handled, so the control does not process it.
            If KeyAscii = 0 Then

                eventArgs.Handled = True

            End If

        Catch ex As Exception

            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

    ' FUNCOES E SUB ROTINAS *********************************************************************

    Private Sub lNew()

        Try
            ' Must be set before lClear, because Salvar reads vNew together with the "0" ID that
            ' lClear writes.
            vNew = True

            Call lClear()

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Leaves vNew unchanged; only lNew and SetaCodigo change it. Errors here, and in lNew, lClose
    ''' and SetaParametros, are swallowed without a message.
    ''' </summary>
    Private Sub lClear()

        Try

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

    ''' <summary>
    ''' Must be called before the form closes for FormClosed to enable the caller again; the caller
    ''' stays disabled while this form is open.
    ''' </summary>
    Public Sub SetaParametros(ByRef frmOld As Form)

        Try

            vfrmOld = frmOld
            vfrmOld.Enabled = False

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Only alngId_A is used; the other IDs are accepted and ignored. Callers pass txtId.Text,
    ''' which is converted implicitly to Integer.
    ''' </summary>
    Public Sub SetaCodigo(ByVal astrTabela As String, ByVal alngId_A As Integer, Optional ByVal alngId_B As Integer = 0, Optional ByVal alngId_C As Integer = 0, Optional ByVal alngId_D As Integer = 0)

        Dim rs As Object

        Dim objTipoPadraoMedicao As New entidadeTipoPadraoMedicao
        Dim objRepositorioTipoPadraoMedicao As New repositorioTipoPadraoMedicao

        Try

            ' The comparison ignores case, so "tipo_padrao_medicao" matches; any other table name
            ' leaves the screen untouched.
            If astrTabela.ToUpper = "TIPO_PADRAO_MEDICAO" Then

                objTipoPadraoMedicao.ID = alngId_A

                ' rs is typed as Object, so Count and the loop are resolved late, at run time.
                rs = objRepositorioTipoPadraoMedicao.Select(objTipoPadraoMedicao)

                If rs.Count > 0 Then

                    ' Every returned row overwrites the fields, so with several rows the last one
                    ' is what is shown.
                    For Each objItem As entidadeTipoPadraoMedicao In rs

                        ' The ID is shown without group separators, so 1234 stays "1234" and the
                        ' conversions in Salvar and Excluir read it back.
                        txtId.Text = Format(Convert.ToInt64(IIf(IsDBNull(objItem.ID), 0, objItem.ID)), "0")
                        txtDescricao.Text = Trim(IIf(IsDBNull(objItem.DESCRICAO), "", objItem.DESCRICAO))

                        ' A null situation is shown as "Ativo", and a null user ID is passed to
                        ' BuscaNomeUsuario as 0.
                        lblSituacao.Text = "Situação: " & Trim(IIf(IsDBNull(objItem.SITUACAO), "Ativo", objItem.SITUACAO)) & "  -  último acesso: " & BuscaNomeUsuario(IIf(IsDBNull(objItem.IDUSUARIOS), 0, objItem.IDUSUARIOS))

                        ' Switches Salvar to update mode for this record.
                        vNew = False

                        txtDescricao.Focus()

                    Next

                Else

                    MessageBox.Show("Não foi possível encontrar o registro!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)

                    Exit Sub

                End If

            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Function lInsert() As Boolean

        Dim objTipoPadraoMedicao As New entidadeTipoPadraoMedicao
        Dim objRepositorioTipoPadraoMedicao As New repositorioTipoPadraoMedicao

        Try

            ' An empty box yields " ", which Trim turns into an empty string; otherwise
            ' apostrophes are escaped, so D'AGUA is stored as D\'AGUA.
            objTipoPadraoMedicao.DESCRICAO = Trim(IIf(String.IsNullOrEmpty(txtDescricao.Text), " ", Replace(Trim(txtDescricao.Text), "'", "\'")))
            objTipoPadraoMedicao.SITUACAO = "Ativo"
            ' The current user ID is converted to text and back; if that text is empty the ID sent
            ' is 0.
            objTipoPadraoMedicao.IDUSUARIOS = Convert.ToInt32(Trim(IIf(String.IsNullOrEmpty(CStr(vUsuario.ID)), "0", vUsuario.ID)))

            objRepositorioTipoPadraoMedicao.Insert(objTipoPadraoMedicao)

            lInsert = True

        Catch ex As Exception

            lInsert = False

        End Try

    End Function

    ''' <summary>
    ''' Builds the full entity from the screen, with the same description escaping as lInsert, and
    ''' reports success only if Update does not throw.
    ''' </summary>
    Private Function lUpdate() As Boolean

        Dim objTipoPadraoMedicao As New entidadeTipoPadraoMedicao
        Dim objRepositorioTipoPadraoMedicao As New repositorioTipoPadraoMedicao

        Try

            ' An empty ID box sends ID 0 instead of failing the conversion.
            objTipoPadraoMedicao.ID = Convert.ToInt32(Trim(IIf(String.IsNullOrEmpty(txtId.Text), "0", txtId.Text)))
            objTipoPadraoMedicao.DESCRICAO = Trim(IIf(String.IsNullOrEmpty(txtDescricao.Text), " ", Replace(Trim(txtDescricao.Text), "'", "\'")))
            ' Update always receives "Ativo", so saving an edit sends that situation even for a
            ' record shown as deactivated.
            objTipoPadraoMedicao.SITUACAO = "Ativo"
            objTipoPadraoMedicao.IDUSUARIOS = Convert.ToInt32(Trim(IIf(String.IsNullOrEmpty(CStr(vUsuario.ID)), "0", vUsuario.ID)))

            objRepositorioTipoPadraoMedicao.Update(objTipoPadraoMedicao)

            lUpdate = True

        Catch ex As Exception

            lUpdate = False

        End Try

    End Function

    ''' <summary>
    ''' Returns True only when Update_1 finishes without an exception; the entity is passed on as
    ''' received from Excluir.
    ''' </summary>
    Private Function lUpdate_1(ByRef objTipoPadraoMedicao As entidadeTipoPadraoMedicao) As Boolean

        Dim objRepositorioTipoPadraoMedicao As New repositorioTipoPadraoMedicao

        Try

            objRepositorioTipoPadraoMedicao.Update_1(objTipoPadraoMedicao)

            lUpdate_1 = True

        Catch ex As Exception

            lUpdate_1 = False

        End Try

    End Function

    Private Function lDelete(ByRef objTipoPadraoMedicao As entidadeTipoPadraoMedicao) As Boolean

        Dim objRepositorioTipoPadraoMedicao As New repositorioTipoPadraoMedicao

        Try

            ' Any exception here, whatever its cause, makes Excluir offer deactivation in place of
            ' the delete.
            objRepositorioTipoPadraoMedicao.Delete(objTipoPadraoMedicao)

            lDelete = True

        Catch ex As Exception

            lDelete = False

        End Try

    End Function

End Class
