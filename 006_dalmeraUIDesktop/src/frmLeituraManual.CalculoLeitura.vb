' Handles the manual-reading form's popup panels and search. Each OK handler copies one popup's
' textboxes into fixed columns of grid row ilngLinha, hides the popup through its close handler,
' then puts focus back on that row at column 9. The toolbar buttons for reverse, white tariff,
' irrigation and occurrences do not open panels themselves: they send a synthetic F11, F9, F10 or
' F12 key press into the grid's KeyDown handler, so button and key share one path. Every handler
' catches any exception and shows the same generic error box instead of letting it propagate.
Imports System.Data.OleDb
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility

Partial Friend Class frmLeituraManual
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Only read in this file, by cmdBusca_Click, where it is compared with the date picker's value
    ''' formatted as two-digit month, slash, four-digit year, so it must hold that exact shape for
    ''' the comparison to pass.
    ''' </summary>
    Dim istrMesAno As String 'mês e ano da leitura(cabecalho)
    ''' <summary>
    ''' Holds the answer from the month mismatch question in cmdBusca_Click; it is compared with
    ''' vbYes, so No and Cancel are both treated as a refusal.
    ''' </summary>
    Dim vResp As Short

#Region "Rotinas de Calculo da Leitura Manual"

    ''' <summary>
    ''' Selecting the whole text on entry lets a new reading overwrite the old one as soon as the
    ''' user starts typing.
    ''' </summary>
    Private Sub txtIrriganteLAnt_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtIrriganteLAnt.Enter
        Try

            With txtIrriganteLAnt
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With
        Catch ex As Exception
            ' The exception is swallowed here and its message is not shown, so the user only sees
            ' the generic text and the form stays open.
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtIrriganteLAnt_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtIrriganteLAnt.KeyPress
        ' The key is handled as a character code so the VB-style checks below can compare it with
        ' 13 (Enter), 8 (Backspace), 48 to 57 (digits), 46 (period) and 44 (comma).
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Try

            ' Enter is passed to TabEnter together with the event args and is not filtered
            ' further.
            If KeyAscii = 13 Then
                Call TabEnter(KeyAscii, eventArgs)
            ElseIf KeyAscii <> 8 And (KeyAscii < 48 Or KeyAscii > 57) Then
                ' A period is turned into a comma so both decimal keys produce the same separator,
                ' e.g. typing 12.5 yields 12,5 in the box.
                If KeyAscii = 46 Then
                    KeyAscii = 44
                End If

                ' Any key other than the comma is cancelled, and a comma is also cancelled when
                ' the text already contains one, so the box holds at most one decimal separator.
                If KeyAscii <> 44 Then
                    KeyAscii = 0
                Else
                    If InStr(1, txtIrriganteLAnt.Text, ",") > 0 Then
                        KeyAscii = 0
                    End If
                End If
            End If
            ' A cancelled key becomes character 0 and is also marked Handled, which keeps it from
            ' reaching the textbox.
            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Each time focus leaves the previous irrigation reading, CalcIrriganteConsumo runs again, so
    ''' derived irrigation values follow the latest edit.
    ''' </summary>
    Private Sub txtIrriganteLAnt_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtIrriganteLAnt.Leave
        Try

            CalcIrriganteConsumo()
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Same select-all on entry as the previous-reading box.
    ''' </summary>
    Private Sub txtIrriganteLAtual_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtIrriganteLAtual.Enter
        Try

            With txtIrriganteLAtual
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Same filter as the previous-reading box, but the one-comma check looks at this box's own
    ''' text.
    ''' </summary>
    Private Sub txtIrriganteLAtual_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtIrriganteLAtual.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Try

            If KeyAscii = 13 Then
                Call TabEnter(KeyAscii, eventArgs)
            ElseIf KeyAscii <> 8 And (KeyAscii < 48 Or KeyAscii > 57) Then
                If KeyAscii = 46 Then
                    KeyAscii = 44
                End If

                If KeyAscii <> 44 Then
                    KeyAscii = 0
                Else
                    If InStr(1, txtIrriganteLAtual.Text, ",") > 0 Then
                        KeyAscii = 0
                    End If
                End If
            End If
            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Writes the twelve white-tariff fields into grid columns 81 to 92 in pairs of previous and
    ''' current reading per period, then kWh and residue per period, before touching the summary
    ''' columns.
    ''' </summary>
    Private Sub cmdOkBranca_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOkBranca.Click
        Try

            With mfgLeitura

                .set_TextMatrix(ilngLinha, 81, txtLeitAnterPonta.Text)
                .set_TextMatrix(ilngLinha, 82, txtLeitAtualPonta.Text)
                .set_TextMatrix(ilngLinha, 83, txtLeitAnterIntermediario.Text)
                .set_TextMatrix(ilngLinha, 84, txtLeitAtualIntermediario.Text)
                .set_TextMatrix(ilngLinha, 85, txtLeitAnterForaPonta.Text)
                .set_TextMatrix(ilngLinha, 86, txtLeitAtualForaPonta.Text)
                .set_TextMatrix(ilngLinha, 87, txtkWhPonta.Text)
                .set_TextMatrix(ilngLinha, 88, txtResPonta.Text)
                .set_TextMatrix(ilngLinha, 89, txtkWhIntermediario.Text)
                .set_TextMatrix(ilngLinha, 90, txtResIntermediario.Text)
                .set_TextMatrix(ilngLinha, 91, txtkWhForaPonta.Text)
                .set_TextMatrix(ilngLinha, 92, txtResForaPonta.Text)


                ' Column 8 is forced to zero whenever the white-tariff panel is confirmed.
                .set_TextMatrix(ilngLinha, 8, CStr(0)) 'GD Saldo

                ' Column 9 becomes the sum of the three period kWh boxes, and any non-numeric box
                ' counts as 0; e.g. 10, empty and 5 give 15.
                .set_TextMatrix(ilngLinha, 9,
                                CStr(CDbl(IIf(IsNumeric(txtkWhPonta.Text), txtkWhPonta.Text, 0)) +
                                    CDbl(IIf(IsNumeric(txtkWhIntermediario.Text), txtkWhIntermediario.Text, 0)) +
                                    CDbl(IIf(IsNumeric(txtkWhForaPonta.Text), txtkWhForaPonta.Text, 0))))

                ' Closing runs before focus moves so the hidden, disabled frame no longer sits
                ' over the grid when the cursor lands on column 9 of the same row.
                cmdFecharBranca_Click(cmdFecharBranca, New System.EventArgs())
                .Focus()
                .Row = ilngLinha
                .Col = 9
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Writes the injected-energy fields into columns 100 to 111 in groups of four per period:
    ''' previous reading, current reading, residue, kWh. Unlike the white-tariff OK, it leaves
    ''' columns 8 and 9 unchanged.
    ''' </summary>
    Private Sub cmdOkBrancaGD_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOkBrancaGD.Click
        Try

            With mfgLeitura


                .set_TextMatrix(ilngLinha, 100, txtLeitAnterInjPonta.Text)
                .set_TextMatrix(ilngLinha, 101, txtLeitAtualInjPonta.Text)
                .set_TextMatrix(ilngLinha, 102, txtResInjPonta.Text)
                .set_TextMatrix(ilngLinha, 103, txtkWhInjPonta.Text)
                .set_TextMatrix(ilngLinha, 104, txtLeitAnterInjIntermediario.Text)
                .set_TextMatrix(ilngLinha, 105, txtLeitAtualInjIntermediario.Text)
                .set_TextMatrix(ilngLinha, 106, txtResInjIntermediario.Text)
                .set_TextMatrix(ilngLinha, 107, txtkWhInjIntermediario.Text)
                .set_TextMatrix(ilngLinha, 108, txtLeitAnterInjForaPonta.Text)
                .set_TextMatrix(ilngLinha, 109, txtLeitAtualInjForaPonta.Text)
                .set_TextMatrix(ilngLinha, 110, txtResInjForaPonta.Text)
                .set_TextMatrix(ilngLinha, 111, txtkWhInjForaPonta.Text)

                ' Hides the panel through its own close handler, then returns focus to column 9 of
                ' the edited row like the other OK handlers.
                cmdFecharBrancaGD_Click(cmdFecharBrancaGD, New System.EventArgs())
                .Focus()
                .Row = ilngLinha
                .Col = 9
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Writes the irrigation previous reading, current reading, kWh and residue into columns 76 to
    ''' 79 of the current row.
    ''' </summary>
    Private Sub cmdOkIrrigante_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOkIrrigante.Click
        Try

            With mfgLeitura
                .set_TextMatrix(ilngLinha, 76, txtIrriganteLAnt.Text)
                .set_TextMatrix(ilngLinha, 77, txtIrriganteLAtual.Text)
                .set_TextMatrix(ilngLinha, 78, txtIrrigantekWh.Text)
                .set_TextMatrix(ilngLinha, 79, txtIrriganteResiduo.Text)

                cmdFecharIrrigante_Click(cmdFecharIrrigante, New System.EventArgs())
                .Focus()
                .Row = ilngLinha
                .Col = 9
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Raises the grid's KeyDown handler with F11 and no modifier, so the button does whatever that
    ''' key does in the grid.
    ''' </summary>
    Private Sub cmdReverso_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdReverso.Click
        Try
            mfgLeitura_KeyDownEvent(mfgLeitura, New AxMSFlexGridLib.DMSFlexGridEvents_KeyDownEvent(CType(Keys.F11, Short), CType(0, Short)))
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' The frame is disabled as well as hidden so its controls cannot take input while it is not
    ''' shown.
    ''' </summary>
    Private Sub cmdReversoFechar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdReversoFechar.Click
        Try
            With fmeReverso
                .Visible = False
                .Enabled = False
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Writes the reverse previous reading, current reading, kWh and residue into columns 71 to 74,
    ''' then closes the panel and refocuses the row.
    ''' </summary>
    Private Sub cmdReversoOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdReversoOk.Click
        Try

            With mfgLeitura
                .set_TextMatrix(ilngLinha, 71, txtReversoLAnt.Text)
                .set_TextMatrix(ilngLinha, 72, txtReversoLAtual.Text)
                .set_TextMatrix(ilngLinha, 73, txtReversokWh.Text)
                .set_TextMatrix(ilngLinha, 74, txtReversoResiduo.Text)

                cmdReversoFechar_Click(cmdReversoFechar, New System.EventArgs())
                .Focus()
                .Row = ilngLinha
                .Col = 9
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Sends F9 with no modifier through the grid's KeyDown handler.
    ''' </summary>
    Private Sub cmdTarifaBranca_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdTarifaBranca.Click
        Try
            mfgLeitura_KeyDownEvent(mfgLeitura, New AxMSFlexGridLib.DMSFlexGridEvents_KeyDownEvent(CType(Keys.F9, Short), CType(0, Short)))
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Also called directly by cmdOkBranca_Click after it has copied the values, so hiding must
    ''' stay its only effect.
    ''' </summary>
    Private Sub cmdFecharBranca_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFecharBranca.Click
        Try
            With fmeTarifaBranca
                .Visible = False
                .Enabled = False
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Also called by cmdOkBrancaGD_Click once the injection values are stored in the grid.
    ''' </summary>
    Private Sub cmdFecharBrancaGD_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFecharBrancaGD.Click
        Try
            With fmeTarifaBrancaGD
                .Visible = False
                .Enabled = False
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Also called by cmdOkIrrigante_Click after the four irrigation values are written.
    ''' </summary>
    Private Sub cmdFecharIrrigante_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFecharIrrigante.Click
        Try
            With fmeIrrigante
                .Visible = False
                .Enabled = False
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Sends F10 with no modifier through the grid's KeyDown handler.
    ''' </summary>
    Private Sub cmdIrrigante_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdIrrigante.Click
        Try
            mfgLeitura_KeyDownEvent(mfgLeitura, New AxMSFlexGridLib.DMSFlexGridEvents_KeyDownEvent(CType(Keys.F10, Short), CType(0, Short)))
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Sends F12 with no modifier through the grid's KeyDown handler.
    ''' </summary>
    Private Sub cmdOcorrencia_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOcorrencia.Click
        Try
            mfgLeitura_KeyDownEvent(mfgLeitura, New AxMSFlexGridLib.DMSFlexGridEvents_KeyDownEvent(CType(Keys.F12, Short), CType(0, Short)))

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Only hides and disables the occurrences frame; nothing chosen in the combo is written by
    ''' this handler.
    ''' </summary>
    Private Sub cmdFecharOcorrencias_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFecharOcorrencias.Click
        Try
            With fmeOcorrencias
                .Visible = False
                .Enabled = False
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Confirms by feeding an Enter character into the combo's KeyPress handler, so clicking OK and
    ''' pressing Enter in the combo follow the same code.
    ''' </summary>
    Private Sub cmdOkOcorrencias_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOkOcorrencias.Click
        Try
            cmbOcorrencia_KeyPress(cmbOcorrencia, New System.Windows.Forms.KeyPressEventArgs(Chr(13)))
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Reloads the grid for the picked month, asking first when that month differs from istrMesAno.
    ''' </summary>
    Private Sub cmdBusca_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdBusca.Click
        Try
            Dim vRetorno As Boolean = True
            ' The two values are compared as text, so istrMesAno must use the same mm/yyyy layout
            ' for a matching month to skip the question.
            If istrMesAno <> VB6.Format(dtpLeitura.Value, "mm/yyyy") Then
                vResp = MessageBox.Show("Mês e ano requisitado é diferente de " & istrMesAno & ". Deseja continuar digitando?", "Informação", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                ' Only Yes continues; No and Cancel both leave the grid as it is.
                If vResp = vbYes Then
                    vRetorno = True
                Else
                    vRetorno = False
                End If
            End If

            If vRetorno Then
                ' Fields are disabled while PreencherGrid fills the grid and enabled again after
                ' it returns.
                HabilitaCampo(False)
                PreencherGrid()
                HabilitaCampo(True)

                With mfgLeitura
                    ' Row 0 is taken as the header, so focus moves to the first data row only when
                    ' the grid has at least one row beyond it.
                    If .Rows > 1 Then
                        .Focus()
                        .Row = 1
                        .Col = 9
                        ' BarraProgresso is called with 0, 1 and an empty text, and only when the
                        ' grid received data rows.
                        Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, 1, "")
                    End If
                End With
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' All closing work is left to lClose.
    ''' </summary>
    Private Sub cmdFechar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFechar.Click
        Try
            lClose()
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region

End Class
