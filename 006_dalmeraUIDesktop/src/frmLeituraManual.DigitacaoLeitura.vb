' Handles keyboard and focus events for the manual reading grid mfgLeitura and its side panels for
' reverse, irrigation and white-tariff readings. Entering a grid row copies that row's hidden
' columns into the panel text boxes, and enables each panel's button only when its flag column
' holds "1". Keystrokes in grid columns 9, 10 and 15 build the cell text by hand. On Tab or Enter
' they save the row and recompute column 11. The panel text boxes share one input filter that
' accepts digits and a single comma, select all their text on entry, and recalculate their panel's
' consumption on leave. The grid handlers skip their work while iblnCarga is True, and the cell
' colour EnterCell saves in istrCor is the one LeaveCell restores.
Imports AxMSFlexGridLib


Partial Friend Class frmLeituraManual
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs when the grid cursor lands on a cell. It highlights editable cells, refreshes the
    ''' labels, loads the panels from the current row, and records the row in ilngLinha for the
    ''' other handlers.
    ''' </summary>
    Private Sub mfgLeitura_EnterCell(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mfgLeitura.EnterCell
        Try
            ' Row 0 is the fixed header row, so there is nothing to load from it.
            If mfgLeitura.Row = 0 Then Exit Sub

            ' While iblnCarga is True, cell moves do not touch the highlight, the panels or
            ' ilngLinha.
            If iblnCarga = False Then
                With mfgLeitura
                    ' Rows counts the header, so a value of 1 means the grid has no data rows; the
                    ' Else branch then only disables the panel buttons.
                    If .Rows > 1 Then
                        If .Col = 9 Or .Col = 10 Or .Col = 15 Then
                            ' The cell's previous colour is kept as the string of its OLE value
                            ' (white becomes "16777215") so LeaveCell can paint it back. Only
                            ' columns 9, 10 and 15 are highlighted, and only they are restored.
                            istrCor = ColorTranslator.ToOle(.CellBackColor).ToString
                            .CellFontBold = True
                            .CellBackColor = ColorTranslator.FromOle(vbCyan)
                        End If

                        AtualizaLabels()

                        ' A "1" in column 70 or column 96 turns on the reverse panel, which is
                        ' filled from columns 71 to 74. Otherwise the panel is emptied, so values
                        ' from the previous row never linger.
                        If .TextMatrix(.Row, 70) = "1" Or .TextMatrix(.Row, 96) = "1" Then
                            cmdReverso.Enabled = True
                            txtReversoLAnt.Text = .TextMatrix(.Row, 71)
                            txtReversoLAtual.Text = .TextMatrix(.Row, 72)
                            txtReversokWh.Text = .TextMatrix(.Row, 73)
                            txtReversoResiduo.Text = .TextMatrix(.Row, 74)
                        Else
                            cmdReverso.Enabled = False
                            txtReversoLAnt.Text = ""
                            txtReversoLAtual.Text = ""
                            txtReversokWh.Text = ""
                            txtReversoResiduo.Text = ""
                        End If

                        ' Column 75 is the irrigation flag, and its four values come from columns
                        ' 76 to 79.
                        If .TextMatrix(.Row, 75) = "1" Then
                            cmdIrrigante.Enabled = True
                            txtIrriganteLAnt.Text = .TextMatrix(.Row, 76)
                            txtIrriganteLAtual.Text = .TextMatrix(.Row, 77)
                            txtIrrigantekWh.Text = .TextMatrix(.Row, 78)
                            txtIrriganteResiduo.Text = .TextMatrix(.Row, 79)
                        Else
                            cmdIrrigante.Enabled = False
                            txtIrriganteLAnt.Text = ""
                            txtIrriganteLAtual.Text = ""
                            txtIrrigantekWh.Text = ""
                            txtIrriganteResiduo.Text = ""
                        End If

                        ' Column 80 is the white-tariff flag. Columns 81 to 92 supply the previous
                        ' and current readings, the kWh values and the residues for the three
                        ' periods, in that order.
                        If .TextMatrix(.Row, 80) = "1" Then
                            cmdTarifaBranca.Enabled = True
                            txtLeitAnterPonta.Text = .TextMatrix(.Row, 81)
                            txtLeitAtualPonta.Text = .TextMatrix(.Row, 82)
                            txtLeitAnterIntermediario.Text = .TextMatrix(.Row, 83)
                            txtLeitAtualIntermediario.Text = .TextMatrix(.Row, 84)
                            txtLeitAnterForaPonta.Text = .TextMatrix(.Row, 85)
                            txtLeitAtualForaPonta.Text = .TextMatrix(.Row, 86)
                            txtkWhPonta.Text = .TextMatrix(.Row, 87)
                            txtResPonta.Text = .TextMatrix(.Row, 88)
                            txtkWhIntermediario.Text = .TextMatrix(.Row, 89)
                            txtResIntermediario.Text = .TextMatrix(.Row, 90)
                            txtkWhForaPonta.Text = .TextMatrix(.Row, 91)
                            txtResForaPonta.Text = .TextMatrix(.Row, 92)
                        Else
                            cmdTarifaBranca.Enabled = False
                            txtLeitAnterPonta.Text = ""
                            txtLeitAtualPonta.Text = ""
                            txtLeitAnterIntermediario.Text = ""
                            txtLeitAtualIntermediario.Text = ""
                            txtLeitAnterForaPonta.Text = ""
                            txtLeitAtualForaPonta.Text = ""
                            txtkWhPonta.Text = ""
                            txtResPonta.Text = ""
                            txtkWhIntermediario.Text = ""
                            txtResIntermediario.Text = ""
                            txtkWhForaPonta.Text = ""
                            txtResForaPonta.Text = ""
                        End If

                        ' Column 99 is compared as a number, so "3" enables the photo button and
                        ' "0" disables it. unid_id takes column 97 in both branches, so it always
                        ' follows the current row.
                        If .TextMatrix(.Row, 99) > 0 Then
                            cmdFotoEvidencia.Enabled = True
                            unid_id = .TextMatrix(.Row, 97)
                        Else
                            cmdFotoEvidencia.Enabled = False
                            unid_id = .TextMatrix(.Row, 97)
                        End If

                        ' FindStringExact returns -1 when column 18 matches no combo entry, which
                        ' leaves the occurrence combo with no selection.
                        cmbOcorrencia.SelectedIndex = cmbOcorrencia.FindStringExact(.TextMatrix(.Row, 18))
                        ' ilngLinha is where the other handlers of the form find the row currently
                        ' being worked on.
                        ilngLinha = .Row
                    Else
                        cmdReverso.Enabled = False
                        cmdIrrigante.Enabled = False
                        cmdTarifaBranca.Enabled = False
                        cmdFotoEvidencia.Enabled = False
                    End If
                End With
            End If

        Catch ex As Exception
            ' Any failure shows the same generic stop message and the handler returns; the
            ' exception details are not kept.
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Sub

    ''' <summary>
    ''' Undoes the EnterCell highlight on the cell being left. It uses the same column test, so only
    ''' cells that were highlighted get a colour restored.
    ''' </summary>
    Private Sub mfgLeitura_LeaveCell(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mfgLeitura.LeaveCell

        Try
            If iblnCarga = False Then
                With mfgLeitura
                    If .Rows > 1 Then
                        If .Col = 9 Or .Col = 10 Or .Col = 15 Then
                            .CellFontBold = False
                            ' FromOle expects an integer, so the saved string is converted back
                            ' implicitly. If EnterCell was skipped because iblnCarga was True,
                            ' istrCor still holds the colour from an earlier highlighted cell.
                            .CellBackColor = ColorTranslator.FromOle(istrCor)
                            ' The occurrence label is cleared and repainted at once, so it does
                            ' not show a message about the cell just left.
                            lblLeitOcorrencias.Text = ""
                            lblLeitOcorrencias.Refresh()
                        End If
                    End If
                End With
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try


    End Sub

    ''' <summary>
    ''' Acts as the cell editor for the grid. It toggles check cells, types into reading cells,
    ''' saves and recalculates on Tab or Enter, and then refreshes the panel buttons for the current
    ''' row.
    ''' </summary>
    Private Sub mfgLeitura_KeyPressEvent(ByVal eventSender As System.Object, ByVal eventArgs As AxMSFlexGridLib.DMSFlexGridEvents_KeyPressEvent) Handles mfgLeitura.KeyPressEvent
        Try
            If mfgLeitura.Row = 0 Then Exit Sub

            If iblnCarga = False Then
                With mfgLeitura
                    If .Rows > 1 Then
                        ' Columns 0 and 98 behave as check boxes: Enter (13) or Space (32) toggles
                        ' the current cell through AtualizaCheckBoxGrid.
                        If .Col = 0 Or .Col = 98 Then
                            If eventArgs.keyAscii = 13 Or eventArgs.keyAscii = 32 Then
                                AtualizaCheckBoxGrid(.Row, .Col)
                            End If
                        End If

                        ' The grid gives no in-cell editing, so the text of reading columns 9, 10
                        ' and 15 is assembled here one key at a time.
                        If .Col = 9 Or .Col = 10 Or .Col = 15 Then
                            Select Case (eventArgs.keyAscii)
                                Case 9, 13
                                    ' ilngRow is set before GravaParcial runs, so the partial save
                                    ' works on the row where Tab or Enter was pressed.
                                    ilngRow = .Row
                                    GravaParcial()
                                    ' Consumption is only recomputed when column 9 has text.
                                    ' Pressing Enter on an empty reading saves the row but leaves
                                    ' column 11 unchanged.
                                    If .TextMatrix(.Row, 9) <> "" Then
                                        ' Val turns empty or non-numeric cells into 0 before they
                                        ' are passed on. The last argument is the value at row 1,
                                        ' column 14 of mfgConsumos, rounded to 0 decimal places.
                                        .TextMatrix(.Row, 11) = CalcConsumoLido(Val(.TextMatrix(.Row, 8)), Val(.TextMatrix(.Row, 9)), Val(.TextMatrix(.Row, 12)), CShort(Val(.TextMatrix(.Row, 16))), Val(.TextMatrix(.Row, 10)), Arredondar(mfgConsumos.TextMatrix(1, 14), 0))
                                        AtualizaLabels()
                                        ' When iblnConfirmaForaMedia is set, the label text that
                                        ' AtualizaLabels has just produced is searched for "ACIMA"
                                        ' or "ABAIXO". A match repeats the text in a message box
                                        ' so the operator has to acknowledge it.
                                        If iblnConfirmaForaMedia = True Then
                                            If InStr(lblLeitOcorrencias.Text, "ACIMA") > 0 Or InStr(lblLeitOcorrencias.Text, "ABAIXO") > 0 Then
                                                Beep()
                                                MessageBox.Show(lblLeitOcorrencias.Text, "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                            End If
                                        End If
                                        ' This is only a warning given after the value has been
                                        ' used. A 10-character reading such as "1234567890" is
                                        ' still saved and calculated.
                                        If Len(.TextMatrix(.Row, 9)) > 9 Then
                                            Beep()
                                            MessageBox.Show("A leitura digitada tem mais de 9 digitos!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        End If
                                    End If
                                Case 8
                                    ' Backspace trims one character. Len is used as a Boolean, so
                                    ' an empty cell (length 0) is left alone, and "123" becomes
                                    ' "12".
                                    If Len(.Text) Then .Text = Strings.Left(.Text, Len(.Text) - 1)
                                Case Else
                                    ' Only digits are appended, so "12" plus '5' gives "125".
                                    ' Letters, commas and dots are silently ignored in grid cells.
                                    If IsNumeric(Chr(eventArgs.keyAscii)) Then .Text = .Text & Chr(eventArgs.keyAscii)
                            End Select
                        End If

                        ' The buttons are re-evaluated after every key, but the panel text boxes
                        ' are not reloaded here; that happens in EnterCell.
                        If .TextMatrix(.Row, 70) = "1" Or .TextMatrix(.Row, 96) = "1" Then
                            cmdReverso.Enabled = True
                        Else
                            cmdReverso.Enabled = False
                        End If

                        If .TextMatrix(.Row, 75) = "1" Then
                            cmdIrrigante.Enabled = True
                        Else
                            cmdIrrigante.Enabled = False
                        End If

                        If .TextMatrix(.Row, 80) = "1" Then
                            cmdTarifaBranca.Enabled = True
                        Else
                            cmdTarifaBranca.Enabled = False
                        End If

                        If .TextMatrix(.Row, 99) > 0 Then
                            cmdFotoEvidencia.Enabled = True
                        Else
                            cmdFotoEvidencia.Enabled = False
                        End If

                        ' Focus is put back on the grid, for example after a message box has been
                        ' closed, so that the next key still reaches this handler.
                        .Focus()
                        ilngLinha = .Row
                    Else
                        ' With no data rows, every panel is cleared and every panel button is
                        ' disabled.
                        cmdReverso.Enabled = False
                        txtReversoLAnt.Text = ""
                        txtReversoLAtual.Text = ""
                        txtReversokWh.Text = ""
                        txtReversoResiduo.Text = ""
                        cmdIrrigante.Enabled = False
                        txtIrriganteLAnt.Text = ""
                        txtIrriganteLAtual.Text = ""
                        txtIrrigantekWh.Text = ""
                        txtIrriganteResiduo.Text = ""
                        cmdTarifaBranca.Enabled = False
                        txtLeitAnterPonta.Text = ""
                        txtLeitAtualPonta.Text = ""
                        txtLeitAnterIntermediario.Text = ""
                        txtLeitAtualIntermediario.Text = ""
                        txtLeitAnterForaPonta.Text = ""
                        txtLeitAtualForaPonta.Text = ""
                        txtkWhPonta.Text = ""
                        txtResPonta.Text = ""
                        txtkWhIntermediario.Text = ""
                        txtResIntermediario.Text = ""
                        txtkWhForaPonta.Text = ""
                        txtResForaPonta.Text = ""
                        cmdFotoEvidencia.Enabled = False
                    End If
                End With
            End If

            ' This label is cleared after every key, even while iblnCarga is True.
            lblOcorrencia.Text = ""
            lblOcorrencia.Refresh()

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Sub

    ''' <summary>
    ''' Leaving the current irrigation reading recalculates the irrigation consumption from the
    ''' panel values.
    ''' </summary>
    Private Sub txtIrriganteLAtual_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtIrriganteLAtual.Leave
        Try
            CalcIrriganteConsumo()

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try

    End Sub

    ''' <summary>
    ''' Selects all of the text on entry, so the first digit typed replaces the old residue instead
    ''' of being added to it.
    ''' </summary>
    Private Sub txtIrriganteResiduo_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtIrriganteResiduo.Enter
        Try
            With txtIrriganteResiduo
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try

    End Sub

    ''' <summary>
    ''' Allows only digits, backspace and a single decimal comma in the irrigation residue box, and
    ''' turns Enter into a move to the next field.
    ''' </summary>
    Private Sub txtIrriganteResiduo_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtIrriganteResiduo.KeyPress
        ' The key is worked with as a numeric code and written back to KeyChar at the end.
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Try
            If KeyAscii = 13 Then
                TabEnter(KeyAscii, eventArgs)
            Else
                ' 8 is backspace and 48 to 57 are the digits '0' to '9'; these keys pass through
                ' unchanged.
                If (KeyAscii <> 8) And (KeyAscii < 48 Or KeyAscii > 57) Then
                    ' A dot is turned into a comma, so either key enters the decimal separator.
                    If KeyAscii = 46 Then KeyAscii = 44
                    If KeyAscii <> 44 Then
                        KeyAscii = 0
                    Else
                        ' A second comma is refused. With "12,5" in the box, pressing '.' becomes
                        ' ',' and is then dropped.
                        If InStr(1, txtIrriganteResiduo.Text, ",") > 0 Then KeyAscii = 0
                    End If
                End If
            End If

            ' A code of 0 marks a rejected key. Setting Handled stops the text box from inserting
            ' it.
            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then eventArgs.Handled = True

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try

    End Sub

    ''' <summary>
    ''' Editing the residue changes the irrigation result, so leaving this box recalculates it as
    ''' well.
    ''' </summary>
    Private Sub txtIrriganteResiduo_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtIrriganteResiduo.Leave
        Try
            CalcIrriganteConsumo()

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try

    End Sub
    ''' <summary>
    ''' One handler for every white-tariff reading and residue box, for both the consumed and the
    ''' injected sets. Leaving any of them recomputes all the white-tariff consumption through
    ''' CalcBrancaConsumo.
    ''' </summary>
    Private Sub txtBranca_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtResPonta.Leave, txtLeitAtualPonta.Leave, txtLeitAnterPonta.Leave, txtLeitAnterIntermediario.Leave, txtLeitAtualIntermediario.Leave, _
            txtResIntermediario.Leave, txtLeitAnterForaPonta.Leave, txtLeitAtualForaPonta.Leave, txtResForaPonta.Leave, txtResInjPonta.Leave, txtLeitAtualInjPonta.Leave, _
            txtLeitAnterInjPonta.Leave, txtLeitAnterInjIntermediario.Leave, txtLeitAtualInjIntermediario.Leave, txtResInjIntermediario.Leave, txtLeitAnterInjForaPonta.Leave, _
            txtLeitAtualInjForaPonta.Leave, txtResInjForaPonta.Leave

        Try
            CalcBrancaConsumo()

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Sub

    ''' <summary>
    ''' The kWh boxes are in this list but not in the Leave or KeyPress lists. They get select-all
    ''' on entry, but neither the input filter nor the recalculation.
    ''' </summary>
    Private Sub txtBranca_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtResPonta.Enter, txtkWhPonta.Enter, txtLeitAtualPonta.Enter, txtLeitAnterPonta.Enter, txtLeitAnterIntermediario.Enter, txtLeitAtualIntermediario.Enter, _
            txtResIntermediario.Enter, txtkWhIntermediario.Enter, txtLeitAnterForaPonta.Enter, txtLeitAtualForaPonta.Enter, txtResForaPonta.Enter, txtkWhForaPonta.Enter, _
            txtResInjPonta.Enter, txtkWhInjPonta.Enter, txtLeitAtualInjPonta.Enter, txtLeitAnterInjPonta.Enter, txtLeitAnterInjIntermediario.Enter, _
            txtLeitAtualInjIntermediario.Enter, txtResInjIntermediario.Enter, txtkWhInjIntermediario.Enter, txtLeitAnterInjForaPonta.Enter, txtLeitAtualInjForaPonta.Enter, _
            txtResInjForaPonta.Enter, txtkWhInjForaPonta.Enter

        Try
            ' eventSender is an Object, so SelectionStart and Text are resolved at run time. This
            ' one handler therefore serves every text box listed above.
            With eventSender
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Sub

    ''' <summary>
    ''' Applies the same digit-and-single-comma filter as the irrigation residue box to each
    ''' white-tariff reading and residue box.
    ''' </summary>
    Private Sub txtBranca_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtResPonta.KeyPress, txtLeitAtualPonta.KeyPress, txtLeitAnterPonta.KeyPress, txtLeitAnterIntermediario.KeyPress, txtLeitAtualIntermediario.KeyPress, _
            txtResIntermediario.KeyPress, txtLeitAnterForaPonta.KeyPress, txtLeitAtualForaPonta.KeyPress, txtResForaPonta.KeyPress, txtResInjPonta.KeyPress, txtLeitAtualInjPonta.KeyPress, _
            txtLeitAnterInjPonta.KeyPress, txtLeitAnterInjIntermediario.KeyPress, txtLeitAtualInjIntermediario.KeyPress, txtResInjIntermediario.KeyPress, txtLeitAnterInjForaPonta.KeyPress, _
            txtLeitAtualInjForaPonta.KeyPress, txtResInjForaPonta.KeyPress

        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Try
            If KeyAscii = 13 Then
                TabEnter(KeyAscii, eventArgs)
            Else
                If (KeyAscii <> 8) And (KeyAscii < 48 Or KeyAscii > 57) Then
                    If KeyAscii = 46 Then KeyAscii = 44
                    If KeyAscii <> 44 Then
                        KeyAscii = 0
                    Else
                        ' The comma check reads the text of the box that raised the event, so each
                        ' box can hold its own decimal comma.
                        If InStr(1, eventSender.Text, ",") > 0 Then KeyAscii = 0
                    End If
                End If
            End If

            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then eventArgs.Handled = True

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Sub

    ''' <summary>
    ''' Select-all on entry for the reverse kWh box. It has no key filter or recalculation handler
    ''' in this file.
    ''' </summary>
    Private Sub txtReversokWh_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtReversokWh.Enter
        Try
            With txtReversokWh
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Sub

    ''' <summary>
    ''' Select-all on entry for the previous reverse reading.
    ''' </summary>
    Private Sub txtReversoLAnt_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtReversoLAnt.Enter
        Try
            With txtReversoLAnt
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Sub

    ''' <summary>
    ''' Applies the digit-and-single-comma filter to the previous reverse reading; Enter moves on
    ''' through TabEnter.
    ''' </summary>
    Private Sub txtReversoLAnt_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtReversoLAnt.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Try
            If KeyAscii = 13 Then
                TabEnter(KeyAscii, eventArgs)
            Else
                If (KeyAscii <> 8) And (KeyAscii < 48 Or KeyAscii > 57) Then
                    If KeyAscii = 46 Then KeyAscii = 44
                    If KeyAscii <> 44 Then
                        KeyAscii = 0
                    Else
                        If InStr(1, txtReversoLAnt.Text, ",") > 0 Then KeyAscii = 0
                    End If
                End If
            End If

            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then eventArgs.Handled = True

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Sub

    ''' <summary>
    ''' Any change to the previous reverse reading is reflected in the reverse consumption when
    ''' focus leaves the box.
    ''' </summary>
    Private Sub txtReversoLAnt_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtReversoLAnt.Leave
        Try
            CalcReversoConsumo()

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Sub

    ''' <summary>
    ''' Select-all on entry for the current reverse reading.
    ''' </summary>
    Private Sub txtReversoLAtual_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtReversoLAtual.Enter
        Try
            With txtReversoLAtual
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Sub

    ''' <summary>
    ''' Applies the same digit-and-single-comma filter to the current reverse reading.
    ''' </summary>
    Private Sub txtReversoLAtual_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtReversoLAtual.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Try
            If KeyAscii = 13 Then
                TabEnter(KeyAscii, eventArgs)
            Else
                If (KeyAscii <> 8) And (KeyAscii < 48 Or KeyAscii > 57) Then
                    If KeyAscii = 46 Then KeyAscii = 44
                    If KeyAscii <> 44 Then
                        KeyAscii = 0
                    Else
                        If InStr(1, txtReversoLAtual.Text, ",") > 0 Then KeyAscii = 0
                    End If
                End If
            End If

            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then eventArgs.Handled = True

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Sub

    ''' <summary>
    ''' Leaving the current reverse reading recomputes the reverse consumption.
    ''' </summary>
    Private Sub txtReversoLAtual_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtReversoLAtual.Leave
        Try
            CalcReversoConsumo()

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Sub

    ''' <summary>
    ''' Select-all on entry for the reverse residue.
    ''' </summary>
    Private Sub txtReversoResiduo_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtReversoResiduo.Enter
        Try
            With txtReversoResiduo
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Sub

    ''' <summary>
    ''' Applies the same digit-and-single-comma filter to the reverse residue.
    ''' </summary>
    Private Sub txtReversoResiduo_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtReversoResiduo.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Try
            If KeyAscii = 13 Then
                TabEnter(KeyAscii, eventArgs)
            Else
                If (KeyAscii <> 8) And (KeyAscii < 48 Or KeyAscii > 57) Then
                    If KeyAscii = 46 Then KeyAscii = 44
                    If KeyAscii <> 44 Then
                        KeyAscii = 0
                    Else
                        If InStr(1, txtReversoResiduo.Text, ",") > 0 Then KeyAscii = 0
                    End If
                End If
            End If

            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then eventArgs.Handled = True

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Sub

    ''' <summary>
    ''' The reverse residue also feeds CalcReversoConsumo, so leaving it triggers the recalculation
    ''' too.
    ''' </summary>
    Private Sub txtReversoResiduo_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtReversoResiduo.Leave
        Try
            CalcReversoConsumo()

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Sub

    ''' <summary>
    ''' Select-all on entry for the irrigation kWh box. No key filter or recalculation is attached
    ''' to it in this file.
    ''' </summary>
    Private Sub txtIrrigantekWh_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtIrrigantekWh.Enter
        Try
            With txtIrrigantekWh
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Sub
End Class
