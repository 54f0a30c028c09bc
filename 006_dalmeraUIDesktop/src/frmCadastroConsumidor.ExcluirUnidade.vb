' Handles two events on the consumer registration form: deleting the selected consumer unit, and
' filtering keystrokes for the whole form. The delete button asks for confirmation, checks that a
' unit is selected, and asks VerificaDependenciasZLC whether other data depends on it. Only then
' does it call lDelete and, on success, clear the unit fields with lClear("U"). The form-level
' KeyPress handler picks a ControleTecla mode from the name of the focused control.
Imports System.Windows.Forms.Form
Imports System.Windows.Forms.TextBox
Imports System.Exception
Imports System.Runtime.InteropServices.Marshal
Imports System.Guid
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Imports ENT = dalmera.ENTIDADE
Imports DTO = dalmera.DTO
Imports APL = dalmera.APLICACAO
Imports BLL = dalmera.BLL
Imports DAO = dalmera.DAO
Imports UTIL = dalmera.UTIL

Partial Friend Class frmCadastroConsumidor
    Inherits System.Windows.Forms.Form

    Private Sub cmdExcluirU_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmdExcluirU.Click
        Dim objUnidade = New ENT.entidadeUCFaturamento
        Try
            ' The answer goes into the shared field vResp. No and Cancel both end without
            ' deleting; only Yes continues.
            vResp = MessageBox.Show("Esta operação não possui retorno!" & vbCrLf & vbCrLf & "Tem certeza de que deseja excluir este registro?", "Confirmação de Exclusão", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
            If vResp = MsgBoxResult.Yes Then
                ' An empty or "0" unit ID means no unit is loaded, so the handler stops before any
                ' conversion or dependency check.
                If Trim(txtUnidIDU.Text) = "" Or Trim(txtUnidIDU.Text) = "0" Then
                    MessageBox.Show("Não foi selecionada ou não existe Unidade Consumidora cadastrada para o Consumidor selecionado, Favor verifique !", "Confirmação de Exclusão", MessageBoxButtons.OK, MessageBoxIcon.Question)
                    Exit Sub
                End If
                ' The dependency check takes the consumer registration, unit ID, zone, book,
                ' account and the group letter. The letter is "A" when opbGrupoA is checked and
                ' "B" otherwise. Deletion is attempted only when it returns False.
                If VerificaDependenciasZLC(CInt(txtConsRegC.Text), CInt(txtUnidIDU.Text), txtZonaU.Text, txtLivroU.Text, txtContaU.Text, CStr(IIf(opbGrupoA.Checked, "A", "B"))) = False Then
                    ' Only the ID is set on the new entity; lDelete receives nothing else about
                    ' the unit.
                    objUnidade.ID = CLng(txtUnidIDU.Text)
                    If lDelete(objUnidade) = False Then
                        MessageBox.Show("Unidade não pode ser excluída!", "Confirmação de Exclusão", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Else
                        MessageBox.Show("Unidade excluída com sucesso!", "Confirmação de Exclusão", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        ' Clearing the unit fields also empties txtUnidIDU, so a second click
                        ' stops at the empty-ID check.
                        lClear("U")
                    End If
                Else
                    MessageBox.Show("Você não pode excluir este registro! Possue outros dados dependentes deste.", "Confirmação de Exclusão", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            ElseIf vResp = MsgBoxResult.Cancel Then
                Exit Sub
            End If
        Catch ex As Exception
            ' Any failure lands here, including a CInt or CLng conversion of non-numeric text or
            ' an error raised by the check or the delete. The message names this routine.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdExcluirU_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    Private Sub FrmCadConsumidor_KeyPress(ByVal eventSender As Object, ByVal eventArgs As KeyPressEventArgs) Handles Me.KeyPress
        Dim KeyAscii As Short = CShort(Asc(eventArgs.KeyChar))

        Try

            ' Matching is by the focused control's Name string, so a renamed text box silently
            ' falls into the "A" branch.
            Select Case VB6.GetActiveControl().Name
                Case "txtConsRegC", "txtMatriculaC", "txtDtCadastroC", "txtCepC", "txtDDDTelC", "txtTelefoneC", "txtDDDFaxC", _
                        "txtFaxC", "txtCpfC", "txtDtNasctoC", "txtDDDCelC", "txtCelC", "txtNisDataC", "txtNisFaturadoC", "txtCgcC", "txtInscC", _
                        "txtDDDTelContatoC", "txtTelContatoC", "txtZonaU", "txtLivroU", _
                        "txtContaU", "txtRotaU", "txtUnidIDU", "txtDataLigacaoU", "txtDataEntradaU", "txtDisjuntorU", _
                        "txtAreaU", "txtDecapDataU", "txtCepU", "txtDDDFoneU", "txtFoneU", "txtNumU", "txtMedkWhU", _
                        "txtMedkWU", "txtMedkVArhU", "txtDtaInstMedidorU", "txtDtaFabMedidorU", "txtCepEntregaU", "txtCpfU", _
                        "txtCnpjU", "txtInscEstadU", "txtIdCnae", "txtIdCcee", "txtDemandaContrU", "txtDemandaContrPU", "txtDemandaContrFPU",
                        "txtDemandaAnteriorContrU", "txtDemandaAnteriorContrPU", "txtDemandaAnteriorContrFPU", "txtDtDemandaContrU",
                        "txtFpFixoU", "txtCargaU", "txtConstanteU", "txtPerdasU", "txtConstKvarhU", "txtGACConstkWhU", "txtGACConstkWU", "txtGACConstkVArhU", "txtGAHConstkWhPU", "txtGAHConstkWhFPU", "txtGAHConstkWPU", "txtGAHConstkWFPU", "txtGAHConstkVArhPU", "txtGAHConstkVArhFPU",
                        "txtComprimento", "txtTCRelacaoPrimaria", "txtTCRelacaoSecundaria", "txtTPRelacaoPrimaria", "txtTPRelacaoSecundaria"
                    ' Every control listed above gets mode "N"; all other controls get "A".
                    Call ControleTecla(KeyAscii, "N")
                Case Else
                    Call ControleTecla(KeyAscii, "A")
            End Select
            ' The possibly changed key code is written back. A zero code marks the event as
            ' handled, so the key is discarded.
            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then eventArgs.Handled = True

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: FrmCadConsumidor_KeyPress", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub
End Class
