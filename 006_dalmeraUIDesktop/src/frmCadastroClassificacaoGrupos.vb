' Maintains records of the atend_com_cla_gru table through repositorioAtendComClaGru, letting the
' user create, edit, delete or deactivate a group classification. Load and Novo clear the fields
' and put "0" in txtId, which marks that no record is loaded. Localizar opens frmLocalizadorGeral
' with this form and the table name, and SetaCodigo loads a record by id, fills the fields and
' sets vNew to False. Salvar uses vNew together with txtId to choose between an insert, followed
' by a reload of the highest id, and an update. Excluir first tries a delete and, if that fails,
' offers deactivation through Update_1. SetaParametros disables the calling form, and FormClosed
' enables it again.
Option Explicit On

Imports dalmera.Util
Imports dalmera.BLL
Imports dalmera.BLL.Repositorio
Imports dalmera.ENTIDADE

Friend Class frmCadastroClassificacaoGrupos
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds the answer from the confirmation dialogs and is compared with DialogResult values in
    ''' cmdExcluir_Click.
    ''' </summary>
    Private vResp As Short
    ''' <summary>
    ''' True after Novo or a delete; SetaCodigo sets it to False once a record is loaded. It selects insert or
    ''' update in cmdSalvar_Click.
    ''' </summary>
    Private vNew As Boolean

    Private Sub frmCadClassificacaoGrupos_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Load

        Try
            ' Only the fields are cleared and vNew keeps its default False, so Salvar with id "0"
            ' takes neither branch until Novo sets vNew.
            lClear()
        Catch expt As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. " & _
                            "Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", _
                            "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub txtDescricao_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDescricao.Enter

        Try
            With txtDescricao
                .SelectionStart = 0
                ' Selecting the whole text on entry means that typing replaces the old description
                ' instead of adding to it.
                .SelectionLength = Len(.Text)
            End With
        Catch expt As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. " & _
                            "Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", _
                            "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub txtDescricao_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDescricao.Leave

        Try
            With txtDescricao
                ' The description is turned to upper case on leaving the box, so Salvar stores it
                ' in upper case.
                .Text = UCase(.Text)
            End With
        Catch expt As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. " & _
                            "Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", _
                            "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub cmdLocalizar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdLocalizar.Click

        Try
            ' The table name given here is the same one SetaCodigo checks for, and Me hands the
            ' locator a reference to this form.
            frmLocalizadorGeral.SetParametros("atend_com_cla_gru", _
                                              "Classificação Grupos", _
                                              Me, _
                                              "")
            frmLocalizadorGeral.Show()
        Catch expt As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. " & _
                            "Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", _
                            "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub cmdFechar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFechar.Click

        Try
            lClose()
        Catch expt As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. " & _
                            "Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", _
                            "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub cmdExcluir_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdExcluir.Click

        Dim objClassiGrupos As entidadeAtendComClaGru = New entidadeAtendComClaGru

        Try
            ' "0" means no record is loaded, so nothing is deleted; Trim lets an id with
            ' surrounding spaces still count as loaded.
            If Trim(txtId.Text) <> "0" Then
                vResp = MessageBox.Show("Esta operação não possui retorno!" & _
                                        vbNewLine & vbNewLine & "Tem certeza de que deseja excluir este registro?", _
                                        "Confirmação de Exclusão", _
                                        MessageBoxButtons.YesNoCancel, _
                                        MessageBoxIcon.Question)
                ' Only Yes goes on; No falls through and Cancel exits, and both leave the record
                ' untouched.
                If vResp = DialogResult.Yes Then

                    ' A non-numeric id throws here and is caught by the general error message
                    ' below.
                    objClassiGrupos.ID = Convert.ToInt32(txtId.Text)

                    ' lDelete returns False for any exception from the repository, so every failed
                    ' delete, whatever its cause, leads to the deactivation offer.
                    If Not lDelete(objClassiGrupos) Then
                        MessageBox.Show("Classificação de Grupos não pode ser excluído!", _
                                                "Confirmação de Exclusão", MessageBoxButtons.OK, MessageBoxIcon.Information)

                        vResp = MessageBox.Show("Esta operação não possui retorno!" & _
                                        vbNewLine & vbNewLine & "Tem certeza de que deseja desativar este registro?", _
                                        "Confirmação de Exclusão", _
                                        MessageBoxButtons.YesNoCancel, _
                                        MessageBoxIcon.Question)
                        If vResp = DialogResult.Yes Then

                            ' The entity sent to Update_1 carries only the ID set above.
                            If Not lUpdate_1(objClassiGrupos) Then
                                MessageBox.Show("Classificação de Grupos não pode ser alterado!", _
                                                "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Exit Sub
                            Else
                                MessageBox.Show("Classificação de Grupos alterado com sucesso!", _
                                                "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)

                                ' The record is reloaded so that the label shows its new
                                ' situation; the id text is converted to the Integer parameter.
                                SetaCodigo("atend_com_cla_gru", txtId.Text, 0, 0, 0)
                            End If

                        ElseIf vResp = DialogResult.Cancel Then
                            Exit Sub
                        End If
                    Else
                        MessageBox.Show("Classificação de Grupos excluído com sucesso!", _
                                        "Confirmação de Exclusão", MessageBoxButtons.OK, MessageBoxIcon.Information)

                        ' Load only clears the fields, so vNew is set here so that Salvar with id
                        ' "0" inserts a new record.
                        frmCadClassificacaoGrupos_Load(Me, New System.EventArgs())
                        vNew = True
                    End If

                ElseIf vResp = DialogResult.Cancel Then
                    Exit Sub
                End If
            End If
        Catch expt As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. " & _
                            "Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", _
                            "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub cmdSalvar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSalvar.Click

        Dim objClassiGrupos As entidadeAtendComClaGru = New entidadeAtendComClaGru
        Dim repositorioClassiGrupos As repositorioAtendComClaGru = New repositorioAtendComClaGru

        Try

            ' vNew picks insert or update, and txtId is checked again inside each branch, so an
            ' insert needs id "0" and an update needs a non-zero id.
            If vNew Then 'inserção
                If txtId.Text = "0" Then
                    If lInsert() Then
                        MessageBox.Show("Classificação de Grupos criada com sucesso!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)

                        ' The id comes from SelectMax called with an empty entity; if it yields
                        ' several items the last one wins, and if it yields none txtId stays "0".
                        For Each objItem As entidadeAtendComClaGru In repositorioClassiGrupos.SelectMax(objClassiGrupos)
                            txtId.Text = CInt(IIf(IsDBNull(objItem.ID), 0, objItem.ID))
                        Next

                        ' Reloading through SetaCodigo sets vNew to False, so the next Salvar
                        ' updates this record instead of inserting another.
                        SetaCodigo("atend_com_cla_gru", txtId.Text, 0, 0, 0)
                    Else
                        MessageBox.Show("Classificação de Grupos não pode ser criada!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If
                End If
            Else 'atualização
                If txtId.Text <> "0" Then
                    ' lUpdate reads id and description straight from the fields, so whatever text
                    ' is on screen is what gets saved.
                    If lUpdate() Then
                        MessageBox.Show("Classificação de Grupos atualizada com sucesso!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)

                        SetaCodigo("atend_com_cla_gru", txtId.Text, 0, 0, 0)
                    Else
                        MessageBox.Show("Classificação de Grupos não pode ser atualizada!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If
                End If
            End If
        Catch expt As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. " & _
                            "Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", _
                            "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub cmdNovo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNovo.Click

        Try
            lNew()
        Catch expt As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. " & _
                            "Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", _
                            "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub frmCadClassificacaoGrupos_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        Try
            ' Gives back the input to the form that SetaParametros disabled; with no caller set
            ' there is nothing to enable.
            If vfrmOld IsNot Nothing Then
                vfrmOld.Enabled = True
            End If
        Catch expt As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. " & _
                            "Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", _
                            "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub frmCadClassificacaoGrupos_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress

        ' Key codes are compared as ASCII: 27 is Escape, which closes the form, and 13 is Enter,
        ' which goes to TabEnter.
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        Try
            If KeyAscii = 27 Then
                cmdFechar_Click(cmdFechar, New System.EventArgs())
            ElseIf KeyAscii = 13 Then 'ENTER
                Call TabEnter(KeyAscii, eventArgs)
            End If

            ' KeyAscii is written back to the event, and a value of 0 marks the key as handled so
            ' that it is not processed further.
            eventArgs.KeyChar = Chr(KeyAscii)
            If (KeyAscii = 0) Then
                eventArgs.Handled = True
            End If
        Catch expt As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. " & _
                            "Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", _
                            "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub lNew()

        Try
            ' vNew is set before the fields are cleared, so the next Salvar inserts while txtId
            ' holds "0".
            vNew = True
            lClear()
        Catch expt As Exception

        End Try

    End Sub

    Private Sub lClear()

        Try
            ' "0" is the no-record marker that Salvar and Excluir test for.
            txtId.Text = "0"
            txtDescricao.Text = String.Empty
            lblSituacao.Text = String.Empty
        Catch expt As Exception

        End Try

    End Sub

    Private Sub lClose()

        Try
            Me.Close()
        Catch expt As Exception

        End Try

    End Sub

    Public Sub SetaParametros(ByRef frmOld As Form)

        Try
            ' The caller stays disabled until this form's FormClosed handler enables it again; any
            ' error here is swallowed.
            vfrmOld = frmOld

            vfrmOld.Enabled = False
        Catch expt As Exception

        End Try

    End Sub

    Public Sub SetaCodigo(ByVal astrTabela As String, _
                          ByVal alngId_A As Integer, _
                          Optional ByVal alngId_B As Integer = 0, _
                          Optional ByVal alngId_C As Integer = 0, _
                          Optional ByVal alngId_D As Integer = 0)

        'lngId_A será o ID
        Dim objClassiGrupos As entidadeAtendComClaGru = New entidadeAtendComClaGru
        Dim repositorioClassiGrupos As repositorioAtendComClaGru = New repositorioAtendComClaGru
        Dim objRetorno As Object

        Try

            ' ToUpper makes the table name check case-insensitive; any other name leaves the form
            ' unchanged.
            If astrTabela.ToUpper = "ATEND_COM_CLA_GRU" Then
                objClassiGrupos.ID = alngId_A

                ' objRetorno is declared As Object, so Count and the For Each below are resolved
                ' at run time.
                objRetorno = repositorioClassiGrupos.Select(objClassiGrupos)

                If objRetorno.Count > 0 Then
                    For Each objItem As entidadeAtendComClaGru In objRetorno
                        ' A DBNull id is shown as 0; each item overwrites the fields, so with
                        ' several results the last one stays on screen.
                        txtId.Text = Convert.ToInt64(IIf(IsDBNull(objItem.ID), 0, objItem.ID))
                        txtDescricao.Text = Trim(IIf(IsDBNull(objItem.DESCRICAO), "", objItem.DESCRICAO))
                        ' A missing situation is shown as "Ativo", and a missing user id is passed
                        ' to BuscaNomeUsuario as 0.
                        lblSituacao.Text = "Situação: " & Trim(IIf(IsDBNull(objItem.SITUACAO), "Ativo", objItem.SITUACAO)) & _
                                           "  -  último acesso: " & BuscaNomeUsuario(IIf(IsDBNull(objItem.IDUSUARIOS), 0, objItem.IDUSUARIOS))
                        ' Loading a record puts the form in update mode for Salvar.
                        vNew = False
                        txtDescricao.Focus()
                    Next
                Else
                    ' When nothing is found the fields and vNew stay as they were.
                    MessageBox.Show("Não foi possível encontrar o registro!", _
                                    "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. " & _
                            "Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", _
                            "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Function lInsert() As Boolean

        Dim objClassiGrupos As entidadeAtendComClaGru = New entidadeAtendComClaGru
        Dim repositorioClassiGrupos As repositorioAtendComClaGru = New repositorioAtendComClaGru

        Try
            ' Empty text becomes " " and then Trim gives "", so an empty description is stored as
            ' an empty string; apostrophes are escaped, so O'X becomes O\'X.
            objClassiGrupos.DESCRICAO = Trim(IIf(String.IsNullOrEmpty(txtDescricao.Text), " ", Replace(Trim(txtDescricao.Text), "'", "\'")))
            ' A new record always starts as "Ativo".
            objClassiGrupos.SITUACAO = "Ativo"
            ' An empty user id is sent as 0; a non-numeric one throws, which makes the method
            ' return False.
            objClassiGrupos.IDUSUARIOS = Convert.ToInt32(Trim(IIf(String.IsNullOrEmpty(vUsuario.ID), "0", vUsuario.ID)))

            repositorioClassiGrupos.Insert(objClassiGrupos)

            Return True
        Catch exc As Exception
            ' Every exception becomes False, so the caller only knows that the insert failed and
            ' not why.
            Return False
        End Try
    End Function

    Private Function lUpdate() As Boolean

        Dim objClassiGrupos As entidadeAtendComClaGru = New entidadeAtendComClaGru
        Dim repositorioClassiGrupos As repositorioAtendComClaGru = New repositorioAtendComClaGru

        Try
            ' An empty id becomes 0; non-numeric text throws and makes the method return False.
            objClassiGrupos.ID = Convert.ToInt32(Trim(IIf(String.IsNullOrEmpty(txtId.Text), "0", txtId.Text)))
            objClassiGrupos.DESCRICAO = Trim(IIf(String.IsNullOrEmpty(txtDescricao.Text), " ", Replace(Trim(txtDescricao.Text), "'", "\'")))
            ' Saving an edit always sets the situation back to "Ativo", which also makes a record
            ' deactivated through Excluir active again.
            objClassiGrupos.SITUACAO = "Ativo"
            objClassiGrupos.IDUSUARIOS = Convert.ToInt32(Trim(IIf(String.IsNullOrEmpty(vUsuario.ID), "0", vUsuario.ID)))

            repositorioClassiGrupos.Update(objClassiGrupos)

            Return True
        Catch exc As Exception
            Return False
        End Try
    End Function

    Private Function lUpdate_1(ByRef objAtendComClaGru As entidadeAtendComClaGru) As Boolean

        Dim repositorioAtendComClaGru As repositorioAtendComClaGru = New repositorioAtendComClaGru

        Try
            ' Like lDelete, this turns any repository exception into False, which cmdExcluir_Click
            ' reports as a record that cannot be changed.
            repositorioAtendComClaGru.Update_1(objAtendComClaGru)

            Return True
        Catch exc As Exception
            Return False
        End Try
    End Function

    Private Function lDelete(ByRef objAtendComClaGru As entidadeAtendComClaGru) As Boolean

        Dim repositorioAtendComClaGru As repositorioAtendComClaGru = New repositorioAtendComClaGru

        Try
            ' Any exception from Delete becomes False, and cmdExcluir_Click then offers
            ' deactivation instead.
            repositorioAtendComClaGru.Delete(objAtendComClaGru)

            Return True
        Catch exc As Exception
            Return False
        End Try
    End Function
End Class
