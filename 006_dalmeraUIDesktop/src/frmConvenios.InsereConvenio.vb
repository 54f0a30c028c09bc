' Part of the agreements form: it copies the rows of the three service grids (agreements, debts,
' fees) into a temporary table and prints the debit-authorization report, and it handles the small
' pieces of form state around that. InsereConvenio first clears this machine's staging rows, then
' walks each tab's grid and passes every row to sInsereTempConvenios, then prints if lblnGravou is
' True. VerificaCodigoGrid tells whether a service and its validity period are already in the grid
' of a tab. The value box handlers normalize typed amounts, SetaCodigo preloads the filter and
' runs the search, and the remaining helpers clear fields, switch tabs on and off, or total the
' agreements grid.
Option Strict Off
Option Explicit On

Imports dalmera.ENTIDADE
Imports dalmera.BLL
Imports dalmera.UI.Desktop.Util
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class frmConvenios
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds this machine's staging rows from all three grids and prints the authorization
    ''' report when the flag ends up True. Any exception ends the whole method at the first bad row,
    ''' so rows already passed stay passed and nothing is printed.
    ''' </summary>
    Private Sub InsereConvenio()
        Dim lngLinha As Integer
        Dim strSql As String
        Dim intTab As Short
        Dim strTipoServ As String
        Dim strCodigoServ As String
        Dim sngValor As Double
        Dim datVigIni As Date
        Dim datVigFim As Date
        Dim intDias As Integer
        Dim datDtVencIni As Date
        Dim datDtVencFim As Date
        Dim datDtLimPgtIni As Date
        Dim datDtLimPgtFim As Date
        Dim strCodigoSAL As String
        Dim strDescrSAl As String
        Dim strLivro As String
        Dim strConta As String
        Dim strOperacao As String
        Dim strReport As String
        Dim strEmpresaArquivo As String
        Dim strImagem As String

        Try
            ' Nothing in this method sets the flag back to True, so it is cleared here and only
            ' read after the loop.
            lblnGravou = False
            ' Staging rows are keyed by machine name, not by login, so two sessions on one machine
            ' share them. Embedded double quotes are doubled because the value sits inside a
            ' double-quoted SQL literal.
            strSql = "DELETE FROM temp_convenios WHERE nm_usuario  = """ & Replace(My.Computer.Name, """", """""") & """"
            objExecAtualizaBancosDados.QUERY_NAME = strSql
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancosDados)

            ModuloGlobal.sDadosEmpresa(LImagem, sNomeEmpresa, sEnderecoEmpresa, sCepEmpresa, sCidadeEmpresa, sUFempresa, sBairroEmpresa, sFoneEmpresa, sWebEmpresa, "", "")

            ' Tab index picks the grid: 0 is msfConv, 1 is msfDiv, 2 is msftax. Any tab beyond the
            ' third falls through every branch and adds nothing.
            For intTab = 0 To sstConvDivTaxas.TabPages.Count - 1

                If intTab = 0 Then
                    With msfConv
                        ' Row 0 is skipped as the header row. A grid with only that row sends
                        ' nothing.
                        For lngLinha = 1 To .Rows - 1
                            strCodigoServ = .TextMatrix(lngLinha, 1)
                            strCodigoSAL = .TextMatrix(lngLinha, 2)
                            ' With Option Strict Off the cell text is converted to Double at run
                            ' time using the current culture. Non-numeric text throws, which jumps
                            ' to the Catch.
                            sngValor = .TextMatrix(lngLinha, 3)
                            ' Format returns a string that is converted back to a Date on
                            ' assignment. An empty cell in column 4 or 5 has no fallback and makes
                            ' the conversion throw.
                            datVigIni = VB6.Format(.TextMatrix(lngLinha, 4), "dd/mm/yyyy")
                            datVigFim = VB6.Format(.TextMatrix(lngLinha, 5), "dd/mm/yyyy")
                            strTipoServ = .TextMatrix(lngLinha, 6)
                            strDescrSAl = .TextMatrix(lngLinha, 7)
                            intDias = .TextMatrix(lngLinha, 8)
                            ' Columns 9 to 12 are optional: a blank or all-space cell is replaced
                            ' by today's date, so a row with no due date is sent with the current
                            ' day.
                            datDtVencIni = VB6.Format(IIf(Len(Trim(.TextMatrix(lngLinha, 9))) > 0, .TextMatrix(lngLinha, 9), Now), "dd/mm/yyyy")
                            datDtVencFim = VB6.Format(IIf(Len(Trim(.TextMatrix(lngLinha, 10))) > 0, .TextMatrix(lngLinha, 10), Now), "dd/mm/yyyy")
                            datDtLimPgtIni = VB6.Format(IIf(Len(Trim(.TextMatrix(lngLinha, 11))) > 0, .TextMatrix(lngLinha, 11), Now), "dd/mm/yyyy")
                            datDtLimPgtFim = VB6.Format(IIf(Len(Trim(.TextMatrix(lngLinha, 12))) > 0, .TextMatrix(lngLinha, 12), Now), "dd/mm/yyyy")
                            strLivro = .TextMatrix(lngLinha, 13)
                            strConta = .TextMatrix(lngLinha, 14)
                            strEmpresaArquivo = .TextMatrix(lngLinha, 15)
                            strImagem = .TextMatrix(lngLinha, 16)
                            ' The operation comes from the form's four option buttons, not from
                            ' the row, so every row of every grid is sent with the same label. If
                            ' none is checked, the variable keeps whatever it already held.
                            If opbSelecao(0).Checked = True Then
                                strOperacao = "Novo"
                            ElseIf opbSelecao(1).Checked = True Then
                                strOperacao = "Alterado"
                            ElseIf opbSelecao(2).Checked = True Then
                                strOperacao = "Cancelado"
                            ElseIf opbSelecao(3).Checked = True Then
                                strOperacao = "Removido"
                            End If

                            ' Called once per grid row, in grid order. Column 8 is read just above
                            ' but is not among the arguments.
                            sInsereTempConvenios(strOperacao, _
                                                    strTipoServ, sngValor, _
                                                    datVigIni, datVigFim, strDescrSAl, _
                                                    strCodigoServ, strCodigoSAL, _
                                                    datDtVencIni, datDtVencFim, datDtLimPgtIni, _
                                                    datDtLimPgtFim, strLivro, strConta, strEmpresaArquivo, strImagem)
                        Next
                    End With
                ElseIf intTab = 1 Then
                    ' Same column layout and handling as the agreements grid, applied to the debts
                    ' grid.
                    With msfDiv
                        For lngLinha = 1 To .Rows - 1
                            strCodigoServ = .TextMatrix(lngLinha, 1)
                            strCodigoSAL = .TextMatrix(lngLinha, 2)
                            sngValor = .TextMatrix(lngLinha, 3)
                            datVigIni = VB6.Format(.TextMatrix(lngLinha, 4), "dd/mm/yyyy")
                            datVigFim = VB6.Format(.TextMatrix(lngLinha, 5), "dd/mm/yyyy")
                            strTipoServ = .TextMatrix(lngLinha, 6)
                            strDescrSAl = .TextMatrix(lngLinha, 7)
                            intDias = .TextMatrix(lngLinha, 8)
                            datDtVencIni = VB6.Format(IIf(Len(Trim(.TextMatrix(lngLinha, 9))) > 0, .TextMatrix(lngLinha, 9), Now), "dd/mm/yyyy")
                            datDtVencFim = VB6.Format(IIf(Len(Trim(.TextMatrix(lngLinha, 10))) > 0, .TextMatrix(lngLinha, 10), Now), "dd/mm/yyyy")
                            datDtLimPgtIni = VB6.Format(IIf(Len(Trim(.TextMatrix(lngLinha, 11))) > 0, .TextMatrix(lngLinha, 11), Now), "dd/mm/yyyy")
                            datDtLimPgtFim = VB6.Format(IIf(Len(Trim(.TextMatrix(lngLinha, 12))) > 0, .TextMatrix(lngLinha, 12), Now), "dd/mm/yyyy")
                            strLivro = .TextMatrix(lngLinha, 13)
                            strConta = .TextMatrix(lngLinha, 14)
                            strEmpresaArquivo = .TextMatrix(lngLinha, 15)
                            strImagem = .TextMatrix(lngLinha, 16)
                            If opbSelecao(0).Checked = True Then
                                strOperacao = "Novo"
                            ElseIf opbSelecao(1).Checked = True Then
                                strOperacao = "Alterado"
                            ElseIf opbSelecao(2).Checked = True Then
                                strOperacao = "Cancelado"
                            ElseIf opbSelecao(3).Checked = True Then
                                strOperacao = "Removido"
                            End If

                            sInsereTempConvenios(strOperacao, _
                                                    strTipoServ, sngValor, _
                                                    datVigIni, datVigFim, strDescrSAl, _
                                                    strCodigoServ, strCodigoSAL, _
                                                    datDtVencIni, datDtVencFim, datDtLimPgtIni, _
                                                    datDtLimPgtFim, strLivro, strConta, strEmpresaArquivo, strImagem)

                        Next
                    End With
                ElseIf intTab = 2 Then
                    ' Same column layout and handling again, applied to the fees grid.
                    With msftax
                        For lngLinha = 1 To .Rows - 1
                            strCodigoServ = .TextMatrix(lngLinha, 1)
                            strCodigoSAL = .TextMatrix(lngLinha, 2)
                            sngValor = .TextMatrix(lngLinha, 3)
                            datVigIni = VB6.Format(.TextMatrix(lngLinha, 4), "dd/mm/yyyy")
                            datVigFim = VB6.Format(.TextMatrix(lngLinha, 5), "dd/mm/yyyy")
                            strTipoServ = .TextMatrix(lngLinha, 6)
                            strDescrSAl = .TextMatrix(lngLinha, 7)
                            intDias = .TextMatrix(lngLinha, 8)
                            datDtVencIni = VB6.Format(IIf(Len(Trim(.TextMatrix(lngLinha, 9))) > 0, .TextMatrix(lngLinha, 9), Now), "dd/mm/yyyy")
                            datDtVencFim = VB6.Format(IIf(Len(Trim(.TextMatrix(lngLinha, 10))) > 0, .TextMatrix(lngLinha, 10), Now), "dd/mm/yyyy")
                            datDtLimPgtIni = VB6.Format(IIf(Len(Trim(.TextMatrix(lngLinha, 11))) > 0, .TextMatrix(lngLinha, 11), Now), "dd/mm/yyyy")
                            datDtLimPgtFim = VB6.Format(IIf(Len(Trim(.TextMatrix(lngLinha, 12))) > 0, .TextMatrix(lngLinha, 12), Now), "dd/mm/yyyy")
                            strLivro = .TextMatrix(lngLinha, 13)
                            strConta = .TextMatrix(lngLinha, 14)
                            strEmpresaArquivo = .TextMatrix(lngLinha, 15)
                            strImagem = .TextMatrix(lngLinha, 16)
                            If opbSelecao(0).Checked = True Then
                                strOperacao = "Novo"
                            ElseIf opbSelecao(1).Checked = True Then
                                strOperacao = "Alterado"
                            ElseIf opbSelecao(2).Checked = True Then
                                strOperacao = "Cancelado"
                            ElseIf opbSelecao(3).Checked = True Then
                                strOperacao = "Removido"
                            End If

                            sInsereTempConvenios(strOperacao, _
                                                    strTipoServ, sngValor, _
                                                    datVigIni, datVigFim, strDescrSAl, _
                                                    strCodigoServ, strCodigoSAL, _
                                                    datDtVencIni, datDtVencFim, datDtLimPgtIni, _
                                                    datDtLimPgtFim, strLivro, strConta, strEmpresaArquivo, strImagem)

                        Next
                    End With
                End If
            Next

            '----- 13/03/2021 -----
            If lblnGravou = True Then
                ' Report name handed to lPrint. It is reached only when lblnGravou is True after
                ' all three grids have been processed.
                strReport = "rptAutorizacaoDebito"
                Call lPrint(strReport)
            End If
            '------ 13/03/2021 *****

        Catch ex As Exception
            ' The message uses Err.Description, which the runtime fills from the caught exception.
            ' The routine name is written into the text so the user can report where it failed.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: InsereConvenio" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Returns True when the grid of the given tab already has a row with the same service code and
    ''' the same start and end dates as that tab's two date pickers. Example: astrServico
    ''' "0000000123 - Tarifa" is cut to "0000000123" before it is compared with column 1.
    ''' </summary>
    Private Function VerificaCodigoGrid(ByVal astrServico As String, ByVal aintTab As Short) As Boolean
        Try
            Dim lngLinha As Integer
            Dim blnServicoExistente As Boolean

            blnServicoExistente = False

            If aintTab = 0 Then
                With msfConv
                    For lngLinha = 1 To .Rows - 1
                        ' Only the first 10 characters of the combo text are compared, so the
                        ' service code must take exactly that width at the start of the text.
                        If .TextMatrix(lngLinha, 1) = Microsoft.VisualBasic.Left(astrServico, 10) Then
                            ' The comparison uses full Date values, so a picker value that carries
                            ' a time of day only matches a cell that holds the same time. A blank
                            ' or non-date cell throws here.
                            If CDate(.TextMatrix(lngLinha, 4)) = dtConvIni.Value Then
                                If CDate(.TextMatrix(lngLinha, 5)) = dtConvFim.Value Then
                                    blnServicoExistente = True
                                    Exit For
                                End If
                            End If
                        End If
                    Next
                End With
            ElseIf aintTab = 1 Then
                With msfDiv
                    For lngLinha = 1 To .Rows - 1
                        If .TextMatrix(lngLinha, 1) = Microsoft.VisualBasic.Left(astrServico, 10) Then
                            If CDate(.TextMatrix(lngLinha, 4)) = dtDivIni.Value Then
                                If CDate(.TextMatrix(lngLinha, 5)) = dtDivFim.Value Then
                                    blnServicoExistente = True
                                    Exit For
                                End If
                            End If
                        End If
                    Next
                End With
            ElseIf aintTab = 2 Then
                With msftax
                    For lngLinha = 1 To .Rows - 1
                        If .TextMatrix(lngLinha, 1) = Microsoft.VisualBasic.Left(astrServico, 10) Then
                            If CDate(.TextMatrix(lngLinha, 4)) = dtTaxIni.Value Then
                                If CDate(.TextMatrix(lngLinha, 5)) = dtTaxFim.Value Then
                                    blnServicoExistente = True
                                    Exit For
                                End If
                            End If
                        End If
                    Next
                End With
            End If

            ' For a tab other than 0 to 2, or an empty grid, the result is False. After an
            ' exception the message is shown and the function returns its default, False.
            VerificaCodigoGrid = blnServicoExistente
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: VerificaCodigoGrid" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' eventSender is late bound (Option Strict Off) to read Checked. The group is only set when
    ''' this button becomes checked, because unchecking fires the event too.
    ''' </summary>
    Private Sub optGrupoA_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optGrupoA.CheckedChanged
        Try
            If eventSender.Checked Then
                istrGrupo = "A"
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: optGrupoA_CheckedChanged" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    ''' <summary>
    ''' Same as group A. With the two buttons grouped, exactly one of these handlers writes
    ''' istrGrupo on each switch.
    ''' </summary>
    Private Sub optGrupoB_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optGrupoB.CheckedChanged
        Try
            If eventSender.Checked Then
                istrGrupo = "B"
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: optGrupoB_CheckedChanged" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' txtValor is a control array, and GetIndex gives the position of the box that raised the
    ''' event.
    ''' </summary>
    Private Sub txtValor_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtValor.Enter
        Dim Index As Short = txtValor.GetIndex(eventSender)
        Dim ctlText As TextBox
        Try
            ctlText = txtValor(Index)
            ' The comma is swapped for a dot only for the numeric test. The original text, with
            ' its comma, is what gets formatted.
            If IsNumeric(Replace(ctlText.Text, ",", ".")) Then
                ' "Standard" gives two decimals with thousands separators in the current culture,
                ' for example 1234,5 becomes 1.234,50 under a comma-decimal culture.
                ctlText.Text = VB6.Format(ctlText.Text, "Standard")
            Else
                ' Invalid input is replaced by zero and focus is held on the box.
                ctlText.Text = "0,00"
                ctlText.Focus()
            End If
            ' The whole text is selected, so typing on entry replaces the formatted value.
            ctlText.SelectionStart = 0
            ctlText.SelectionLength = Len(ctlText.Text)

            ctlText = Nothing
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtValor_Enter" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' On leaving, the text is passed through TextoValor before the numeric test and the
    ''' formatting. If the result is not numeric, the box is reset to zero and focus is pulled back
    ''' into it.
    ''' </summary>
    Private Sub txtValor_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtValor.Leave
        Dim Index As Short = txtValor.GetIndex(eventSender)
        Dim ctlText As TextBox
        Try
            ctlText = txtValor(Index)
            If IsNumeric(TextoValor(ctlText.Text)) Then
                ctlText.Text = VB6.Format(TextoValor(ctlText.Text), "Standard")
            Else
                ctlText.Text = "0,00"
                ctlText.Focus()
            End If

            ctlText = Nothing
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtValor_Leave" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the form on one unit: fills the filter, runs the search as if the user had clicked it,
    ''' then locks the filter so that unit cannot be changed.
    ''' </summary>
    Public Sub SetaCodigo(ByVal alngUnidId As Integer, ByVal astrZona As String, _
                             ByVal astrLivro As String, ByVal astrConta As String, _
                             ByVal astrGrupo As String, Optional ByVal alngConsId As Integer = 0)
        Try
            txtZona.Text = astrZona
            txtLivro.Text = astrLivro
            txtConta.Text = astrConta
            ilngUnidId = alngUnidId

            ' Checking a group button fires its CheckedChanged handler, which sets istrGrupo. Any
            ' value other than "A" or "B" leaves both buttons as they were.
            If astrGrupo = "A" Then
                optGrupoA.Checked = True
            ElseIf astrGrupo = "B" Then
                optGrupoB.Checked = True
            End If

            ' The click handler is called directly, after every filter field and ilngUnidId have
            ' been set.
            cmdBuscar_Click(cmdBuscar, New System.EventArgs())

            ' The search buttons are hidden and the filter frame disabled only after the search,
            ' so the grids are filled from the values passed in.
            cmdProc.Visible = False
            cmdBuscar.Visible = False
            fmeFiltro.Enabled = False

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: SetaCodigo2" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' aintTab indexes the combo, value and reference control arrays, so it must be 0 to 2. Setting
    ''' SelectedIndex to 0 throws on an empty combo, and that error is caught here.
    ''' </summary>
    Private Sub LimpaCampos(ByVal aintTab As Short)
        Try
            cmbCodigos(aintTab).SelectedIndex = 0
            txtValor(aintTab).Text = "0,00"
            txtReferencia(aintTab).Text = ""
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: LimpaCampos" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Besides blanking the consumer labels, this resets both the consumer and unit ids to 0.
    ''' </summary>
    Private Sub LimpaCamposConsumidor()
        Try
            lblNomeUC.Text = ""
            lblEndereco.Text = ""
            lblNumero.Text = ""
            lblComplement.Text = ""
            lblBairro.Text = ""
            lblCidade.Text = ""
            lblUf.Text = ""
            lblLote.Text = ""
            lblQuadra.Text = ""
            lblCep.Text = ""
            lblDistrito.Text = ""
            lblCpf.Text = ""
            lblCnj.Text = ""
            lblRg.Text = ""
            lblIe.Text = ""
            lblSituacao.Text = ""

            ilngConsId = 0
            ilngUnidId = 0
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: LimpaCamposConsumidor" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' With ablnModo True every tab is enabled. With False only the tab at aintTab stays enabled.
    ''' Example: aintTab 1 and False give tabs 0 and 2 disabled and tab 1 enabled.
    ''' </summary>
    Private Sub LigaDesTab(ByVal aintTab As Short, ByVal ablnModo As Boolean)
        Try
            sstConvDivTaxas.TabPages(0).Enabled = IIf(ablnModo = True, ablnModo, aintTab = 0)
            sstConvDivTaxas.TabPages(1).Enabled = IIf(ablnModo = True, ablnModo, aintTab = 1)
            sstConvDivTaxas.TabPages(2).Enabled = IIf(ablnModo = True, ablnModo, aintTab = 2)
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: LigaDesTab" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Totals column 3 of the agreements grid only. The debts and fees grids are not included.
    ''' </summary>
    Private Sub SomaGridConv()
        Try
            ' Reset to 0 so an empty grid shows zero. The total is kept in the box text itself and
            ' parsed again on each row.
            txtVlrTotalConv.Text = 0
            Dim lngLinha As Integer
            With msfConv
                If .Rows > 1 Then
                    For lngLinha = 1 To .Rows - 1
                        ' Each step parses the running text and the cell in the current culture,
                        ' then formats the sum again. For example, 10,00 plus 2,50 gives 12,50. A
                        ' non-numeric cell stops the summing, and the box keeps the partial total.
                        txtVlrTotalConv.Text = VB6.Format(CDbl(txtVlrTotalConv.Text) + CDbl(.TextMatrix(lngLinha, 3)), "Standard")
                    Next
                End If
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: SomaGridConv" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class
