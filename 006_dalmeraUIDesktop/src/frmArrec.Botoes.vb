' Partial code of the frmArrec form that handles its toolbar buttons, the deadline-extension panel
' and the month selector for consumption statistics. Each button's Click handler opens a dialog
' only when txtIdent holds text, and it passes that dialog pieces cut from txtIdent along with the
' form's ilngUnidId, ilngConsId and istrGrupo fields. The MouseMove handlers write a hint,
' including the function key, into labelStatus. cmdGravaPrazo_Click writes a new deadline to two
' tables and then logs it, and cmbMeses_SelectedIndexChanged recomputes average, highest and
' lowest consumption from the mfgConsumos grid. Every handler except the close button catches
' exceptions and reports them in a message box naming the routine.
Option Strict Off
Option Explicit On

Imports MSFlexGridLib
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class frmArrec
    Inherits System.Windows.Forms.Form

    Private Sub cmdServicos_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdServicos.Click
        Try

            ' A blank or whitespace-only identifier means no unit is loaded, so the click does
            ' nothing.
            If Len(Trim$(txtIdent.Text)) > 0 Then
                With frmSolServ
                    ' txtIdent is split by position: characters 1-3, characters 5-6, and
                    ' everything from character 8 on, skipping positions 4 and 7. For example,
                    ' "123.45.678901" gives "123", "45" and "678901". The group is passed
                    ' upper-cased.
                    .SetaCodigo(ilngUnidId, CStr(Mid(CStr(txtIdent.Text), 1, 3)), CStr(Mid(CStr(txtIdent.Text), 5, 2)), CStr(Mid(CStr(txtIdent.Text), 8)), UCase(istrGrupo), txtSituacao.Text)
                    ' ShowDialog is modal, so this handler does not return until the dialog
                    ' closes.
                    .ShowDialog()
                End With
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdServicos_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub cmdServicos_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles cmdServicos.MouseMove
        Try
            Dim Button As Short = eventArgs.Button \ &H100000
            Dim Shift As Short = System.Windows.Forms.Control.ModifierKeys \ &H10000
            ' Only the status text below has a visible effect; the pixel-to-twip conversions do
            ' not change it.
            Dim X As Single = VB6.PixelsToTwipsX(eventArgs.X)
            Dim Y As Single = VB6.PixelsToTwipsY(eventArgs.Y)

            ' The shortcut shown in brackets is part of the hint text only; this handler does not
            ' bind the key.
            labelStatus.Text = " Solicitação de serviços (F5)"

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdServicos_MouseMove", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub cmdReclamacao_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdReclamacao.Click
        Try

            If Len(Trim$(txtIdent.Text)) > 0 Then
                With frmReclam
                    ' Unlike cmdServicos_Click, the account part here is the last six characters
                    ' rather than everything from position 8. Both give the same value only when
                    ' the identifier ends in exactly six characters after position 7.
                    .txtZona.Text = CStr(Microsoft.VisualBasic.Left(CStr(txtIdent.Text), 3))
                    .txtLivro.Text = CStr(Mid(CStr(txtIdent.Text), 5, 2))
                    .txtConta.Text = CStr(Microsoft.VisualBasic.Right(CStr(txtIdent.Text), 6))
                    ' Only an exact "B" selects group B. Any other value, including lowercase "b",
                    ' falls through to group A, because this comparison does not upper-case
                    ' istrGrupo.
                    If istrGrupo = "B" Then
                        .opbGrupoB.Checked = True
                    Else
                        .opbGrupoA.Checked = True
                    End If
                    .ShowDialog()
                End With
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdReclamacao_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub cmdReclamacao_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles cmdReclamacao.MouseMove
        Try
            Dim Button As Short = eventArgs.Button \ &H100000
            Dim Shift As Short = System.Windows.Forms.Control.ModifierKeys \ &H10000
            Dim X As Single = VB6.PixelsToTwipsX(eventArgs.X)
            Dim Y As Single = VB6.PixelsToTwipsY(eventArgs.Y)

            labelStatus.Text = " Registrar reclamações (F6)"

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdReclamacao_MouseMove", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub cmdHistorico_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdHistorico.Click
        Try

            If Len(Trim$(txtIdent.Text)) > 0 Then
                With frmHistorico
                    ' This dialog receives only the upper-cased group and the two stored ids, not
                    ' the parts of txtIdent, although a non-empty txtIdent is still required.
                    .SetaDados(UCase(istrGrupo), ilngConsId, ilngUnidId)
                    .ShowDialog()
                End With
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdHistorico_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub cmdHistorico_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles cmdHistorico.MouseMove
        Try
            Dim Button As Short = eventArgs.Button \ &H100000
            Dim Shift As Short = System.Windows.Forms.Control.ModifierKeys \ &H10000
            Dim X As Single = VB6.PixelsToTwipsX(eventArgs.X)
            Dim Y As Single = VB6.PixelsToTwipsY(eventArgs.Y)

            labelStatus.Text = " Exibir histórico do consumidor (F7)"

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdHistorico_MouseMove", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub cmdExtrato_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdExtrato.Click
        Try

            If Len(Trim$(txtIdent.Text)) > 0 Then

                ' The extract is refused only when both the paid and open grids have fewer than
                ' one row. If either grid has a row, the user is asked whether to print.
                If mfgPagas.Rows < 1 And mfgAbertas.Rows < 1 Then
                    ' ApplicationModal blocks the whole application until the message is
                    ' acknowledged.
                    MsgBox("Este consumidor não possui nenhum consumo!", MsgBoxStyle.Exclamation + MsgBoxStyle.ApplicationModal, "Mensagem do Sistema")
                Else

                    ' DefaultButton2 makes "No" the default, so pressing Enter cancels printing.
                    If MsgBox("Deseja imprimir o extrato?", MsgBoxStyle.ApplicationModal + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "Mensagem do Sistema") = MsgBoxResult.Yes Then
                        ' The unit is reloaded before the extract is built, so the grids and combo
                        ' reflect the latest data for ilngUnidId.
                        BuscaUnidadeConsumidora(ilngUnidId, 0, "")
                        ' Selecting the last entry raises cmbMeses_SelectedIndexChanged when the
                        ' index changes, which refreshes the average, highest and lowest fields
                        ' before MontaExtrato reads the form. If the combo is empty, this sets the
                        ' index to -1.
                        cmbMeses.SelectedIndex = cmbMeses.Items.Count - 1
                        Call MontaExtrato(1)
                    End If

                End If

            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdExtrato_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub cmdExtrato_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles cmdExtrato.MouseMove
        Try
            Dim Button As Short = eventArgs.Button \ &H100000
            Dim Shift As Short = System.Windows.Forms.Control.ModifierKeys \ &H10000
            Dim X As Single = VB6.PixelsToTwipsX(eventArgs.X)
            Dim Y As Single = VB6.PixelsToTwipsY(eventArgs.Y)

            labelStatus.Text = " Exibir extrato (F8)"

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdExtrato_MouseMove", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub cmdNis_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNis.Click
        ' This guard stops the action when the button is disabled, even if this handler is called
        ' directly rather than by a user click.
        If cmdNis.Enabled = False Then Exit Sub
        Try

            If Len(Trim$(txtIdent.Text)) > 0 Then
                ' A blank CPF/CNPJ blocks the dialog. The user is sent to the first tab of SSTab1
                ' and the field is focused so it can be filled in.
                If Len(Trim$(txtCpfCnpjU.Text)) = 0 Then
                    MsgBox("Você precisa cadastrar o CPF/CNPJ da unidade consumidora para ter acesso ao cadastro de NIS.", MsgBoxStyle.Information + MsgBoxStyle.ApplicationModal, "Mensagem do Sistema")
                    SSTab1.SelectedIndex = 0
                    txtCpfCnpjU.Focus()
                Else
                    With frmCadNis
                        ' The same position split as cmdReclamacao_Click is used, with the last
                        ' six characters as the account. Me is passed so the called form can refer
                        ' back to this form.
                        .SetaNis(txtCpfCnpjU.Text, txtNomeU.Text, txtRgU.Text, Microsoft.VisualBasic.Left(CStr(txtIdent.Text), 3), Mid(CStr(txtIdent.Text), 5, 2), Microsoft.VisualBasic.Right(CStr(txtIdent.Text), 6), ilngUnidId, Me)
                        .ShowDialog()
                    End With
                End If
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdNis_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub cmdNis_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles cmdNis.MouseMove
        Try
            Dim Button As Short = eventArgs.Button \ &H100000
            Dim Shift As Short = System.Windows.Forms.Control.ModifierKeys \ &H10000
            Dim X As Single = VB6.PixelsToTwipsX(eventArgs.X)
            Dim Y As Single = VB6.PixelsToTwipsY(eventArgs.Y)

            labelStatus.Text = " Cadastrar/alterar NIS (F9)"

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdNis_MouseMove", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub cmdConvenios_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdConvenios.Click
        Try
            If Len(Trim$(txtIdent.Text)) > 0 Then
                With frmConvenios
                    ' Besides the split identifier and upper-cased group, ilngConsId is passed as
                    ' well as ilngUnidId.
                    .SetaCodigo(ilngUnidId, Microsoft.VisualBasic.Left(CStr(txtIdent.Text), 3), Mid(CStr(txtIdent.Text), 5, 2), Microsoft.VisualBasic.Right(CStr(txtIdent.Text), 6), UCase(istrGrupo), ilngConsId)
                    .ShowDialog()
                End With
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdConvenios_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub cmdConvenios_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles cmdConvenios.MouseMove
        Try
            Dim Button As Short = eventArgs.Button \ &H100000
            Dim Shift As Short = System.Windows.Forms.Control.ModifierKeys \ &H10000
            Dim X As Single = VB6.PixelsToTwipsX(eventArgs.X)
            Dim Y As Single = VB6.PixelsToTwipsY(eventArgs.Y)

            labelStatus.Text = " Incluir/excluir convênios e diversos (F10)"

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdConvenios_MouseMove", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub cmdFechar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFechar.Click
        ' Close is not wrapped in Try, so an exception raised while closing propagates out of this
        ' handler.
        Me.Close()
    End Sub
    Private Sub cmdFechar_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles cmdFechar.MouseMove
        Try
            Dim Button As Short = eventArgs.Button \ &H100000
            Dim Shift As Short = System.Windows.Forms.Control.ModifierKeys \ &H10000
            Dim X As Single = VB6.PixelsToTwipsX(eventArgs.X)
            Dim Y As Single = VB6.PixelsToTwipsY(eventArgs.Y)

            labelStatus.Text = " Fechar tela de atendimento (F11)"

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdFechar_MouseMove", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub cmdFecharPedidoPrazo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFecharPedidoPrazo.Click
        Try

            ' Hiding and disabling the deadline frame and re-enabling SSTab2 and fmeFaturas
            ' restores normal use of the rest of the form.
            fmePedidoDePrazo.Visible = False
            fmePedidoDePrazo.Enabled = False
            SSTab2.Enabled = True
            fmeFaturas.Enabled = True

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdFecharPedidoPrazo_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub cmdGravaPrazo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdGravaPrazo.Click
        Try

            Dim strQuery As String

            strQuery = ""
            strQuery = strQuery & "UPDATE `nf` "
            ' The date is formatted as yyyy-MM-dd for the SQL literal, independent of the
            ' machine's regional settings.
            strQuery = strQuery & "   SET `dataprazo`   = '" & VB6.Format(dtpPrazo.Value, "yyyy-MM-dd") & "' "
            ' CDbl throws if labelNumNf does not hold a number. The catch then reports the error
            ' before either update runs.
            strQuery = strQuery & " WHERE `nf`.`numnf`  = " & CDbl(labelNumNf.Text) & " "
            ' Single quotes in the month/year text are doubled so they stay inside the quoted SQL
            ' literal.
            strQuery = strQuery & "   AND `nf`.`mesano` = '" & Replace(Trim$(labelMesAno.Text), "'", "''") & "' "

            ' The shared objExecAtualizaBancoDados is reused, so its QUERY_NAME is overwritten
            ' before each Execute.
            objExecAtualizaBancoDados.QUERY_NAME = strQuery
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

            strQuery = ""
            ' The same deadline is written to concorte for the same invoice number and month/year,
            ' keeping it in step with nf. If this second update fails, the first one has already
            ' been executed.
            strQuery = strQuery & "UPDATE `concorte` "
            strQuery = strQuery & "   SET `dataprazo` = '" & VB6.Format(dtpPrazo.Value, "yyyy-MM-dd") & "' "
            strQuery = strQuery & " WHERE `concorte`.`numnf`  = " & CDbl(labelNumNf.Text) & " "
            strQuery = strQuery & "   AND `concorte`.`mesano` = '" & Replace(Trim$(labelMesAno.Text), "'", "''") & "' "

            objExecAtualizaBancoDados.QUERY_NAME = strQuery
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

            ' The history entry is always written with group "B", whatever istrGrupo holds. It
            ' records the invoice, new deadline, today's date and the requester's name, trimmed
            ' and upper-cased. The VB6 Format here uses "dd/mm/yyyy", where "mm" after "dd" is
            ' read as the month.
            AtualizaHistoricoUnidade(ilngUnidId, "B", "PRORROGADO PRAZO DA NOTA " & labelNumNf.Text & " PARA " & VB6.Format(dtpPrazo.Value, "dd/mm/yyyy") & " EM " & VB6.Format(Now, "dd/mm/yyyy") & " POR " & UCase(Trim$(txtSolicitantePrazo.Text)) & ".")

            ' This message is reached only after both updates and the history call complete
            ' without an exception.
            labelStatusPrazo.Text = "Status: Gravação concluída!"

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdGravaPrazo_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub cmbMeses_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbMeses.SelectedIndexChanged
        Try
            Dim intsomatoria As Integer
            Dim i As Integer
            Dim dblSubTotal As Double
            With mfgConsumos
                ' Row 0 is taken as the header, so at least one data row is needed before any
                ' statistics are computed.
                If .Rows > 1 Then
                    ' The highest and lowest values start from row 1, column 1, so they are
                    ' defined even when the selected count is 0 and the loop does not run.
                    Dim dblMaior As Double = CDbl(.get_TextMatrix(1, 1))
                    Dim dblMenor As Double = CDbl(.get_TextMatrix(1, 1))

                    If cmbMeses.Items.Count > 0 Then
                        ' The selected combo item's text is the number of months to include. It is
                        ' read as the count of grid rows, starting at row 1, to sum. A count
                        ' larger than the number of data rows makes get_TextMatrix fail, and the
                        ' catch reports it.
                        intsomatoria = CInt(VB6.GetItemString(cmbMeses, cmbMeses.SelectedIndex))

                        For i = 1 To intsomatoria
                            ' Column 1 holds the consumption value. Each of the first N rows is
                            ' added to the subtotal and compared against the current highest and
                            ' lowest.
                            dblSubTotal = dblSubTotal + CDbl(.get_TextMatrix(i, 1))

                            'verifica o maior consumo
                            If CDbl(.get_TextMatrix(i, 1)) > dblMaior Then
                                dblMaior = CDbl(.get_TextMatrix(i, 1))
                            End If

                            'verifica o menor consumo
                            If CDbl(.get_TextMatrix(i, 1)) < dblMenor Then
                                dblMenor = CDbl(.get_TextMatrix(i, 1))
                            End If

                        Next i

                        If dblSubTotal > 0 Then
                            ' The average divides by the selected count, not by the number of
                            ' non-empty rows. For example, with "3" selected and rows of 100, 150
                            ' and 80, the subtotal 330 gives 110, the highest is 150 and the
                            ' lowest is 80.
                            txtMedia.Text = CStr(Arredondar((dblSubTotal / CDbl(VB6.GetItemString(cmbMeses, cmbMeses.SelectedIndex))), 0))
                        Else
                            ' A zero subtotal, including a count of 0, shows "0" and avoids
                            ' dividing by the count.
                            txtMedia.Text = "0"
                        End If
                        ' The highest and lowest values are passed to Arredondar with 0 decimal
                        ' places, the same as the average.
                        txtMaior.Text = CStr(Arredondar(dblMaior, 0))
                        txtMenor.Text = CStr(Arredondar(dblMenor, 0))
                    End If

                End If
            End With

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmbMeses_SelectedIndexChanged", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
