' Runs the save, new, clear and close actions of the meter registration form. Saving checks that a
' meter number is filled and that the nine constants add up to a nonzero value. It then either
' inserts a new record and reads back its ID, or updates an existing one, and both paths end in
' SetaCodigo. The vNew flag, the "0" in txtId (no saved record) and the cmdFechar caption
' ("&Fechar" or "&Cancelar") are shared state set by lNew, lClear and lClose and read by the save
' handler. A form passed to SetaParametros stays disabled until this form closes.
Partial Friend Class frmCadastroMedidores
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Validation failures and failed insert or update calls show a message and exit early, so the
    ''' close button caption is left unchanged in those cases.
    ''' </summary>
    Private Sub cmdSalvar_Click(sender As System.Object, e As System.EventArgs) Handles cmdSalvar.Click
        Dim eMedidor As New ENTIDADE.entidadeMedidores
        Dim rMedidor As New BLL.Repositorio.repositorioMedidores
        Dim lMedidor As Object
        Dim iEfetuado As Boolean

        Try
            If Trim(txtNumero.Text) <> "" Then
                ' Any constant that is not numeric counts as 0 in the sum. For example, kWh "3"
                ' with the other eight blank sums to 3 and passes, while "-1" and "1" in two
                ' fields sum to 0 and are rejected.
                If (CDbl(IIf(IsNumeric(txtConstKWh.Text), txtConstKWh.Text, 0)) + CDbl(IIf(IsNumeric(txtConstKW.Text), txtConstKW.Text, 0)) + _
                CDbl(IIf(IsNumeric(txtConstKVArh.Text), txtConstKVArh.Text, 0)) + CDbl(IIf(IsNumeric(txtConstKWhP.Text), txtConstKWhP.Text, 0)) + _
                CDbl(IIf(IsNumeric(txtConstKWP.Text), txtConstKWP.Text, 0)) + CDbl(IIf(IsNumeric(txtConstKVArhP.Text), txtConstKVArhP.Text, 0)) + _
                CDbl(IIf(IsNumeric(txtConstKWhFP.Text), txtConstKWhFP.Text, 0)) + CDbl(IIf(IsNumeric(txtConstKWFP.Text), txtConstKWFP.Text, 0)) + _
                CDbl(IIf(IsNumeric(txtConstKVArhFP.Text), txtConstKVArhFP.Text, 0))) <> 0 Then
                    ' In new mode, an insert runs only while txtId is still "0". Otherwise neither
                    ' branch runs and control falls through to the caption reset.
                    If vNew Then
                        If txtId.Text = "0" Then
                            iEfetuado = lInsert()
                            If iEfetuado = True Then
                                MessageBox.Show("Medidor criada com sucesso!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                '''''''''''''''''''''' LOCALIZAR NOME DA TABELA onde o ID é MAX '''''''''''''''''''''''''''''''''''''''''''''''''''
                                lMedidor = rMedidor.SelectMax(eMedidor)
                                ' If SelectMax returns several rows, the last one's ID wins, and a
                                ' DBNull ID becomes 0.
                                For Each eMedidorMax As ENTIDADE.entidadeMedidores In lMedidor
                                    txtId.Text = CStr(CInt(IIf(IsDBNull(eMedidorMax.ID), 0, eMedidorMax.ID)))
                                Next eMedidorMax
                                ' SetaCodigo gets the ID just read back, so it runs after the ID
                                ' lookup.
                                SetaCodigo("medidores", CInt(txtId.Text), 0, 0, 0)
                            Else
                                MessageBox.Show("Medidor não pode ser criada!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Exit Sub
                            End If
                        End If
                    Else
                        ' An update needs a saved ID, so a form still holding "0" does nothing
                        ' here.
                        If txtId.Text <> "0" Then
                            iEfetuado = lUpdate()
                            If iEfetuado = True Then
                                MessageBox.Show("Medidor atualizada com sucesso!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                ' AtualizaUnidadeConsumidora runs only after a successful update,
                                ' never after an insert.
                                AtualizaUnidadeConsumidora()

                                SetaCodigo("medidores", CInt(txtId.Text), 0, 0, 0)
                            Else
                                MessageBox.Show("Medidores não pode ser atualizada!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Exit Sub
                            End If
                        End If
                    End If
                Else
                    MessageBox.Show("Faltou informa a constante do medidor!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            Else
                MessageBox.Show("Faltou informa o número do medidor!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                txtNumero.Focus()
                Exit Sub
            End If
            ' Resetting the caption makes the next lClose close the form instead of cancelling the
            ' edit.
            cmdFechar.Text = "&Fechar"
        Catch ex As Exception
            ' The exception itself is discarded, and the user sees only a generic message.
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdNovo_Click(sender As System.Object, e As System.EventArgs) Handles cmdNovo.Click
        Try
            lNew()

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub frmCadMedidores_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try
            ' vfrmOld is Nothing when SetaParametros was never called, so there is nothing to
            ' re-enable.
            If vfrmOld IsNot Nothing Then
                vfrmOld.Enabled = True
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub frmCadMedidores_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        Dim KeyAscii As Short = CShort(Asc(e.KeyChar))
        Try
            ' Escape (27) acts like the close button, so it either cancels an edit or closes the
            ' form, depending on the caption. Enter (13) is handed to TabEnter.
            If KeyAscii = 27 Then
                cmdFechar_Click(cmdFechar, New System.EventArgs())
            ElseIf KeyAscii = 13 Then
                TabEnter(KeyAscii, e)
            End If
            ' KeyAscii is written back to the event. If a routine has set it to 0, the keystroke
            ' is marked handled and swallowed.
            e.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then
                e.Handled = True
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub PreencheCombobox()
        Dim iCont As Short
        Try
            cmbDigitos.Items.Clear()
            ' Adds the items "01" to "15". lClear selects index 0, which only works once this list
            ' has at least one item.
            For iCont = 1 To 15
                cmbDigitos.Items.Add(Format(Convert.ToInt64(Convert.ToString(iCont)), "00"))
            Next iCont
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The order matters here. lClear re-enables txtIdSituacao, so the situation has to be set and
    ''' locked after clearing.
    ''' </summary>
    Private Sub lNew()
        Try
            vNew = True
            lClear()
            txtIdSituacao.Text = 7
            ' Calling the Leave handler directly fills in the situation description for the preset
            ' value 7, as if the user had left the field.
            txtIdSituacao_Leave(txtIdSituacao, New EventArgs)
            txtIdSituacao.Enabled = False
            LigDesBotoes(False, True, False, False, False, False, True)
            ' The "&Cancelar" caption tells lClose to discard the new record instead of closing
            ' the form.
            cmdFechar.Text = "&Cancelar"
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Every ID box is reset to "0" and every text is blanked. The "0" in txtId is what
    ''' cmdSalvar_Click reads as "not yet saved".
    ''' </summary>
    Private Sub lClear()
        Try
            txtId.Text = "0"
            txtNumero.Text = String.Empty
            dtpFabricacao.Value = DateTime.Now
            ' If cmbDigitos is empty, this line throws, and the Catch below silently skips all the
            ' later resets.
            cmbDigitos.SelectedIndex = 0
            txtModelo.Text = String.Empty
            txtIdTipoMedidor.Text = "0"
            txtDsTipoMedidor.Text = String.Empty
            txtIdFabricantes.Text = "0"
            txtDsFabricantes.Text = String.Empty
            txtIdBobinaCorrente.Text = "0"
            txtDsBobinaCorrente.Text = String.Empty
            txtIdBobinaTensao.Text = "0"
            txtDsBobinaTensao.Text = String.Empty
            txtIdTipoFases.Text = "0"
            txtDsTipoFases.Text = String.Empty
            txtIdTipoGrandezaMedida.Text = "0"
            txtDsTipoGrandezaMedida.Text = String.Empty
            txtIdTransformador.Text = "0"
            txtDsTransformador.Text = String.Empty
            txtIdTipoPadraoMedicao.Text = "0"
            txtDsTipoPadraoMedicao.Text = String.Empty
            txtIdDisjuntor.Text = "0"
            txtDsDisjuntor.Text = String.Empty
            txtIdSituacao.Text = "0"
            txtDsSituacao.Text = String.Empty
            chkFaseA.CheckState = CheckState.Unchecked
            chkFaseB.CheckState = CheckState.Unchecked
            chkFaseC.CheckState = CheckState.Unchecked
            chkFaseN.CheckState = CheckState.Unchecked
            txtConstKWh.Text = String.Empty
            txtConstKW.Text = String.Empty
            txtConstKVArh.Text = String.Empty
            txtConstKWhP.Text = String.Empty
            txtConstKWP.Text = String.Empty
            txtConstKVArhP.Text = String.Empty
            txtConstKWhFP.Text = String.Empty
            txtConstKWFP.Text = String.Empty
            txtConstKVArhFP.Text = String.Empty
            lblSituacao.Text = String.Empty
            ' Undoes the lock that lNew puts on the situation field.
            txtIdSituacao.Enabled = True

            txtUcZona.Text = String.Empty
            txtUcLivro.Text = String.Empty
            txtUcConta.Text = String.Empty
            txtUcRota.Text = String.Empty
            txtUcTrafo.Text = String.Empty
            txtUcFaseLigacao.Text = String.Empty
            txtUcGrupo.Text = String.Empty
            txtUcNome.Text = String.Empty
            txtLogEnd.Text = String.Empty
            txtLogBai.Text = String.Empty
            txtLogCep.Text = String.Empty
            txtLogCid.Text = String.Empty
            txtLogCom.Text = String.Empty
            txtLogDis.Text = String.Empty
            txtLogLot.Text = String.Empty
            txtLogNum.Text = String.Empty
            txtLogQua.Text = String.Empty
            txtLogUf.Text = String.Empty
            txtClasse.Text = String.Empty
            txtDescrClasse.Text = String.Empty
            txtUcConstKVArh.Text = String.Empty
            txtUcConstKVArhFP.Text = String.Empty
            txtUcConstKVArhP.Text = String.Empty
            txtUcConstKW.Text = String.Empty
            txtUcConstKWFP.Text = String.Empty
            txtUcConstKWP.Text = String.Empty
            txtUcConstKWh.Text = String.Empty
            txtUcConstKWhFP.Text = String.Empty
            txtUcConstKWhP.Text = String.Empty
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The caption decides the action: "&amp;Fechar" closes the form, while any other caption
    ''' restores the buttons and clears the fields, which returns the form to browse mode.
    ''' </summary>
    Private Sub lClose()
        Try
            If cmdFechar.Text = "&Fechar" Then
                Me.Close()
            Else
                cmdFechar.Text = "&Fechar"
                LigDesBotoes(True, False, False, True, False, False, True)
                lClear()
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Disables the calling form for as long as this form is open. frmCadMedidores_FormClosed
    ''' re-enables it.
    ''' </summary>
    Public Sub SetaParametros(ByRef frmOld As Form)
        Try
            vfrmOld = frmOld
            vfrmOld.Enabled = False
        Catch ex As Exception
        End Try
    End Sub

End Class
