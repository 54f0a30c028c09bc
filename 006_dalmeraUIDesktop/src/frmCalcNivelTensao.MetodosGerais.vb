' Copies the selected row of one of two list views into the form's text boxes and fields, and sets
' which controls are enabled. Choosing an energy-invoice row fills the period dates and the DRP,
' DRPm, DRC, DRCm, K1 and K2 boxes, plus protocol, status and date fields. Choosing a
' voltage-level row fills the consumption, day-count and credit fields, then either opens the
' refund frame or shows a message. Both fill routines store the key in vCodigo and match rows by
' item Name. LigDes decides enablement from what the text boxes hold at the time it runs.
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class frmCalcNivelTensao
    Inherits System.Windows.Forms.Form

#Region "Variaveis Comuns"

#End Region

#Region "Metodos Gerais"

    ''' <summary>
    ''' Loops over every row without stopping at the first match, so with duplicate Names the last
    ''' match wins. With no match, nothing is changed apart from the LigDes calls. An exception ends
    ''' the routine with no message and can leave fields partly filled.
    ''' </summary>
    Private Sub PreencherValoresListFaturasEnergia(ByRef Items As String)
        vCodigo = Items
        Try
            Dim i As ListViewItem
            ' Locks the controls while filling. LigDes(True) at the end then rebuilds their state
            ' from the freshly filled boxes.
            Call LigDes(False)
            For Each i In lvwFaturasEnergia.Items
                If i.Name = vCodigo Then
                    ' Subitems 7 and 8 hold the period start and end. The same columns are stored
                    ' again, unformatted, in idteLaInicial and idteLaFinal.
                    txtIni.Text = VB6.Format(CStr(i.SubItems(7).Text), "dd/MM/yyyy")
                    txtFim.Text = VB6.Format(CStr(i.SubItems(8).Text), "dd/MM/yyyy")

                    If IsDate(txtIni.Text) = True And IsDate(txtFim.Text) = True Then
                        ' Counts days with the end date excluded: 01/03/2024 to 31/03/2024 gives
                        ' 30. If either box fails IsDate, txtDiasMedicao keeps its previous value.
                        txtDiasMedicao.Text = CStr(DateDiff(DateInterval.Day, CDate(CStr(txtIni.Text)), CDate(CStr(txtFim.Text))))
                    End If
                    ' Text that is not numeric becomes 0. The value is shown with two decimals and
                    ' group separators in the current culture, so 1234.5 shows as 1,234.50 or
                    ' 1.234,50.
                    txtDRP.Text = VB6.Format(IIf(IsNumeric(CStr(i.SubItems(15).Text)), CStr(i.SubItems(15).Text), 0), "#,##0.00")
                    txtDRPm.Text = VB6.Format(IIf(IsNumeric(CStr(i.SubItems(16).Text)), CStr(i.SubItems(16).Text), 0), "#,##0.00")
                    ' The K factors use a pattern with no decimal places, unlike the DR boxes.
                    txtK1.Text = VB6.Format(IIf(IsNumeric(CStr(i.SubItems(17).Text)), CStr(i.SubItems(17).Text), 0), "#,###0")
                    txtDRC.Text = VB6.Format(IIf(IsNumeric(CStr(i.SubItems(18).Text)), CStr(i.SubItems(18).Text), 0), "#,##0.00")
                    txtDRCm.Text = VB6.Format(IIf(IsNumeric(CStr(i.SubItems(19).Text)), CStr(i.SubItems(19).Text), 0), "#,##0.00")
                    txtK2.Text = VB6.Format(IIf(IsNumeric(CStr(i.SubItems(20).Text)), CStr(i.SubItems(20).Text), 0), "#,###0")

                    ' Each numeric field falls back to 0, and each date field falls back to the
                    ' text "1900-01-01 00:00:00", when its column does not parse.
                    idblNvSequenciaOs = IIf(IsNumeric(CStr(i.SubItems(2).Text)), CStr(i.SubItems(2).Text), 0)
                    idblNvProtocolo = IIf(IsNumeric(CStr(i.SubItems(3).Text)), CStr(i.SubItems(3).Text), 0)
                    iintNvProtocoloSub = IIf(IsNumeric(CStr(i.SubItems(14).Text)), CStr(i.SubItems(14).Text), 0)
                    idteNvSolicitacao = IIf(IsDate(CStr(i.SubItems(4).Text)), CStr(i.SubItems(4).Text), "1900-01-01 00:00:00")
                    idteNvMovimento = IIf(IsDate(CStr(i.SubItems(5).Text)), CStr(i.SubItems(5).Text), "1900-01-01 00:00:00")
                    idteNvOcorrencia = IIf(IsDate(CStr(i.SubItems(6).Text)), CStr(i.SubItems(6).Text), "1900-01-01 00:00:00")
                    istrNvStatus = CStr(i.Text)
                    istrNvStatusSub = CStr(i.SubItems(1).Text)

                    idteLaInicial = IIf(IsDate(CStr(i.SubItems(7).Text)), CStr(i.SubItems(7).Text), "1900-01-01 00:00:00")
                    idteLaFinal = IIf(IsDate(CStr(i.SubItems(8).Text)), CStr(i.SubItems(8).Text), "1900-01-01 00:00:00")
                    istrLaProcedente = CStr(i.SubItems(9).Text)

                    idteCrSolicitacao = IIf(IsDate(CStr(i.SubItems(12).Text)), CStr(i.SubItems(12).Text), "1900-01-01 00:00:00")
                    ' The date columns for the Cr group are not in order. Conclusion is read from
                    ' 24, while project, rejection and cancellation come from 21, 22 and 23.
                    idteCrConclusao = IIf(IsDate(CStr(i.SubItems(24).Text)), CStr(i.SubItems(24).Text), "1900-01-01 00:00:00")
                    idteCrProjeto = IIf(IsDate(CStr(i.SubItems(21).Text)), CStr(i.SubItems(21).Text), "1900-01-01 00:00:00")
                    idteCrReprovacao = IIf(IsDate(CStr(i.SubItems(22).Text)), CStr(i.SubItems(22).Text), "1900-01-01 00:00:00")
                    idteCrCancelamento = IIf(IsDate(CStr(i.SubItems(23).Text)), CStr(i.SubItems(23).Text), "1900-01-01 00:00:00")
                    istrCrStatus = CStr(i.SubItems(10).Text)
                    istrCrStatusSub = CStr(i.SubItems(11).Text)

                End If
            Next
            i = Nothing

            ' Must run after the boxes are filled, because LigDes reads txtDRP, txtDRPm, txtDRC
            ' and txtDRCm to decide whether cmdAnalizar and lvwFaturasEnergia are enabled.
            Call LigDes(True)

            ' Focus moves to DRP only if LigDes left it enabled, which needs more than one
            ' voltage-level row and FullRowSelect.
            If txtDRP.Enabled Then txtDRP.Focus()

        Catch ex As System.Exception
        End Try
    End Sub

    ''' <summary>
    ''' Unlike the invoice routine, this one calls LigDes(False) only when it opens the refund
    ''' frame, and never calls LigDes(True).
    ''' </summary>
    Private Sub PreencherValoresListNivelTensao(ByRef Items As String)
        vCodigo = Items
        Try
            Dim aitmReg As ListViewItem
            For Each aitmReg In lvwNivelTensao.Items
                If aitmReg.Name = vCodigo Then

                    ' Shows the raw text of subitem 24, which is the same column parsed into
                    ' idblCredito below.
                    txtValorRessarcimento.Text = CStr(aitmReg.SubItems(24).Text)
                    txtReferencia.Text = CStr(aitmReg.Text)
                    idblNumNf = IIf(IsNumeric(CStr(aitmReg.SubItems(27).Text)), CStr(aitmReg.SubItems(27).Text), 0)
                    istrMesAno = CStr(aitmReg.Text)
                    ilngAnoMes = IIf(IsNumeric(CStr(aitmReg.SubItems(28).Text)), CStr(aitmReg.SubItems(28).Text), 0)

                    idblQtdKwhP = IIf(IsNumeric(CStr(aitmReg.SubItems(1).Text)), CStr(aitmReg.SubItems(1).Text), 0)
                    idblQtdKwhFP = IIf(IsNumeric(CStr(aitmReg.SubItems(2).Text)), CStr(aitmReg.SubItems(2).Text), 0)
                    idteLAtual = IIf(IsDate(CStr(aitmReg.SubItems(3).Text)), CStr(aitmReg.SubItems(3).Text), "1900-01-01")
                    idteLAnterior = IIf(IsDate(CStr(aitmReg.SubItems(4).Text)), CStr(aitmReg.SubItems(4).Text), "1900-01-01")
                    iintDias = IIf(IsNumeric(CStr(aitmReg.SubItems(5).Text)), CStr(aitmReg.SubItems(5).Text), 0)

                    idblkWhDiarioP = IIf(IsNumeric(CStr(aitmReg.SubItems(6).Text)), CStr(aitmReg.SubItems(6).Text), 0)
                    idblkWhDiarioFP = IIf(IsNumeric(CStr(aitmReg.SubItems(7).Text)), CStr(aitmReg.SubItems(7).Text), 0)


                    ' Subitems 8, 9 and 15 are not read. Day and measured values start again at
                    ' subitem 10.
                    iintReDias = IIf(IsNumeric(CStr(aitmReg.SubItems(10).Text)), CStr(aitmReg.SubItems(10).Text), 0)
                    idblMedidoP = IIf(IsNumeric(CStr(aitmReg.SubItems(11).Text)), CStr(aitmReg.SubItems(11).Text), 0)
                    idblMedidoFP = IIf(IsNumeric(CStr(aitmReg.SubItems(12).Text)), CStr(aitmReg.SubItems(12).Text), 0)

                    idblValorBase = IIf(IsNumeric(CStr(aitmReg.SubItems(13).Text)), CStr(aitmReg.SubItems(13).Text), 0)
                    iintHoras = IIf(IsNumeric(CStr(aitmReg.SubItems(14).Text)), CStr(aitmReg.SubItems(14).Text), 0)

                    idblEusd = IIf(IsNumeric(CStr(aitmReg.SubItems(16).Text)), CStr(aitmReg.SubItems(16).Text), 0)

                    idblDrp = IIf(IsNumeric(CStr(aitmReg.SubItems(17).Text)), CStr(aitmReg.SubItems(17).Text), 0)
                    idblDrpm = IIf(IsNumeric(CStr(aitmReg.SubItems(18).Text)), CStr(aitmReg.SubItems(18).Text), 0)
                    iintK1 = IIf(IsNumeric(CStr(aitmReg.SubItems(19).Text)), CStr(aitmReg.SubItems(19).Text), 0)

                    idblDrc = IIf(IsNumeric(CStr(aitmReg.SubItems(20).Text)), CStr(aitmReg.SubItems(20).Text), 0)
                    idblDrcm = IIf(IsNumeric(CStr(aitmReg.SubItems(21).Text)), CStr(aitmReg.SubItems(21).Text), 0)
                    iintK2 = IIf(IsNumeric(CStr(aitmReg.SubItems(22).Text)), CStr(aitmReg.SubItems(22).Text), 0)

                    idblParcial = IIf(IsNumeric(CStr(aitmReg.SubItems(23).Text)), CStr(aitmReg.SubItems(23).Text), 0)
                    idblCredito = IIf(IsNumeric(CStr(aitmReg.SubItems(24).Text)), CStr(aitmReg.SubItems(24).Text), 0)
                    ' Only the exact text "Sim" counts as already generated. Any other text,
                    ' including an empty one, gives False.
                    iblnGerado = CStr(aitmReg.SubItems(25).Text) = "Sim"

                    ' There are three outcomes. An already generated row only shows a notice. A
                    ' nonzero credit opens the frame. A zero credit, including a non-numeric
                    ' credit column, shows a notice to check DRC and DRP.
                    If iblnGerado Then
                        MessageBox.Show("Já foi gerado nos diversos esse ressarcimento para esta fatura", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Else
                        If idblCredito <> 0 Then
                            Call LigDes(False)
                            With fmeRessarcimento
                                ' Visible and Enabled are flipped rather than set, so selecting a
                                ' qualifying row a second time hides and disables the frame again.
                                .Visible = Not (.Visible)
                                .Enabled = Not (.Enabled)
                            End With
                        Else
                            MessageBox.Show("O valor de ressarcimento esta zerado, favor verifique as informações DRC e DRP, ou clique no botão ajuda para mais informações!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        End If
                    End If

                End If
            Next
            aitmReg = Nothing
        Catch ex As System.Exception
        End Try
    End Sub

    ''' <summary>
    ''' Both edit wrappers overwrite vCodigo, then pass it ByRef to the fill routine, which assigns
    ''' it to itself again.
    ''' </summary>
    Private Sub lEditFaturasEnergia(ByRef Item As String)
        vCodigo = Item
        Try
            Call PreencherValoresListFaturasEnergia(vCodigo)
        Catch ex As System.Exception
        End Try
    End Sub
    Private Sub lEditNivelTensao(ByRef Item As String)
        vCodigo = Item
        Try
            Call PreencherValoresListNivelTensao(vCodigo)
        Catch ex As System.Exception
        End Try
    End Sub

    ''' <summary>
    ''' Resets the DR boxes to the literal "0,00", which uses a comma as the decimal sign, and the K
    ''' boxes to "0". It does not call LigDes, so control states stay as they were until LigDes next
    ''' runs.
    ''' </summary>
    Private Sub lClear()
        Try
            txtDRC.Text = "0,00"
            txtDRCm.Text = "0,00"
            txtDRP.Text = "0,00"
            txtDRPm.Text = "0,00"
            txtK1.Text = "0"
            txtK2.Text = "0"
            txtIni.Text = String.Empty
            txtFim.Text = String.Empty
        Catch ex As System.Exception
        End Try
    End Sub

    Private Sub lClose()
        Try
            Me.Close()
        Catch ex As System.Exception
        End Try
    End Sub

    ''' <summary>
    ''' ablnModo acts as an upper bound. With False, every control listed here is disabled. With
    ''' True, each control is enabled only if its own condition also holds.
    ''' </summary>
    Private Sub LigDes(ByVal ablnModo As Boolean)
        Try
            cmdLocalizar.Enabled = ablnModo
            ' The voltage-level list stays disabled while zone, book and account are all empty,
            ' meaning their lengths sum to 0.
            lvwNivelTensao.Enabled = IIf(Len(txtZona.Text) + Len(txtLivro.Text) + Len(txtConta.Text) = 0, False, ablnModo)
            ' Uses non-short-circuit And. The four DR boxes become editable only when the
            ' voltage-level list has at least two rows and FullRowSelect is on.
            txtDRP.Enabled = IIf(lvwNivelTensao.Items.Count > 1 And lvwNivelTensao.FullRowSelect, ablnModo, False)
            ' The back colour follows the enabled state: the window colour when editable, the
            ' control colour when locked.
            txtDRP.BackColor = System.Drawing.ColorTranslator.FromOle(IIf(txtDRP.Enabled, System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Window), System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Control)))
            txtDRPm.Enabled = IIf(lvwNivelTensao.Items.Count > 1 And lvwNivelTensao.FullRowSelect, ablnModo, False)
            txtDRPm.BackColor = System.Drawing.ColorTranslator.FromOle(IIf(txtDRPm.Enabled, System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Window), System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Control)))
            txtDRC.Enabled = IIf(lvwNivelTensao.Items.Count > 1 And lvwNivelTensao.FullRowSelect, ablnModo, False)
            txtDRC.BackColor = System.Drawing.ColorTranslator.FromOle(IIf(txtDRC.Enabled, System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Window), System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Control)))
            txtDRCm.Enabled = IIf(lvwNivelTensao.Items.Count > 1 And lvwNivelTensao.FullRowSelect, ablnModo, False)
            txtDRCm.BackColor = System.Drawing.ColorTranslator.FromOle(IIf(txtDRCm.Enabled, System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Window), System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Control)))
            ' cmdAnalizar needs all four DR boxes to be numeric. An empty box, such as after
            ' lClear runs on a culture that cannot parse "0,00", keeps it disabled.
            If IsNumeric(txtDRP.Text) And IsNumeric(txtDRPm.Text) And IsNumeric(txtDRC.Text) And IsNumeric(txtDRCm.Text) Then
                cmdAnalizar.Enabled = ablnModo
            Else
                cmdAnalizar.Enabled = False
            End If
            If IsNumeric(txtDRP.Text) And IsNumeric(txtDRPm.Text) And IsNumeric(txtDRC.Text) And IsNumeric(txtDRCm.Text) Then
                ' The invoice list also needs the four values to sum above zero. With all four at
                ' 0 the sum is 0, so it stays disabled. It depends on cmdAnalizar, so it must be
                ' set after that button.
                lvwFaturasEnergia.Enabled = If(CDbl(txtDRP.Text) + CDbl(txtDRPm.Text) + CDbl(txtDRC.Text) + CDbl(txtDRCm.Text) > 0, cmdAnalizar.Enabled, False)
            Else
                lvwFaturasEnergia.Enabled = False
            End If
            cmdFechar.Enabled = ablnModo

            ' Processes pending window messages so the new enabled states and colours are painted
            ' before the caller continues.
            System.Windows.Forms.Application.DoEvents()
        Catch ex As System.Exception
        End Try
    End Sub
#End Region

End Class
