' Builds the overdue-bill analysis grid when the Analisar button is clicked. The handler selects
' bills due on or before the base date and still unpaid at that date. For each bill it runs a
' second query against the reservation table and skips bills that have a reservation. It maps each
' remaining bill to a consumer category with its own day limit, and keeps it only when that
' category's checkbox is on and the days overdue exceed the limit plus the tolerance. Bills that
' also pass the connection-status checkboxes are added to the flex grid with colors, counters are
' updated, and the grid is sorted by category code.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Drawing.Printing
Imports System.Runtime.InteropServices
Imports AxMSFlexGridLib
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class FrmPDD
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs the whole analysis in one pass and leaves the result in mfgDados and the count labels.
    ''' The base date from dtpBase drives three things: the SQL due-date and payment filters, the
    ''' reservation cutoff and the overdue day count.
    ''' </summary>
    Private Sub cmdAnalisar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAnalisar.Click

        ' Day limit for the bill's category, with the tolerance from txtResTol added. It is
        ' written to grid column 0.
        Dim dLCN As Double
        ' Two-digit category code, written to column 1 and used as the final sort key.
        Dim strCS As String
        Dim strCD As String
        Dim strAT As String

        Dim blnAtendeFiltro As Boolean
        Dim blnReservaNE As Boolean

        Dim objRowDt As DataRow
        Dim strCod_clas As String
        Dim dqdf As Double
        Dim strMesAno As String
        Dim strZona As String
        Dim strLivro As String
        Dim strConta As String
        Dim dtvencto As Date
        Dim iDifDiasVencto As Double
        Dim dVlrTot As Double
        Dim iUnidade As Integer
        Dim iCidade As Integer
        Dim strTA As String
        Dim strCodResidencial As String
        Dim strNomeConsumidor As String
        Dim strBarrado As String
        Dim strGrupoTA As String

        Try
            Cursor = Cursors.WaitCursor
            ' Called with False before the work starts and with True again on both the normal path
            ' and the error path, so the form's button state is always restored.
            DesLigBotoes(False)

            blnReservaNE = False
            blnAtendeFiltro = True

            lblInfo.Text = " Lendo Faturas, aguarde..."
            lblInfo.Refresh()

            ' Prepares the grid before any rows are appended, because the loop below only adds
            ' rows after whatever MontaGrade leaves.
            MontaGrade()
            '
            '** Faturas **
            '
            'DATA                                   ORDEM
            'data vencto e de pagamento (vazio).    decrescente
            '

            strAT = ""
            strAT = strAT & "SELECT" & vbCrLf
            strAT = strAT & "       `numnf`, " & vbCrLf
            strAT = strAT & "       `mesano`, " & vbCrLf
            strAT = strAT & "       `mesano_ref`, " & vbCrLf
            strAT = strAT & "       `cons_id`, " & vbCrLf
            strAT = strAT & "       `unid_id`, " & vbCrLf
            strAT = strAT & "       `zona`, " & vbCrLf
            strAT = strAT & "       `livro`, " & vbCrLf
            strAT = strAT & "       `conta`, " & vbCrLf
            strAT = strAT & "       `codclas`, " & vbCrLf
            strAT = strAT & "       `datavenc`, " & vbCrLf
            strAT = strAT & "       `datapag`, " & vbCrLf
            strAT = strAT & "       `valortot`, " & vbCrLf
            strAT = strAT & "       `grupo`, " & vbCrLf
            strAT = strAT & "       `flgst`, " & vbCrLf
            strAT = strAT & "       `ta` " & vbCrLf
            strAT = strAT & "  FROM `nf` " & vbCrLf
            ' Bills due after the base date are excluded. With a base-date setting of day N, a
            ' bill due on day N is included with a day difference of 0, but it only appears if the
            ' category limit is negative.
            strAT = strAT & " WHERE `nf`.`datavenc` <= '" & VB6.Format(dtpBase.Value, "yyyy-MM-dd") & "' " & vbCrLf
            ' A bill is open at the base date if it has no payment date (the zero date) or was
            ' paid after the base date. Bills paid on or before the base date are dropped.
            strAT = strAT & "   AND (`nf`.`datapag` = '0000-00-00' OR `nf`.`datapag` > '" & VB6.Format(dtpBase.Value, "yyyy-MM-dd") & "') " & vbCrLf
            ' Option 0 excludes withdrawn ('R') and cancelled ('C') bills, except bills cancelled
            ' after the base date, which were still active then. Judicial ('J') bills are kept
            ' only when chkJudice is checked. Option 1 keeps only withdrawn bills. Any other
            ' option applies no status filter.
            If cmbOpcao.SelectedIndex = 0 Then
                If chkJudice.CheckState = CheckState.Checked Then
                    strAT = strAT & " AND (`nf`.`flgst` NOT IN('C','R') OR (`nf`.`flgst` = 'C' AND `nf`.`datast` > '" & VB6.Format(dtpBase.Value, "yyyy-MM-dd") & "')) " & vbCrLf
                Else
                    strAT = strAT & " AND (`nf`.`flgst` NOT IN('C','R','J') OR (`nf`.`flgst` = 'C' AND `nf`.`datast` > '" & VB6.Format(dtpBase.Value, "yyyy-MM-dd") & "')) " & vbCrLf
                End If
            ElseIf cmbOpcao.SelectedIndex = 1 Then
                strAT = strAT & " AND `nf`.`flgst` = 'R' " & vbCrLf
            End If


            objAtualizaBancosDados.QUERY_NAME = strAT

            dt = repositorioAtualizaBancosDados.Consultar(objAtualizaBancosDados)

            ' With no matching bills the grid keeps the state MontaGrade left and the total label
            ' is not updated.
            If dt.Rows.Count > 0 Then
                ' The first call receives the total row count. Each processed row then calls it
                ' with mode 1, and the final call after the work uses mode 2.
                Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, dt.Rows.Count, "")

                ' Grid repainting is suspended while rows are appended. It is turned back on after
                ' sorting and also in the Catch block.
                mfgDados.Redraw = False

                For Each objRowDt In dt.Rows

                    ' Null becomes "0000", whose first digit sends the row to the industrial
                    ' branch, as codes below 4000 go. A code of 9102 has first digit "9" and last
                    ' two "02", so it is treated as low-income residential.
                    strCod_clas = VB6.Format(Trim(IIf(IsDBNull(objRowDt("codclas")) = True, "0", objRowDt("codclas"))), "0000")
                    ' Null fields get defaults so that the key formatting and arithmetic below
                    ' never see DBNull. Zona, livro and conta are zero-padded to 3, 2 and 6 digits
                    ' because the reservation lookup compares them as padded strings.
                    dqdf = IIf(IsDBNull(objRowDt("numnf")) = True, 0, objRowDt("numnf"))
                    strMesAno = Trim(IIf(IsDBNull(objRowDt("mesano")) = True, "00/0000", objRowDt("mesano")))
                    strZona = VB6.Format(Trim(IIf(IsDBNull(objRowDt("zona")) = True, "0", objRowDt("zona"))), "000")
                    strLivro = VB6.Format(Trim(IIf(IsDBNull(objRowDt("livro")) = True, "0", objRowDt("livro"))), "00")
                    strConta = VB6.Format(Trim(IIf(IsDBNull(objRowDt("conta")) = True, "0", objRowDt("conta"))), "000000")
                    ' A null due date becomes a fixed early date. This makes the day difference
                    ' very large, so such a bill passes any category limit.
                    dtvencto = IIf(IsDBNull(objRowDt("datavenc")) = True, "1951-01-01", objRowDt("datavenc"))
                    ' The base date is reformatted and parsed back so that any time part is
                    ' dropped. The difference is then whole days: a bill due 45 days before the
                    ' base date gives 45.
                    iDifDiasVencto = DateDiff(DateInterval.Day, dtvencto, CDate(VB6.Format(dtpBase.Value, "yyyy-MM-dd")))
                    dVlrTot = IIf(IsDBNull(objRowDt("valortot")) = True, 0, objRowDt("valortot"))
                    iUnidade = IIf(IsDBNull(objRowDt("unid_id")) = True, 0, objRowDt("unid_id"))
                    iCidade = IIf(IsDBNull(objRowDt("cons_id")) = True, 0, objRowDt("cons_id"))
                    strTA = Trim(IIf(IsDBNull(objRowDt("flgst")) = True, "", objRowDt("flgst")))
                    ' Only characters 3 and 4 of the trimmed ta value are kept. The null default
                    ' "00B1" becomes "B1". A value shorter than three characters yields an empty
                    ' or one-character code.
                    strCodResidencial = Trim(IIf(IsDBNull(objRowDt("ta")) = True, "00B1", objRowDt("ta")))
                    strCodResidencial = Mid(strCodResidencial, 3, 2)
                    strGrupoTA = Trim(IIf(IsDBNull(objRowDt("grupo")) = True, "B", objRowDt("grupo")))

                    ' A bill counts as reserved when a reservation row has the same bill number,
                    ' month/year and zona/livro/conta key, dated on or before the base date.
                    ' Reservations dated later do not hide the bill.
                    strAT = ""
                    strAT = strAT & "SELECT `numnf`,`mesano`,`zona`,`livro`,`conta`,`datares` " & vbCrLf
                    strAT = strAT & "  FROM `reserva` " & vbCrLf
                    strAT = strAT & " WHERE `numnf`    =  " & dqdf & " " & vbCrLf
                    strAT = strAT & "   AND `mesano`   = '" & strMesAno & "' " & vbCrLf
                    strAT = strAT & "   AND `zona`     = '" & strZona & "' " & vbCrLf
                    strAT = strAT & "   AND `livro`    = '" & strLivro & "' " & vbCrLf
                    strAT = strAT & "   AND `conta`    = '" & strConta & "' " & vbCrLf
                    strAT = strAT & "   AND `datares` <= '" & VB6.Format(dtpBase.Value, "yyyy-MM-dd") & "' "

                    objAtualizaBancosDados.QUERY_NAME = strAT

                    dt1 = repositorioAtualizaBancosDados.Consultar(objAtualizaBancosDados)

                    ' A reserved bill still has its category worked out below, but it is never
                    ' added to the grid. The progress bar still advances for it.
                    blnReservaNE = IIf(dt1.Rows.Count > 0, True, False)

                    ' The first digit of the padded class code picks the category. Every branch
                    ' follows the same rule: the limit comes from the category's text box
                    ' (non-numeric text counts as 0), a nonzero numeric tolerance is added, and
                    ' the bill qualifies only if its checkbox is on and the days overdue are
                    ' strictly greater than the limit. Example: a residential limit of 30 plus a
                    ' tolerance of 10 gives 40, so a bill overdue by 45 days qualifies and one
                    ' overdue by 40 does not.
                    Select Case Strings.Left(strCod_clas, 1)
                        Case "9"
                            ' Among codes starting with 9, those ending in 02, 04, 05 or 06 use
                            ' the low-income residential limit and checkbox. All other 9xxx codes
                            ' use the plain residential settings.
                            If Strings.Right(strCod_clas, 2) = "02" Or Strings.Right(strCod_clas, 2) = "04" Or Strings.Right(strCod_clas, 2) = "05" Or Strings.Right(strCod_clas, 2) = "06" Then  ' * ,portanto, A, B3, B4(baixa renda), RESIDENCIAL GERACAO COLETIVA, RESIDENCIAL MICRO, AUTOCONSUMO REMOTO E IP-MICRO - ESTADO
                                dLCN = IIf(IsNumeric(txtLimiteResidencialBxRenda.Text) = True, txtLimiteResidencialBxRenda.Text, 0)
                                strCS = "01"
                                strCD = "Resid. Bx.Renda"
                                If IIf(IsNumeric(txtResTol.Text) = True, txtResTol.Text, 0) <> 0 Then dLCN = dLCN + IIf(IsNumeric(txtResTol.Text) = True, txtResTol.Text, 0)
                                blnAtendeFiltro = IIf(chkResidencialBxRenda.CheckState = CheckState.Checked And iDifDiasVencto > dLCN, True, False)
                            Else
                                dLCN = IIf(IsNumeric(txtLimiteResidencial.Text) = True, txtLimiteResidencial.Text, 0)
                                strCS = "02"
                                strCD = "Residencial"
                                If IIf(IsNumeric(txtResTol.Text) = True, txtResTol.Text, 0) <> 0 Then dLCN = dLCN + IIf(IsNumeric(txtResTol.Text) = True, txtResTol.Text, 0)
                                blnAtendeFiltro = IIf(chkResidencial.CheckState = CheckState.Checked And iDifDiasVencto > dLCN, True, False)
                            End If
                        ' Leading digits 0, 1, 2 and 3 all share the industrial limit, code "03"
                        ' and chkIndustrial, so they differ only in the branch taken.
                        Case "1"
                            dLCN = IIf(IsNumeric(txtLimiteIndustrial.Text) = True, txtLimiteIndustrial.Text, 0)
                            strCS = "03"
                            strCD = "Industrial"
                            If IIf(IsNumeric(txtResTol.Text) = True, txtResTol.Text, 0) <> 0 Then dLCN = dLCN + IIf(IsNumeric(txtResTol.Text) = True, txtResTol.Text, 0)
                            blnAtendeFiltro = IIf(chkIndustrial.CheckState = CheckState.Checked And iDifDiasVencto > dLCN, True, False)
                        Case "2"
                            dLCN = IIf(IsNumeric(txtLimiteIndustrial.Text) = True, txtLimiteIndustrial.Text, 0)
                            strCS = "03"
                            strCD = "Industrial"
                            If IIf(IsNumeric(txtResTol.Text) = True, txtResTol.Text, 0) <> 0 Then dLCN = dLCN + IIf(IsNumeric(txtResTol.Text) = True, txtResTol.Text, 0)
                            blnAtendeFiltro = IIf(chkIndustrial.CheckState = CheckState.Checked And iDifDiasVencto > dLCN, True, False)
                        Case "3"
                            dLCN = IIf(IsNumeric(txtLimiteIndustrial.Text) = True, txtLimiteIndustrial.Text, 0)
                            strCS = "03"
                            strCD = "Industrial"
                            If IIf(IsNumeric(txtResTol.Text) = True, txtResTol.Text, 0) <> 0 Then dLCN = dLCN + IIf(IsNumeric(txtResTol.Text) = True, txtResTol.Text, 0)
                            blnAtendeFiltro = IIf(chkIndustrial.CheckState = CheckState.Checked And iDifDiasVencto > dLCN, True, False)
                        Case "0"
                            dLCN = IIf(IsNumeric(txtLimiteIndustrial.Text) = True, txtLimiteIndustrial.Text, 0)
                            strCS = "03"
                            strCD = "Industrial"
                            If IIf(IsNumeric(txtResTol.Text) = True, txtResTol.Text, 0) <> 0 Then dLCN = dLCN + IIf(IsNumeric(txtResTol.Text) = True, txtResTol.Text, 0)
                            blnAtendeFiltro = IIf(chkIndustrial.CheckState = CheckState.Checked And iDifDiasVencto > dLCN, True, False)
                        Case "4"
                            dLCN = IIf(IsNumeric(txtLimiteComercial.Text) = True, txtLimiteComercial.Text, 0)
                            strCS = "04"
                            strCD = "Comercial"
                            If IIf(IsNumeric(txtResTol.Text) = True, txtResTol.Text, 0) <> 0 Then dLCN = dLCN + IIf(IsNumeric(txtResTol.Text) = True, txtResTol.Text, 0)
                            blnAtendeFiltro = IIf(chkComercial.CheckState = CheckState.Checked And iDifDiasVencto > dLCN, True, False)
                        Case "5"
                            dLCN = IIf(IsNumeric(txtLimiteRural.Text) = True, txtLimiteRural.Text, 0)
                            strCS = "05"
                            strCD = "Rural"
                            If IIf(IsNumeric(txtResTol.Text) = True, txtResTol.Text, 0) <> 0 Then dLCN = dLCN + IIf(IsNumeric(txtResTol.Text) = True, txtResTol.Text, 0)
                            blnAtendeFiltro = IIf(chkRural.CheckState = CheckState.Checked And iDifDiasVencto > dLCN, True, False)
                        Case "6"
                            ' Within the 6 prefix, the second digit picks municipal, state or
                            ' federal public power, which share one limit and checkbox but get
                            ' distinct codes 06 to 08. Prefix 64 uses the public-lighting settings
                            ' instead. Other 6x prefixes match none of these branches, so none of
                            ' the category values is assigned in this case.
                            If Strings.Left(strCod_clas, 2) = "61" Then
                                dLCN = IIf(IsNumeric(txtLimitePoderPublico.Text) = True, txtLimitePoderPublico.Text, 0)
                                strCS = "06"
                                strCD = "P. Púb. Municipal"
                                If IIf(IsNumeric(txtResTol.Text) = True, txtResTol.Text, 0) <> 0 Then dLCN = dLCN + IIf(IsNumeric(txtResTol.Text) = True, txtResTol.Text, 0)
                                blnAtendeFiltro = IIf(chkPoderPublico.CheckState = CheckState.Checked And iDifDiasVencto > dLCN, True, False)
                            ElseIf Strings.Left(strCod_clas, 2) = "62" Then
                                dLCN = IIf(IsNumeric(txtLimitePoderPublico.Text) = True, txtLimitePoderPublico.Text, 0)
                                strCS = "07"
                                strCD = "P. Púb. Estadual"
                                If IIf(IsNumeric(txtResTol.Text) = True, txtResTol.Text, 0) <> 0 Then dLCN = dLCN + IIf(IsNumeric(txtResTol.Text) = True, txtResTol.Text, 0)
                                blnAtendeFiltro = IIf(chkPoderPublico.CheckState = CheckState.Checked And iDifDiasVencto > dLCN, True, False)
                            ElseIf Strings.Left(strCod_clas, 2) = "63" Then
                                dLCN = IIf(IsNumeric(txtLimitePoderPublico.Text) = True, txtLimitePoderPublico.Text, 0)
                                strCS = "08"
                                strCD = "P. Púb. Federal"
                                If IIf(IsNumeric(txtResTol.Text) = True, txtResTol.Text, 0) <> 0 Then dLCN = dLCN + IIf(IsNumeric(txtResTol.Text) = True, txtResTol.Text, 0)
                                blnAtendeFiltro = IIf(chkPoderPublico.CheckState = CheckState.Checked And iDifDiasVencto > dLCN, True, False)
                            ElseIf Strings.Left(strCod_clas, 2) = "64" Then
                                dLCN = IIf(IsNumeric(txtLimiteIluminacaoPublica.Text) = True, txtLimiteIluminacaoPublica.Text, 0)
                                strCS = "09"
                                strCD = "Iluminação Púb."
                                If IIf(IsNumeric(txtResTol.Text) = True, txtResTol.Text, 0) <> 0 Then dLCN = dLCN + IIf(IsNumeric(txtResTol.Text) = True, txtResTol.Text, 0)
                                blnAtendeFiltro = IIf(chkIluminacaoPublica.CheckState = CheckState.Checked And iDifDiasVencto > dLCN, True, False)
                            End If
                        Case "7"
                            dLCN = IIf(IsNumeric(txtLimiteServicoPublico.Text) = True, txtLimiteServicoPublico.Text, 0)
                            strCS = "10"
                            strCD = "Serviço Público"
                            If IIf(IsNumeric(txtResTol.Text) = True, txtResTol.Text, 0) <> 0 Then dLCN = dLCN + IIf(IsNumeric(txtResTol.Text) = True, txtResTol.Text, 0)
                            blnAtendeFiltro = IIf(chkServicoPublico.CheckState = CheckState.Checked And iDifDiasVencto > dLCN, True, False)
                        Case "8"
                            dLCN = IIf(IsNumeric(txtLimiteConsumoProprio.Text) = True, txtLimiteConsumoProprio.Text, 0)
                            strCS = "12"
                            strCD = "Consumo Próprio"
                            If IIf(IsNumeric(txtResTol.Text) = True, txtResTol.Text, 0) <> 0 Then dLCN = dLCN + IIf(IsNumeric(txtResTol.Text) = True, txtResTol.Text, 0)
                            blnAtendeFiltro = IIf(chkConsumoProprio.CheckState = CheckState.Checked And iDifDiasVencto > dLCN, True, False)
                        ' Any other leading character, such as a non-digit, gets code 13 with a
                        ' zero limit and never qualifies.
                        Case Else
                            dLCN = 0
                            strCS = "13"
                            strCD = "Indefinido"
                            blnAtendeFiltro = False
                    End Select

                    ' Group "AL" replaces only the displayed code and description with 11. The
                    ' limit and the qualify decision computed from the class code stay as they
                    ' are.
                    If strGrupoTA = "AL" Then
                        strCS = "11"
                        strCD = "Consumidor Livre"
                    End If

                    ' A consumer-name lookup happens only for unreserved bills that have already
                    ' passed the category test. This avoids one lookup per bill for rows that
                    ' would be dropped anyway.
                    If blnReservaNE = False Then
                        '*** Não existe RESERVA ***
                        If blnAtendeFiltro = True Then
                            strNomeConsumidor = RetornaNomeConsumidor(strZona, strLivro, strConta, iUnidade, iCidade, strCodResidencial, strBarrado)

                            If strBarrado = "L" Then
                                blnAtendeFiltro = IIf(chkLigados.CheckState = CheckState.Checked, True, False)
                            ElseIf strBarrado = "D" Then
                                blnAtendeFiltro = IIf(chkDesligados.CheckState = CheckState.Checked, True, False)
                            ElseIf strBarrado = "C" Then
                                blnAtendeFiltro = IIf(chkCortados.CheckState = CheckState.Checked, True, False)
                            ElseIf strBarrado = "I" Then
                                blnAtendeFiltro = IIf(chkDesativados.CheckState = CheckState.Checked, True, False)
                            Else
                                blnAtendeFiltro = True
                            End If
                        End If

                        If blnAtendeFiltro = True Then

                            With mfgDados
                                ' Each kept bill appends one row. FillStyle is set to repeat so
                                ' that the foreground color is applied across the whole row from
                                ' column 0 to the last column. It is then reset to single so that
                                ' later formatting affects only one cell.
                                .Rows = .Rows + 1
                                .FillStyle = MSFlexGridLib.FillStyleSettings.flexFillRepeat
                                ' Colors are OLE values in BGR order: withdrawn bills are red,
                                ' judicial bills gray, and bills whose consumer name was not found
                                ' or is blank blue. Other bills use the system window-text color.
                                If strTA = "R" Then     '** Fatura Retirada **
                                    .Row = .Rows - 1
                                    .Col = 0
                                    .ColSel = .Cols - 1
                                    .CellForeColor = System.Drawing.ColorTranslator.FromOle(&HFF)
                                ElseIf strTA = "J" Then
                                    .Row = .Rows - 1
                                    .Col = 0
                                    .ColSel = .Cols - 1
                                    .CellForeColor = System.Drawing.ColorTranslator.FromOle(&H808080)
                                ElseIf strNomeConsumidor = "NOME NÃO ENCONTRADO" Or strNomeConsumidor = "EM BRANCO" Then
                                    .Row = .Rows - 1
                                    .Col = 0
                                    .ColSel = .Cols - 1
                                    .CellForeColor = System.Drawing.ColorTranslator.FromOle(&HFF0000)
                                Else
                                    .Row = .Rows - 1
                                    .Col = 0
                                    .ColSel = .Cols - 1
                                    .CellForeColor = System.Drawing.ColorTranslator.FromOle(&H80000008)
                                End If
                                .FillStyle = MSFlexGridLib.FillStyleSettings.flexFillSingle
                                ' Column layout: limit, category code, description, bill number,
                                ' month/year, zona, livro, conta, name, due date, days overdue,
                                ' formatted total and status flag.
                                .set_TextMatrix(.Rows - 1, 0, dLCN)
                                .set_TextMatrix(.Rows - 1, 1, strCS)
                                .set_TextMatrix(.Rows - 1, 2, strCD)
                                .set_TextMatrix(.Rows - 1, 3, dqdf)
                                .set_TextMatrix(.Rows - 1, 4, strMesAno)
                                .set_TextMatrix(.Rows - 1, 5, strZona)
                                .set_TextMatrix(.Rows - 1, 6, strLivro)
                                .set_TextMatrix(.Rows - 1, 7, strConta)
                                .set_TextMatrix(.Rows - 1, 8, strNomeConsumidor)
                                .set_TextMatrix(.Rows - 1, 9, VB6.Format(dtvencto, "dd/mm/yyyy"))
                                .set_TextMatrix(.Rows - 1, 10, iDifDiasVencto)
                                .set_TextMatrix(.Rows - 1, 11, VB6.Format(dVlrTot, "#,##0.00"))
                                .set_TextMatrix(.Rows - 1, 12, strTA)

                                ' Judicial bills are counted separately from the others. Each
                                ' label is incremented from its current text, with non-numeric
                                ' text treated as 0.
                                If strTA = "J" Then
                                    lblQtdeFaturasJudice.Text = CInt(IIf(IsNumeric(lblQtdeFaturasJudice.Text) = True, lblQtdeFaturasJudice.Text, 0)) + 1
                                Else
                                    lblQtdeFaturas.Text = CInt(IIf(IsNumeric(lblQtdeFaturas.Text) = True, lblQtdeFaturas.Text, 0)) + 1
                                End If

                            End With
                        End If
                    End If
                    Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, "")

                Next objRowDt

                ' Sorts by the category code in column 1 so that bills of the same category are
                ' grouped together. The total shown is the row count minus one, leaving out the
                ' first row.
                With mfgDados
                    .Col = 1
                    .Sort = 1
                    .Redraw = True
                    lblQtdeFaturasTotal.Text = .Rows - 1

                End With

            End If

            Cursor = Cursors.Default
            DesLigBotoes(True)
            Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 2, 0, "")

        Catch ex As Exception

            ' On any error the message is shown, and the grid redraw, cursor and buttons are
            ' restored so the form stays usable. Rows appended before the error remain in the
            ' grid.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdAnalisar_Click" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            mfgDados.Redraw = True
            Cursor = Cursors.Default
            DesLigBotoes(True)

        End Try

    End Sub

End Class
