' Builds a monthly tariff-flag revenue summary. cmdProcessar_Click clears both grids through
' MontaGrade, reads the month's nf rows and adds each row's count and amounts into fixed cells of
' mfgDados. Meanwhile TotalizaCbt accumulates per-column amounts and a running total in row 1 of
' mfgCbt. Every output reads those grids: cmdExporta_Click writes mfgDados as semicolon-separated
' text, cmdExportaXML_Click writes mfgCbt row 1 as XML, and printing copies both grids into two
' auxiliary tables that lPrint reads back for a Crystal report. Load creates those tables and
' FormClosed drops them, while NomeArquivo and NomeArquivoXML share istrNmArq, so whichever ran
' last decides the name.
Imports dalmera.BLL.Repositorio
Imports dalmera.ENTIDADE
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Friend Class frmRelReceitaBandeira

    ''' <summary>
    ''' Base file name without extension; NomeArquivo and NomeArquivoXML overwrite it in turn, so
    ''' each browse button calls its own name method right before reading it.
    ''' </summary>
    Dim istrNmArq As String
    Dim idteBase As Date
    Dim istrTamColC, istrTamColD As String

    ''' <summary>
    ''' Company image and details; they stay empty until cmdImprimir_Click hands them to
    ''' sDadosEmpresa, and lPrint then sends them to the report as the IMAGEM column and as
    ''' parameters.
    ''' </summary>
    Dim LImagem() As Byte
    Dim sNomeEmpresa As String
    Dim sEnderecoEmpresa As String
    Dim sCepEmpresa As String
    Dim sCidadeEmpresa As String
    Dim sUFempresa As String
    Dim sBairroEmpresa As String
    Dim sFoneEmpresa As String
    Dim sWebEmpresa As String

    ''' <summary>
    ''' dt keeps the nf rows of the last processing run; dt2 is filled by lPrint from the second
    ''' auxiliary table.
    ''' </summary>
    Dim dt As DataTable
    Dim dt1 As DataTable
    Dim dt2 As DataTable
    Dim dt3 As DataTable

    ''' <summary>
    ''' Query pair: the entity carries the SQL text in QUERY_NAME and the repository runs it; used
    ''' for the nf query, the report reads and the table drops.
    ''' </summary>
    Private objAtualizaBancoDados As New entidadeAtualizaBancoDados
    Private repositorioAtualizaBancoDados As New repositorioAtualizaBancoDados

    ''' <summary>
    ''' Second entity and repository pair, used for the CREATE, DELETE and INSERT statements on the
    ''' auxiliary tables.
    ''' </summary>
    Private objExecAtualizaBancoDados As New entidadeAtualizaBancoDados
    Private repositorioExecAtualizaBancoDados As New repositorioAtualizaBancoDados

    ''' <summary>
    ''' Recomputes the CSV name first, so the chosen folder is joined with the CSV name rather than
    ''' the XML name that Load leaves in istrNmArq; only an OK result changes the text box.
    ''' </summary>
    Private Sub cmdArquivo_Click(eventSender As Object, eventArgs As EventArgs) Handles cmdArquivo.Click

        Try

            NomeArquivo()
            If fbd_xml.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                txtArquivo.Text = fbd_xml.SelectedPath & "\" & istrNmArq & ".CSV"
            End If

        Catch excep As Exception

            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdArquivo_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    ''' <summary>
    ''' Same flow as the CSV button but for the XML name; the suffix in the name follows whichever
    ''' option button is checked when NomeArquivoXML runs.
    ''' </summary>
    Private Sub cmdArquivoXML_Click(eventSender As Object, eventArgs As EventArgs) Handles cmdArquivoXML.Click

        Try

            NomeArquivoXML()
            If fbd_xml.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                txtArquivoXML.Text = fbd_xml.SelectedPath & "\" & istrNmArq & ".XML"
            End If

        Catch excep As Exception

            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdArquivo_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    ''' <summary>
    ''' Writes every mfgDados row, the two header rows included, as one line with each cell followed
    ''' by a semicolon, so a nine-column row ends in a semicolon. Nothing checks that processing
    ''' ran, so an unprocessed grid exports only its labels. intfile is declared outside the Try so
    ''' the Catch can close a file that was opened before the failure.
    ''' </summary>
    Private Sub cmdExporta_Click(eventSender As Object, eventArgs As EventArgs) Handles cmdExporta.Click

        Dim intfile As Short

        Try

            Dim strLine As String

            ' A blank path skips the export without any message.
            If Trim(txtArquivo.Text) <> "" Then


                ' FreeFile supplies an unused file number; OpenMode.Output creates the file or
                ' truncates an existing one.
                intfile = FreeFile()
                FileOpen(intfile, txtArquivo.Text, OpenMode.Output)

                With mfgDados

                    Dim x As Integer
                    Dim y As Integer

                    ' After MontaGrade the grid always has 19 rows, so this guard only matters if
                    ' the grid was never built.
                    If .Rows > 1 Then
                        ' The progress helper is started with the row count and then advanced by
                        ' one for each row written.
                        BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, .Rows, " Gerando Arquivo CSV ")

                        For x = 0 To .Rows - 1
                            strLine = ""

                            For y = 0 To .Cols - 1
                                ' Cells are written as displayed, with the thousands separators
                                ' and decimals the processing formats gave them; an empty cell
                                ' leaves two semicolons side by side.
                                strLine = strLine & .get_TextMatrix(x, y) & ";"
                            Next y

                            ' Once the grid has columns each cell adds at least its semicolon, so
                            ' this length test never skips a row.
                            If Len(strLine) > 0 Then PrintLine(intfile, strLine)

                            BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, " Gerando Arquivo CSV ")

                        Next x

                    End If

                End With

                ' A final line holding a single semicolon is appended after the grid rows.
                PrintLine(intfile, ";")

                FileClose(intfile)

                MsgBox("Arquivo gerado com sucesso!", MsgBoxStyle.Information, "Mensagem do Sistema")

            End If

        Catch excep As Exception

            If intfile <> 0 Then FileClose(intfile)

            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdExporta_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    ''' <summary>
    ''' Writes the mfgCbt totals as a fixed XML layout: a referencia block with the five-digit agent
    ''' code and the month and year of dtpMesAno, then a recursosCBT block with one tag per mfgCbt
    ''' column in the order A1, A2, A3, A3A, A4, B1, B1BaixaRenda, B2, B3, B4. The Total column
    ''' itself is not written.
    ''' </summary>
    Private Sub cmdExportaXML_Click(eventSender As Object, eventArgs As EventArgs) Handles cmdExportaXML.Click

        Try

            Dim intfile As Short
            ' Four spaces serve as the indent unit; the blank separator lines between blocks are
            ' written as this indent too.
            Dim strLineXML As String = "    "

            With mfgCbt

                ' An empty Total cell in CBT row 1 is read as "not processed yet"; only that cell is
                ' checked.
                If .get_TextMatrix(1, 10) = "" Then
                    MsgBox("Favor clicar em processar antes de exportar!", MsgBoxStyle.Exclamation, "Mensagem do Sistema")
                    cmdProcessar.Focus()
                    Exit Sub
                End If

                ' The processing check runs first, so a blank path is only noticed afterwards, and
                ' then the method ends without a message.
                If Trim(txtArquivoXML.Text) <> "" Then

                    intfile = FreeFile()
                    FileOpen(intfile, txtArquivoXML.Text, OpenMode.Output)

                    PrintLine(intfile, "<?xml version=""1.0"" encoding=""UTF-8"" standalone=""yes""?>")
                    PrintLine(intfile, "<contaCentralizadoraCBT>")

                    PrintLine(intfile, strLineXML)

                    PrintLine(intfile, strLineXML & "<referencia>")

                    ' VB6.Format pads the numeric company code to five digits, so 123 becomes
                    ' 00123, matching the code used in the XML file name.
                    PrintLine(intfile, strLineXML & strLineXML & "<agente>" & VB6.Format(gstrEmpresa_CodRes89, "00000") & "</agente>")

                    ' MM gives a two-digit month, e.g. month 7 as 07, and YYYY the four-digit
                    ' year.
                    PrintLine(intfile, strLineXML & strLineXML & "<mes_competencia>" & VB6.Format(dtpMesAno.Value, "MM") & "</mes_competencia>")
                    PrintLine(intfile, strLineXML & strLineXML & "<ano_competencia>" & VB6.Format(dtpMesAno.Value, "YYYY") & "</ano_competencia>")

                    PrintLine(intfile, strLineXML & "</referencia>")

                    PrintLine(intfile, strLineXML)

                    PrintLine(intfile, strLineXML & "<recursosCBT>")

                    ' An empty cell is written as the literal 0,00 whatever the current culture; a
                    ' filled cell is reformatted with ##0.00, which drops the grid's thousands
                    ' separator and keeps two decimals, e.g. 1,234.50 becomes 1234.50 under a
                    ' dot-decimal culture.
                    PrintLine(intfile, strLineXML & strLineXML & "<A1>" & IIf(.get_TextMatrix(1, 0) = "", "0,00", VB6.Format(.get_TextMatrix(1, 0), "##0.00")) & "</A1>")
                    PrintLine(intfile, strLineXML & strLineXML & "<A2>" & IIf(.get_TextMatrix(1, 1) = "", "0,00", VB6.Format(.get_TextMatrix(1, 1), "##0.00")) & "</A2>")
                    ' Processing only ever calls TotalizaCbt for columns 4 to 9, so after a run
                    ' columns 0 to 3 are empty and the A1, A2, A3 and A3A tags come out as 0,00.
                    PrintLine(intfile, strLineXML & strLineXML & "<A3>" & IIf(.get_TextMatrix(1, 2) = "", "0,00", VB6.Format(.get_TextMatrix(1, 2), "##0.00")) & "</A3>")
                    PrintLine(intfile, strLineXML & strLineXML & "<A3A>" & IIf(.get_TextMatrix(1, 3) = "", "0,00", VB6.Format(.get_TextMatrix(1, 3), "##0.00")) & "</A3A>")
                    PrintLine(intfile, strLineXML & strLineXML & "<A4>" & IIf(.get_TextMatrix(1, 4) = "", "0,00", VB6.Format(.get_TextMatrix(1, 4), "##0.00")) & "</A4>")
                    ' AS has no mfgCbt column of its own; processing adds AS rows into column 4
                    ' together with A4, and this tag is always the fixed 0,00.
                    PrintLine(intfile, strLineXML & strLineXML & "<AS>0,00</AS>")
                    ' B1 onward read columns 5 to 9, in the same order as the mfgCbt headers set
                    ' in MontaGrade.
                    PrintLine(intfile, strLineXML & strLineXML & "<B1>" & IIf(.get_TextMatrix(1, 5) = "", "0,00", VB6.Format(.get_TextMatrix(1, 5), "##0.00")) & "</B1>")
                    PrintLine(intfile, strLineXML & strLineXML & "<B1BaixaRenda>" & IIf(.get_TextMatrix(1, 6) = "", "0,00", VB6.Format(.get_TextMatrix(1, 6), "##0.00")) & "</B1BaixaRenda>")
                    PrintLine(intfile, strLineXML & strLineXML & "<B2>" & IIf(.get_TextMatrix(1, 7) = "", "0,00", VB6.Format(.get_TextMatrix(1, 7), "##0.00")) & "</B2>")
                    PrintLine(intfile, strLineXML & strLineXML & "<B3>" & IIf(.get_TextMatrix(1, 8) = "", "0,00", VB6.Format(.get_TextMatrix(1, 8), "##0.00")) & "</B3>")
                    PrintLine(intfile, strLineXML & strLineXML & "<B4>" & IIf(.get_TextMatrix(1, 9) = "", "0,00", VB6.Format(.get_TextMatrix(1, 9), "##0.00")) & "</B4>")

                    PrintLine(intfile, strLineXML & "</recursosCBT>")

                    PrintLine(intfile, strLineXML)

                    PrintLine(intfile, "</contaCentralizadoraCBT>")

                    FileClose(intfile)

                    MsgBox("Arquivo gerado com sucesso!", MsgBoxStyle.Information, "Mensagem do Sistema")

                End If

            End With

        Catch excep As Exception

            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdExportaXML_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    Private Sub cmdFechar_Click(eventSender As Object, eventArgs As EventArgs) Handles cmdFechar.Click

        Me.Close()

    End Sub

    ''' <summary>
    ''' Rebuilds both grids from zero, then walks the month's nf rows once, adding into mfgDados and
    ''' mfgCbt as it goes; nothing carries over between runs except what the grids show. Controls
    ''' are disabled during the run and re-enabled both at the end and in the Catch, which also
    ''' restores Redraw and the cursor.
    ''' </summary>
    Private Sub cmdProcessar_Click(eventSender As Object, eventArgs As EventArgs) Handles cmdProcessar.Click

        Try

            ' MontaGrade clears every cell, so each run starts its running sums from empty cells
            ' that the IsNumeric checks below read as 0.
            MontaGrade()

            LigDes(False)

            With mfgDados
                ' Redraw is turned off on both grids so the many cell updates below are not
                ' repainted one by one.
                .Redraw = False

                mfgCbt.Redraw = False

                Dim dblValPonVDem, dblValPonVOut As Double
                Dim dblVrlRecBandVDem As Double

                Me.Cursor = Cursors.WaitCursor

                lblInfo.Text = " Aguarde processando..."
                lblInfo.Refresh()

                ' The value UltimoDiaMes returns is placed as the day in a day/month/year string
                ' that is converted to Date implicitly, so the result depends on the current
                ' culture reading that order; the next line builds the first day of the same month
                ' from it.
                Dim datDtRefereciaTotalizador As Date = UltimoDiaMes(Month(dtpMesAno.Value), Year(dtpMesAno.Value)) & "/" & Month(dtpMesAno.Value) & "/" & Year(dtpMesAno.Value)
                Dim datDtRefereciaMesTotalizador As Date = "01/" & VB6.Format(datDtRefereciaTotalizador, "mm/yyyy")

                Dim strSql As String

                Dim strTa As String
                Dim strServ As String
                Dim strGrupo As String
                Dim intSinal As Short
                Dim intSubCbt As Integer
                Dim intModBan As Short

                Dim dblBaseBRenda As Double

                Dim dblQtdeBRenda As Double
                Dim crcVrlLiqBRenda As Decimal
                Dim crcVrlImpBRenda As Decimal

                Dim dblVrlCsmPonBRenda As Double
                Dim dblVrlCsmForPBRenda As Double
                ' Selects rows billed in the chosen yyyyMM whose flgst is not 'C'; 'C' rows whose
                ' datast is after the month's end date; and 'C' rows with datast inside the month
                ' whose mesano_ref differs from datast's year and month. LEFT(datast, 7) takes the
                ' yyyy-MM prefix and REPLACE removes the dash so it compares with mesano_ref in
                ' yyyyMM form. Dates are passed as yyyy-MM-dd literals.
                strSql = ""
                strSql = strSql & "SELECT * " & vbCrLf
                strSql = strSql & "  FROM nf " & vbCrLf
                strSql = strSql & " WHERE (" & vbCrLf
                strSql = strSql & "        (`anomes_fat` = '" & VB6.Format(dtpMesAno.Value, "yyyyMM") & "' AND `flgst` <> 'C') OR " & vbCrLf
                strSql = strSql & "        (`flgst` ='C' AND datast > '" & VB6.Format(datDtRefereciaTotalizador, "yyyy-MM-dd") & "') OR " & vbCrLf
                strSql = strSql & "        (`flgst` ='C' AND `mesano_ref` <> REPLACE(LEFT(`datast`, 7),'-','') AND `datast` BETWEEN '" & VB6.Format(datDtRefereciaMesTotalizador, "yyyy-MM-dd") & "' AND '" & VB6.Format(datDtRefereciaTotalizador, "yyyy-MM-dd") & "')" & vbCrLf
                strSql = strSql & "       )" & vbCrLf
                objAtualizaBancoDados.QUERY_NAME = strSql
                dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

                ' With no rows the grids keep only their labels and the mfgCbt Total stays empty,
                ' which cmdExportaXML reads as not processed.
                If dt.Rows.Count > 0 Then

                    BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, dt.Rows.Count, "")

                    For Each oDataRow As DataRow In dt.Rows

                        ' Characters 3 and 4 of ta choose the branch; a null ta falls back to
                        ' 01B100, whose characters 3 and 4 are B1, so such a row is handled as
                        ' group B.
                        strTa = Mid(IIf(IsDBNull(oDataRow.Item("ta")), "01B100", oDataRow.Item("ta")), 3, 2)

                        ' itensserv is trimmed once and handed to every BuscaVlrItem call for this
                        ' row.
                        strServ = Trim(IIf(IsDBNull(oDataRow.Item("itensserv")), "", oDataRow.Item("itensserv")))
                        strGrupo = Trim(IIf(IsDBNull(oDataRow.Item("flgst")), "", oDataRow.Item("flgst")))

                        ' A null codclas becomes 0 and so lands in the first range below (0 to
                        ' 3999); null parcialmente_cativo, micro_geracao and tarifa_branca also
                        ' become 0.
                        intSubCbt = CInt(IIf(IsDBNull(oDataRow.Item("codclas")), 0, oDataRow.Item("codclas")))

                        intModBan = CShort(IIf(IsDBNull(oDataRow.Item("parcialmente_cativo")), 0, oDataRow.Item("parcialmente_cativo")))

                        ' micro_geracao and tarifa_branca act as switches below: a nonzero
                        ' micro_geracao moves the group B cells to the alternative values, and a
                        ' tarifa_branca of exactly 1 makes the rounded amount a sum of three
                        ' items.
                        dblVrlCsmPonBRenda = CDbl(IIf(IsDBNull(oDataRow.Item("micro_geracao")), 0, oDataRow.Item("micro_geracao")))
                        dblVrlCsmForPBRenda = CDbl(IIf(IsDBNull(oDataRow.Item("tarifa_branca")), 0, oDataRow.Item("tarifa_branca")))

                        ' Rows with flgst 'C' get sign -1, so every amount read from them is
                        ' subtracted, while their count in column 3 still grows by one.
                        If strGrupo = "C" Then

                            intSinal = -1

                        Else

                            intSinal = 1

                        End If

                        ' AS, A4 and any code starting with B go through this branch and AA, AV,
                        ' AL, AP and AX through the next; a code matched by neither, such as A1,
                        ' A2 or A3, only advances the progress bar.
                        If strTa = "AS" Or strTa = "A4" Or Strings.Left(strTa, 1) = "B" Then

                            ' AS and A4 share grid row 12 and mfgCbt column 4; codclas is not
                            ' consulted for them.
                            If Strings.Left(strTa, 1) <> "B" Then

                                ' BuscaVlrItem receives the row's itensserv text and an item code,
                                ' and its result is multiplied by the row's sign.
                                dblQtdeBRenda = BuscaVlrItem(strServ, "0302020009") * intSinal
                                crcVrlLiqBRenda = BuscaVlrItem(strServ, "0302120009") * intSinal

                                With mfgDados

                                    ' Each cell update reads the cell back, treats non-numeric
                                    ' text such as an empty cell as 0, adds the amount and
                                    ' reformats. The sum is rounded to the format's two decimals
                                    ' after every addition, so adding 0.004 three times leaves
                                    ' 0.00; the count uses ###,##0, so 999 plus one shows 1,000,
                                    ' which reads back as numeric under the same culture.
                                    .set_TextMatrix(12, 3, VB6.Format(IIf(IsNumeric(.get_TextMatrix(12, 3)), .get_TextMatrix(12, 3), 0) + 1, "###,##0"))
                                    .set_TextMatrix(12, 6, VB6.Format(IIf(IsNumeric(.get_TextMatrix(12, 6)), .get_TextMatrix(12, 6), 0) + dblQtdeBRenda, "#,##0.00"))
                                    ' The same amount goes into columns 7 and 8, so for row 12 the
                                    ' Fora Ponta Receita and Total columns agree.
                                    .set_TextMatrix(12, 7, VB6.Format(IIf(IsNumeric(.get_TextMatrix(12, 7)), .get_TextMatrix(12, 7), 0) + crcVrlLiqBRenda, "#,##0.00"))
                                    .set_TextMatrix(12, 8, VB6.Format(IIf(IsNumeric(.get_TextMatrix(12, 8)), .get_TextMatrix(12, 8), 0) + crcVrlLiqBRenda, "#,##0.00"))

                                End With

                                Call TotalizaCbt(4, crcVrlLiqBRenda)

                            Else

                                ' The base is the sum of four item values, with the sign applied
                                ' to the sum.
                                dblBaseBRenda = (BuscaVlrItem(strServ, "030202009") + BuscaVlrItem(strServ, "030202019") + BuscaVlrItem(strServ, "030202029") + BuscaVlrItem(strServ, "030202039")) * intSinal

                                ' Rounding is done on Decimal with MidpointRounding.AwayFromZero,
                                ' so 10.005 becomes 10.01 rather than the 10.00 banker's rounding
                                ' gives; the sign is applied after rounding, so a 'C' row yields
                                ' exactly -10.01.
                                If dblVrlCsmForPBRenda = 1 Then
                                    crcVrlImpBRenda = Math.Round(CDec(BuscaVlrItem(strServ, "030212019")) + CDec(BuscaVlrItem(strServ, "030212029")) + CDec(BuscaVlrItem(strServ, "030212039")), 2, MidpointRounding.AwayFromZero) * intSinal
                                Else
                                    crcVrlImpBRenda = Math.Round(CDec(BuscaVlrItem(strServ, "030212009")), 2, MidpointRounding.AwayFromZero) * intSinal
                                End If

                                dblValPonVOut = BuscaVlrItem(strServ, "030402009") * intSinal

                                dblValPonVDem = BuscaVlrItem(strServ, "030302009") * intSinal

                                dblVrlRecBandVDem = BuscaVlrItem(strServ, "030412009") * intSinal

                                ' When the item read here is zero the rounded amount stands in, so
                                ' with micro_geracao nonzero columns 7 and 8 still receive a
                                ' value.
                                If dblVrlRecBandVDem = 0 Then dblVrlRecBandVDem = crcVrlImpBRenda

                                With mfgDados

                                    ' codclas ranges choose the grid row and mfgCbt column: 0–3999
                                    ' row 5 col 8, 4000–4999 row 6 col 8, 5000–5999 row 4 col 7,
                                    ' 6100–6399 row 7 col 8, 6400–6499 row 11 col 9, 7000–7999 row
                                    ' 8 col 8, 8000–8999 row 9 col 8, 9100–9199 row 3 or 2. A
                                    ' codclas outside every range, such as 6050 or 9200, adds
                                    ' nothing to either grid. These rows must match MontaGrade's
                                    ' labels; none writes row 10.
                                    If intSubCbt >= 0 And intSubCbt <= 3999 Then

                                        .set_TextMatrix(5, 3, VB6.Format(IIf(IsNumeric(.get_TextMatrix(5, 3)), .get_TextMatrix(5, 3), 0) + 1, "###,##0"))
                                        ' With micro_geracao 0, column 6 gets the base and columns
                                        ' 7 and 8 the rounded amount; otherwise column 6 gets the
                                        ' sum of the two other items and columns 7 and 8 get
                                        ' dblVrlRecBandVDem. Example: base 100 and rounded amount
                                        ' 5.25 with micro_geracao 0 add 100.00 to column 6 and
                                        ' 5.25 to columns 7 and 8.
                                        .set_TextMatrix(5, 6, VB6.Format(IIf(IsNumeric(.get_TextMatrix(5, 6)), .get_TextMatrix(5, 6), 0) + IIf(dblVrlCsmPonBRenda = 0, dblBaseBRenda, dblValPonVDem + dblValPonVOut), "#,##0.00"))
                                        .set_TextMatrix(5, 7, VB6.Format(IIf(IsNumeric(.get_TextMatrix(5, 7)), .get_TextMatrix(5, 7), 0) + IIf(dblVrlCsmPonBRenda = 0, crcVrlImpBRenda, dblVrlRecBandVDem), "#,##0.00"))
                                        .set_TextMatrix(5, 8, VB6.Format(IIf(IsNumeric(.get_TextMatrix(5, 8)), .get_TextMatrix(5, 8), 0) + IIf(dblVrlCsmPonBRenda = 0, crcVrlImpBRenda, dblVrlRecBandVDem), "#,##0.00"))

                                        ' mfgCbt receives exactly the value just added to column
                                        ' 8, so in this branch the mfgCbt total grows by the same
                                        ' amount as the grid's Total column.
                                        Call TotalizaCbt(8, IIf(dblVrlCsmPonBRenda = 0, crcVrlImpBRenda, dblVrlRecBandVDem))

                                    ElseIf intSubCbt >= 4000 And intSubCbt <= 4999 Then

                                        .set_TextMatrix(6, 3, VB6.Format(IIf(IsNumeric(.get_TextMatrix(6, 3)), .get_TextMatrix(6, 3), 0) + 1, "###,##0"))
                                        .set_TextMatrix(6, 6, VB6.Format(IIf(IsNumeric(.get_TextMatrix(6, 6)), .get_TextMatrix(6, 6), 0) + IIf(dblVrlCsmPonBRenda = 0, dblBaseBRenda, dblValPonVDem + dblValPonVOut), "#,##0.00"))
                                        .set_TextMatrix(6, 7, VB6.Format(IIf(IsNumeric(.get_TextMatrix(6, 7)), .get_TextMatrix(6, 7), 0) + IIf(dblVrlCsmPonBRenda = 0, crcVrlImpBRenda, dblVrlRecBandVDem), "#,##0.00"))
                                        .set_TextMatrix(6, 8, VB6.Format(IIf(IsNumeric(.get_TextMatrix(6, 8)), .get_TextMatrix(6, 8), 0) + IIf(dblVrlCsmPonBRenda = 0, crcVrlImpBRenda, dblVrlRecBandVDem), "#,##0.00"))

                                        Call TotalizaCbt(8, IIf(dblVrlCsmPonBRenda = 0, crcVrlImpBRenda, dblVrlRecBandVDem))

                                    ElseIf intSubCbt >= 5000 And intSubCbt <= 5999 Then

                                        ' The 5000–5999 range goes to row 4 and, unlike its
                                        ' neighbours, to mfgCbt column 7.
                                        .set_TextMatrix(4, 3, VB6.Format(IIf(IsNumeric(.get_TextMatrix(4, 3)), .get_TextMatrix(4, 3), 0) + 1, "###,##0"))
                                        .set_TextMatrix(4, 6, VB6.Format(IIf(IsNumeric(.get_TextMatrix(4, 6)), .get_TextMatrix(4, 6), 0) + IIf(dblVrlCsmPonBRenda = 0, dblBaseBRenda, dblValPonVDem + dblValPonVOut), "#,##0.00"))
                                        .set_TextMatrix(4, 7, VB6.Format(IIf(IsNumeric(.get_TextMatrix(4, 7)), .get_TextMatrix(4, 7), 0) + IIf(dblVrlCsmPonBRenda = 0, crcVrlImpBRenda, dblVrlRecBandVDem), "#,##0.00"))
                                        .set_TextMatrix(4, 8, VB6.Format(IIf(IsNumeric(.get_TextMatrix(4, 8)), .get_TextMatrix(4, 8), 0) + IIf(dblVrlCsmPonBRenda = 0, crcVrlImpBRenda, dblVrlRecBandVDem), "#,##0.00"))

                                        Call TotalizaCbt(7, IIf(dblVrlCsmPonBRenda = 0, crcVrlImpBRenda, dblVrlRecBandVDem))

                                    ElseIf intSubCbt >= 6100 And intSubCbt <= 6399 Then

                                        .set_TextMatrix(7, 3, VB6.Format(IIf(IsNumeric(.get_TextMatrix(7, 3)), .get_TextMatrix(7, 3), 0) + 1, "###,##0"))
                                        .set_TextMatrix(7, 6, VB6.Format(IIf(IsNumeric(.get_TextMatrix(7, 6)), .get_TextMatrix(7, 6), 0) + IIf(dblVrlCsmPonBRenda = 0, dblBaseBRenda, dblValPonVDem + dblValPonVOut), "#,##0.00"))
                                        .set_TextMatrix(7, 7, VB6.Format(IIf(IsNumeric(.get_TextMatrix(7, 7)), .get_TextMatrix(7, 7), 0) + IIf(dblVrlCsmPonBRenda = 0, crcVrlImpBRenda, dblVrlRecBandVDem), "#,##0.00"))
                                        .set_TextMatrix(7, 8, VB6.Format(IIf(IsNumeric(.get_TextMatrix(7, 8)), .get_TextMatrix(7, 8), 0) + IIf(dblVrlCsmPonBRenda = 0, crcVrlImpBRenda, dblVrlRecBandVDem), "#,##0.00"))

                                        Call TotalizaCbt(8, IIf(dblVrlCsmPonBRenda = 0, crcVrlImpBRenda, dblVrlRecBandVDem))

                                    ElseIf intSubCbt >= 6400 And intSubCbt <= 6499 Then

                                        ' The 6400–6499 range goes to row 11 and mfgCbt column 9.
                                        .set_TextMatrix(11, 3, VB6.Format(IIf(IsNumeric(.get_TextMatrix(11, 3)), .get_TextMatrix(11, 3), 0) + 1, "###,##0"))
                                        .set_TextMatrix(11, 6, VB6.Format(IIf(IsNumeric(.get_TextMatrix(11, 6)), .get_TextMatrix(11, 6), 0) + IIf(dblVrlCsmPonBRenda = 0, dblBaseBRenda, dblValPonVDem + dblValPonVOut), "#,##0.00"))
                                        .set_TextMatrix(11, 7, VB6.Format(IIf(IsNumeric(.get_TextMatrix(11, 7)), .get_TextMatrix(11, 7), 0) + IIf(dblVrlCsmPonBRenda = 0, crcVrlImpBRenda, dblVrlRecBandVDem), "#,##0.00"))
                                        .set_TextMatrix(11, 8, VB6.Format(IIf(IsNumeric(.get_TextMatrix(11, 8)), .get_TextMatrix(11, 8), 0) + IIf(dblVrlCsmPonBRenda = 0, crcVrlImpBRenda, dblVrlRecBandVDem), "#,##0.00"))

                                        Call TotalizaCbt(9, IIf(dblVrlCsmPonBRenda = 0, crcVrlImpBRenda, dblVrlRecBandVDem))

                                    ElseIf intSubCbt >= 7000 And intSubCbt <= 7999 Then

                                        .set_TextMatrix(8, 3, VB6.Format(IIf(IsNumeric(.get_TextMatrix(8, 3)), .get_TextMatrix(8, 3), 0) + 1, "###,##0"))
                                        .set_TextMatrix(8, 6, VB6.Format(IIf(IsNumeric(.get_TextMatrix(8, 6)), .get_TextMatrix(8, 6), 0) + IIf(dblVrlCsmPonBRenda = 0, dblBaseBRenda, dblValPonVDem + dblValPonVOut), "#,##0.00"))
                                        .set_TextMatrix(8, 7, VB6.Format(IIf(IsNumeric(.get_TextMatrix(8, 7)), .get_TextMatrix(8, 7), 0) + IIf(dblVrlCsmPonBRenda = 0, crcVrlImpBRenda, dblVrlRecBandVDem), "#,##0.00"))
                                        .set_TextMatrix(8, 8, VB6.Format(IIf(IsNumeric(.get_TextMatrix(8, 8)), .get_TextMatrix(8, 8), 0) + IIf(dblVrlCsmPonBRenda = 0, crcVrlImpBRenda, dblVrlRecBandVDem), "#,##0.00"))

                                        Call TotalizaCbt(8, IIf(dblVrlCsmPonBRenda = 0, crcVrlImpBRenda, dblVrlRecBandVDem))

                                    ElseIf intSubCbt >= 8000 And intSubCbt <= 8999 Then

                                        .set_TextMatrix(9, 3, VB6.Format(IIf(IsNumeric(.get_TextMatrix(9, 3)), .get_TextMatrix(9, 3), 0) + 1, "###,##0"))
                                        .set_TextMatrix(9, 6, VB6.Format(IIf(IsNumeric(.get_TextMatrix(9, 6)), .get_TextMatrix(9, 6), 0) + IIf(dblVrlCsmPonBRenda = 0, dblBaseBRenda, dblValPonVDem + dblValPonVOut), "#,##0.00"))
                                        .set_TextMatrix(9, 7, VB6.Format(IIf(IsNumeric(.get_TextMatrix(9, 7)), .get_TextMatrix(9, 7), 0) + IIf(dblVrlCsmPonBRenda = 0, crcVrlImpBRenda, dblVrlRecBandVDem), "#,##0.00"))
                                        .set_TextMatrix(9, 8, VB6.Format(IIf(IsNumeric(.get_TextMatrix(9, 8)), .get_TextMatrix(9, 8), 0) + IIf(dblVrlCsmPonBRenda = 0, crcVrlImpBRenda, dblVrlRecBandVDem), "#,##0.00"))

                                        Call TotalizaCbt(8, IIf(dblVrlCsmPonBRenda = 0, crcVrlImpBRenda, dblVrlRecBandVDem))

                                    ElseIf intSubCbt >= 9100 And intSubCbt <= 9199 Then

                                        ' Inside 9100–9199 only 9102 to 9106 go to row 3 and
                                        ' mfgCbt column 6; every other code in the range, e.g.
                                        ' 9101 or 9150, goes to row 2 and column 5.
                                        If intSubCbt >= 9102 And intSubCbt <= 9106 Then

                                            .set_TextMatrix(3, 3, VB6.Format(IIf(IsNumeric(.get_TextMatrix(3, 3)), .get_TextMatrix(3, 3), 0) + 1, "###,##0"))
                                            .set_TextMatrix(3, 6, VB6.Format(IIf(IsNumeric(.get_TextMatrix(3, 6)), .get_TextMatrix(3, 6), 0) + IIf(dblVrlCsmPonBRenda = 0, dblBaseBRenda, dblValPonVDem + dblValPonVOut), "#,##0.00"))
                                            .set_TextMatrix(3, 7, VB6.Format(IIf(IsNumeric(.get_TextMatrix(3, 7)), .get_TextMatrix(3, 7), 0) + IIf(dblVrlCsmPonBRenda = 0, crcVrlImpBRenda, dblVrlRecBandVDem), "#,##0.00"))
                                            .set_TextMatrix(3, 8, VB6.Format(IIf(IsNumeric(.get_TextMatrix(3, 8)), .get_TextMatrix(3, 8), 0) + IIf(dblVrlCsmPonBRenda = 0, crcVrlImpBRenda, dblVrlRecBandVDem), "#,##0.00"))

                                            Call TotalizaCbt(6, IIf(dblVrlCsmPonBRenda = 0, crcVrlImpBRenda, dblVrlRecBandVDem))
                                        Else

                                            .set_TextMatrix(2, 3, VB6.Format(IIf(IsNumeric(.get_TextMatrix(2, 3)), .get_TextMatrix(2, 3), 0) + 1, "###,##0"))
                                            .set_TextMatrix(2, 6, VB6.Format(IIf(IsNumeric(.get_TextMatrix(2, 6)), .get_TextMatrix(2, 6), 0) + IIf(dblVrlCsmPonBRenda = 0, dblBaseBRenda, dblValPonVDem + dblValPonVOut), "#,##0.00"))
                                            .set_TextMatrix(2, 7, VB6.Format(IIf(IsNumeric(.get_TextMatrix(2, 7)), .get_TextMatrix(2, 7), 0) + IIf(dblVrlCsmPonBRenda = 0, crcVrlImpBRenda, dblVrlRecBandVDem), "#,##0.00"))
                                            .set_TextMatrix(2, 8, VB6.Format(IIf(IsNumeric(.get_TextMatrix(2, 8)), .get_TextMatrix(2, 8), 0) + IIf(dblVrlCsmPonBRenda = 0, crcVrlImpBRenda, dblVrlRecBandVDem), "#,##0.00"))

                                            Call TotalizaCbt(5, IIf(dblVrlCsmPonBRenda = 0, crcVrlImpBRenda, dblVrlRecBandVDem))

                                        End If

                                    End If

                                End With

                            End If

                        ElseIf strTa = "AA" Or strTa = "AV" Or strTa = "AL" Or strTa = "AP" Or strTa = "AX" Then

                            ' These locals are declared inside the loop, and VB keeps such
                            ' variables alive across iterations unless they are initialised, which
                            ' is why the next lines reset them for every row; dblVrlVerml and
                            ' dblVrlVerfl are assigned only for AL.
                            Dim dblVrlVerml, dblVrlVerfl As Double
                            Dim dblPtVerde, dblFPVerde As Double
                            Dim dblPtReceita, dblFPReceita As Double

                            dblPtVerde = 0
                            dblPtReceita = 0
                            dblVrlVerml = 0
                            dblVrlVerfl = 0

                            ' dblPtVerde and dblFPVerde come from one pair of item codes,
                            ' dblPtReceita and dblFPReceita from another; the sign is applied to
                            ' each.
                            dblPtVerde = BuscaVlrItem(strServ, "0302020010") * intSinal
                            dblFPVerde = BuscaVlrItem(strServ, "0302120010") * intSinal

                            ' For AL with parcialmente_cativo other than 1, dblVrlVerml reads the
                            ' same item with the same sign as dblPtVerde, so the subtraction
                            ' leaves 0 (150 minus 150) and dblFPVerde is forced to 0; with the
                            ' flag equal to 1 both values are kept.
                            If strTa = "AL" Then

                                If intModBan = 1 Then

                                    dblVrlVerml = BuscaVlrItem(strServ, "0302020060") * intSinal

                                Else

                                    dblVrlVerml = BuscaVlrItem(strServ, "0302020010") * intSinal
                                    dblPtVerde = dblPtVerde - dblVrlVerml
                                    dblFPVerde = 0

                                End If

                            End If

                            dblPtReceita = BuscaVlrItem(strServ, "0302020011") * intSinal
                            dblFPReceita = BuscaVlrItem(strServ, "0302120011") * intSinal

                            ' The same rule applies to the receita pair: for AL with the flag not
                            ' 1, dblPtReceita and dblFPReceita both end up 0.
                            If strTa = "AL" Then

                                If intModBan = 1 Then

                                    dblVrlVerfl = BuscaVlrItem(strServ, "0302020061") * intSinal

                                Else

                                    dblVrlVerfl = BuscaVlrItem(strServ, "0302020011") * intSinal
                                    dblPtReceita = dblPtReceita - dblVrlVerfl
                                    dblFPReceita = 0

                                End If

                            End If

                            ' Column mapping for these rows: 4 gets dblPtVerde, 5 dblFPVerde, 6
                            ' dblPtReceita, 7 dblFPReceita, and 8 the sum of the values put in 5
                            ' and 7. Rows: AV or AA by codclas (0–3999 row 13, 4000–4999 row 14,
                            ' 6100–6399 row 15), AL by parcialmente_cativo (1 row 16, otherwise
                            ' 17), AX row 18; AP has no row.
                            With mfgDados

                                If strTa = "AV" Or strTa = "AA" Then

                                    ' AV or AA rows whose codclas is outside these three ranges
                                    ' add nothing to mfgDados but still reach the TotalizaCbt call
                                    ' below.
                                    If intSubCbt >= 0 And intSubCbt <= 3999 Then

                                        .set_TextMatrix(13, 3, VB6.Format(IIf(IsNumeric(.get_TextMatrix(13, 3)), .get_TextMatrix(13, 3), 0) + 1, "###,##0"))
                                        .set_TextMatrix(13, 4, VB6.Format(IIf(IsNumeric(.get_TextMatrix(13, 4)), .get_TextMatrix(13, 4), 0) + dblPtVerde, "#,##0.00"))
                                        .set_TextMatrix(13, 5, VB6.Format(IIf(IsNumeric(.get_TextMatrix(13, 5)), .get_TextMatrix(13, 5), 0) + dblFPVerde, "#,##0.00"))
                                        .set_TextMatrix(13, 6, VB6.Format(IIf(IsNumeric(.get_TextMatrix(13, 6)), .get_TextMatrix(13, 6), 0) + dblPtReceita, "#,##0.00"))
                                        .set_TextMatrix(13, 7, VB6.Format(IIf(IsNumeric(.get_TextMatrix(13, 7)), .get_TextMatrix(13, 7), 0) + dblFPReceita, "#,##0.00"))
                                        .set_TextMatrix(13, 8, VB6.Format(IIf(IsNumeric(.get_TextMatrix(13, 8)), .get_TextMatrix(13, 8), 0) + dblFPVerde + dblFPReceita, "#,##0.00"))

                                    ElseIf intSubCbt >= 4000 And intSubCbt <= 4999 Then

                                        .set_TextMatrix(14, 3, VB6.Format(IIf(IsNumeric(.get_TextMatrix(14, 3)), .get_TextMatrix(14, 3), 0) + 1, "###,##0"))
                                        .set_TextMatrix(14, 4, VB6.Format(IIf(IsNumeric(.get_TextMatrix(14, 4)), .get_TextMatrix(14, 4), 0) + dblPtVerde, "#,##0.00"))
                                        .set_TextMatrix(14, 5, VB6.Format(IIf(IsNumeric(.get_TextMatrix(14, 5)), .get_TextMatrix(14, 5), 0) + dblFPVerde, "#,##0.00"))
                                        .set_TextMatrix(14, 6, VB6.Format(IIf(IsNumeric(.get_TextMatrix(14, 6)), .get_TextMatrix(14, 6), 0) + dblPtReceita, "#,##0.00"))
                                        .set_TextMatrix(14, 7, VB6.Format(IIf(IsNumeric(.get_TextMatrix(14, 7)), .get_TextMatrix(14, 7), 0) + dblFPReceita, "#,##0.00"))
                                        .set_TextMatrix(14, 8, VB6.Format(IIf(IsNumeric(.get_TextMatrix(14, 8)), .get_TextMatrix(14, 8), 0) + dblFPVerde + dblFPReceita, "#,##0.00"))

                                    ElseIf intSubCbt >= 6100 And intSubCbt <= 6399 Then

                                        .set_TextMatrix(15, 3, VB6.Format(IIf(IsNumeric(.get_TextMatrix(15, 3)), .get_TextMatrix(15, 3), 0) + 1, "###,##0"))
                                        .set_TextMatrix(15, 4, VB6.Format(IIf(IsNumeric(.get_TextMatrix(15, 4)), .get_TextMatrix(15, 4), 0) + dblPtVerde, "#,##0.00"))
                                        .set_TextMatrix(15, 5, VB6.Format(IIf(IsNumeric(.get_TextMatrix(15, 5)), .get_TextMatrix(15, 5), 0) + dblFPVerde, "#,##0.00"))
                                        .set_TextMatrix(15, 6, VB6.Format(IIf(IsNumeric(.get_TextMatrix(15, 6)), .get_TextMatrix(15, 6), 0) + dblPtReceita, "#,##0.00"))
                                        .set_TextMatrix(15, 7, VB6.Format(IIf(IsNumeric(.get_TextMatrix(15, 7)), .get_TextMatrix(15, 7), 0) + dblFPReceita, "#,##0.00"))
                                        .set_TextMatrix(15, 8, VB6.Format(IIf(IsNumeric(.get_TextMatrix(15, 8)), .get_TextMatrix(15, 8), 0) + dblFPVerde + dblFPReceita, "#,##0.00"))

                                    End If

                                ElseIf strTa = "AL" Then

                                    ' By the rule above, AL rows sent to row 17 add 0 to columns 4
                                    ' to 8, so only their count grows.
                                    If intModBan = 1 Then

                                        .set_TextMatrix(16, 3, VB6.Format(IIf(IsNumeric(.get_TextMatrix(16, 3)), .get_TextMatrix(16, 3), 0) + 1, "###,##0"))
                                        .set_TextMatrix(16, 4, VB6.Format(IIf(IsNumeric(.get_TextMatrix(16, 4)), .get_TextMatrix(16, 4), 0) + dblPtVerde, "#,##0.00"))
                                        .set_TextMatrix(16, 5, VB6.Format(IIf(IsNumeric(.get_TextMatrix(16, 5)), .get_TextMatrix(16, 5), 0) + dblFPVerde, "#,##0.00"))
                                        .set_TextMatrix(16, 6, VB6.Format(IIf(IsNumeric(.get_TextMatrix(16, 6)), .get_TextMatrix(16, 6), 0) + dblPtReceita, "#,##0.00"))
                                        .set_TextMatrix(16, 7, VB6.Format(IIf(IsNumeric(.get_TextMatrix(16, 7)), .get_TextMatrix(16, 7), 0) + dblFPReceita, "#,##0.00"))
                                        .set_TextMatrix(16, 8, VB6.Format(IIf(IsNumeric(.get_TextMatrix(16, 8)), .get_TextMatrix(16, 8), 0) + dblFPVerde + dblFPReceita, "#,##0.00"))

                                    Else

                                        .set_TextMatrix(17, 3, VB6.Format(IIf(IsNumeric(.get_TextMatrix(17, 3)), .get_TextMatrix(17, 3), 0) + 1, "###,##0"))
                                        .set_TextMatrix(17, 4, VB6.Format(IIf(IsNumeric(.get_TextMatrix(17, 4)), .get_TextMatrix(17, 4), 0) + dblPtVerde, "#,##0.00"))
                                        .set_TextMatrix(17, 5, VB6.Format(IIf(IsNumeric(.get_TextMatrix(17, 5)), .get_TextMatrix(17, 5), 0) + dblFPVerde, "#,##0.00"))
                                        .set_TextMatrix(17, 6, VB6.Format(IIf(IsNumeric(.get_TextMatrix(17, 6)), .get_TextMatrix(17, 6), 0) + dblPtReceita, "#,##0.00"))
                                        .set_TextMatrix(17, 7, VB6.Format(IIf(IsNumeric(.get_TextMatrix(17, 7)), .get_TextMatrix(17, 7), 0) + dblFPReceita, "#,##0.00"))
                                        .set_TextMatrix(17, 8, VB6.Format(IIf(IsNumeric(.get_TextMatrix(17, 8)), .get_TextMatrix(17, 8), 0) + dblFPVerde + dblFPReceita, "#,##0.00"))

                                    End If

                                ElseIf strTa = "AX" Then

                                    .set_TextMatrix(18, 3, VB6.Format(IIf(IsNumeric(.get_TextMatrix(18, 3)), .get_TextMatrix(18, 3), 0) + 1, "###,##0"))
                                    .set_TextMatrix(18, 4, VB6.Format(IIf(IsNumeric(.get_TextMatrix(18, 4)), .get_TextMatrix(18, 4), 0) + dblPtVerde, "#,##0.00"))
                                    .set_TextMatrix(18, 5, VB6.Format(IIf(IsNumeric(.get_TextMatrix(18, 5)), .get_TextMatrix(18, 5), 0) + dblFPVerde, "#,##0.00"))
                                    .set_TextMatrix(18, 6, VB6.Format(IIf(IsNumeric(.get_TextMatrix(18, 6)), .get_TextMatrix(18, 6), 0) + dblPtReceita, "#,##0.00"))
                                    .set_TextMatrix(18, 7, VB6.Format(IIf(IsNumeric(.get_TextMatrix(18, 7)), .get_TextMatrix(18, 7), 0) + dblFPReceita, "#,##0.00"))
                                    .set_TextMatrix(18, 8, VB6.Format(IIf(IsNumeric(.get_TextMatrix(18, 8)), .get_TextMatrix(18, 8), 0) + dblFPVerde + dblFPReceita, "#,##0.00"))

                                End If

                            End With

                            ' Called for every row of this branch, AP rows and unmatched codclas
                            ' included, so mfgCbt column 4 can exceed the sum of column 8 over
                            ' rows 13 to 18.
                            Call TotalizaCbt(4, dblFPVerde + dblFPReceita)

                        End If

                        ' Advances the progress display once per nf row, whether or not the row
                        ' matched a branch.
                        BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, "")

                    Next

                End If

                ' Also reached when the query returned no rows, so the normal path always restores
                ' the cursor, Redraw and the controls.
                Me.Cursor = Cursors.Default

                .Redraw = True
                mfgCbt.Redraw = True

                LigDes(True)

            End With

        Catch excep As Exception

            ' The Catch restores the same state as the normal path, so a failure mid-loop leaves
            ' the partial sums visible and the buttons usable.
            Me.Cursor = Cursors.Default
            mfgDados.Redraw = True
            mfgCbt.Redraw = True
            LigDes(True)

            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdProcessar_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    ''' <summary>
    ''' Adds a value to one mfgCbt column and to column 10 of row 1, with the same read,
    ''' empty-as-zero, add and reformat steps used on mfgDados. Column 10 thus holds the sum of
    ''' every value passed here since MontaGrade last cleared the grid: calls (8, 5.25) and (4, 10)
    ''' leave column 8 at 5.25, column 4 at 10.00 and column 10 at 15.25. A failure shows a message
    ''' and the caller goes on with the next row.
    ''' </summary>
    Private Sub TotalizaCbt(alngCol As Integer, adblValor As Double)

        ' Permite totalizar a grade de CBT nas duas colunas de classes

        Try

            With mfgCbt

                .set_TextMatrix(1, alngCol, VB6.Format(IIf(IsNumeric(.get_TextMatrix(1, alngCol)), .get_TextMatrix(1, alngCol), 0) + adblValor, "#,##0.00"))
                .set_TextMatrix(1, 10, VB6.Format(IIf(IsNumeric(.get_TextMatrix(1, 10)), .get_TextMatrix(1, 10), 0) + adblValor, "#,##0.00"))

            End With

        Catch excep As Exception

            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: TotalizaCbt", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    ''' <summary>
    ''' Resets both grids to fixed layouts: mfgDados with 19 rows (two header rows, group B in rows
    ''' 2 to 11, group A in rows 12 to 18) and nine columns, and mfgCbt with one header row and one
    ''' totals row of eleven columns. cmdProcessar_Click, TotalizaCbt, both exports and
    ''' sPopulaTabeAuxiliar address cells by these fixed indices, so a row or column added here must
    ''' be matched there.
    ''' </summary>
    Private Sub MontaGrade()

        Try

            With mfgDados

                .Rows = 19
                .Cols = 9

                ' Clear empties the text of every cell, which is how each processing run restarts
                ' its sums from zero.
                .Clear()

                ' With merging on, adjacent cells holding the same text are drawn as one, so the
                ' header text is repeated in the cells that should join, e.g. Grupo in rows 0 and
                ' 1 of column 0, and Ponta in columns 4 and 5 of row 0.
                .MergeCells = MSFlexGridLib.MergeCellsSettings.flexMergeRestrictAll

                .set_TextMatrix(0, 0, "Grupo")
                .set_TextMatrix(1, 0, .get_TextMatrix(0, 0))

                .set_TextMatrix(0, 1, "Classe")
                .set_TextMatrix(1, 1, .get_TextMatrix(0, 1))

                .set_TextMatrix(0, 2, "Sub-Classe")
                .set_TextMatrix(1, 2, .get_TextMatrix(0, 2))

                .set_TextMatrix(0, 3, "Qtde")
                .set_TextMatrix(1, 3, .get_TextMatrix(0, 3))

                ' Coluna Ponta -------------------------------------------------------------------------------------------
                .set_TextMatrix(0, 4, "Ponta")
                .set_TextMatrix(0, 5, .get_TextMatrix(0, 4))

                ' Row 1 splits each period into Verde and Receita; processing fills columns 4 to 7
                ' under these headers and column 8 under Total.
                .set_TextMatrix(1, 4, "Verde")
                .set_TextMatrix(1, 5, "Receita")
                ' Coluna Ponta -------------------------------------------------------------------------------------------

                ' Coluna Fora Ponta --------------------------------------------------------------------------------------
                .set_TextMatrix(0, 6, "Fora Ponta")
                .set_TextMatrix(0, 7, .get_TextMatrix(0, 6))

                .set_TextMatrix(1, 6, "Verde")
                .set_TextMatrix(1, 7, "Receita")
                ' Coluna Fora Ponta --------------------------------------------------------------------------------------

                .set_TextMatrix(0, 8, "Receita")
                .set_TextMatrix(1, 8, "Total")

                .set_ColWidth(0, 600)
                .set_ColWidth(1, 1410)
                .set_ColWidth(2, 1400)
                .set_ColWidth(3, 1000)
                .set_ColWidth(4, 1000)
                .set_ColWidth(5, 1000)
                .set_ColWidth(6, 1000)
                .set_ColWidth(7, 1000)
                .set_ColWidth(8, 1000)

                ' Grupo BaiXa Tensão -------------------------------------------------------------------------------------
                .set_TextMatrix(2, 0, "B")
                .set_TextMatrix(3, 0, .get_TextMatrix(2, 0))
                .set_TextMatrix(4, 0, .get_TextMatrix(2, 0))
                .set_TextMatrix(5, 0, .get_TextMatrix(2, 0))
                .set_TextMatrix(6, 0, .get_TextMatrix(2, 0))
                .set_TextMatrix(7, 0, .get_TextMatrix(2, 0))
                .set_TextMatrix(8, 0, .get_TextMatrix(2, 0))
                .set_TextMatrix(9, 0, .get_TextMatrix(2, 0))
                .set_TextMatrix(10, 0, .get_TextMatrix(2, 0))
                .set_TextMatrix(11, 0, .get_TextMatrix(2, 0))
                ' Grupo BaiXa Tensão -------------------------------------------------------------------------------------

                ' Grupo Alta Tensão --------------------------------------------------------------------------------------
                .set_TextMatrix(12, 0, "A")
                .set_TextMatrix(13, 0, .get_TextMatrix(12, 0))
                .set_TextMatrix(14, 0, .get_TextMatrix(12, 0))
                .set_TextMatrix(15, 0, .get_TextMatrix(12, 0))
                .set_TextMatrix(16, 0, .get_TextMatrix(12, 0))
                .set_TextMatrix(17, 0, .get_TextMatrix(12, 0))
                .set_TextMatrix(18, 0, .get_TextMatrix(12, 0))
                ' Grupo Alta Tensão --------------------------------------------------------------------------------------

                .set_TextMatrix(2, 1, "Residencial")
                .set_TextMatrix(3, 1, .get_TextMatrix(2, 1))
                .set_TextMatrix(4, 1, "Rural")
                .set_TextMatrix(5, 1, "Demais Classes")
                .set_TextMatrix(6, 1, .get_TextMatrix(5, 1))
                .set_TextMatrix(7, 1, .get_TextMatrix(5, 1))
                .set_TextMatrix(8, 1, .get_TextMatrix(5, 1))
                .set_TextMatrix(9, 1, .get_TextMatrix(5, 1))
                .set_TextMatrix(10, 1, .get_TextMatrix(5, 1))
                .set_TextMatrix(11, 1, "Iluminação Pública")
                .set_TextMatrix(12, 1, "Convencional")
                .set_TextMatrix(13, 1, "Horo-sazonal")
                .set_TextMatrix(14, 1, .get_TextMatrix(13, 1))
                .set_TextMatrix(15, 1, .get_TextMatrix(13, 1))
                .set_TextMatrix(16, 1, "Livre Parc.Cat.")
                .set_TextMatrix(17, 1, "Livre")
                .set_TextMatrix(18, 1, "Suprimento")

                .set_TextMatrix(2, 2, "Residencial")
                .set_TextMatrix(3, 2, "Baixa Renda")
                .set_TextMatrix(4, 2, "Rural")
                .set_TextMatrix(5, 2, "Industrial")
                .set_TextMatrix(6, 2, "Comercial")
                .set_TextMatrix(7, 2, "Poder Público")
                .set_TextMatrix(8, 2, "Serviço Público")
                .set_TextMatrix(9, 2, "Consumo Próprio")
                ' Row 10 is labelled Total, but processing never writes to it.
                .set_TextMatrix(10, 2, "Total")
                .set_TextMatrix(11, 2, "Iluminação Pública")
                .set_TextMatrix(12, 2, "C. Comercial")
                .set_TextMatrix(13, 2, "H. Industrial")
                .set_TextMatrix(14, 2, "H. Comercial")
                .set_TextMatrix(15, 2, "H. Poder Público")
                .set_TextMatrix(16, 2, "P. Industrial")
                .set_TextMatrix(17, 2, "L. Industrial")
                .set_TextMatrix(18, 2, "Cooperativa")

                ' Columns 0 to 5 may merge vertically; rows 0 and 1 may merge horizontally, while
                ' rows 2 to 17 are kept from merging across columns.
                .set_MergeCol(0, True)
                .set_MergeCol(1, True)
                .set_MergeCol(2, True)
                .set_MergeCol(3, True)
                .set_MergeCol(4, True)
                .set_MergeCol(5, True)

                .set_MergeRow(0, True)
                .set_MergeRow(1, True)

                .set_MergeRow(2, False)
                .set_MergeRow(3, False)
                .set_MergeRow(4, False)
                .set_MergeRow(5, False)
                .set_MergeRow(6, False)
                .set_MergeRow(7, False)
                .set_MergeRow(8, False)
                .set_MergeRow(9, False)
                .set_MergeRow(10, False)
                .set_MergeRow(11, False)

                .set_MergeRow(12, False)
                .set_MergeRow(13, False)
                .set_MergeRow(14, False)
                .set_MergeRow(15, False)
                .set_MergeRow(16, False)
                .set_MergeRow(17, False)

            End With

            With mfgCbt

                ' The column order set here is the one TotalizaCbt indices, the XML tags and the
                ' second auxiliary table follow: A1, A2, A3, A3a, A4 at 0 to 4, B1 at 5, B.Renda
                ' at 6, B2 to B4 at 7 to 9, Total at 10.
                .Rows = 2
                .Cols = 11

                .Clear()

                .set_TextMatrix(0, 0, "A1")
                .set_TextMatrix(0, 1, "A2")
                .set_TextMatrix(0, 2, "A3")
                .set_TextMatrix(0, 3, "A3a")
                .set_TextMatrix(0, 4, "A4")
                .set_TextMatrix(0, 5, "B1")
                .set_TextMatrix(0, 6, "B.Renda")
                .set_TextMatrix(0, 7, "B2")
                .set_TextMatrix(0, 8, "B3")
                .set_TextMatrix(0, 9, "B4")
                .set_TextMatrix(0, 10, "Total")

                .set_ColAlignment(0, 4)
                .set_ColAlignment(1, 4)
                .set_ColAlignment(2, 4)
                .set_ColAlignment(3, 4)
                .set_ColAlignment(4, 4)
                .set_ColAlignment(5, 4)
                .set_ColAlignment(6, 4)
                .set_ColAlignment(7, 4)
                .set_ColAlignment(8, 4)
                .set_ColAlignment(9, 4)

                .set_ColAlignment(10, 4)

                .set_ColWidth(0, 520)
                .set_ColWidth(1, 520)
                .set_ColWidth(2, 520)
                .set_ColWidth(3, 520)
                .set_ColWidth(4, 1100)
                .set_ColWidth(5, 1000)
                .set_ColWidth(6, 1000)
                .set_ColWidth(7, 1000)
                .set_ColWidth(8, 1000)
                .set_ColWidth(9, 1000)
                .set_ColWidth(10, 1210)

            End With

        Catch excep As Exception

            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: MontaGrade", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    ''' <summary>
    ''' Sets the month to the current date, fills both path boxes, derives the CSV and XML names,
    ''' builds the empty grids and creates the auxiliary tables that printing writes to.
    ''' </summary>
    Private Sub frmRelReceitaBandeira_Load(eventSender As Object, eventArgs As EventArgs) Handles MyBase.Load
        Try

            dtpMesAno.Value = DateTime.Now

            ' istrNmArq is not yet set here, so each box holds the application folder, a
            ' backslash, a dot and the dialog's default extension; the name methods below keep the
            ' part up to the last backslash and append the real name.
            txtArquivo.Text = My.Application.Info.DirectoryPath & "\" & istrNmArq & "." & dialArqOpen.DefaultExt
            txtArquivoXML.Text = My.Application.Info.DirectoryPath & "\" & istrNmArq & "." & dialArqOpen.DefaultExt

            ' NomeArquivoXML runs last, so after Load istrNmArq holds the XML name;
            ' cmdArquivo_Click recomputes the CSV name before using it.
            NomeArquivo()
            NomeArquivoXML()

            MontaGrade()

            sCarregaTabelaAuxiliar()

        Catch excep As Exception

            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: frmRelReceitaBandeira_Load", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the CSV name from the selected month and swaps it into txtArquivo while keeping the
    ''' folder already there; it also makes the picker show month and year and switches the shared
    ''' dialog extension to CSV.
    ''' </summary>
    Private Sub NomeArquivo()

        Try

            dtpMesAno.CustomFormat = "MM/yyyy"

            dialArqOpen.DefaultExt = "CSV"

            ' MMYYYY gives month then four-digit year, so month 7 yields receita_bandeira07
            ' followed by the year.
            istrNmArq = "receita_bandeira" & VB6.Format(dtpMesAno.Value, "MMYYYY")

            Dim strPath As String

            ' Reversing lets InStr find the last backslash; Mid from there keeps it and everything
            ' before, and reversing back gives the folder. Example: C:\dados\old.CSV reversed is
            ' VSC.dlo\sodad\:C, the first backslash is at 8, Mid gives \sodad\:C, which reverses
            ' to C:\dados\. With no backslash InStr returns 0, Mid rejects a start of 0 and the
            ' Catch shows the error.
            strPath = StrReverse(txtArquivo.Text)
            txtArquivo.Text = StrReverse(Mid(strPath, InStr(strPath, "\"))) & istrNmArq & "." & dialArqOpen.DefaultExt

            ' DoEvents processes pending window messages, so the new text is painted before the
            ' caller goes on.
            Application.DoEvents()

        Catch excep As Exception

            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: NomeArquivo", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    ''' <summary>
    ''' Builds the XML name from APLCBT, the five-digit company code, _BANDEIRASTARIFARIAS_, month
    ''' and year, and a suffix chosen by the option buttons, then swaps it into txtArquivoXML with
    ''' the same reverse-and-cut steps as NomeArquivo. Example: code 123, month 7 and Regular
    ''' checked give APLCBT00123_BANDEIRASTARIFARIAS_07, the year, then _S001.XML.
    ''' </summary>
    Private Sub NomeArquivoXML()

        Try

            Dim strPath As String
            Dim strCodCBT As String

            ' If neither option is checked strCodCBT stays Nothing, which concatenates as nothing,
            ' so the name simply has no suffix.
            If OptRegular.Checked Then
                strCodCBT = "_S001"
            ElseIf OptRetificacao.Checked Then
                strCodCBT = "_S002"
            End If

            ' dialArqOpen.DefaultExt is shared with NomeArquivo; each method sets it right before
            ' using it.
            dialArqOpen.DefaultExt = "XML"

            istrNmArq = "APLCBT" & VB6.Format(gstrEmpresa_CodRes89, "00000") & "_BANDEIRASTARIFARIAS_" & VB6.Format(dtpMesAno.Value, "MMYYYY") & strCodCBT & ""

            strPath = StrReverse(txtArquivoXML.Text)
            txtArquivoXML.Text = StrReverse(Mid(strPath, InStr(strPath, "\"))) & istrNmArq & "." & dialArqOpen.DefaultExt

            Application.DoEvents()

        Catch excep As Exception

            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: NomeArquivoXML", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    ''' <summary>
    ''' Rebuilds the XML name only when this option becomes checked; sender is read late-bound, so
    ''' Checked is resolved at run time.
    ''' </summary>
    Private Sub OptRegular_Click(sender As Object, e As EventArgs) Handles OptRegular.Click

        Try

            If sender.Checked Then
                NomeArquivoXML()
            End If

        Catch excep As Exception

            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: OptRegular_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    ''' <summary>
    ''' Same as OptRegular_Click, giving the name the suffix for this option.
    ''' </summary>
    Private Sub OptRetificacao_Click(sender As Object, e As EventArgs) Handles OptRetificacao.Click

        Try

            If sender.Checked Then
                NomeArquivoXML()
            End If

        Catch excep As Exception

            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: OptRetificacao_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    ''' <summary>
    ''' Escape closes the form through the Close button handler and Enter is handed to TabEnter; any
    ''' other key passes through unchanged. The key is then written back from KeyAscii, and a
    ''' KeyAscii of 0 after these calls marks the key handled so the focused control does not
    ''' receive it.
    ''' </summary>
    Private Sub frmRelReceitaBandeira_KeyPress(eventSender As Object, eventArgs As KeyPressEventArgs) Handles Me.KeyPress

        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        Try

            ' Keys.Escape has the value 27, the same as the Escape character code, so it can be
            ' compared with the ASCII value.
            If KeyAscii = System.Windows.Forms.Keys.Escape Then
                Call cmdFechar_Click(cmdFechar, New System.EventArgs())
            ElseIf KeyAscii = 13 Then
                Call TabEnter(KeyAscii, eventArgs)
            End If

            eventArgs.KeyChar = Chr(KeyAscii)

            If (KeyAscii = 0) Then

                eventArgs.Handled = True

            End If

        Catch excep As Exception

            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: frmRelReceitaBandeira_KeyPress", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    ''' <summary>
    ''' Order matters: the grids are copied into the auxiliary tables first, then sDadosEmpresa is
    ''' given the company fields that lPrint sends as parameters and image, and only then does
    ''' lPrint read the tables. Nothing checks that processing ran, so an unprocessed grid prints
    ''' its labels with empty values.
    ''' </summary>
    Private Sub cmdImprimir_Click(sender As Object, e As EventArgs) Handles cmdImprimir.Click

        Try

            Call sPopulaTabeAuxiliar()

            Call sDadosEmpresa(LImagem, sNomeEmpresa, sEnderecoEmpresa, sCepEmpresa, sCidadeEmpresa, sUFempresa, sBairroEmpresa, sFoneEmpresa, sWebEmpresa, "", "")

            Call lPrint("rptRelReceitaBandeiraTela")

        Catch excep As Exception

            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdImprimir_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    ''' <summary>
    ''' Enables or disables the buttons and the month picker together; cmdProcessar_Click passes
    ''' False before its loop and True after it. The option buttons and path text boxes are left as
    ''' they are.
    ''' </summary>
    Private Sub LigDes(ablnModo As Boolean)

        Try

            cmdProcessar.Enabled = ablnModo
            cmdImprimir.Enabled = ablnModo
            cmdExporta.Enabled = ablnModo
            cmdFechar.Enabled = ablnModo

            dtpMesAno.Enabled = ablnModo
            cmdArquivo.Enabled = ablnModo

            cmdArquivoXML.Enabled = ablnModo
            cmdExportaXML.Enabled = ablnModo

        Catch excep As Exception

            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: LigDes", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    ''' <summary>
    ''' Drops both auxiliary tables when the form closes, so the rows written for printing exist
    ''' only while the form is open; IF EXISTS keeps the drop harmless if the tables were never
    ''' created, and Load creates them again next time.
    ''' </summary>
    Private Sub frmRelReceitaBandeira_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        Try

            Dim strSql As String = ""

            strSql = "DROP TABLE IF EXISTS `AUX_REL_BANDEIRA_TELA`"
            objAtualizaBancoDados.QUERY_NAME = strSql
            repositorioAtualizaBancoDados.Execute(objAtualizaBancoDados)

            strSql = ""
            strSql = "DROP TABLE IF EXISTS `AUX_REL_BANDEIRA_TELA_2`"
            objAtualizaBancoDados.QUERY_NAME = strSql
            repositorioAtualizaBancoDados.Execute(objAtualizaBancoDados)

        Catch excep As Exception

            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: sCarregaTabelaAuxiliar", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

    ''' <summary>
    ''' Creates the two auxiliary tables when absent. Every column is VARCHAR because the tables
    ''' hold the grids' formatted text, not numbers; the first mirrors mfgDados columns 0 to 8 and
    ''' the second mfgCbt columns 0 to 10.
    ''' </summary>
    Private Sub sCarregaTabelaAuxiliar()

        Try

            Dim strSql As String = ""

            strSql += "CREATE TABLE IF NOT EXISTS  AUX_REL_BANDEIRA_TELA ("
            strSql += "GRUPO         VARCHAR(10)   DEFAULT NULL, " 'B/A
            strSql += "CLASSE        VARCHAR(40)   DEFAULT NULL, " 'RESIDENCIAL...
            strSql += "SUBCLASSES     VARCHAR(40)   DEFAULT NULL, "
            strSql += "QTDE          VARCHAR(10) DEFAULT NULL, " 'QTDE
            strSql += "VERDE         VARCHAR(15) DEFAULT NULL, " 'VERDE-PONTA
            strSql += "RECEITA       VARCHAR(15)   DEFAULT NULL, " 'RECEITA-PONTA
            strSql += "VERDE1        VARCHAR(15)   DEFAULT NULL, " 'VERDE-FORA PONTA
            strSql += "RECEITA1      VARCHAR(15)   DEFAULT NULL, " 'RECEITA-FORA PONTA
            strSql += "TOTAL         VARCHAR(15)   DEFAULT NULL) " 'TOTAL
            ' Run through the second entity and repository pair, the same one sPopulaTabeAuxiliar
            ' uses for its deletes and inserts.
            objExecAtualizaBancoDados.QUERY_NAME = strSql
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

            strSql = ""
            strSql += "CREATE TABLE IF NOT EXISTS  AUX_REL_BANDEIRA_TELA_2 ("
            strSql += "A1         VARCHAR(15)   DEFAULT NULL, "
            strSql += "A2         VARCHAR(15)   DEFAULT NULL, "
            strSql += "A3         VARCHAR(15)   DEFAULT NULL, "
            strSql += "A3A        VARCHAR(15)   DEFAULT NULL, "
            strSql += "A4         VARCHAR(15)   DEFAULT NULL, "
            strSql += "B1         VARCHAR(15)   DEFAULT NULL, "
            strSql += "BRENDA     VARCHAR(15)   DEFAULT NULL, "
            strSql += "B2         VARCHAR(15)   DEFAULT NULL, "
            strSql += "B3         VARCHAR(15)   DEFAULT NULL, "
            strSql += "B4         VARCHAR(15)   DEFAULT NULL, "
            strSql += "TOTAL      VARCHAR(15)   DEFAULT NULL) " 'TOTAL
            objExecAtualizaBancoDados.QUERY_NAME = strSql
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

        Catch excep As Exception

            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: sCarregaTabelaAuxiliar", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    ''' <summary>
    ''' Reads both auxiliary tables, copies their rows into two in-memory tables shaped for the
    ''' report, the first with an extra IMAGEM column holding the company image, binds them in a
    ''' DataSet and shows the report modally. Only the name rptRelReceitaBandeiraTela is handled;
    ''' any other name does nothing.
    ''' </summary>
    Private Sub lPrint(vNomeRPT As String)

        Try

            ' dt1 here, and dt3 below, are locals that shadow the form fields of the same names;
            ' dt2 further down is the form field.
            Dim dt1 As DataTable
            Dim strSql As String

            Dim rptDoc As New CrystalDecisions.CrystalReports.Engine.ReportDocument()

            If vNomeRPT = "rptRelReceitaBandeiraTela" Then

                Dim dt3 As DataTable
                dt3 = New DataTable

                dt3.Columns.Add("GRUPO", GetType(String))
                dt3.Columns.Add("CLASSE", GetType(String))
                dt3.Columns.Add("SUBCLASSES", GetType(String))
                dt3.Columns.Add("QTDE", GetType(String))
                dt3.Columns.Add("VERDE", GetType(String))
                dt3.Columns.Add("RECEITA", GetType(String))
                dt3.Columns.Add("VERDE1", GetType(String))
                dt3.Columns.Add("RECEITA1", GetType(String))
                dt3.Columns.Add("TOTAL", GetType(String))
                dt3.Columns.Add("IMAGEM", GetType(Byte()))

                Dim dt4 As New DataTable
                dt4.Columns.Add("A1", GetType(String))
                dt4.Columns.Add("A2", GetType(String))
                dt4.Columns.Add("A3", GetType(String))
                dt4.Columns.Add("A3A", GetType(String))
                dt4.Columns.Add("A4", GetType(String))
                dt4.Columns.Add("B1", GetType(String))
                dt4.Columns.Add("BRENDA", GetType(String))
                dt4.Columns.Add("B2", GetType(String))
                dt4.Columns.Add("B3", GetType(String))
                dt4.Columns.Add("B4", GetType(String))
                dt4.Columns.Add("TOTAL", GetType(String))

                Dim ds As New DataSet

                strSql = ""
                strSql = "SELECT * FROM AUX_REL_BANDEIRA_TELA "
                objAtualizaBancoDados.QUERY_NAME = strSql
                dt1 = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

                ' Each copied row carries the same LImagem array, so the image is available on
                ' every report row.
                If dt1.Rows.Count > 0 Then

                    For Each oDataRow1 As DataRow In dt1.Rows

                        dt3.Rows.Add(oDataRow1.Item("GRUPO"),
                                     oDataRow1.Item("CLASSE"),
                                     oDataRow1.Item("SUBCLASSES"),
                                     oDataRow1.Item("QTDE"),
                                     oDataRow1.Item("VERDE"),
                                     oDataRow1.Item("RECEITA"),
                                     oDataRow1.Item("VERDE1"),
                                     oDataRow1.Item("RECEITA1"),
                                     oDataRow1.Item("TOTAL"),
                                     LImagem)

                    Next

                End If

                strSql = ""
                strSql = "SELECT * FROM AUX_REL_BANDEIRA_TELA_2 "
                objAtualizaBancoDados.QUERY_NAME = strSql
                dt2 = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

                If dt2.Rows.Count > 0 Then

                    For Each oDataRow2 As DataRow In dt2.Rows

                        dt4.Rows.Add(oDataRow2.Item("A1"),
                                     oDataRow2.Item("A2"),
                                     oDataRow2.Item("A3"),
                                     oDataRow2.Item("A3A"),
                                     oDataRow2.Item("A4"),
                                     oDataRow2.Item("B1"),
                                     oDataRow2.Item("BRENDA"),
                                     oDataRow2.Item("B2"),
                                     oDataRow2.Item("B3"),
                                     oDataRow2.Item("B4"),
                                     oDataRow2.Item("TOTAL"))

                    Next

                End If

                ' The report gets the rows read from the two auxiliary tables, renamed to the
                ' names its data source expects. Here dt3 is the copy of the first table with the
                ' company image and dt4 is the copy of the second.
                ds.Tables.Add(dt3)
                ds.Tables(0).TableName = "REL_RECEITA_BANDEIRA_TELA"

                ds.Tables.Add(dt4)
                ds.Tables(1).TableName = "REL_RECEITA_BANDEIRA_TELA_2"

                ' Only the first table is checked; when it has rows the report is shown even if
                ' the second table is empty.
                If ds.Tables(0).Rows.Count = 0 Then
                    MessageBox.Show("Não há registros para o relatório escolhido! ", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                ' Parameters are set after SetDataSource, using the names nomeempresa through
                ' websiteempresa that the report reads.
                rptDoc = New rptRelReceitaBandeiraTela
                rptDoc.SetDataSource(ds)
                rptDoc.SetParameterValue("nomeempresa", sNomeEmpresa)
                rptDoc.SetParameterValue("enderecoempresa", sEnderecoEmpresa)
                rptDoc.SetParameterValue("cepempresa", sCepEmpresa)
                rptDoc.SetParameterValue("ufempresa", sUFempresa)
                rptDoc.SetParameterValue("cidadeempresa", sCidadeEmpresa)
                rptDoc.SetParameterValue("bairroempresa", sBairroEmpresa)
                rptDoc.SetParameterValue("foneempresa", sFoneEmpresa)
                rptDoc.SetParameterValue("websiteempresa", sWebEmpresa)

                ' frmViewRelatorios is used through its default instance: the report is assigned,
                ' zoom set to 100 percent and the viewer opened modally, so lPrint returns only
                ' after the viewer closes.
                frmViewRelatorios.rpt = rptDoc
                frmViewRelatorios.CRViewer.Zoom(100)
                frmViewRelatorios.Text = "Relatório de Receita da Bandeira Tarifária"
                frmViewRelatorios.ShowDialog()

            End If

        Catch excep As Exception

            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lprint", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    ''' <summary>
    ''' Empties both auxiliary tables and inserts the current grid contents: one row per mfgDados
    ''' data row and one per mfgCbt row after the header. Values go in as the formatted text shown
    ''' in the grid, each passed through fTextoSql before it is quoted.
    ''' </summary>
    Private Sub sPopulaTabeAuxiliar()

        Try

            Dim strSql As String = ""

            ' Deleting first keeps a later print from showing rows left by an earlier one.
            strSql = "DELETE FROM AUX_REL_BANDEIRA_TELA "
            objExecAtualizaBancoDados.QUERY_NAME = strSql
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

            strSql = ""
            strSql = "DELETE FROM AUX_REL_BANDEIRA_TELA_2 "
            objExecAtualizaBancoDados.QUERY_NAME = strSql
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

            Dim Grupo As String
            Dim Classe As String
            Dim SubClasse As String
            Dim Qtde As String
            Dim Verde As String
            Dim Receita As String
            Dim Verde1 As String
            Dim Receita1 As String
            Dim Total As String

            ' Rows 0 and 1 are headers, so copying starts at 2; with 19 grid rows this inserts 17
            ' rows.
            For i = 2 To mfgDados.Rows - 1
                Grupo = mfgDados.get_TextMatrix(i, 0)
                Classe = mfgDados.get_TextMatrix(i, 1)
                SubClasse = mfgDados.get_TextMatrix(i, 2)
                Qtde = mfgDados.get_TextMatrix(i, 3)
                Verde = mfgDados.get_TextMatrix(i, 4)
                Receita = mfgDados.get_TextMatrix(i, 5)
                Verde1 = mfgDados.get_TextMatrix(i, 6)
                Receita1 = mfgDados.get_TextMatrix(i, 7)
                Total = mfgDados.get_TextMatrix(i, 8)

                strSql = ""
                strSql = "INSERT INTO AUX_REL_BANDEIRA_TELA ("
                strSql += "GRUPO, "
                strSql += "CLASSE, "
                strSql += "SUBCLASSES, "
                strSql += "QTDE, "
                strSql += "VERDE, "
                strSql += "RECEITA, "
                strSql += "VERDE1, "
                strSql += "RECEITA1, "
                strSql += "TOTAL ) VALUES ("
                strSql += "'" & fTextoSql(Grupo) & "', " ' Grupo
                strSql += "'" & fTextoSql(Classe) & "', " ' Classe
                strSql += "'" & fTextoSql(SubClasse) & "', " ' SubClasse
                strSql += "'" & fTextoSql(Qtde) & "', " ' Qtde
                strSql += "'" & fTextoSql(Verde) & "', " ' Verde
                strSql += "'" & fTextoSql(Receita) & "', " ' Receita
                strSql += "'" & fTextoSql(Verde1) & "', " ' Verde1
                strSql += "'" & fTextoSql(Receita1) & "', " ' Receita1
                strSql += " '" & fTextoSql(Total) & "')"
                objExecAtualizaBancoDados.QUERY_NAME = strSql
                repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)
            Next

            Dim A1 As String
            Dim A2 As String
            Dim A3 As String
            Dim A3A As String
            Dim A4 As String
            Dim B1 As String
            Dim Brenda As String
            Dim B2 As String
            Dim B3 As String
            Dim B4 As String

            ' mfgCbt has a single data row after its header, so this loop runs once.
            For i = 1 To mfgCbt.Rows - 1
                A1 = mfgCbt.get_TextMatrix(i, 0)
                A2 = mfgCbt.get_TextMatrix(i, 1)
                A3 = mfgCbt.get_TextMatrix(i, 2)
                A3A = mfgCbt.get_TextMatrix(i, 3)
                A4 = mfgCbt.get_TextMatrix(i, 4)
                B1 = mfgCbt.get_TextMatrix(i, 5)
                Brenda = mfgCbt.get_TextMatrix(i, 6)
                B2 = mfgCbt.get_TextMatrix(i, 7)
                B3 = mfgCbt.get_TextMatrix(i, 8)
                B4 = mfgCbt.get_TextMatrix(i, 9)
                Total = mfgCbt.get_TextMatrix(i, 10)

                strSql = ""
                strSql = "INSERT INTO AUX_REL_BANDEIRA_TELA_2 ("
                strSql += "A1, "
                strSql += "A2, "
                strSql += "A3, "
                strSql += "A3A, "
                strSql += "A4, "
                strSql += "B1, "
                strSql += "BRENDA, "
                strSql += "B2, "
                strSql += "B3, "
                strSql += "B4, "
                strSql += "TOTAL ) VALUES ("
                strSql += "'" & fTextoSql(A1) & "', " ' A1
                strSql += "'" & fTextoSql(A2) & "', " ' A2
                strSql += "'" & fTextoSql(A3) & "', " ' A3
                strSql += "'" & fTextoSql(A3A) & "', " ' A3A
                strSql += "'" & fTextoSql(A4) & "', " ' A4
                strSql += "'" & fTextoSql(B1) & "', " ' B1
                strSql += "'" & fTextoSql(Brenda) & "', " ' Brenda
                strSql += "'" & fTextoSql(B2) & "', " ' B2
                strSql += "'" & fTextoSql(B3) & "', " ' B3
                strSql += "'" & fTextoSql(B4) & "', " ' B4
                strSql += " '" & fTextoSql(Total) & "')"
                objExecAtualizaBancoDados.QUERY_NAME = strSql
                repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)
            Next

        Catch excep As Exception

            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdImprimir_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    ''' <summary>
    ''' Doubles backslashes and single quotes so text placed inside quoted SQL literals keeps its
    ''' characters; e.g. a'b\c becomes a''b\\c. The backslash doubling serves servers that read
    ''' backslash as an escape inside quoted strings.
    ''' </summary>
    Private Function fTextoSql(avalor As String) As String

        Return Replace(Replace(avalor, "\", "\\"), "'", "''")

    End Function

End Class
