' Handles the alter, save and cancel buttons and grid double-clicks on a form whose tab control
' sstConvDivTaxas has three tabs, backed by msfConv (0), msfDiv (1) and msftax (2). cmdAlt's
' caption is the mode flag the handlers share: "&Alterar" means browsing, and "&Salvar" means a
' grid row has been copied into the edit controls. During editing the other buttons are disabled.
' Changes and cancellations are written into grid cells: 6 status, 8 code, 9/10/11 dates, 17
' reason. Reasons come from frmMotivoConvenios through the shared variable gstrSmotivo, which is
' cleared after each use.
Imports System.Drawing.Printing
Imports Microsoft.VisualBasic.Compatibility

Partial Friend Class frmConvenios
    Inherits System.Windows.Forms.Form

#Region "Campos do Convenio"

    ''' <summary>
    ''' Behaviour depends on the mode held in cmdAlt's caption. While editing, it discards the edit
    ''' and restores the buttons. While browsing, it cancels the selected row of the current tab's
    ''' grid. A row whose code (column 8) is above zero is marked "Cancelado" after a confirmation
    ''' and a reason. A row with code zero or less was never stored, so removal through cmdDel_Click
    ''' is offered instead. The three tab branches differ only in which grid they touch.
    ''' </summary>
    Private Sub cmdCancela_Click_1(sender As Object, e As EventArgs) Handles cmdCancela.Click
        Dim ind As Integer
        Dim strTXT As String
        Try
            ' The tab index chooses the grid (0 msfConv, 1 msfDiv, 2 msftax) and is also the index
            ' passed to LimpaCampos, LigaDesTab and the control arrays.
            ind = sstConvDivTaxas.SelectedIndex
            ' The tab caption lowercased less its last letter, whose own last letter is the article:
            ' "Taxas" gives "taxa", so the prompt reads "cancelar a taxa".
            strTXT = LCase(Strings.Left(sstConvDivTaxas.TabPages(ind).Text, Len(sstConvDivTaxas.TabPages(ind).Text) - 1))
            If ind = 0 Then
                ' In edit mode no grid cell has been written yet (cells change only on save in
                ' cmdAlt_Click_1), so restoring the caption and buttons and clearing the inputs is
                ' enough to abandon the edit.
                If cmdAlt.Text = "&Salvar" Then
                    'Cancela alteração e habilita botões
                    cmdAlt.Text = "&Alterar"
                    cmdIns.Enabled = True
                    cmdDel.Enabled = True
                    cmdSalvar.Enabled = True
                    cmdFechar.Enabled = True
                    LimpaCampos(ind)
                    LigaDesTab(ind, True)
                ElseIf cmdAlt.Text = "&Alterar" Then
                    ' Row 0 is excluded, and Rows > 1 requires at least one row besides it;
                    ' otherwise the click does nothing.
                    If msfConv.RowSel > 0 Then
                        If msfConv.Rows > 1 Then
                            ' Column 8 holds the record code, and a value above zero marks a row
                            ' already stored. An empty or non-numeric cell makes CInt throw, and
                            ' the Catch at the end reports it.
                            If CInt(msfConv.get_TextMatrix(msfConv.RowSel, 8)) > 0 Then
                                ' Any answer other than Yes returns at once, leaving the row and
                                ' the buttons as they were.
                                If Not MsgBox("Confirma cancelar " &
                                              Strings.Right(strTXT, 1) & " " & strTXT & "? esta operação não poderá ser estornada!", vbExclamation + vbYesNo, "Mensagem do Sistema") = vbYes Then
                                    Exit Sub
                                End If
                                ' After the dialog closes, the shared gstrSmotivo is read: the
                                ' value "Abortar" backs out, and any other value is kept as the
                                ' cancellation reason.
                                frmMotivoConvenios.ShowDialog()
                                ' Backing out performs the same reset as leaving edit mode,
                                ' including LimpaCampos and LigaDesTab(ind, True), even though no
                                ' edit was in progress.
                                If gstrSmotivo = "Abortar" Then
                                    'Cancela alteração e habilita botões
                                    cmdAlt.Text = "&Alterar"
                                    cmdIns.Enabled = True
                                    cmdDel.Enabled = True
                                    cmdSalvar.Enabled = True
                                    cmdFechar.Enabled = True
                                    LimpaCampos(ind)
                                    LigaDesTab(ind, True)
                                    Exit Sub
                                End If

                                ' The cancellation goes into the row: status in column 6, today's
                                ' date as day/month/year in column 11, reason in column 17.
                                ' gstrSmotivo is then emptied so the shared variable does not
                                ' carry this reason into a later dialog round.
                                msfConv.set_TextMatrix(msfConv.RowSel, 6, "Cancelado")
                                msfConv.set_TextMatrix(msfConv.RowSel, 11, VB6.Format(Date.Now, "dd/mm/yyyy"))
                                msfConv.set_TextMatrix(msfConv.RowSel, 17, gstrSmotivo)
                                gstrSmotivo = ""
                            Else
                                ' A row with code zero or less has no stored record to cancel. A
                                ' Yes hands it to cmdDel_Click with cmdDel as sender, and either
                                ' answer ends the handler.
                                If MsgBox("Este registro ainda não foi gravado, por isso não pode ser cancelado! Deseja remover este Item?",
                                          vbInformation + vbYesNo, "Mensagem do Sistema") = vbYes Then
                                    cmdDel_Click(cmdDel, New System.EventArgs())
                                End If
                                Exit Sub
                            End If
                        End If
                    End If
                End If
            ElseIf ind = 1 Then
                ' Tab 1 repeats the tab 0 logic against msfDiv.
                If cmdAlt.Text = "&Salvar" Then
                    'Cancela alteração e habilita botões
                    cmdAlt.Text = "&Alterar"
                    cmdIns.Enabled = True
                    cmdDel.Enabled = True
                    cmdSalvar.Enabled = True
                    cmdFechar.Enabled = True
                    LimpaCampos(ind)
                    LigaDesTab(ind, True)
                ElseIf cmdAlt.Text = "&Alterar" Then
                    If msfDiv.RowSel > 0 Then
                        If msfDiv.Rows > 1 Then
                            ' As on tab 0, column 8 decides between cancelling a stored row and
                            ' offering to remove an unsaved one.
                            If CInt(msfDiv.get_TextMatrix(msfDiv.RowSel, 8)) > 0 Then
                                If Not MsgBox("Confirma cancelar " &
                                              Strings.Right(strTXT, 1) & " " & strTXT & "? esta operação não poderá ser estornada!", vbExclamation + vbYesNo, "Mensagem do Sistema") = vbYes Then
                                    Exit Sub
                                End If
                                frmMotivoConvenios.ShowDialog()
                                If gstrSmotivo = "Abortar" Then
                                    'Cancela alteração e habilita botões
                                    cmdAlt.Text = "&Alterar"
                                    cmdIns.Enabled = True
                                    cmdDel.Enabled = True
                                    cmdSalvar.Enabled = True
                                    cmdFechar.Enabled = True
                                    LimpaCampos(ind)
                                    LigaDesTab(ind, True)
                                    Exit Sub
                                End If

                                msfDiv.set_TextMatrix(msfDiv.RowSel, 6, "Cancelado")
                                msfDiv.set_TextMatrix(msfDiv.RowSel, 11, VB6.Format(Date.Now, "dd/mm/yyyy"))
                                msfDiv.set_TextMatrix(msfDiv.RowSel, 17, gstrSmotivo)
                                gstrSmotivo = ""
                            Else
                                If MsgBox("Este registro ainda não foi gravado, por isso não pode ser cancelado! Deseja remover este Item?",
                                          vbInformation + vbYesNo, "Mensagem do Sistema") = vbYes Then
                                    cmdDel_Click(cmdDel, New System.EventArgs())
                                End If
                                Exit Sub
                            End If
                        End If
                    End If
                End If
            ElseIf ind = 2 Then
                ' Tab 2 repeats the same logic against msftax.
                If cmdAlt.Text = "&Salvar" Then
                    'Cancela alteração e habilita botões
                    cmdAlt.Text = "&Alterar"
                    cmdIns.Enabled = True
                    cmdDel.Enabled = True
                    cmdSalvar.Enabled = True
                    cmdFechar.Enabled = True
                    LimpaCampos(ind)
                    LigaDesTab(ind, True)
                ElseIf cmdAlt.Text = "&Alterar" Then
                    If msftax.RowSel > 0 Then
                        If msftax.Rows > 1 Then
                            ' Same code test; an empty code cell here also ends in the Catch.
                            If CInt(msftax.get_TextMatrix(msftax.RowSel, 8)) > 0 Then
                                If Not MsgBox("Confirma cancelar " &
                                              Strings.Right(strTXT, 1) & " " & strTXT & "? esta operação não poderá ser estornada!", vbExclamation + vbYesNo, "Mensagem do Sistema") = vbYes Then
                                    Exit Sub
                                End If
                                frmMotivoConvenios.ShowDialog()
                                If gstrSmotivo = "Abortar" Then
                                    'Cancela alteração e habilita botões
                                    cmdAlt.Text = "&Alterar"
                                    cmdIns.Enabled = True
                                    cmdDel.Enabled = True
                                    cmdSalvar.Enabled = True
                                    cmdFechar.Enabled = True
                                    LimpaCampos(ind)
                                    LigaDesTab(ind, True)
                                    Exit Sub
                                End If

                                msftax.set_TextMatrix(msftax.RowSel, 6, "Cancelado")
                                msftax.set_TextMatrix(msftax.RowSel, 11, VB6.Format(Date.Now, "dd/mm/yyyy"))
                                msftax.set_TextMatrix(msftax.RowSel, 17, gstrSmotivo)
                                gstrSmotivo = ""
                            Else
                                If MsgBox("Este registro ainda não foi gravado, por isso não pode ser cancelado! Deseja remover este Item?",
                                          vbInformation + vbYesNo, "Mensagem do Sistema") = vbYes Then
                                    cmdDel_Click(cmdDel, New System.EventArgs())
                                End If
                                Exit Sub
                            End If
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            ' Err.Description carries the caught exception's message, and the hard-coded routine
            ' name tells which handler failed. Captions or cells already changed before the
            ' failure stay as they are.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & "cmdCancela_Click_1" & "",
                            "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

    ''' <summary>
    ''' A two-step toggle on cmdAlt's caption. The first click ("&amp;Alterar") copies the selected
    ''' row into the current tab's edit controls and switches to "&amp;Salvar". The second click
    ''' checks the value, asks for a reason, and writes the controls back into the row. RowSel is
    ''' read again at save time rather than remembered from the first click.
    ''' </summary>
    Private Sub cmdAlt_Click_1(sender As Object, e As EventArgs) Handles cmdAlt.Click
        Dim ind As Integer
        Dim v_status As String
        Try
            ' Same tab-to-grid mapping as cmdCancela_Click_1.
            ind = sstConvDivTaxas.SelectedIndex
            If ind = 0 Then
                With msfConv
                    If cmdAlt.Text = "&Alterar" Then
                        If .RowSel > 0 Then
                            If .Rows > 1 Then
                                ' Column 6 is the row status. "PAGO" falls into the empty Then
                                ' branch, so a paid row is ignored without a message and the mode
                                ' stays "&Alterar".
                                v_status = .get_TextMatrix(.RowSel, 6)
                                'REGISTRO PAGO NAO PODE SER ALTERADO
                                If v_status = "PAGO" Then
                                Else
                                    'REGISTRO LIBERADO PARA EDICAO
                                    cmbCodigos(ind).Text = .get_TextMatrix(.RowSel, 1) & " - " & .get_TextMatrix(.RowSel, 2)
                                    ' The combo text was rebuilt above as code & " - " &
                                    ' description. The save step splits it back by position, so it
                                    ' relies on that shape.
                                    txtValor(ind).Text = .get_TextMatrix(.RowSel, 3)
                                    ' The pickers receive the cell text, written as day/month/year
                                    ' at save, through an implicit string-to-date conversion. Text
                                    ' that does not convert throws and is reported by the Catch.
                                    dtConvIni.Value = .get_TextMatrix(.RowSel, 4)
                                    dtConvFim.Value = .get_TextMatrix(.RowSel, 5)
                                    txtReferencia(ind).Text = .get_TextMatrix(.RowSel, 7)
                                    cmdAlt.Text = "&Salvar"
                                    cmdIns.Enabled = False
                                    cmdDel.Enabled = False
                                    cmdSalvar.Enabled = False
                                    cmdFechar.Enabled = False
                                    ' From here until save or cancel, cmdAlt and cmdCancela are
                                    ' the only ones of these buttons still enabled.
                                    LigaDesTab(ind, False)
                                End If
                            End If
                        End If
                    ElseIf cmdAlt.Text = "&Salvar" Then
                        ' The check and the value stored below read the text alike (TextoValor),
                        ' so "1500,50" and "1500.50" both pass as 1500,50, stored in the
                        ' "Standard" format (thousands separator and two decimals in the current
                        ' culture).
                        If IsNumeric(TextoValor(txtValor(ind).Text)) Then
                            'VERIFICA QUE SE O REGISTRO JÁ ESTA CADASTRADO
                            'TextMatrix 8 = CODIGO
                            frmMotivoConvenios.ShowDialog()
                            ' The reason is asked for new rows too, but it is stored only for rows
                            ' with a code (see the status comment below). "Abortar" leaves every
                            ' cell of the row unchanged.
                            If gstrSmotivo = "Abortar" Then
                                'Cancela alteração e habilita botões
                                cmdAlt.Text = "&Alterar"
                                cmdIns.Enabled = True
                                cmdDel.Enabled = True
                                cmdSalvar.Enabled = True
                                cmdFechar.Enabled = True
                                LimpaCampos(ind)
                                LigaDesTab(ind, True)
                                Exit Sub
                            End If

                            ' The combo text is split by position: characters 1 to 10 are the
                            ' code, and character 14 onward is the description, skipping the three
                            ' characters " - ". For example, "0000000042 - ABC" gives "0000000042"
                            ' and "ABC".
                            .set_TextMatrix(.RowSel, 1, Mid(cmbCodigos(ind).Text, 1, 10))
                            .set_TextMatrix(.RowSel, 2, Mid(cmbCodigos(ind).Text, 14))
                            .set_TextMatrix(.RowSel, 3, VB6.Format(TextoValor(txtValor(ind).Text), "Standard"))
                            ' Dates are written as day/month/year text, the same form read back
                            ' into the pickers on the next edit.
                            .set_TextMatrix(.RowSel, 4, VB6.Format(dtConvIni.Value, "dd/mm/yyyy"))
                            .set_TextMatrix(.RowSel, 5, VB6.Format(dtConvFim.Value, "dd/mm/yyyy"))
                            ' Saved rows get status "Alterado" (a cancelled or removed row keeps its
                            ' status), the change date in column 10 and the reason in column 17. New
                            ' rows get "Novo" and the date in column 9, and the reason typed for them
                            ' is not stored.
                            If CInt(.get_TextMatrix(.RowSel, 8)) > 0 Then
                                If .get_TextMatrix(.RowSel, 6) <> "Cancelado" And .get_TextMatrix(.RowSel, 6) <> "Removido" Then .set_TextMatrix(.RowSel, 6, "Alterado")
                                .set_TextMatrix(.RowSel, 10, VB6.Format(Date.Now, "dd/mm/yyyy"))
                                .set_TextMatrix(.RowSel, 17, gstrSmotivo)
                                gstrSmotivo = ""
                            Else
                                .set_TextMatrix(.RowSel, 6, "Novo")
                                .set_TextMatrix(.RowSel, 9, VB6.Format(DateTime.Now, "dd/mm/yyyy"))
                            End If
                            ' The reference is written for both new and stored rows.
                            .set_TextMatrix(.RowSel, 7, txtReferencia(ind).Text)
                            ' Called once every cell of the row is written, so it sees the new
                            ' value in column 3.
                            SomaGridConv()
                        Else
                            ' A non-numeric value keeps edit mode on: focus returns to the value
                            ' box and the other buttons stay disabled.
                            txtValor(ind).Focus()
                            Exit Sub
                        End If
                        'Habilita botão alterar e desabilita botão salvar
                        cmdAlt.Text = "&Alterar"
                        cmdIns.Enabled = True
                        cmdDel.Enabled = True
                        cmdSalvar.Enabled = True
                        cmdFechar.Enabled = True
                        LigaDesTab(ind, True)
                    End If
                End With
                'Conv
            ElseIf ind = 1 Then
                ' Tab 1 follows the same two-step flow, using msfDiv, dtDivIni/dtDivFim and
                ' SomaGridDiv.
                With msfDiv
                    If cmdAlt.Text = "&Alterar" Then
                        If .RowSel > 0 Then
                            If .Rows > 1 Then
                                v_status = .get_TextMatrix(.RowSel, 6)
                                'REGISTRO PAGO NAO PODE SER ALTERADO
                                If v_status = "PAGO" Then
                                Else
                                    'REGISTRO LIBERADO PARA EDICAO
                                    cmbCodigos(ind).Text = .get_TextMatrix(.RowSel, 1) & " - " & .get_TextMatrix(.RowSel, 2)
                                    txtValor(ind).Text = .get_TextMatrix(.RowSel, 3)
                                    dtDivIni.Value = .get_TextMatrix(.RowSel, 4)
                                    dtDivFim.Value = .get_TextMatrix(.RowSel, 5)
                                    txtReferencia(ind).Text = .get_TextMatrix(.RowSel, 7)
                                    cmdAlt.Text = "&Salvar"
                                    cmdIns.Enabled = False
                                    cmdDel.Enabled = False
                                    cmdSalvar.Enabled = False
                                    cmdFechar.Enabled = False
                                    LigaDesTab(ind, False)
                                End If
                            End If
                        End If
                    ElseIf cmdAlt.Text = "&Salvar" Then
                        ' Same validation as tab 0, through TextoValor.
                        If IsNumeric(TextoValor(txtValor(ind).Text)) Then
                            'VERIFICA QUE SE O REGISTRO JÁ ESTA CADASTRADO
                            'TextMatrix 8 = CODIGO
                            frmMotivoConvenios.ShowDialog()
                            If gstrSmotivo = "Abortar" Then
                                'Cancela alteração e habilita botões
                                cmdAlt.Text = "&Alterar"
                                cmdIns.Enabled = True
                                cmdDel.Enabled = True
                                cmdSalvar.Enabled = True
                                cmdFechar.Enabled = True
                                LimpaCampos(ind)
                                LigaDesTab(ind, True)
                                Exit Sub
                            End If

                            .set_TextMatrix(.RowSel, 1, Mid(cmbCodigos(ind).Text, 1, 10))
                            .set_TextMatrix(.RowSel, 2, Mid(cmbCodigos(ind).Text, 14))
                            .set_TextMatrix(.RowSel, 3, VB6.Format(TextoValor(txtValor(ind).Text), "Standard"))
                            .set_TextMatrix(.RowSel, 4, VB6.Format(dtDivIni.Value, "dd/mm/yyyy"))
                            .set_TextMatrix(.RowSel, 5, VB6.Format(dtDivFim.Value, "dd/mm/yyyy"))
                            ' Same status and date rules as tab 0: code above zero means
                            ' "Alterado", a date in column 10 and the reason in column 17;
                            ' otherwise "Novo" and a date in column 9.
                            If CInt(.get_TextMatrix(.RowSel, 8)) > 0 Then
                                If .get_TextMatrix(.RowSel, 6) <> "Cancelado" And .get_TextMatrix(.RowSel, 6) <> "Removido" Then .set_TextMatrix(.RowSel, 6, "Alterado")
                                .set_TextMatrix(.RowSel, 10, VB6.Format(Date.Now, "dd/mm/yyyy"))
                                .set_TextMatrix(.RowSel, 17, gstrSmotivo)
                                gstrSmotivo = ""
                            Else
                                .set_TextMatrix(.RowSel, 6, "Novo")
                                .set_TextMatrix(.RowSel, 9, VB6.Format(DateTime.Now, "dd/mm/yyyy"))
                            End If
                            .set_TextMatrix(.RowSel, 7, txtReferencia(ind).Text)
                            ' Runs after this tab's row is fully written.
                            SomaGridDiv()
                        Else
                            txtValor(ind).Focus()
                            Exit Sub
                        End If
                        'Habilita botão alterar e desabilita botão salvar
                        cmdAlt.Text = "&Alterar"
                        cmdIns.Enabled = True
                        cmdDel.Enabled = True
                        cmdSalvar.Enabled = True
                        cmdFechar.Enabled = True
                        LigaDesTab(ind, True)
                    End If
                End With
            ElseIf ind = 2 Then
                ' Tab 2 follows the same flow, using msftax, dtTaxIni/dtTaxFim and SomaGridTax.
                With msftax
                    If cmdAlt.Text = "&Alterar" Then
                        If .RowSel > 0 Then
                            If .Rows > 1 Then
                                v_status = .get_TextMatrix(.RowSel, 6)
                                'REGISTRO PAGO NAO PODE SER ALTERADO
                                If v_status = "PAGO" Then
                                Else
                                    'REGISTRO LIBERADO PARA EDICAO
                                    cmbCodigos(ind).Text = .get_TextMatrix(.RowSel, 1) & " - " & .get_TextMatrix(.RowSel, 2)
                                    txtValor(ind).Text = .get_TextMatrix(.RowSel, 3)
                                    dtTaxIni.Value = .get_TextMatrix(.RowSel, 4)
                                    dtTaxFim.Value = .get_TextMatrix(.RowSel, 5)
                                    txtReferencia(ind).Text = .get_TextMatrix(.RowSel, 7)
                                    cmdAlt.Text = "&Salvar"
                                    cmdIns.Enabled = False
                                    cmdDel.Enabled = False
                                    cmdSalvar.Enabled = False
                                    cmdFechar.Enabled = False
                                    LigaDesTab(ind, False)
                                End If
                            End If
                        End If
                    ElseIf cmdAlt.Text = "&Salvar" Then
                        ' Same validation as the other tabs.
                        If IsNumeric(TextoValor(txtValor(ind).Text)) Then
                            'VERIFICA QUE SE O REGISTRO JÁ ESTA CADASTRADO
                            'TextMatrix 8 = CODIGO
                            frmMotivoConvenios.ShowDialog()
                            If gstrSmotivo = "Abortar" Then
                                'Cancela alteração e habilita botões
                                cmdAlt.Text = "&Alterar"
                                cmdIns.Enabled = True
                                cmdDel.Enabled = True
                                cmdSalvar.Enabled = True
                                cmdFechar.Enabled = True
                                LimpaCampos(ind)
                                LigaDesTab(ind, True)
                                Exit Sub
                            End If

                            .set_TextMatrix(.RowSel, 1, Mid(cmbCodigos(ind).Text, 1, 10))
                            .set_TextMatrix(.RowSel, 2, Mid(cmbCodigos(ind).Text, 14))
                            .set_TextMatrix(.RowSel, 3, VB6.Format(TextoValor(txtValor(ind).Text), "Standard"))
                            .set_TextMatrix(.RowSel, 4, VB6.Format(dtTaxIni.Value, "dd/mm/yyyy"))
                            .set_TextMatrix(.RowSel, 5, VB6.Format(dtTaxFim.Value, "dd/mm/yyyy"))
                            ' Same code-based status rules as the other tabs.
                            If CInt(.get_TextMatrix(.RowSel, 8)) > 0 Then
                                If .get_TextMatrix(.RowSel, 6) <> "Cancelado" And .get_TextMatrix(.RowSel, 6) <> "Removido" Then .set_TextMatrix(.RowSel, 6, "Alterado")
                                .set_TextMatrix(.RowSel, 10, VB6.Format(Date.Now, "dd/mm/yyyy"))
                                .set_TextMatrix(.RowSel, 17, gstrSmotivo)
                                gstrSmotivo = ""
                            Else
                                .set_TextMatrix(.RowSel, 6, "Novo")
                                .set_TextMatrix(.RowSel, 9, VB6.Format(DateTime.Now, "dd/mm/yyyy"))
                            End If
                            .set_TextMatrix(.RowSel, 7, txtReferencia(ind).Text)
                            SomaGridTax()
                        Else
                            txtValor(ind).Focus()
                            Exit Sub
                        End If
                        'Habilita botão alterar e desabilita botão salvar
                        cmdAlt.Text = "&Alterar"
                        cmdIns.Enabled = True
                        cmdDel.Enabled = True
                        cmdSalvar.Enabled = True
                        cmdFechar.Enabled = True
                        LigaDesTab(ind, True)
                    End If
                End With
            End If
        Catch ex As Exception
            ' A failure partway through a save can leave some columns of the row written and the
            ' buttons still disabled from the first click.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & "cmdAlt_Click_1" & "",
                            "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)


        End Try
    End Sub

#End Region
#Region "Campo Divetimento"
    ''' <summary>
    ''' A double-click on a data row of msfDiv calls cmdAlt_Click with cmdAlt as sender. Row 0, and
    ''' a grid with no row besides it, are ignored.
    ''' </summary>
    Private Sub msfDiv_DblClick(sender As Object, e As EventArgs) Handles msfDiv.DblClick
        Dim uf As Short

        Try
            ' Same row guard as the button handlers.
            If msfDiv.RowSel > 0 Then
                If msfDiv.Rows > 1 Then
                    cmdAlt_Click(cmdAlt, New System.EventArgs())
                End If
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & "msfDiv_DblClick" & "",
                            "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region
#Region "Campo Taxas"
    ''' <summary>
    ''' Same behaviour for msftax: a double-click on a data row calls cmdAlt_Click with cmdAlt as
    ''' sender.
    ''' </summary>
    Private Sub msftax_DblClick(sender As Object, e As EventArgs) Handles msftax.DblClick
        Dim uf As Short
        Try
            If msftax.RowSel > 0 Then
                If msftax.Rows > 1 Then
                    cmdAlt_Click(cmdAlt, New System.EventArgs())
                End If
            End If

        Catch ex As Exception
            ' Reports the failure with this handler's name, in the same way as the other handlers.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & "msftax_DblClick" & "",
                            "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region
End Class
