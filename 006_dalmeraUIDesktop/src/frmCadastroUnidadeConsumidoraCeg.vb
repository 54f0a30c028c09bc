' Windows Forms editor for one unidade_consumidora_ceg record. It loads a record by id or by
' consumer, unit and grupo keys, lets the user pick modality, type and situation entries through
' the shared locator form, and saves, deletes or deactivates the record through
' repositorioUnidadeConsumidoraCeg. Apart from vNew and vResp, the text boxes are the only state:
' lInsert and lUpdate build a fresh entity from them on every save, and SetaCodigo writes them
' back from the repository. vNew is recomputed from txtId whenever that box changes, so any code
' that writes txtId also switches between insert and update mode. Option Strict Off lets the code
' read Count from an Object, iterate it late-bound, and pass txtId.Text where an Integer is
' expected, converting at run time.
Option Strict Off
Option Explicit On
Imports dalmera.BLL.Repositorio
Imports dalmera.ENTIDADE

''' <summary>
''' Every event handler wraps its body in Try and shows the same generic error box. SetaParametros,
''' SetaCodigo, PrencheDadosIniciais, lNew, lClear and lClose swallow exceptions silently. lInsert,
''' lUpdate, lUpdate_1 and lDelete turn any exception into a False result.
''' </summary>
Friend Class frmCadastroUnidadeConsumidoraCeg
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Holds the MessageBox.Show result narrowed to Short. It is compared with MsgBoxResult
	''' members, whose values (Yes 6, Cancel 2) equal the matching DialogResult values, so the
	''' comparisons line up. A No answer matches neither branch and leaves the record unchanged.
	''' </summary>
	Dim vResp As Short
	''' <summary>
	''' True means the next Salvar inserts and False means it updates. It is derived from txtId: "0"
	''' or an empty box gives True.
	''' </summary>
	Dim vNew As Boolean

    ''' <summary>
    ''' The handler body is empty. The form gets its data only when a caller invokes SetaCodigo or
    ''' PrencheDadosIniciais.
    ''' </summary>
    Private Sub frmCadUnidadeConsumidoraCeg_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Try

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
	End Sub

    ''' <summary>
    ''' Looks up the class description each time the class code changes. Callers that set txtClas
    ''' and then write txtDescricao_Clas themselves will override what this handler produced.
    ''' </summary>
    Private Sub txtClas_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtClas.TextChanged

        Try

            ' Clearing first keeps a stale description from surviving a code that is not looked
            ' up. For example, "9A" is not numeric and "0" is excluded, so both leave the
            ' description blank.
            txtDescricao_Clas.Text = String.Empty

            If IsNumeric(txtClas.Text) Then
                If Trim(txtClas.Text) <> "0" Then
                    txtDescricao_Clas.Text = GetValorTabela("classe", "descricao", "codigo = '" & txtClas.Text & "'", "", "", "")
                End If
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub txtid_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtId.TextChanged
        Try
            ' No trimming is done, so "" and "0" give True while " 0" or "15" give False. Because
            ' this runs on every change, writes to txtId inside SetaCodigo and cmdSalvar_Click
            ' also flip the mode.
            vNew = IIf(txtId.Text = "0" Or txtId.Text = String.Empty, True, False)

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdLocalizar_Ceg_Modalidade_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdLocalizar_Ceg_Modalidade.Click

        Try

            ' The table name passed here, "ceg_modalidade", is one of the names SetaCodigo
            ' branches on (compared upper-cased). The form passes itself as the caller argument.
            frmLocalizadorGeral.SetParametros("ceg_modalidade", "CEG - Modalidade", Me, "")
            frmLocalizadorGeral.Show()

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub cmdLocalizar_Ceg_Situacao_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdLocalizar_Ceg_Situacao.Click

        Try

            ' Same pattern as the modality lookup, using the "ceg_situacao" table name, which
            ' SetaCodigo also handles.
            frmLocalizadorGeral.SetParametros("ceg_situacao", "CEG - Situação", Me, "")
            frmLocalizadorGeral.Show()

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub cmdLocalizar_Ceg_Tipos_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdLocalizar_Ceg_Tipos.Click

        Try

            ' Same pattern, using "ceg_tipos", the third lookup table SetaCodigo handles.
            frmLocalizadorGeral.SetParametros("ceg_tipos", "CEG - Tipos", Me, "")
            frmLocalizadorGeral.Show()

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub cmdLocalizar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLocalizar.Click

        Try

            ' Searches the main table and reuses the form's own caption as the locator title.
            ' SetaCodigo's "UNIDADE_CONSUMIDORA_CEG" branch matches this table name.
            frmLocalizadorGeral.SetParametros("unidade_consumidora_ceg", Me.Text, Me, "")
            frmLocalizadorGeral.Show()

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub cmdNovo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNovo.Click

        Try

            ' Resets to a blank new record. The consumer-related fields that lClear does not touch
            ' stay filled.
            lNew()

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Tries a hard delete first. If the repository refuses, it offers a deactivation through
    ''' lUpdate_1 instead. Cancel at either prompt leaves the sub immediately.
    ''' </summary>
    Private Sub cmdExcluir_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdExcluir.Click
        Dim objUnidadeConsumidoraCeg As New entidadeUnidadeConsumidoraCeg

        Try

            ' "0" marks an unsaved record, so nothing is deleted. Any other text continues, and
            ' non-numeric text makes Convert.ToInt32 throw into the generic error box.
            If Trim(txtId.Text) <> "0" Then
                vResp = MessageBox.Show("Esta operação não possui retorno!" + vbNewLine + vbNewLine + "Tem certeza de que deseja excluir este registro?", "Confirmação de Exclusão", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)

                If vResp = MsgBoxResult.Yes Then

                    ' The entity carries only the ID. Every other property keeps its default, and
                    ' that is all lDelete and lUpdate_1 receive.
                    objUnidadeConsumidoraCeg.ID = Convert.ToInt32(txtId.Text)

                    ' lDelete returns False whenever repository Delete throws, for any reason.
                    ' That failure is what leads to the deactivation prompt.
                    If Not lDelete(objUnidadeConsumidoraCeg) Then
                        MessageBox.Show("Unidade Consumidora Ceg não pode ser excluído!", "Confirmação de Exclusão", MessageBoxButtons.OK, MessageBoxIcon.Information)

                        vResp = MessageBox.Show("Esta operação não possui retorno!" + vbNewLine + vbNewLine + "Tem certeza de que deseja desativar este registro?", "Confirmação de Exclusão", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)

                        If vResp = MsgBoxResult.Yes Then

                            ' Passes the same ID-only entity to Update_1. Which columns change is
                            ' decided inside the repository method.
                            If Not lUpdate_1(objUnidadeConsumidoraCeg) Then
                                MessageBox.Show("Unidade Consumidora Ceg não pode ser alterado!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Else
                                MessageBox.Show("Unidade Consumidora Ceg alterado com sucesso!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                ' Reloads the record from storage so the form shows its state
                                ' after Update_1 ran.
                                SetaCodigo("unidade_consumidora_ceg", txtId.Text)
                            End If

                        ElseIf vResp = MsgBoxResult.Cancel Then
                            Exit Sub
                        End If

                    Else
                        MessageBox.Show("Unidade Consumidora Ceg excluído com sucesso!", "Confirmação de Exclusão", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        ' After a successful delete the form resets: txtId becomes "0", so a
                        ' following Salvar inserts.
                        lNew()
                    End If

                ElseIf vResp = MsgBoxResult.Cancel Then
                    Exit Sub
                End If

            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub cmdSalvar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSalvar.Click

        Dim objUnidadeConsumidoraCeg As New entidadeUnidadeConsumidoraCeg
        Dim objRepUnidadeConsumidoraCeg As New repositorioUnidadeConsumidoraCeg

        Try

            ' Decision table: vNew True with txtId "0" inserts. vNew True with an empty txtId does
            ' nothing. vNew False with any id other than "0" updates.
            If vNew = True Then

                If txtId.Text = "0" Then

                    ' lInsert reports failure only through its return value. Validation errors
                    ' such as a non-numeric potency reach here as False, not as the generic error
                    ' box.
                    If lInsert() <> True Then

                        MessageBox.Show("Unidade Consumidora Ceg não pode ser criada!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub

                    End If

                    MessageBox.Show("Unidade Consumidora Ceg criada com sucesso!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)

                    ' SelectMax receives the empty entity. The loop copies the ID of every record
                    ' it returns into txtId, so the last one wins. Each non-zero assignment fires
                    ' txtid_TextChanged, which sets vNew to False, so the next Salvar updates
                    ' instead of inserting again.
                    For Each objUnidadeConsumidoraCeg In objRepUnidadeConsumidoraCeg.SelectMax(objUnidadeConsumidoraCeg)
                        txtId.Text = CInt(IIf(IsDBNull(objUnidadeConsumidoraCeg.ID), 0, objUnidadeConsumidoraCeg.ID))
                    Next

                    ' The string in txtId is converted implicitly to SetaCodigo's Integer
                    ' parameter. The record is then reloaded exactly as stored.
                    SetaCodigo("unidade_consumidora_ceg", txtId.Text)

                End If

            Else

                ' Reached only when vNew is False, so txtId already holds a loaded or newly
                ' created id.
                If txtId.Text <> "0" Then

                    If lUpdate() <> True Then

                        MessageBox.Show("Unidade Consumidora Ceg não pode ser atualizada!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub

                    End If

                    MessageBox.Show("Unidade Consumidora Ceg atualizada com sucesso!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)

                    ' Reloads after the update, so values trimmed or defaulted by lUpdate are what
                    ' the user now sees.
                    SetaCodigo("unidade_consumidora_ceg", txtId.Text)

                End If
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdFechar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFechar.Click

        Try

            ' lClose calls Me.Close, which raises FormClosed, where the caller form is re-enabled.
            lClose()

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub frmCadUnidadeConsumidoraCeg_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try

            ' vfrmOld is the form stored by SetaParametros. It is Nothing when SetaParametros was
            ' never called or failed, and then nothing is re-enabled.
            If Not vfrmOld Is Nothing Then
                vfrmOld.Enabled = True
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub frmCadUnidadeConsumidoraCeg_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Works on the character code so Escape and Enter can be matched numerically.
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Try

            ' 27 is Escape, which closes the form through the same path as the Fechar button. 13
            ' is Enter, which is handed to TabEnter together with the event args.
            If KeyAscii = 27 Then
                cmdFechar_Click(cmdFechar, New System.EventArgs())
            ElseIf KeyAscii = 13 Then
                TabEnter(KeyAscii, eventArgs)
            End If
            ' Writes KeyAscii back into KeyChar. A code of zero marks the key as handled, so the
            ' form does no further processing of it.
            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Sets vNew before writing "0" to txtId. The TextChanged handler would yield True anyway, but
    ''' when txtId already holds "0" the text does not change and only this assignment applies.
    ''' </summary>
    Private Sub lNew()
        Try
            vNew = True
            txtId.Text = "0"
            lClear()

        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Clears only the CEG number, potency, the three lookup groups and both dates. Grupo, zona,
    ''' livro, conta, both ids, nome, CPF/CNPJ, TA, class and chkAtivo keep their current values.
    ''' </summary>
    Private Sub lClear()
        Try

            txtCeg.Text = String.Empty
            txtPotencia.Text = String.Empty
            txtId_Ceg_Modalidade.Text = String.Empty
            txtSigla_Ceg_Modalidade.Text = String.Empty
            txtDescricao_Ceg_Modalidade.Text = String.Empty
            txtId_Ceg_Tipos.Text = String.Empty
            txtSigla_Ceg_Tipos.Text = String.Empty
            txtDescricao_Ceg_Tipos.Text = String.Empty
            txtId_Ceg_Situacao.Text = String.Empty
            txtSigla_Ceg_Situacao.Text = String.Empty
            txtDescricao_Ceg_Situacao.Text = String.Empty

            ' Both pickers go to the current date and time because a DateTimePicker cannot be
            ' blank. A save right after lNew therefore stores now for both dates.
            dtpDt_Conexao.Value = DateTime.Now
            dtpDt_Situacao.Value = DateTime.Now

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
    ''' Must be called before the form is shown so the caller stays disabled until FormClosed
    ''' re-enables it. Passing Nothing throws when Enabled is set; the error is swallowed and
    ''' vfrmOld is left Nothing.
    ''' </summary>
    Public Sub SetaParametros(ByRef frmOld As System.Windows.Forms.Form)
        Try

            vfrmOld = frmOld
            vfrmOld.Enabled = False

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Fills the form from one table chosen by name, compared upper-cased. Only alngId_A is used,
    ''' and the B–D ids are ignored. An unknown table name does nothing. Any exception, including a
    ''' failed conversion of the id, is swallowed without a message.
    ''' </summary>
    Public Sub SetaCodigo(ByVal astrTabela As String, ByVal alngId_A As Integer, Optional ByVal alngId_B As Integer = 0, Optional ByVal alngId_C As Integer = 0, Optional ByVal alngId_D As Integer = 0)
        Dim objRegistros As Object
        Dim objUnidadeConsumidoraCeg As New entidadeUnidadeConsumidoraCeg
        Dim objRepUnidadeConsumidoraCeg As New repositorioUnidadeConsumidoraCeg

        Dim objCegModalidade As New entidadeCegModalidade
        Dim objRepCegModalidade As New repositorioCegModalidade

        Dim objCegSituacao As New entidadeCegSituacao
        Dim objRepCegSituacao As New repositorioCegSituacao

        Dim objCegTipos As New entidadeCegTipos
        Dim objRepCegTipos As New repositorioCegTipos

        Try

            '## FATURAMENTO - INÍCIO ##'

            If astrTabela.ToUpper = "UNIDADE_CONSUMIDORA_CEG" Then

                objUnidadeConsumidoraCeg.ID = alngId_A
                ' objRegistros is an Object, so Count and For Each are resolved at run time
                ' against whatever the repository's Select returns.
                objRegistros = objRepUnidadeConsumidoraCeg.Select(objUnidadeConsumidoraCeg)

                If objRegistros.Count > 0 Then

                    ' For Each reuses the declared entity variable as the loop variable. If
                    ' several rows come back, the last row's values are what remain in the
                    ' controls.
                    For Each objUnidadeConsumidoraCeg In objRegistros
                        ' Writing txtId fires txtid_TextChanged, so vNew already follows the
                        ' loaded id before the explicit recalculation at the end of the loop.
                        txtId.Text = Convert.ToInt64(IIf(IsDBNull(objUnidadeConsumidoraCeg.ID), 0, objUnidadeConsumidoraCeg.ID))
                        txtGrupo.Text = Trim(IIf(IsDBNull(objUnidadeConsumidoraCeg.GRUPO), "", objUnidadeConsumidoraCeg.GRUPO))
                        txtZona.Text = Trim(IIf(IsDBNull(objUnidadeConsumidoraCeg.ZONA), "", objUnidadeConsumidoraCeg.ZONA))
                        txtLivro.Text = Trim(IIf(IsDBNull(objUnidadeConsumidoraCeg.LIVRO), "", objUnidadeConsumidoraCeg.LIVRO))
                        txtConta.Text = Trim(IIf(IsDBNull(objUnidadeConsumidoraCeg.CONTA), "", objUnidadeConsumidoraCeg.CONTA))
                        txtCons_Id.Text = Convert.ToInt32(IIf(IsDBNull(objUnidadeConsumidoraCeg.CONS_ID), 0, objUnidadeConsumidoraCeg.CONS_ID))
                        txtUnid_Id.Text = Convert.ToInt32(IIf(IsDBNull(objUnidadeConsumidoraCeg.UNID_ID), 0, objUnidadeConsumidoraCeg.UNID_ID))
                        txtNome.Text = Trim(IIf(IsDBNull(objUnidadeConsumidoraCeg.NOME), "", objUnidadeConsumidoraCeg.NOME))
                        txtCpf_Cnpj.Text = Trim(IIf(IsDBNull(objUnidadeConsumidoraCeg.CPF_CNPJ), "", objUnidadeConsumidoraCeg.CPF_CNPJ))
                        txtTa.Text = Trim(IIf(IsDBNull(objUnidadeConsumidoraCeg.TA), "", objUnidadeConsumidoraCeg.TA))
                        ' Setting txtClas fires its TextChanged lookup, and the next line then
                        ' overwrites the description. The stored DESCRICAO_CLAS therefore wins
                        ' over the looked-up one, even when it is empty.
                        txtClas.Text = Trim(IIf(IsDBNull(objUnidadeConsumidoraCeg.CLAS), "", objUnidadeConsumidoraCeg.CLAS))
                        txtDescricao_Clas.Text = Trim(IIf(IsDBNull(objUnidadeConsumidoraCeg.DESCRICAO_CLAS), "", objUnidadeConsumidoraCeg.DESCRICAO_CLAS))
                        txtCeg.Text = Trim(IIf(IsDBNull(objUnidadeConsumidoraCeg.CEG), "", objUnidadeConsumidoraCeg.CEG))
                        ' A null connection date shows as the current moment. If the user saves
                        ' without touching the picker, that moment is stored.
                        dtpDt_Conexao.Value = Convert.ToDateTime(IIf(IsDBNull(objUnidadeConsumidoraCeg.DT_CONEXAO), System.DateTime.Now, objUnidadeConsumidoraCeg.DT_CONEXAO))
                        ' The decimal is turned into text using the current culture. A culture
                        ' with a comma separator shows 12.5 as "12,5", which lInsert and lUpdate
                        ' read back with Convert.ToDecimal.
                        txtPotencia.Text = Convert.ToDecimal(IIf(IsDBNull(objUnidadeConsumidoraCeg.POTENCIA), 0, objUnidadeConsumidoraCeg.POTENCIA))
                        txtId_Ceg_Modalidade.Text = Convert.ToInt32(IIf(IsDBNull(objUnidadeConsumidoraCeg.ID_CEG_MODALIDADE), 0, objUnidadeConsumidoraCeg.ID_CEG_MODALIDADE))
                        txtSigla_Ceg_Modalidade.Text = Trim(IIf(IsDBNull(objUnidadeConsumidoraCeg.SIGLA_CEG_MODALIDADE), "", objUnidadeConsumidoraCeg.SIGLA_CEG_MODALIDADE))
                        txtDescricao_Ceg_Modalidade.Text = Trim(IIf(IsDBNull(objUnidadeConsumidoraCeg.DESCRICAO_CEG_MODALIDADE), "", objUnidadeConsumidoraCeg.DESCRICAO_CEG_MODALIDADE))
                        txtId_Ceg_Tipos.Text = Convert.ToInt32(IIf(IsDBNull(objUnidadeConsumidoraCeg.ID_CEG_TIPOS), 0, objUnidadeConsumidoraCeg.ID_CEG_TIPOS))
                        txtSigla_Ceg_Tipos.Text = Trim(IIf(IsDBNull(objUnidadeConsumidoraCeg.SIGLA_CEG_TIPOS), "", objUnidadeConsumidoraCeg.SIGLA_CEG_TIPOS))
                        txtDescricao_Ceg_Tipos.Text = Trim(IIf(IsDBNull(objUnidadeConsumidoraCeg.DESCRICAO_CEG_TIPOS), "", objUnidadeConsumidoraCeg.DESCRICAO_CEG_TIPOS))
                        txtId_Ceg_Situacao.Text = Convert.ToInt32(IIf(IsDBNull(objUnidadeConsumidoraCeg.ID_CEG_SITUACAO), 0, objUnidadeConsumidoraCeg.ID_CEG_SITUACAO))
                        txtSigla_Ceg_Situacao.Text = Trim(IIf(IsDBNull(objUnidadeConsumidoraCeg.SIGLA_CEG_SITUACAO), "", objUnidadeConsumidoraCeg.SIGLA_CEG_SITUACAO))
                        txtDescricao_Ceg_Situacao.Text = Trim(IIf(IsDBNull(objUnidadeConsumidoraCeg.DESCRICAO_CEG_SITUACAO), "", objUnidadeConsumidoraCeg.DESCRICAO_CEG_SITUACAO))
                        dtpDt_Situacao.Value = Convert.ToDateTime(IIf(IsDBNull(objUnidadeConsumidoraCeg.DT_SITUACAO), System.DateTime.Now, objUnidadeConsumidoraCeg.DT_SITUACAO))

                        ' A non-null ATIVO is compared as a Boolean. The two branches only mirror
                        ' it into the checkbox.
                        If objUnidadeConsumidoraCeg.ATIVO = True Then
                            chkAtivo.Checked = True
                        Else
                            chkAtivo.Checked = False
                        End If

                        ' Recomputed from the id just written, so a loaded record with a non-zero
                        ' id switches the form to update mode.
                        vNew = IIf(txtId.Text = "0" Or txtId.Text = String.Empty, True, False)

                    Next

                Else
                    MessageBox.Show("Não foi possível encontrar o registro!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If

            ElseIf astrTabela.ToUpper = "CEG_MODALIDADE" Then

                ' The three lookup branches fill only their own id, sigla and description boxes.
                ' vNew is recomputed from the main txtId, so picking a lookup entry never changes
                ' insert/update mode.
                objCegModalidade.ID = alngId_A
                objRegistros = objRepCegModalidade.Select(objCegModalidade)

                If objRegistros.Count > 0 Then

                    For Each objCegModalidade In objRegistros
                        txtId_Ceg_Modalidade.Text = Convert.ToInt32(IIf(IsDBNull(objCegModalidade.ID), 0, objCegModalidade.ID))
                        txtSigla_Ceg_Modalidade.Text = Trim(IIf(IsDBNull(objCegModalidade.SIGLA), "", objCegModalidade.SIGLA))
                        txtDescricao_Ceg_Modalidade.Text = Trim(IIf(IsDBNull(objCegModalidade.DESCRICAO), "", objCegModalidade.DESCRICAO))
                        vNew = IIf(txtId.Text = "0" Or txtId.Text = String.Empty, True, False)
                    Next

                Else
                    MessageBox.Show("Não foi possível encontrar o registro!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If

            ElseIf astrTabela.ToUpper = "CEG_SITUACAO" Then

                objCegSituacao.ID = alngId_A
                objRegistros = objRepCegSituacao.Select(objCegSituacao)

                If objRegistros.Count > 0 Then

                    For Each objCegSituacao In objRegistros
                        txtId_Ceg_Situacao.Text = Convert.ToInt32(IIf(IsDBNull(objCegSituacao.ID), 0, objCegSituacao.ID))
                        txtSigla_Ceg_Situacao.Text = Trim(IIf(IsDBNull(objCegSituacao.SIGLA), "", objCegSituacao.SIGLA))
                        txtDescricao_Ceg_Situacao.Text = Trim(IIf(IsDBNull(objCegSituacao.DESCRICAO), "", objCegSituacao.DESCRICAO))
                        vNew = IIf(txtId.Text = "0" Or txtId.Text = String.Empty, True, False)
                    Next

                Else
                    MessageBox.Show("Não foi possível encontrar o registro!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If

            ElseIf astrTabela.ToUpper = "CEG_TIPOS" Then

                objCegTipos.ID = alngId_A
                objRegistros = objRepCegTipos.Select(objCegTipos)

                If objRegistros.Count > 0 Then

                    For Each objCegTipos In objRegistros
                        txtId_Ceg_Tipos.Text = Convert.ToInt32(IIf(IsDBNull(objCegTipos.ID), 0, objCegTipos.ID))
                        txtSigla_Ceg_Tipos.Text = Trim(IIf(IsDBNull(objCegTipos.SIGLA), "", objCegTipos.SIGLA))
                        txtDescricao_Ceg_Tipos.Text = Trim(IIf(IsDBNull(objCegTipos.DESCRICAO), "", objCegTipos.DESCRICAO))
                        vNew = IIf(txtId.Text = "0" Or txtId.Text = String.Empty, True, False)
                    Next

                Else
                    MessageBox.Show("Não foi possível encontrar o registro!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If

            End If

            '## FATURAMENTO - FIM ##'

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Prepares the form for a given consumer, unit and grupo. It loads any existing record
    ''' matching all three keys and then overlays billing data from repositorioUCFaturamento.
    ''' </summary>
    Public Sub PrencheDadosIniciais(ByVal alngUnidId As Integer, ByVal alngConsId As Integer, ByVal astrGrupo As Object)
        Dim objRegistros As Object
        Dim objUCFaturamento As New entidadeUCFaturamento
        Dim objRepUCFaturamento As New repositorioUCFaturamento

        Try

            '## FATURAMENTO - INÍCIO ##'

            'Unidade Consumidora Ceg 
            txtId.Text = GetValorTabela("unidade_consumidora_ceg", "id", "`cons_id` = " & alngConsId & " AND `unid_id` = " & alngUnidId & " AND `grupo` = '" & Replace(Convert.ToString(astrGrupo), "'", "''") & "'", "0", "", "")

            ' GetValorTabela is given "0" as its default and gets grupo with single quotes doubled
            ' (O'X becomes O''X). "0" or an empty result means no record exists yet, so the form
            ' stays in insert mode. Otherwise the record is loaded.
            If txtId.Text = "0" Or txtId.Text = "" Then
                vNew = True
            Else
                ' txtId.Text is converted implicitly to the Integer parameter. The vNew line after
                ' it repeats what SetaCodigo and the TextChanged handler already set.
                SetaCodigo("unidade_consumidora_ceg", txtId.Text)
                vNew = IIf(txtId.Text = "0" Or txtId.Text = "", True, False)
            End If

            'Faturamento
            objUCFaturamento.UNID_ID = alngUnidId
            objUCFaturamento.CONS_ID = alngConsId

            ' The entity carries only UNID_ID and CONS_ID as criteria. Billing rows found this way
            ' fill the identifying fields.
            objRegistros = objRepUCFaturamento.SelectOthersTables_7(objUCFaturamento)

            If objRegistros.Count > 0 Then

                For Each objUCFaturamento In objRegistros
                    ' These assignments run after SetaCodigo, so billing data replaces the stored
                    ' zona, livro, conta, nome, CPF/CNPJ, TA and class. Unlike SetaCodigo, nothing
                    ' here is trimmed.
                    txtZona.Text = IIf(IsDBNull(objUCFaturamento.ZONA), "", objUCFaturamento.ZONA)
                    txtLivro.Text = IIf(IsDBNull(objUCFaturamento.LIVRO), "", objUCFaturamento.LIVRO)
                    txtConta.Text = IIf(IsDBNull(objUCFaturamento.CONTA), "", objUCFaturamento.CONTA)
                    ' Unit, consumer and grupo come from the arguments, not the billing row. They
                    ' are set only when at least one billing row was found.
                    txtUnid_Id.Text = alngUnidId
                    txtCons_Id.Text = alngConsId
                    txtGrupo.Text = astrGrupo
                    ' A null TA falls back to the fixed literal shown. The same applies to CLAS
                    ' two lines below.
                    txtTa.Text = IIf(IsDBNull(objUCFaturamento.TA), "01B100", objUCFaturamento.TA)
                    txtNome.Text = IIf(IsDBNull(objUCFaturamento.NOME), "", objUCFaturamento.NOME)
                    txtCpf_Cnpj.Text = IIf(IsDBNull(objUCFaturamento.CPF_CNPJ), "", objUCFaturamento.CPF_CNPJ)
                    ' Assigning the class fires txtClas_TextChanged, which clears and may refill
                    ' the description before the check below runs.
                    txtClas.Text = IIf(IsDBNull(objUCFaturamento.CLAS), "9101", objUCFaturamento.CLAS)

                    If IsNumeric(txtClas.Text) Then
                        If Trim(txtClas.Text) <> "0" Then
                            ' Queries again only when the description is still blank after the
                            ' handler ran.
                            If Trim(txtDescricao_Clas.Text) = String.Empty Then
                                txtDescricao_Clas.Text = GetValorTabela("classe", "descricao", "codigo = '" & txtClas.Text & "'", "", "", "")
                            End If
                        End If
                    End If

                Next
            End If

            '## FATURAMENTO - FIM ##'

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Builds a fresh entity from the controls and inserts it. True means Insert raised no
    ''' exception, and any conversion or repository error yields False.
    ''' </summary>
    Private Function lInsert() As Boolean

        Dim objUnidadeConsumidoraCeg As New entidadeUnidadeConsumidoraCeg
        Dim objRepUnidadeConsumidoraCeg As New repositorioUnidadeConsumidoraCeg

        Try

            ' Text fields: empty text becomes " ", which the outer Trim turns into "". Otherwise
            ' the text is trimmed and each ' becomes \'. For example, " O'Neil " becomes "O'Neil"
            ' and then "O\'Neil". IIf evaluates both branches, so Replace runs even on empty text.
            objUnidadeConsumidoraCeg.GRUPO = Trim(IIf(String.IsNullOrEmpty(txtGrupo.Text), " ", Replace(Trim(txtGrupo.Text), "'", "\'")))
            objUnidadeConsumidoraCeg.ZONA = Trim(IIf(String.IsNullOrEmpty(txtZona.Text), " ", Replace(Trim(txtZona.Text), "'", "\'")))
            objUnidadeConsumidoraCeg.LIVRO = Trim(IIf(String.IsNullOrEmpty(txtLivro.Text), " ", Replace(Trim(txtLivro.Text), "'", "\'")))
            objUnidadeConsumidoraCeg.CONTA = Trim(IIf(String.IsNullOrEmpty(txtConta.Text), " ", Replace(Trim(txtConta.Text), "'", "\'")))
            ' Numeric fields: empty text becomes "0" and converts to 0. Text like "12a" makes
            ' Convert.ToInt32 throw, so the whole insert returns False.
            objUnidadeConsumidoraCeg.CONS_ID = Convert.ToInt32(Trim(IIf(String.IsNullOrEmpty(txtCons_Id.Text), "0", txtCons_Id.Text)))
            objUnidadeConsumidoraCeg.UNID_ID = Convert.ToInt32(Trim(IIf(String.IsNullOrEmpty(txtUnid_Id.Text), "0", txtUnid_Id.Text)))
            objUnidadeConsumidoraCeg.NOME = Trim(IIf(String.IsNullOrEmpty(txtNome.Text), " ", Replace(Trim(txtNome.Text), "'", "\'")))
            objUnidadeConsumidoraCeg.CPF_CNPJ = Trim(IIf(String.IsNullOrEmpty(txtCpf_Cnpj.Text), " ", Replace(Trim(txtCpf_Cnpj.Text), "'", "\'")))
            objUnidadeConsumidoraCeg.TA = Trim(IIf(String.IsNullOrEmpty(txtTa.Text), " ", Replace(Trim(txtTa.Text), "'", "\'")))
            objUnidadeConsumidoraCeg.CLAS = Trim(IIf(String.IsNullOrEmpty(txtClas.Text), " ", Replace(Trim(txtClas.Text), "'", "\'")))
            objUnidadeConsumidoraCeg.DESCRICAO_CLAS = Trim(IIf(String.IsNullOrEmpty(txtDescricao_Clas.Text), " ", Replace(Trim(txtDescricao_Clas.Text), "'", "\'")))
            objUnidadeConsumidoraCeg.CEG = Trim(IIf(String.IsNullOrEmpty(txtCeg.Text), " ", Replace(Trim(txtCeg.Text), "'", "\'")))
            ' CStr of a DateTime yields a non-empty string, so the picker value is used.
            ' Round-tripping it through CStr and Convert.ToDateTime keeps only what the string
            ' format shows, which drops fractions of a second.
            objUnidadeConsumidoraCeg.DT_CONEXAO = Convert.ToDateTime(Trim(IIf(String.IsNullOrEmpty(CStr(dtpDt_Conexao.Value)), DateTime.Now, dtpDt_Conexao.Value)))
            ' Potency is parsed with the current culture, matching how SetaCodigo wrote it. Empty
            ' text stores 0.
            objUnidadeConsumidoraCeg.POTENCIA = Convert.ToDecimal(Trim(IIf(String.IsNullOrEmpty(txtPotencia.Text), "0", txtPotencia.Text)))
            objUnidadeConsumidoraCeg.ID_CEG_MODALIDADE = Convert.ToInt32(Trim(IIf(String.IsNullOrEmpty(txtId_Ceg_Modalidade.Text), "0", txtId_Ceg_Modalidade.Text)))
            objUnidadeConsumidoraCeg.SIGLA_CEG_MODALIDADE = Trim(IIf(String.IsNullOrEmpty(txtSigla_Ceg_Modalidade.Text), " ", Replace(Trim(txtSigla_Ceg_Modalidade.Text), "'", "\'")))
            objUnidadeConsumidoraCeg.DESCRICAO_CEG_MODALIDADE = Trim(IIf(String.IsNullOrEmpty(txtDescricao_Ceg_Modalidade.Text), " ", Replace(Trim(txtDescricao_Ceg_Modalidade.Text), "'", "\'")))
            objUnidadeConsumidoraCeg.ID_CEG_TIPOS = Convert.ToInt32(Trim(IIf(String.IsNullOrEmpty(txtId_Ceg_Tipos.Text), "0", txtId_Ceg_Tipos.Text)))
            objUnidadeConsumidoraCeg.SIGLA_CEG_TIPOS = Trim(IIf(String.IsNullOrEmpty(txtSigla_Ceg_Tipos.Text), " ", Replace(Trim(txtSigla_Ceg_Tipos.Text), "'", "\'")))
            objUnidadeConsumidoraCeg.DESCRICAO_CEG_TIPOS = Trim(IIf(String.IsNullOrEmpty(txtDescricao_Ceg_Tipos.Text), " ", Replace(Trim(txtDescricao_Ceg_Tipos.Text), "'", "\'")))
            objUnidadeConsumidoraCeg.ID_CEG_SITUACAO = Convert.ToInt32(Trim(IIf(String.IsNullOrEmpty(txtId_Ceg_Situacao.Text), "0", txtId_Ceg_Situacao.Text)))
            objUnidadeConsumidoraCeg.SIGLA_CEG_SITUACAO = Trim(IIf(String.IsNullOrEmpty(txtSigla_Ceg_Situacao.Text), " ", Replace(Trim(txtSigla_Ceg_Situacao.Text), "'", "\'")))
            objUnidadeConsumidoraCeg.DESCRICAO_CEG_SITUACAO = Trim(IIf(String.IsNullOrEmpty(txtDescricao_Ceg_Situacao.Text), " ", Replace(Trim(txtDescricao_Ceg_Situacao.Text), "'", "\'")))
            objUnidadeConsumidoraCeg.DT_SITUACAO = Convert.ToDateTime(Trim(IIf(String.IsNullOrEmpty(CStr(dtpDt_Situacao.Value)), DateTime.Now, dtpDt_Situacao.Value)))

            If chkAtivo.Checked = True Then
                objUnidadeConsumidoraCeg.ATIVO = True
            Else
                objUnidadeConsumidoraCeg.ATIVO = False
            End If

            ' Nothing here reads back the new id. cmdSalvar_Click recovers it afterwards through
            ' SelectMax.
            objRepUnidadeConsumidoraCeg.Insert(objUnidadeConsumidoraCeg)

            Return True

        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Same field mapping as lInsert, plus the ID taken from txtId. That ID is what selects the row
    ''' the repository updates.
    ''' </summary>
    Private Function lUpdate() As Boolean

        Dim objUnidadeConsumidoraCeg As New entidadeUnidadeConsumidoraCeg
        Dim objRepUnidadeConsumidoraCeg As New repositorioUnidadeConsumidoraCeg

        Try

            objUnidadeConsumidoraCeg.GRUPO = Trim(IIf(String.IsNullOrEmpty(txtGrupo.Text), " ", Replace(Trim(txtGrupo.Text), "'", "\'")))
            objUnidadeConsumidoraCeg.ZONA = Trim(IIf(String.IsNullOrEmpty(txtZona.Text), " ", Replace(Trim(txtZona.Text), "'", "\'")))
            objUnidadeConsumidoraCeg.LIVRO = Trim(IIf(String.IsNullOrEmpty(txtLivro.Text), " ", Replace(Trim(txtLivro.Text), "'", "\'")))
            objUnidadeConsumidoraCeg.CONTA = Trim(IIf(String.IsNullOrEmpty(txtConta.Text), " ", Replace(Trim(txtConta.Text), "'", "\'")))
            objUnidadeConsumidoraCeg.CONS_ID = Convert.ToInt32(Trim(IIf(String.IsNullOrEmpty(txtCons_Id.Text), "0", txtCons_Id.Text)))
            objUnidadeConsumidoraCeg.UNID_ID = Convert.ToInt32(Trim(IIf(String.IsNullOrEmpty(txtUnid_Id.Text), "0", txtUnid_Id.Text)))
            objUnidadeConsumidoraCeg.NOME = Trim(IIf(String.IsNullOrEmpty(txtNome.Text), " ", Replace(Trim(txtNome.Text), "'", "\'")))
            objUnidadeConsumidoraCeg.CPF_CNPJ = Trim(IIf(String.IsNullOrEmpty(txtCpf_Cnpj.Text), " ", Replace(Trim(txtCpf_Cnpj.Text), "'", "\'")))
            objUnidadeConsumidoraCeg.TA = Trim(IIf(String.IsNullOrEmpty(txtTa.Text), " ", Replace(Trim(txtTa.Text), "'", "\'")))
            objUnidadeConsumidoraCeg.CLAS = Trim(IIf(String.IsNullOrEmpty(txtClas.Text), " ", Replace(Trim(txtClas.Text), "'", "\'")))
            objUnidadeConsumidoraCeg.DESCRICAO_CLAS = Trim(IIf(String.IsNullOrEmpty(txtDescricao_Clas.Text), " ", Replace(Trim(txtDescricao_Clas.Text), "'", "\'")))
            objUnidadeConsumidoraCeg.CEG = Trim(IIf(String.IsNullOrEmpty(txtCeg.Text), " ", Replace(Trim(txtCeg.Text), "'", "\'")))
            objUnidadeConsumidoraCeg.DT_CONEXAO = Convert.ToDateTime(Trim(IIf(String.IsNullOrEmpty(CStr(dtpDt_Conexao.Value)), DateTime.Now, dtpDt_Conexao.Value)))
            objUnidadeConsumidoraCeg.POTENCIA = Convert.ToDecimal(Trim(IIf(String.IsNullOrEmpty(txtPotencia.Text), "0", txtPotencia.Text)))
            objUnidadeConsumidoraCeg.ID_CEG_MODALIDADE = Convert.ToInt32(Trim(IIf(String.IsNullOrEmpty(txtId_Ceg_Modalidade.Text), "0", txtId_Ceg_Modalidade.Text)))
            objUnidadeConsumidoraCeg.SIGLA_CEG_MODALIDADE = Trim(IIf(String.IsNullOrEmpty(txtSigla_Ceg_Modalidade.Text), " ", Replace(Trim(txtSigla_Ceg_Modalidade.Text), "'", "\'")))
            objUnidadeConsumidoraCeg.DESCRICAO_CEG_MODALIDADE = Trim(IIf(String.IsNullOrEmpty(txtDescricao_Ceg_Modalidade.Text), " ", Replace(Trim(txtDescricao_Ceg_Modalidade.Text), "'", "\'")))
            objUnidadeConsumidoraCeg.ID_CEG_TIPOS = Convert.ToInt32(Trim(IIf(String.IsNullOrEmpty(txtId_Ceg_Tipos.Text), "0", txtId_Ceg_Tipos.Text)))
            objUnidadeConsumidoraCeg.SIGLA_CEG_TIPOS = Trim(IIf(String.IsNullOrEmpty(txtSigla_Ceg_Tipos.Text), " ", Replace(Trim(txtSigla_Ceg_Tipos.Text), "'", "\'")))
            objUnidadeConsumidoraCeg.DESCRICAO_CEG_TIPOS = Trim(IIf(String.IsNullOrEmpty(txtDescricao_Ceg_Tipos.Text), " ", Replace(Trim(txtDescricao_Ceg_Tipos.Text), "'", "\'")))
            objUnidadeConsumidoraCeg.ID_CEG_SITUACAO = Convert.ToInt32(Trim(IIf(String.IsNullOrEmpty(txtId_Ceg_Situacao.Text), "0", txtId_Ceg_Situacao.Text)))
            objUnidadeConsumidoraCeg.SIGLA_CEG_SITUACAO = Trim(IIf(String.IsNullOrEmpty(txtSigla_Ceg_Situacao.Text), " ", Replace(Trim(txtSigla_Ceg_Situacao.Text), "'", "\'")))
            objUnidadeConsumidoraCeg.DESCRICAO_CEG_SITUACAO = Trim(IIf(String.IsNullOrEmpty(txtDescricao_Ceg_Situacao.Text), " ", Replace(Trim(txtDescricao_Ceg_Situacao.Text), "'", "\'")))
            objUnidadeConsumidoraCeg.DT_SITUACAO = Convert.ToDateTime(Trim(IIf(String.IsNullOrEmpty(CStr(dtpDt_Situacao.Value)), DateTime.Now, dtpDt_Situacao.Value)))

            If chkAtivo.Checked = True Then
                objUnidadeConsumidoraCeg.ATIVO = True
            Else
                objUnidadeConsumidoraCeg.ATIVO = False
            End If
            ' The ID is read as Int64, and empty text gives 0. Non-numeric text throws, and the
            ' update reports False.
            objUnidadeConsumidoraCeg.ID = Convert.ToInt64(Trim(IIf(String.IsNullOrEmpty(txtId.Text), "0", txtId.Text)))

            objRepUnidadeConsumidoraCeg.Update(objUnidadeConsumidoraCeg)

            Return True

        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Forwards the caller's entity, which cmdExcluir_Click fills with the ID only, to Update_1.
    ''' Any exception becomes False.
    ''' </summary>
    Private Function lUpdate_1(ByRef objUnidadeConsumidoraCeg As entidadeUnidadeConsumidoraCeg) As Boolean

        Dim objRepUnidadeConsumidoraCeg As New repositorioUnidadeConsumidoraCeg

        Try

            objRepUnidadeConsumidoraCeg.Update_1(objUnidadeConsumidoraCeg)
            Return True

        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Wraps repository Delete. Any exception becomes False, which cmdExcluir_Click treats as a
    ''' refused delete and answers with the deactivation offer.
    ''' </summary>
    Private Function lDelete(ByRef objUnidadeConsumidoraCeg As entidadeUnidadeConsumidoraCeg) As Boolean

        Dim objRepUnidadeConsumidoraCeg As New repositorioUnidadeConsumidoraCeg

        Try

            objRepUnidadeConsumidoraCeg.Delete(objUnidadeConsumidoraCeg)
            Return True

        Catch ex As Exception
            Return False
        End Try

    End Function

End Class
