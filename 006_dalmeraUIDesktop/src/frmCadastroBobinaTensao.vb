' Keeps bobina-tensão records in a data-entry form. It loads one record by ID into the text boxes
' and inserts, updates, deletes or deactivates it through the BLL repository, using
' ENTIDADE.entidadeBobinaTensao objects. The flag vNew, together with txtId, decides whether Save
' inserts or updates. SetaCodigo is the one path that fills the form from the database and clears
' vNew, and it runs after each successful insert, update or deactivation. A caller passes itself
' to SetaParametros, which disables it until this form closes, and each event handler sends
' unexpected errors to the same generic message box.
Option Strict Off
Option Explicit On

Friend Class frmCadastroBobinaTensao
    'DECLARAÇÃO DE VARIÁVEIS:
    Dim vResp As Short
    ''' <summary>
    ''' True while the form holds a record not yet saved. lNew and a successful delete set it, and
    ''' SetaCodigo clears it when a record loads. It starts False, so the form is not in insert mode
    ''' after Load until New is pressed.
    ''' </summary>
    Dim vNew As Boolean


    Private Sub frmCadBobinaTensao_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        On Error GoTo TrataErro

        ' Only resets the fields; vNew keeps whatever value it had.
        lClear()

        Exit Sub
TrataErro:
        MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Sub

    Private Sub txtDescricao_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDescricao.Enter
        On Error GoTo TrataErro

        With txtDescricao
            ' Selecting the whole text on entry lets typing replace the existing description.
            .SelectionStart = 0
            .SelectionLength = Len(.Text)
        End With

        Exit Sub
TrataErro:
        MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Sub

    Private Sub txtDescricao_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDescricao.Leave
        On Error GoTo TrataErro

        With txtDescricao
            ' Upper-cases on leaving, so "bobina 220v" becomes "BOBINA 220V".
            .Text = UCase(.Text)
        End With

        Exit Sub
TrataErro:
        MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Sub

    Private Sub cmdLocalizar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdLocalizar.Click
        On Error GoTo TrataErro

        ' Opens the shared locator for the bobina_tensao table and passes this form along to it.
        frmLocalizadorGeral.SetParametros("bobina_tensao", "Bobina Tensão", Me, "")
        frmLocalizadorGeral.Show()

        Exit Sub
TrataErro:
        MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Sub

    Private Sub cmdFechar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFechar.Click
        On Error GoTo TrataErro

        lClose()

        Exit Sub
TrataErro:
        MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Sub

    Private Sub cmdExcluir_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdExcluir.Click
        Dim lclsBobinaTensao As New ENTIDADE.entidadeBobinaTensao

        On Error GoTo TrataErro

        ' An ID of "0" marks a record that was never saved, so there is nothing to delete and the
        ' click does nothing.
        If Trim(txtId.Text) <> "0" Then
            'Exclui o registro...
            vResp = MessageBox.Show("Esta operação não possui retorno!" & vbNewLine & vbNewLine & "Tem certeza de que deseja excluir este registro?", "Confirmação de Exclusão", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
            Select Case vResp
                Case MsgBoxResult.Yes
                    ' Only the ID is filled in, and the same object is reused for the deactivation
                    ' if the delete fails.
                    lclsBobinaTensao.ID = Convert.ToInt32(txtId.Text)
                    ' lDelete returns False on any exception from the repository, which is treated
                    ' as the record not being deletable; the user is then offered a deactivation
                    ' instead.
                    If Not lDelete(lclsBobinaTensao) Then
                        MessageBox.Show("Bobina de Tensão não pode ser excluído!", "Confirmação de Exclusão", MessageBoxButtons.OK, MessageBoxIcon.Information)

                        vResp = MessageBox.Show("Esta operação não possui retorno!" & vbNewLine & vbNewLine & "Tem certeza de que deseja desativar este registro?", "Confirmação de Exclusão", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                        Select Case vResp
                            Case MsgBoxResult.Yes
                                If Not lUpdate_1(lclsBobinaTensao) Then
                                    MessageBox.Show("Bobina de Tensão não pode ser alterado!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Exit Sub
                                Else
                                    MessageBox.Show("Bobina de Tensão alterado com sucesso!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    ' Reloads the record from the database, which refreshes the
                                    ' fields and status label and clears vNew.
                                    SetaCodigo("bobina_tensao", CType(txtId.Text, Integer))
                                End If

                            ' No leaves the record untouched and falls through to the normal exit.
                            Case MsgBoxResult.No
                                'Nada...

                            Case MsgBoxResult.Cancel
                                Exit Sub

                        End Select
                    Else
                        MessageBox.Show("Bobina de Tensão excluído com sucesso!", "Confirmação de Exclusão", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        ' Reuses the Load handler to clear the fields after the delete. vNew is
                        ' set, so the next save inserts a new record.
                        Call frmCadBobinaTensao_Load(Me, New System.EventArgs())
                        vNew = True

                    End If

                Case MsgBoxResult.No
                    Exit Sub

                Case MsgBoxResult.Cancel
                    Exit Sub

            End Select
        End If

        Exit Sub
TrataErro:
        MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

    End Sub

    Private Sub cmdSalvar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSalvar.Click
        Dim lclsBobinaTensao As New ENTIDADE.entidadeBobinaTensao
        Dim objRepositorioBobinaTensao As New BLL.Repositorio.repositorioBobinaTensao
        Dim objBobinaTensao As Object

        ' An insert needs vNew True and ID "0", and an update needs vNew False and an ID other
        ' than "0". Any other pairing, such as vNew False with ID "0" right after Load, falls
        ' through with no message.
        On Error GoTo TrataErro

        'Verifica se o registro é novo, se for, salva, senão, atualiza...
        If vNew = True Then
            'Insere o registro...
            If txtId.Text = "0" Then
                If lInsert() Then
                    MessageBox.Show("Bobina de Tensão criada com sucesso!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    ' The new ID is read back through SelectMax. If several rows come back, the
                    ' loop leaves the last one's ID in txtId, and a DBNull ID becomes 0.
                    ' SetaCodigo then reloads by that ID and clears vNew, so the next Save updates
                    ' instead of inserting.
                    objBobinaTensao = objRepositorioBobinaTensao.SelectMax(lclsBobinaTensao)
                    For Each lclsBobinaTensao In objBobinaTensao
                        txtId.Text = CStr(CType(IIf(IsDBNull(lclsBobinaTensao.ID), 0, lclsBobinaTensao.ID), Integer))
                    Next

                    'Atualiza os dados na lista drop-down do formulário de origem...
                    SetaCodigo("bobina_tensao", CType(txtId.Text, Integer))
                Else
                    MessageBox.Show("Bobina de Tensão não pode ser criada!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub

                End If

            End If
        Else
            'Atualiza o registro...
            If txtId.Text <> "0" Then
                ' lUpdate sends SITUACAO as "Ativo" whatever the status label currently shows.
                If lUpdate() Then
                    MessageBox.Show("Bobina de Tensão atualizada com sucesso!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)

                    'Atualiza os dados na lista drop-down do formulário de origem...
                    SetaCodigo("bobina_tensao", CType(txtId.Text, Integer))
                Else
                    MessageBox.Show("Bobina de Tensão não pode ser atualizada!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub

                End If

            End If

        End If

        Exit Sub
TrataErro:
        MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

    End Sub

    Private Sub cmdNovo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNovo.Click
        On Error GoTo TrataErro

        lNew()

        Exit Sub
TrataErro:
        MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

    End Sub

    Private Sub frmCadBobinaTensao_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        On Error GoTo TrataErro

        ' Re-enables the form that SetaParametros disabled; when no caller was registered there is
        ' nothing to restore.
        If Not vfrmOld Is Nothing Then
            vfrmOld.Enabled = True
        End If

        Exit Sub

TrataErro:
        MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

    End Sub

    Private Sub frmCadBobinaTensao_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        On Error GoTo TrataErro

        ' ESC goes through the Close button handler, so closing by key follows the same path as
        ' clicking.
        If KeyAscii = 27 Then 'ESC
            cmdFechar_Click(cmdFechar, New System.EventArgs())
        ElseIf KeyAscii = 13 Then 'ENTER
            TabEnter(KeyAscii, eventArgs)
        End If

        ' KeyAscii is written back to the event; a value of 0 marks the key as handled so it does
        ' not reach the control.
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If

        Exit Sub

TrataErro:
        MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

    End Sub

    ''' <summary>
    ''' Errors here and in most helpers below are dropped silently because their handlers are empty.
    ''' </summary>
    Private Sub lNew()
        On Error GoTo TrataErro

        ' Insert mode is set before the fields are cleared, so the next Save inserts.
        vNew = True
        lClear()

        Exit Sub
TrataErro:
    End Sub

    Private Sub lClear()
        On Error GoTo TrataErro

        ' Save, Delete and the insert test all read the ID "0" as "no saved record".
        txtId.Text = "0"
        txtDescricao.Text = String.Empty
        lblSituacao.Text = String.Empty

        Exit Sub

TrataErro:
    End Sub


    Private Sub lClose()
        On Error GoTo TrataErro

        Me.Close()

        Exit Sub

TrataErro:
    End Sub

    Public Sub SetaParametros(ByRef frmOld As System.Windows.Forms.Form)
        On Error GoTo TrataErro

        'Recebe a identificação do formulário chamador...
        vfrmOld = frmOld
        ' Must be called before the form is shown; the caller stays disabled until FormClosed
        ' re-enables it.
        vfrmOld.Enabled = False

        Exit Sub

TrataErro:
    End Sub

    ''' <summary>
    ''' Loads one record by ID into the form. The table name is matched case-insensitively, so the
    ''' locator's "bobina_tensao" is accepted. Any other table is ignored, and the extra ID
    ''' parameters are not used.
    ''' </summary>
    Public Sub SetaCodigo(ByVal astrTabela As String, ByVal alngId_A As Integer, Optional ByVal alngId_B As Integer = 0, Optional ByVal alngId_C As Integer = 0, Optional ByVal alngId_D As Integer = 0)
        Dim lclsBobinaTensao As New ENTIDADE.entidadeBobinaTensao
        Dim objRepositorioBobinaTensao As New BLL.Repositorio.repositorioBobinaTensao
        Dim objBobinaTensao As Object

        On Error GoTo TrataErro

        If astrTabela.ToUpper = "BOBINA_TENSAO" Then
            With lclsBobinaTensao
                .ID = alngId_A
            End With

            objBobinaTensao = objRepositorioBobinaTensao.Select(lclsBobinaTensao)

            ' Count is read late-bound through Object, which Option Strict Off allows. An empty
            ' result only shows a not-found message and leaves the fields as they were.
            If objBobinaTensao.Count > 0 Then
                For Each lclsBobinaTensao In objBobinaTensao
                    ' The ID is shown without group separators, so 1234 appears as "1234" in the
                    ' current culture.
                    txtId.Text = Format(Convert.ToInt64(IIf(IsDBNull(lclsBobinaTensao.ID), 0, lclsBobinaTensao.ID)), "0")
                    txtDescricao.Text = Trim(CStr(IIf(IsDBNull(lclsBobinaTensao.DESCRICAO), "", lclsBobinaTensao.DESCRICAO)))
                    ' A DBNull situation is shown as "Ativo" and a missing user ID is looked up as
                    ' 0. The label then reads "Situação: Ativo  -  último acesso: " followed by
                    ' the user name.
                    lblSituacao.Text = "Situação: " & Trim(CStr(IIf(IsDBNull(lclsBobinaTensao.SITUACAO), "Ativo", lclsBobinaTensao.SITUACAO))) & "  -  último acesso: " & BuscaNomeUsuario(CType(IIf(IsDBNull(lclsBobinaTensao.IDUSUARIOS), 0, lclsBobinaTensao.IDUSUARIOS), Integer))

                    ' Loading a record switches the form to update mode.
                    vNew = False
                    txtDescricao.Focus()

                Next

            Else
                MessageBox.Show("Não foi possível encontrar o registro!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)

            End If

        End If

        Exit Sub

TrataErro:
        MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Sub

    Private Function lInsert() As Boolean
        Dim lclsBobinaTensao As New ENTIDADE.entidadeBobinaTensao
        Dim objBobinaTensao As New BLL.Repositorio.repositorioBobinaTensao

        On Error GoTo TrataErro

        With lclsBobinaTensao
            ' Blank text yields " ", which Trim turns into "", and single quotes are escaped with
            ' a backslash, so A'B is stored as A\'B. IIf evaluates both branches, so Replace runs
            ' even on empty text.
            .DESCRICAO = Trim(CStr(IIf(String.IsNullOrEmpty(txtDescricao.Text), " ", Replace(Trim(txtDescricao.Text), "'", "\'"))))
            .SITUACAO = "Ativo"
            ' An empty user ID is sent as 0.
            .IDUSUARIOS = Convert.ToInt32(Trim(CStr(IIf(String.IsNullOrEmpty(vUsuario.ID), "0", vUsuario.ID))))

            'INSERE O REGISTRO...
            objBobinaTensao.Insert(lclsBobinaTensao)
            ' True only means Insert raised no exception; any error jumps to TrataErro and returns
            ' False.
            lInsert = True

        End With

        Exit Function

TrataErro:
        lInsert = False
    End Function

    Private Function lUpdate() As Boolean
        Dim lclsBobinaTensao As New ENTIDADE.entidadeBobinaTensao
        Dim objBobinaTensao As New BLL.Repositorio.repositorioBobinaTensao

        On Error GoTo TrataErro

        With lclsBobinaTensao
            ' An empty ID becomes 0; text that is not a number throws, and the function returns
            ' False.
            .ID = Convert.ToInt32(Trim(CStr(IIf(String.IsNullOrEmpty(txtId.Text), "0", txtId.Text))))
            .DESCRICAO = Trim(CStr(IIf(String.IsNullOrEmpty(txtDescricao.Text), " ", Replace(Trim(txtDescricao.Text), "'", "\'"))))
            .SITUACAO = "Ativo"
            .IDUSUARIOS = Convert.ToInt32(Trim(CStr(IIf(String.IsNullOrEmpty(vUsuario.ID), "0", vUsuario.ID))))

            'ATUALIZA O REGISTRO...
            objBobinaTensao.Update(lclsBobinaTensao)
            lUpdate = True

        End With

        Exit Function

TrataErro:
        lUpdate = False
    End Function

    Private Function lUpdate_1(ByRef objBobinaTensao As ENTIDADE.entidadeBobinaTensao) As Boolean
        Dim objRepBobinaTensao As New BLL.Repositorio.repositorioBobinaTensao

        On Error GoTo TrataErro

        'DESATIVA O REGISTRO...
        objRepBobinaTensao.Update_1(objBobinaTensao)
        ' As with lDelete, True only means the repository call raised no exception.
        lUpdate_1 = True

        Exit Function

TrataErro:
        lUpdate_1 = False
    End Function

    Private Function lDelete(ByRef objBobinaTensao As ENTIDADE.entidadeBobinaTensao) As Boolean
        Dim objRepBobinaTensao As New BLL.Repositorio.repositorioBobinaTensao

        On Error GoTo TrataErro

        'DELETA O REGISTRO...
        objRepBobinaTensao.Delete(objBobinaTensao)
        ' Any exception returns False, which cmdExcluir turns into the offer to deactivate.
        lDelete = True

        Exit Function

TrataErro:
        lDelete = False
    End Function

End Class
