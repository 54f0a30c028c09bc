' Maintains rows of the micro_geracao_convenio_sefaz table for one consumer unit: controls are
' filled from the repository, edited, and written back through insert, update, delete or an
' Update_1 call. A calling form passes its unit id and group through SetaParametros before this
' form loads. Load then picks that unit's record, preferring an active one, and shows it through
' SetaCodigo. The field vNew decides whether Save uses lInsert or lUpdate, and txtId holding "0"
' marks a record that does not exist yet. The calling form stays disabled while this one is open
' and is enabled again when it closes.
Imports dalmera.ENTIDADE
Imports dalmera.BLL.Repositorio
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6


''' <summary>
''' Every event handler wraps its work in Try/Catch and shows the same generic error box, so no
''' exception leaves a handler. lNew, lClear, lClose, SetaParametros and SetaCodigo swallow errors
''' silently, while lInsert, lUpdate, lUpdate_1 and lDelete turn them into a False result.
''' </summary>
Friend Class frmCadastroMicroGeracaoConvenioSefaz
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Holds the button chosen in the last confirmation box. DialogResult.Yes and Cancel have the
    ''' same numeric values (6 and 2) as vbYes and vbCancel, which is what lets the comparisons in
    ''' cmdExcluir_Click work.
    ''' </summary>
    Dim vResp As Short
    ''' <summary>
    ''' Set to True only by lNew. SetaCodigo sets it to False when it loads a record, or in its unit
    ''' branch to whether txtId is "0". cmdSalvar inserts only while it is True and updates only
    ''' while it is False.
    ''' </summary>
    Dim vNew As Boolean
    ''' <summary>
    ''' Unit id handed in by SetaParametros. Load filters by it, and the UC_FATURAMENTO branch of
    ''' SetaCodigo reads it in place of its own id argument.
    ''' </summary>
    Dim vUnid_Id As Int32
    ''' <summary>
    ''' Group code from the caller; only the UC_FATURAMENTO branch of SetaCodigo copies it into
    ''' txtGrupo.
    ''' </summary>
    Dim vGrupo As String
    ''' <summary>
    ''' Clears the controls first, so without a caller the form shows an empty record with txtId
    ''' "0". Only a record found for the caller's unit is loaded, and only then is cmdLocalizar
    ''' disabled.
    ''' </summary>
    Private Sub frmCadastroMicroGeracaoConvenioSefaz_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Try

            Call lClear()

            If vfrmOld IsNot Nothing Then

                Dim lngCodigo As Int32
                ' The ORDER BY `ativo` DESC LIMIT 0,1 text goes into the query, so an active row
                ' for the unit is chosen before an inactive one and only one id comes back. A
                ' result of 0 is treated as no match, and the form stays cleared.
                lngCodigo = GetValorTabela("micro_geracao_convenio_sefaz", "id",
                                           "unid_id = " & vUnid_Id,
                                           0, " ORDER BY `ativo` DESC LIMIT 0,1", "")
                If lngCodigo <> 0 Then
                    Call SetaCodigo("micro_geracao_convenio_sefaz", lngCodigo)
                    cmdLocalizar.Enabled = False
                End If
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ",
                       "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Selecting the whole text on focus lets typing replace the current value, such as the default
    ''' "0", instead of appending to it.
    ''' </summary>
    Private Sub txtNumero_Concessao_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtNumero_Concessao.Enter
        Try
            With txtNumero_Concessao
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ",
                       "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub txtNumero_Concessao_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtNumero_Concessao.Leave
        Try
            With txtNumero_Concessao
                .Text = UCase(.Text)
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ",
                       "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub txtNumero_Beneficio_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtNumero_Beneficio.Enter
        Try
            With txtNumero_Beneficio
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ",
                       "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub txtNumero_Beneficio_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtNumero_Beneficio.Leave
        Try
            With txtNumero_Beneficio
                .Text = UCase(.Text)
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ",
                       "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Only the digits 48–57 and Backspace (8) pass, and Enter goes to TabEnter. Any other key is
    ''' turned into 0 and marked Handled, so it never reaches the box; for example "A" (65) is
    ''' dropped. Pasted text does not raise KeyPress; lInsert and lUpdate map non-numeric text to 0.
    ''' </summary>
    Private Sub txtNumero_Beneficio_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtNumero_Beneficio.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Try
            If KeyAscii = 13 Then
                Call TabEnter(KeyAscii, eventArgs)
            ElseIf KeyAscii <> 8 And (KeyAscii < 48 Or KeyAscii > 57) Then
                KeyAscii = 0
            End If
            ' Writes the possibly changed code back. A 0 from either branch also sets Handled, so
            ' the keystroke is discarded.
            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ",
                       "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub txtUnidade_Consumidora_Sefaz_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtUnidade_Consumidora_Sefaz.Enter
        Try
            With txtUnidade_Consumidora_Sefaz
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ",
                       "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub txtUnidade_Consumidora_Sefaz_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtUnidade_Consumidora_Sefaz.Leave
        Try
            With txtUnidade_Consumidora_Sefaz
                .Text = UCase(.Text)
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ",
                       "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Opens the shared default instance of frmLocalizadorGeral with this table name, a caption and
    ''' this form. Show is modeless, so this form stays usable while the locator is open.
    ''' </summary>
    Private Sub cmdLocalizar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdLocalizar.Click
        Try
            Call My.Forms.frmLocalizadorGeral.SetParametros("micro_geracao_convenio_sefaz",
                                                   "Micro Geração Convênio Sefaz",
                                                   Me, "")
            My.Forms.frmLocalizadorGeral.Show()
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ",
                       "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub cmdFechar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFechar.Click
        Try
            lClose()
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ",
                       "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Acts only when txtId is not "0". If lDelete fails, the user is told and is offered
    ''' deactivation through lUpdate_1, using an entity whose only set field is ID. A successful
    ''' deactivation reloads the record, and a successful delete clears the form. Answering No at
    ''' either prompt does nothing more, and Cancel leaves at once.
    ''' </summary>
    Private Sub cmdExcluir_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdExcluir.Click
        Dim objMicrogeracaoConvenioSefaz As New entidadeMicrogeracaoConvenioSefaz
        Try
            If Trim(txtId.Text) <> "0" Then
                vResp = MessageBox.Show("Esta operação não possui retorno!" & vbNewLine & vbNewLine & "Tem certeza de que deseja excluir este registro?",
                                "Confirmação de Exclusão", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                If vResp = vbYes Then
                    ' CInt reads the grouped text that SetaCodigo writes; for example "1,234"
                    ' becomes 1234 under a culture whose group separator is the comma.
                    objMicrogeracaoConvenioSefaz.ID = CInt(txtId.Text)
                    If lDelete(objMicrogeracaoConvenioSefaz) = False Then
                        MessageBox.Show("Micro Geração Convenio Sefaz não pode ser excluído!",
                            "Confirmação de Exclusão", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        vResp = MessageBox.Show("Esta operação não possui retorno!" & vbNewLine & vbNewLine & "Tem certeza de que deseja desativar este registro?",
                            "Confirmação de Exclusão", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                        If vResp = vbYes Then
                            If Not lUpdate_1(objMicrogeracaoConvenioSefaz) Then
                                MessageBox.Show("Micro Geração Convenio Sefaz não pode ser alterado!",
                                       "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Exit Sub
                            Else
                                MessageBox.Show("Micro Geração Convenio Sefaz alterado com sucesso!",
                                   "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                ' SetaCodigo takes an Int32, so the text in txtId is converted
                                ' implicitly here and at the other reload calls.
                                Call SetaCodigo("micro_geracao_convenio_sefaz", txtId.Text)
                            End If
                        ElseIf vResp = vbCancel Then
                            Exit Sub
                        End If
                    Else
                        MessageBox.Show("Micro Geração Convenio Sefaz excluído com sucesso!",
                                     "Confirmação de Exclusão", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Call lClear()
                    End If
                ElseIf vResp = vbCancel Then
                    Exit Sub
                End If
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ",
                       "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Inserts when vNew is True and txtId is "0", and updates when vNew is False and txtId is not
    ''' "0". The two mixed combinations do nothing and show no message.
    ''' </summary>
    Private Sub cmdSalvar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSalvar.Click
        Dim objMicrogeracaoConvenioSefaz As New entidadeMicrogeracaoConvenioSefaz
        Dim repMicrogeracaoConvenioSefaz As New repositorioMicrogeracaoConvenioSefaz
        Try
            If vNew = True Then
                If txtId.Text = "0" Then
                    If lInsert() = True Then
                        MessageBox.Show("Micro Geração Convenio Sefaz criada com sucesso!",
                                "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        ' After an insert, the new id is read back with SelectMax, and the loop
                        ' keeps the last value returned. The record is then reloaded through
                        ' SetaCodigo, which sets vNew to False once it finds the row, so a second
                        ' Save updates instead of inserting again.
                        Dim selectCollOneParam = repMicrogeracaoConvenioSefaz.SelectMax(objMicrogeracaoConvenioSefaz)
                        For Each objMicrogeracaoConvenioSefaz In selectCollOneParam
                            ' A DBNull ID becomes 0, which leaves txtId at "0".
                            txtId.Text = CInt(IIf(IsDBNull(objMicrogeracaoConvenioSefaz.ID), 0, objMicrogeracaoConvenioSefaz.ID))
                        Next
                        Call SetaCodigo("micro_geracao_convenio_sefaz", txtId.Text)
                    Else
                        MessageBox.Show("Micro Geração Convenio Sefaz não pode ser criada!",
                                   "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If
                End If
            Else
                If txtId.Text <> "0" Then
                    If lUpdate() = True Then
                        MessageBox.Show("Micro Geração Convenio Sefaz atualizada com sucesso!",
                                "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Call SetaCodigo("micro_geracao_convenio_sefaz", txtId.Text)
                    Else
                        MessageBox.Show("Micro Geração Convenio Sefaz não pode ser atualizada!",
                                   "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If
                End If
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ",
                       "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub cmdNovo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNovo.Click
        Try
            Call lNew()
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ",
                       "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Enables the caller again after SetaParametros disabled it; without this step the calling
    ''' form would stay unusable after this one closes.
    ''' </summary>
    Private Sub frmCadastroMicroGeracaoConvenioSefaz_FormClosed(ByVal eventSender As Object, ByVal eventArgs As FormClosedEventArgs) Handles Me.FormClosed
        Try
            If vfrmOld IsNot Nothing Then
                vfrmOld.Enabled = True
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ",
                       "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Escape (27) runs the Close button handler and Enter goes to TabEnter; other keys pass
    ''' through unchanged. The form receives keys aimed at its controls only when KeyPreview is on.
    ''' </summary>
    Private Sub frmCadastroMicroGeracaoConvenioSefaz_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Try
            If KeyAscii = 27 Then
                cmdFechar_Click(cmdFechar, New System.EventArgs())
            ElseIf KeyAscii = 13 Then
                Call TabEnter(KeyAscii, eventArgs)
            End If
            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ",
                       "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Sets vNew before clearing, so the next Save takes the insert path as long as txtId stays
    ''' "0".
    ''' </summary>
    Private Sub lNew()
        Try
            vNew = True
            Call lClear()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Resets every control to its default: numeric boxes to "0", dates to now, and the active box
    ''' to checked. It does not touch vNew, so after Load the flag keeps its False default until
    ''' lNew or SetaCodigo changes it.
    ''' </summary>
    Private Sub lClear()
        Try
            txtId.Text = "0"
            txtNumero_Concessao.Text = "0"
            txtNumero_Beneficio.Text = "0"
            dtpData_Pedido.Value = DateTime.Now
            dtpVigencia_Inicio.Value = DateTime.Now
            dtpVigencia_Fim.Value = DateTime.Now
            chkAtivo.Checked = True
            txtUnidade_Consumidora_Sefaz.Text = "0"
            txtGrupo.Text = String.Empty
            txtUnid_Id.Text = "0"
            txtZona.Text = String.Empty
            txtLivro.Text = String.Empty
            txtConta.Text = String.Empty
            txtNome.Text = String.Empty
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Closing raises FormClosed, whose handler enables the caller again.
    ''' </summary>
    Private Sub lClose()
        Try
            Me.Close()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Must run before the form is shown, because Load reads vfrmOld and vUnid_Id. It disables the
    ''' caller at once. If frmOld is Nothing, the Enabled call throws, and the swallowed error
    ''' leaves vUnid_Id and vGrupo unset.
    ''' </summary>
    Sub SetaParametros(ByRef frmOld As Form, ByVal alngUnid_Id As Int32, ByVal astrGrupo As String)
        Try
            vfrmOld = frmOld
            vfrmOld.Enabled = False
            vUnid_Id = alngUnid_Id
            vGrupo = astrGrupo
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Fills the controls from the table named in astrTabela, compared case-insensitively. For
    ''' MICRO_GERACAO_CONVENIO_SEFAZ it loads the record alngId_A. For UC_FATURAMENTO it ignores the
    ''' id arguments and fills only the unit fields from vUnid_Id and vGrupo. alngId_B, alngId_C and
    ''' alngId_D are never read, and any exception is swallowed without a message.
    ''' </summary>
    Public Sub SetaCodigo(ByVal astrTabela As String,
                          ByVal alngId_A As Int32,
                          Optional ByVal alngId_B As Int32 = 0,
                          Optional ByVal alngId_C As Int32 = 0,
                          Optional ByVal alngId_D As Int32 = 0)
        Dim dtbResult As Object
        Dim objMicrogeracaoConvenioSefaz As New entidadeMicrogeracaoConvenioSefaz
        Dim repMicrogeracaoConvenioSefaz As New repositorioMicrogeracaoConvenioSefaz
        Dim entUCFaturamento As New entidadeUCFaturamento
        Dim repUCFaturamento As New repositorioUCFaturamento
        Try
            If astrTabela.ToUpper = "MICRO_GERACAO_CONVENIO_SEFAZ" Then
                objMicrogeracaoConvenioSefaz.ID = alngId_A
                dtbResult = repMicrogeracaoConvenioSefaz.Select(objMicrogeracaoConvenioSefaz)
                If dtbResult.Count > 0 Then
                    For Each objMicrogeracaoConvenioSefaz In dtbResult
                        ' Ids and NUMERO_BENEFICIO are shown with the "#,##0" format, so 1234
                        ' appears as "1,234" with a comma group separator. lUpdate and cmdExcluir
                        ' convert that text back with CInt. IIf evaluates both of its arguments,
                        ' so each property is read even when it is DBNull.
                        txtId.Text = VB6.Format(CInt(IIf(IsDBNull(objMicrogeracaoConvenioSefaz.ID), 0, objMicrogeracaoConvenioSefaz.ID)), "#,##0")
                        txtNumero_Concessao.Text = Trim(IIf(IsDBNull(objMicrogeracaoConvenioSefaz.NUMERO_CONCESSAO), "", objMicrogeracaoConvenioSefaz.NUMERO_CONCESSAO))
                        txtNumero_Beneficio.Text = VB6.Format(Trim(IIf(IsDBNull(objMicrogeracaoConvenioSefaz.NUMERO_BENEFICIO), "0", objMicrogeracaoConvenioSefaz.NUMERO_BENEFICIO)), "#,##0")
                        ' A null date is shown as the current moment, so saving such a record
                        ' unchanged writes that date.
                        dtpData_Pedido.Value = IIf(IsDBNull(objMicrogeracaoConvenioSefaz.DATA_PEDIDO), DateTime.Now, objMicrogeracaoConvenioSefaz.DATA_PEDIDO)
                        dtpVigencia_Inicio.Value = IIf(IsDBNull(objMicrogeracaoConvenioSefaz.VIGENCIA_INICIO), DateTime.Now, objMicrogeracaoConvenioSefaz.VIGENCIA_INICIO)
                        dtpVigencia_Fim.Value = IIf(IsDBNull(objMicrogeracaoConvenioSefaz.VIGENCIA_FIM), DateTime.Now, objMicrogeracaoConvenioSefaz.VIGENCIA_FIM)
                        ' A null ATIVO counts as 1. The box is checked only when the value is
                        ' exactly 1, and any other number unchecks it.
                        chkAtivo.CheckState = IIf(CShort(IIf(IsDBNull(objMicrogeracaoConvenioSefaz.ATIVO), 1, objMicrogeracaoConvenioSefaz.ATIVO)) = 1, System.Windows.Forms.CheckState.Checked, System.Windows.Forms.CheckState.Unchecked)
                        txtUnidade_Consumidora_Sefaz.Text = Trim(IIf(IsDBNull(objMicrogeracaoConvenioSefaz.UNIDADE_CONSUMIDORA_SEFAZ), "", objMicrogeracaoConvenioSefaz.UNIDADE_CONSUMIDORA_SEFAZ))
                        ' A null GRUPO is shown as "B", while lClear leaves txtGrupo empty.
                        txtGrupo.Text = Trim(IIf(IsDBNull(objMicrogeracaoConvenioSefaz.GRUPO), "B", objMicrogeracaoConvenioSefaz.GRUPO))
                        txtUnid_Id.Text = VB6.Format(Trim(IIf(IsDBNull(objMicrogeracaoConvenioSefaz.UNID_ID), "0", objMicrogeracaoConvenioSefaz.UNID_ID)), "#,##0")
                        txtZona.Text = Trim(IIf(IsDBNull(objMicrogeracaoConvenioSefaz.ZONA), "", objMicrogeracaoConvenioSefaz.ZONA))
                        txtLivro.Text = Trim(IIf(IsDBNull(objMicrogeracaoConvenioSefaz.LIVRO), "", objMicrogeracaoConvenioSefaz.LIVRO))
                        txtConta.Text = Trim(IIf(IsDBNull(objMicrogeracaoConvenioSefaz.CONTA), "", objMicrogeracaoConvenioSefaz.CONTA))
                        ' The name is looked up with the loaded record's UNID_ID.
                        txtNome.Text = GetValorTabela("uc_faturamento", "nome", "id = " & CInt(IIf(IsDBNull(objMicrogeracaoConvenioSefaz.UNID_ID), 0, objMicrogeracaoConvenioSefaz.UNID_ID)), "", "", "")
                        ' Set inside the loop, so it runs only when at least one row came back;
                        ' the next Save then updates.
                        vNew = False
                    Next
                Else
                    MessageBox.Show("Não foi possível encontrar o registro!",
                        "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            ElseIf astrTabela.ToUpper = "UC_FATURAMENTO" Then
                ' Runs only when a caller was registered through SetaParametros.
                If Not vfrmOld Is Nothing Then
                    entUCFaturamento.ID = vUnid_Id
                    dtbResult = repUCFaturamento.SelectOthersTables_9(entUCFaturamento)
                    If dtbResult.Count > 0 Then
                        For Each entUCFaturamento In dtbResult
                            txtGrupo.Text = vGrupo
                            ' vUnid_Id is converted implicitly without the "#,##0" grouping used
                            ' by the other branch, so 1234 shows as "1234".
                            txtUnid_Id.Text = vUnid_Id
                            txtZona.Text = Trim(IIf(IsDBNull(entUCFaturamento.ZONA), "", entUCFaturamento.ZONA))
                            txtLivro.Text = Trim(IIf(IsDBNull(entUCFaturamento.LIVRO), "", entUCFaturamento.LIVRO))
                            txtConta.Text = Trim(IIf(IsDBNull(entUCFaturamento.CONTA), "", entUCFaturamento.CONTA))
                            txtNome.Text = Trim(IIf(IsDBNull(entUCFaturamento.NOME), "", entUCFaturamento.NOME))
                            ' A record that is already loaded stays in update mode, and an empty
                            ' form switches to insert mode. Novo and Excluir are then disabled,
                            ' and no code in this form enables them again.
                            vNew = (Trim(txtId.Text) = "0")
                            cmdNovo.Enabled = False
                            cmdExcluir.Enabled = False
                        Next
                    Else
                        MessageBox.Show("Não foi possível encontrar o registro!",
                            "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                End If
            End If
        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Copies every control into a new entity and hands it to the repository's Insert. Any
    ''' exception, from a conversion or from Insert, returns False without a message. Text fields
    ''' are trimmed and each apostrophe gets a backslash in front. An empty box becomes " ", which
    ''' the outer Trim turns into an empty string.
    ''' </summary>
    Private Function lInsert() As Boolean
        'UPGRADE_NOTE: Object objMicrogeracaoConvenioSefaz may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
        Dim objMicrogeracaoConvenioSefaz As New entidadeMicrogeracaoConvenioSefaz
        'UPGRADE_NOTE: Object repMicrogeracaoConvenioSefaz may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
        Dim repMicrogeracaoConvenioSefaz As New repositorioMicrogeracaoConvenioSefaz
        Try
            objMicrogeracaoConvenioSefaz.NUMERO_CONCESSAO = Trim(IIf(String.IsNullOrEmpty(txtNumero_Concessao.Text), " ", Replace(Trim(txtNumero_Concessao.Text), "'", "\'")))
            ' Non-numeric text becomes 0 instead of failing. Grouped text such as "12,345" passes
            ' IsNumeric and converts to 12345 under a comma-grouping culture.
            objMicrogeracaoConvenioSefaz.NUMERO_BENEFICIO = Convert.ToInt32(Trim(IIf(String.IsNullOrEmpty(txtNumero_Beneficio.Text), "0", CInt(IIf(IsNumeric(txtNumero_Beneficio.Text), txtNumero_Beneficio.Text, 0)))))
            objMicrogeracaoConvenioSefaz.DATA_PEDIDO = Convert.ToDateTime(Trim(IIf(String.IsNullOrEmpty(dtpData_Pedido.Value), DateTime.Now, dtpData_Pedido.Value)))
            ' The start of validity moves to the first day of its month: a picker value on day 17
            ' of a month becomes "yyyy-MM-01" for that month, and Convert.ToDateTime parses it
            ' back.
            objMicrogeracaoConvenioSefaz.VIGENCIA_INICIO = Convert.ToDateTime(Trim(IIf(String.IsNullOrEmpty(VB6.Format(dtpVigencia_Inicio.Value, "yyyy-MM") & "-" & "01"), DateTime.Now,
                                                                       (VB6.Format(dtpVigencia_Inicio.Value, "yyyy-MM") & "-" & "01"))))
            ' The end of validity keeps its year and month and takes the day from UltimoDiaMes
            ' called with that month and year.
            objMicrogeracaoConvenioSefaz.VIGENCIA_FIM = Convert.ToDateTime(Trim(IIf(String.IsNullOrEmpty(VB6.Format(dtpVigencia_Fim.Value, "yyyy-MM") & "-" & UltimoDiaMes(dtpVigencia_Fim.Value.Month, dtpVigencia_Fim.Value.Year)), DateTime.Now,
                                                                (VB6.Format(dtpVigencia_Fim.Value, "yyyy-MM") & "-" & UltimoDiaMes(dtpVigencia_Fim.Value.Month, dtpVigencia_Fim.Value.Year)))))
            ' Checked maps to 1 and any other state to 0, which matches how SetaCodigo reads
            ' ATIVO.
            objMicrogeracaoConvenioSefaz.ATIVO = Convert.ToInt32(IIf(chkAtivo.CheckState = System.Windows.Forms.CheckState.Checked, 1, 0))
            objMicrogeracaoConvenioSefaz.UNIDADE_CONSUMIDORA_SEFAZ = Trim(IIf(String.IsNullOrEmpty(txtUnidade_Consumidora_Sefaz.Text), " ", Replace(Trim(txtUnidade_Consumidora_Sefaz.Text), "'", "\'")))
            objMicrogeracaoConvenioSefaz.GRUPO = Trim(IIf(String.IsNullOrEmpty(txtGrupo.Text), " ", Replace(Trim(txtGrupo.Text), "'", "\'")))
            objMicrogeracaoConvenioSefaz.UNID_ID = Convert.ToInt32(Trim(IIf(String.IsNullOrEmpty(txtUnid_Id.Text), "0", CInt(IIf(IsNumeric(txtUnid_Id.Text), txtUnid_Id.Text, 0)))))
            objMicrogeracaoConvenioSefaz.ZONA = Trim(IIf(String.IsNullOrEmpty(txtZona.Text), " ", Replace(Trim(txtZona.Text), "'", "\'")))
            objMicrogeracaoConvenioSefaz.LIVRO = Trim(IIf(String.IsNullOrEmpty(txtLivro.Text), " ", Replace(Trim(txtLivro.Text), "'", "\'")))
            objMicrogeracaoConvenioSefaz.CONTA = Trim(IIf(String.IsNullOrEmpty(txtConta.Text), " ", Replace(Trim(txtConta.Text), "'", "\'")))
            ' The user id comes from vUsuario, and an empty value is stored as 0.
            objMicrogeracaoConvenioSefaz.IDUSUARIOS = Convert.ToInt32(Trim(IIf(String.IsNullOrEmpty(vUsuario.ID), "0", vUsuario.ID)))
            ' Success only means that Insert threw no exception; it returns nothing that is used
            ' here.
            Call repMicrogeracaoConvenioSefaz.Insert(objMicrogeracaoConvenioSefaz)
            lInsert = True
        Catch ex As Exception
            lInsert = False
        End Try
    End Function
    ''' <summary>
    ''' Maps the controls the same way as lInsert, and also sets ID from txtId. On failure it shows
    ''' Err.Description before returning False, so cmdSalvar then shows a second message.
    ''' </summary>
    Private Function lUpdate() As Boolean
        'UPGRADE_NOTE: Object objMicrogeracaoConvenioSefaz may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
        Dim objMicrogeracaoConvenioSefaz As New entidadeMicrogeracaoConvenioSefaz
        'UPGRADE_NOTE: Object repMicrogeracaoConvenioSefaz may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
        Dim repMicrogeracaoConvenioSefaz As New repositorioMicrogeracaoConvenioSefaz
        Try
            ' The grouped id text, such as "1,234", is read back with CInt. Text that CInt cannot
            ' read throws, and the update returns False.
            objMicrogeracaoConvenioSefaz.ID = CInt(Trim(IIf(String.IsNullOrEmpty(txtId.Text), "0", txtId.Text)))
            objMicrogeracaoConvenioSefaz.NUMERO_CONCESSAO = Trim(IIf(String.IsNullOrEmpty(txtNumero_Concessao.Text), " ", Replace(Trim(txtNumero_Concessao.Text), "'", "\'")))
            objMicrogeracaoConvenioSefaz.NUMERO_BENEFICIO = Convert.ToInt32(Trim(IIf(String.IsNullOrEmpty(txtNumero_Beneficio.Text), "0", CInt(IIf(IsNumeric(txtNumero_Beneficio.Text), txtNumero_Beneficio.Text, 0)))))
            objMicrogeracaoConvenioSefaz.DATA_PEDIDO = Convert.ToDateTime(Trim(IIf(String.IsNullOrEmpty(dtpData_Pedido.Value), DateTime.Now, dtpData_Pedido.Value)))
            objMicrogeracaoConvenioSefaz.VIGENCIA_INICIO = Convert.ToDateTime(Trim(IIf(String.IsNullOrEmpty(VB6.Format(dtpVigencia_Inicio.Value, "yyyy-MM") & "-" & "01"), DateTime.Now,
                                                                       (VB6.Format(dtpVigencia_Inicio.Value, "yyyy-MM") & "-" & "01"))))
            objMicrogeracaoConvenioSefaz.VIGENCIA_FIM = Convert.ToDateTime(Trim(IIf(String.IsNullOrEmpty(VB6.Format(dtpVigencia_Fim.Value, "yyyy-MM") & "-" & UltimoDiaMes(dtpVigencia_Fim.Value.Month, dtpVigencia_Fim.Value.Year)), DateTime.Now,
                                                                (VB6.Format(dtpVigencia_Fim.Value, "yyyy-MM") & "-" & UltimoDiaMes(dtpVigencia_Fim.Value.Month, dtpVigencia_Fim.Value.Year)))))
            objMicrogeracaoConvenioSefaz.ATIVO = Convert.ToInt32(IIf(chkAtivo.CheckState = System.Windows.Forms.CheckState.Checked, 1, 0))
            objMicrogeracaoConvenioSefaz.UNIDADE_CONSUMIDORA_SEFAZ = Trim(IIf(String.IsNullOrEmpty(txtUnidade_Consumidora_Sefaz.Text), " ", Replace(Trim(txtUnidade_Consumidora_Sefaz.Text), "'", "\'")))
            objMicrogeracaoConvenioSefaz.GRUPO = Trim(IIf(String.IsNullOrEmpty(txtGrupo.Text), " ", Replace(Trim(txtGrupo.Text), "'", "\'")))
            objMicrogeracaoConvenioSefaz.UNID_ID = Convert.ToInt32(Trim(IIf(String.IsNullOrEmpty(txtUnid_Id.Text), "0", CInt(IIf(IsNumeric(txtUnid_Id.Text), txtUnid_Id.Text, 0)))))
            objMicrogeracaoConvenioSefaz.ZONA = Trim(IIf(String.IsNullOrEmpty(txtZona.Text), " ", Replace(Trim(txtZona.Text), "'", "\'")))
            objMicrogeracaoConvenioSefaz.LIVRO = Trim(IIf(String.IsNullOrEmpty(txtLivro.Text), " ", Replace(Trim(txtLivro.Text), "'", "\'")))
            objMicrogeracaoConvenioSefaz.CONTA = Trim(IIf(String.IsNullOrEmpty(txtConta.Text), " ", Replace(Trim(txtConta.Text), "'", "\'")))
            objMicrogeracaoConvenioSefaz.IDUSUARIOS = Convert.ToInt32(Trim(IIf(String.IsNullOrEmpty(vUsuario.ID), "0", vUsuario.ID)))
            Call repMicrogeracaoConvenioSefaz.Update(objMicrogeracaoConvenioSefaz)
            lUpdate = True
        Catch ex As Exception
            MsgBox(Err.Description)
            lUpdate = False
        End Try
    End Function
    ''' <summary>
    ''' Receives the entity from cmdExcluir, whose only set field is ID, and passes it to Update_1.
    ''' This is the deactivation path, and any exception yields False.
    ''' </summary>
    Private Function lUpdate_1(ByRef objMicrogeracaoConvenioSefaz As entidadeMicrogeracaoConvenioSefaz) As Boolean
        'UPGRADE_NOTE: Object repMicrogeracaoConvenioSefaz may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
        Dim repMicrogeracaoConvenioSefaz As New repositorioMicrogeracaoConvenioSefaz
        Try
            Call repMicrogeracaoConvenioSefaz.Update_1(objMicrogeracaoConvenioSefaz)
            lUpdate_1 = True
        Catch ex As Exception
            lUpdate_1 = False
        End Try
    End Function
    ''' <summary>
    ''' Deletes by the entity's ID. Any exception from the repository yields False, which makes
    ''' cmdExcluir offer deactivation.
    ''' </summary>
    Private Function lDelete(ByRef objMicrogeracaoConvenioSefaz As entidadeMicrogeracaoConvenioSefaz) As Boolean
        'UPGRADE_NOTE: Object repMicrogeracaoConvenioSefaz may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
        Dim repMicrogeracaoConvenioSefaz As New repositorioMicrogeracaoConvenioSefaz
        Try
            Call repMicrogeracaoConvenioSefaz.Delete(objMicrogeracaoConvenioSefaz)
            lDelete = True
        Catch ex As Exception
            lDelete = False
        End Try
    End Function
End Class
