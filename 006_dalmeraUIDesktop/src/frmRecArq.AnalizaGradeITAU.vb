' Checks each row of the mfgDados grid against the `nf` table and, when nothing matches there, the
' `nftransicao` table. It then writes the matched note's status, value difference and ids back
' into the row, colours the whole row and adds to the summary text boxes on the form. The main
' method walks the rows in order and builds each query by string concatenation, with fEscapaSQL
' doubling backslashes and quotes in the text key parts. Two row layouts are handled,
' Debitos/Boleto and Guiche, and they read dates and amounts from different columns. The
' form-level fields iblnTransicao, iblnCancelada and istrTabNf stay set after the method returns,
' and AnalizaGradeDuplicidade runs only once every row has been classified.
Imports Microsoft.VisualBasic.Compatibility
Imports dalmera.BLL
Imports dalmera.UI.Desktop.Formularios
Imports System.Drawing.Imaging
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Partial Friend Class frmRecArq
    Inherits System.Windows.Forms.Form
#Region "Declaração de Classes"
    '------------------------------------------------------------
    '   Declaração de Classes

#End Region 'Fim da Declaração de Classes

#Region "Declaração de Variáveis"
    '------------------------------------------------------------
    '   Declaração das Variáveis

#End Region 'Fim da Declaração das Variáveis

#Region "Rotinas"
    ''' <summary>
    ''' The loop starts at row 1 and leaves row 0 untouched. No value is ever assigned to the
    ''' function name, so it yields the Boolean default False on every path, both after a full run
    ''' and after an error. The real outcome is in the grid, the counters and the form flags. Any
    ''' exception, such as a note number or month that is not numeric, stops the whole pass at the
    ''' current row, and the rows below keep their file values.
    ''' </summary>
    Private Function AnalizaGradeITAU() As Boolean
        Dim i, intZona, intLivro, intConta As Integer
        Dim intTRA, intUnid_id As Integer
        Dim strZona, strLivro, strConta As String
        ' dblNumNF holds the number of the note currently matched and is overwritten when a
        ' replacement note is found. dblNumNF2 keeps the number read first, so the status text can
        ' still name the cancelled note.
        Dim dblNumNF As Double = 0, dblNumNF2 As Double = 0
        Dim strMesAno As String = String.Empty
        Dim blnNecon As Boolean = False
        Dim blnTransicao As Boolean = False
        Dim dblValorT As Double = 0
        Dim strFlgSt As String = String.Empty
        Dim strDtPag As String = String.Empty
        ' Holds the due date. Null columns and unmatched rows get a sentinel date, which the grid
        ' then shows as "00/00/0000".
        Dim dtmVencimento As Date
        Dim strTpAcao As String = String.Empty
        Dim strSQL As String = String.Empty
        Dim strTipoReg As String = String.Empty
        Dim strTA As String = String.Empty
        Dim dblVlrPago As Double = 0
        Dim strMTivoLeit As String = String.Empty
        Dim strMTivoGeral As String = String.Empty
        Dim strCodMov As String = String.Empty
        Dim blnCancDev As Boolean = False
        Try
            ' Both form flags are cleared once per run and are only ever set to True inside the
            ' loop. Afterwards they tell whether any row matched a transition note and whether any
            ' row was a cancelled invoice.
            iblnTransicao = False
            iblnCancelada = False
            With mfgDados
                ' Calls BarraProgresso with mode 0 and the number of data rows as the upper bound.
                ' Each row then calls it with mode 1, and the end of the run calls it with mode 2.
                Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, (.Rows - 1), " (Análise do Arquivo)")
                For i = 1 To (.Rows - 1) Step 1
                    ' The per-row flags are reset here, but the locals for numbers, dates and
                    ' amounts are not. Each branch below assigns the values it writes to the grid,
                    ' either from a database row or from the not-found defaults.
                    blnTransicao = False
                    blnCancDev = False
                    Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, " (Análise do Arquivo)")
                    ' A row is analysed only when the month box has text and the service type is
                    ' one of the three handled; otherwise only the progress bar moves. The month
                    ' box matters even when the file row carries its own month, because it is the
                    ' fallback used when column 1 has no hyphen.
                    If (strTipoServ = "Debitos" Or strTipoServ = "Boleto") And Len(Trim(txtMesAno.Text)) > 0 Then
                        'SELECCiONA A NOTA PARA ANALIZAR
                        strZona = Mid(.TextMatrix(i, 0), 1, 3)
                        ' Column 0 is read by fixed positions, so it must keep the layout
                        ' ZZZ.LL.CCCCCC. For "123.45.678901", zona is "123", livro is "45" and
                        ' conta is "678901".
                        strLivro = Mid(.TextMatrix(i, 0), 5, 2)
                        strConta = Mid(.TextMatrix(i, 0), 8, 6)
                        ' The first two characters of column 8 are kept for the paid-row test
                        ' below, where "00" or "31" puts the row in the return totals.
                        strDtPag = Strings.Left(.TextMatrix(i, 8), 2)


                        ' Column 1 is either "number - MM/YYYY", the form this method writes back,
                        ' or text without a hyphen. In the second case the month box is used and
                        ' no number filter is applied.
                        If InStr(1, .TextMatrix(i, 1), "-") > 0 Then
                            ' The left part is converted implicitly to Double, so "000012345 -
                            ' 07/2020" gives 12345 and the month "07/2020". An empty or
                            ' non-numeric left part throws and ends the run through the Catch.
                            dblNumNF = Trim(Strings.Left(.TextMatrix(i, 1), (InStr(1, .TextMatrix(i, 1), "-") - 1)))
                            '20200723
                            strMesAno = Trim(Mid(.TextMatrix(i, 1), (InStr(1, .TextMatrix(i, 1), "-") + 1)))
                        Else
                            ' The month box is expected in MM/YYYY form, because the query turns
                            ' it into YYYYMM by position.
                            strMesAno = txtMesAno.Text
                            dblNumNF = 0
                        End If

                        ' The `nf` lookup is tried first; `nftransicao` is searched only when it
                        ' returns no rows.
                        strSQL = ""
                        strSQL = strSQL & "SELECT * "
                        strSQL = strSQL & "  FROM `nf` "
                        ' For the two company codes tested here, the account alone identifies the
                        ' note, so zona and livro are not filtered.
                        If gstrEmpresa_Sigla = "MELVODEX" Or gstrEmpresa_Sigla = "ALNETO" Then
                            strSQL = strSQL & " WHERE `conta`  ='" & fEscapaSQL(strConta) & "'"
                        Else
                            strSQL = strSQL & " WHERE `zona`  ='" & fEscapaSQL(strZona) & "'"
                            strSQL = strSQL & "   AND `livro` ='" & fEscapaSQL(strLivro) & "'"
                            strSQL = strSQL & "   AND `conta` ='" & fEscapaSQL(strConta) & "'"
                        End If
                        If strMesAno <> "" Then
                            ' The month "07/2020" becomes Right 4 "2020" plus Left 2 "07", giving
                            ' mesano_ref = 202007. A value that is not in MM/YYYY form makes CInt
                            ' throw.
                            strSQL = strSQL & "   AND `mesano_ref` =" & CInt(Strings.Right(strMesAno, 4) & Strings.Left(strMesAno, 2)) & " "
                        End If
                        ' The number filter is added only when a positive number was parsed and
                        ' the company code is not the first account-only code tested above. The
                        ' second account-only code does get the filter.
                        If dblNumNF > 0 And (gstrEmpresa_Sigla <> "MELVODEX" Or gstrEmpresa_Sigla = "ALNETO") Then
                            strSQL = strSQL & "   AND `numnf` = " & dblNumNF & " "
                        End If

                        ' The query text goes through the shared objAtualizaBancoDados object, and
                        ' Consultar's result lands in dt, which is not a local.
                        objAtualizaBancoDados.QUERY_NAME = strSQL
                        dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

                        ' When several notes match, each row overwrites the same locals, so the
                        ' last row returned decides what the grid shows.
                        If dt.Rows.Count > 0 Then
                            For Each dr As DataRow In dt.Rows
                                istrTabNf = "nf"
                                ' dblNumNF2 is read from the same column so that, if this note is
                                ' cancelled and dblNumNF is replaced by a replacement note's
                                ' number, the status text can still name the original.
                                dblNumNF = IIf(IsDBNull(dr("numnf")) = True, 0, dr("numnf"))
                                dblNumNF2 = IIf(IsDBNull(dr("numnf")) = True, 0, dr("numnf"))
                                strMesAno = Trim(IIf(IsDBNull(dr("mesano")) = True, "00/0000", dr("mesano")))
                                strFlgSt = Trim(IIf(IsDBNull(dr("flgst")) = True, "", dr("flgst")))

                                ' A cancelled note ("C") is followed to the note whose
                                ' cancelada_numnf points back to it. If one exists, its data and
                                ' flag replace the cancelled note's. If none exists, strFlgSt
                                ' stays "C" and the row is shown as a cancelled invoice.
                                If strFlgSt = "C" Then
                                    strSQL = ""
                                    strSQL = strSQL & "SELECT * "
                                    ' This lookup uses the note number alone, with no zona, livro,
                                    ' conta or month filter.
                                    strSQL = strSQL & "  FROM `nf` WHERE cancelada_numnf = " & dblNumNF & ""

                                    objAtualizaBancoDados.QUERY_NAME = strSQL
                                    ' Reuses dt; the outer For Each keeps its own enumerator over
                                    ' the rows of the table it started with.
                                    dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

                                    If dt.Rows.Count > 0 Then
                                        For Each drCanc As DataRow In dt.Rows
                                            strZona = Trim(IIf(IsDBNull(drCanc("zona")) = True, "", drCanc("zona")))
                                            strLivro = Trim(IIf(IsDBNull(drCanc("livro")) = True, "", drCanc("livro")))
                                            strConta = Trim(IIf(IsDBNull(drCanc("conta")) = True, "", drCanc("conta")))
                                            dblNumNF = IIf(IsDBNull(drCanc("numnf")) = True, 0, drCanc("numnf"))
                                            strMesAno = Trim(IIf(IsDBNull(drCanc("mesano")) = True, "00/0000", drCanc("mesano")))
                                            strFlgSt = Trim(IIf(IsDBNull(drCanc("flgst")) = True, "", drCanc("flgst")))
                                            dtmVencimento = IIf(IsDBNull(drCanc("datavenc")) = True, CDate("01/01/1900"), drCanc("datavenc"))
                                            ' A null ta falls back to a fixed default whose third
                                            ' character is "B", the same letter written for rows
                                            ' with no match.
                                            strTA = Trim(IIf(IsDBNull(drCanc("ta")) = True, "01B100", drCanc("ta")))
                                            ' The paid value prefers valorliq, falls back to
                                            ' valortot, and is 0 when both are null.
                                            dblVlrPago = IIf(IsDBNull(drCanc("valorliq")) = True, IIf(IsDBNull(drCanc("valortot")) = True, 0, drCanc("valortot")), drCanc("valorliq"))
                                            intTRA = IIf(IsDBNull(drCanc("cons_id")) = True, 0, drCanc("cons_id"))
                                            intUnid_id = IIf(IsDBNull(drCanc("unid_id")) = True, 0, drCanc("unid_id"))
                                            ' Marks the row as carrying a replacement for a
                                            ' cancelled note. It changes the status text only when
                                            ' the flag is not P, R or J and the note is not a
                                            ' transition note.
                                            blnCancDev = True
                                        Next
                                    End If
                                Else
                                    'SELECCiONA A NOTA PARA ANALIZAR
                                    strZona = Trim(IIf(IsDBNull(dr("zona")) = True, "", dr("zona")))
                                    ' For a note that is not cancelled, zona, livro and conta come
                                    ' back trimmed from the database and later rebuild column 0.
                                    strLivro = Trim(IIf(IsDBNull(dr("livro")) = True, "", dr("livro")))
                                    strConta = Trim(IIf(IsDBNull(dr("conta")) = True, "", dr("conta")))
                                    dblNumNF = IIf(IsDBNull(dr("numnf")) = True, 0, dr("numnf"))
                                    strMesAno = Trim(IIf(IsDBNull(dr("mesano")) = True, "00/0000", dr("mesano")))
                                    strFlgSt = Trim(IIf(IsDBNull(dr("flgst")) = True, "", dr("flgst")))
                                    dtmVencimento = IIf(IsDBNull(dr("datavenc")) = True, CDate("01/01/1900"), dr("datavenc"))
                                    strTA = Trim(IIf(IsDBNull(dr("ta")) = True, "01B100", dr("ta")))
                                    dblVlrPago = IIf(IsDBNull(dr("valorliq")) = True, IIf(IsDBNull(dr("valortot")) = True, 0, dr("valortot")), dr("valorliq"))
                                    intTRA = IIf(IsDBNull(dr("cons_id")) = True, 0, dr("cons_id"))
                                    intUnid_id = IIf(IsDBNull(dr("unid_id")) = True, 0, dr("unid_id"))
                                End If
                            Next
                        Else
                            ' The fallback to transition notes uses the same key rules as the `nf`
                            ' query, except that the number filter is applied for every company
                            ' code whenever a positive number was parsed.
                            strSQL = ""
                            strSQL = strSQL & "SELECT * "
                            strSQL = strSQL & "  FROM `nftransicao` "
                            If gstrEmpresa_Sigla = "MELVODEX" Or gstrEmpresa_Sigla = "ALNETO" Then
                                strSQL = strSQL & " WHERE `conta`  ='" & fEscapaSQL(strConta) & "'"
                            Else
                                strSQL = strSQL & " WHERE `zona`  ='" & fEscapaSQL(strZona) & "'"
                                strSQL = strSQL & "   AND `livro` ='" & fEscapaSQL(strLivro) & "'"
                                strSQL = strSQL & "   AND `conta` ='" & fEscapaSQL(strConta) & "'"
                            End If
                            ' strMesAno still holds the value parsed from the file or taken from
                            ' the month box, because no `nf` row was read to overwrite it.
                            If strMesAno <> "" Then
                                strSQL = strSQL & "   AND `mesano_ref` =" & CInt(Strings.Right(strMesAno, 4) & Strings.Left(strMesAno, 2)) & " "
                            End If
                            If dblNumNF > 0 Then
                                strSQL = strSQL & "   AND `numnf` = " & dblNumNF & " "
                            End If

                            objAtualizaBancoDados.QUERY_NAME = strSQL
                            ' The result goes to the separate dt2, so the `nf` result in dt is not
                            ' touched by this query.
                            dt2 = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

                            If dt2.Rows.Count > 0 Then
                                For Each dr2 As DataRow In dt2.Rows
                                    istrTabNf = "nftransicao"
                                    ' Any match in this table sets both the form-wide flag, which
                                    ' stays True for the rest of the run, and the per-row flag
                                    ' that turns the status into "em Faturamento".
                                    iblnTransicao = True
                                    blnTransicao = True
                                    dblNumNF = IIf(IsDBNull(dr2("numnf")) = True, 0, dr2("numnf"))
                                    strMesAno = Trim(IIf(IsDBNull(dr2("mesano")) = True, "00/0000", dr2("mesano")))
                                    strFlgSt = Trim(IIf(IsDBNull(dr2("flgst")) = True, "", dr2("flgst")))
                                    dblNumNF2 = IIf(IsDBNull(dr2("numnf")) = True, 0, dr2("numnf"))

                                    ' Same cancellation follow-up as for `nf`, but the replacement
                                    ' is searched within `nftransicao` only.
                                    If strFlgSt = "C" Then
                                        strSQL = ""
                                        strSQL = strSQL & "SELECT * "
                                        strSQL = strSQL & "  FROM `nftransicao` WHERE cancelada_numnf = " & dblNumNF & ""

                                        objAtualizaBancoDados.QUERY_NAME = strSQL
                                        ' The replacement lookup writes into dt, not dt2, so the
                                        ' enumeration over dt2 is unaffected.
                                        dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

                                        If dt.Rows.Count > 0 Then
                                            For Each drCanc As DataRow In dt.Rows
                                                strZona = Trim(IIf(IsDBNull(drCanc("zona")) = True, "", drCanc("zona")))
                                                strLivro = Trim(IIf(IsDBNull(drCanc("livro")) = True, "", drCanc("livro")))
                                                strConta = Trim(IIf(IsDBNull(drCanc("conta")) = True, "", drCanc("conta")))
                                                dblNumNF = IIf(IsDBNull(drCanc("numnf")) = True, 0, drCanc("numnf"))
                                                strMesAno = Trim(IIf(IsDBNull(drCanc("mesano")) = True, "00/0000", drCanc("mesano")))
                                                strFlgSt = Trim(IIf(IsDBNull(drCanc("flgst")) = True, "", drCanc("flgst")))
                                                dtmVencimento = IIf(IsDBNull(drCanc("datavenc")) = True, CDate("01/01/1900"), drCanc("datavenc"))
                                                strTA = Trim(IIf(IsDBNull(drCanc("ta")) = True, "01B100", drCanc("ta")))
                                                dblVlrPago = IIf(IsDBNull(drCanc("valorliq")) = True, IIf(IsDBNull(drCanc("valortot")) = True, 0, drCanc("valortot")), drCanc("valorliq"))
                                                intTRA = IIf(IsDBNull(drCanc("cons_id")) = True, 0, drCanc("cons_id"))
                                                intUnid_id = IIf(IsDBNull(drCanc("unid_id")) = True, 0, drCanc("unid_id"))
                                                ' The status text checks blnTransicao before
                                                ' blnCancDev, and blnTransicao is already True here.
                                                ' So in this table the cancelled-note text never
                                                ' appears and "em Faturamento" is shown instead.
                                                blnCancDev = True
                                            Next
                                        End If
                                    Else
                                        'SELECCiONA A NOTA PARA ANALIZAR
                                        strZona = Trim(IIf(IsDBNull(dr2("zona")) = True, "", dr2("zona")))
                                        strLivro = Trim(IIf(IsDBNull(dr2("livro")) = True, "", dr2("livro")))
                                        strConta = Trim(IIf(IsDBNull(dr2("conta")) = True, "", dr2("conta")))
                                        dblNumNF = IIf(IsDBNull(dr2("numnf")) = True, 0, dr2("numnf"))
                                        strMesAno = Trim(IIf(IsDBNull(dr2("mesano")) = True, "00/0000", dr2("mesano")))
                                        strFlgSt = Trim(IIf(IsDBNull(dr2("flgst")) = True, "", dr2("flgst")))
                                        dtmVencimento = IIf(IsDBNull(dr2("datavenc")) = True, CDate("01/01/1900"), dr2("datavenc"))
                                        strTA = Trim(IIf(IsDBNull(dr2("ta")) = True, "01B100", dr2("ta")))
                                        dblVlrPago = IIf(IsDBNull(dr2("valorliq")) = True, IIf(IsDBNull(dr2("valortot")) = True, 0, dr2("valortot")), dr2("valorliq"))
                                        intTRA = IIf(IsDBNull(dr2("cons_id")) = True, 0, dr2("cons_id"))
                                        intUnid_id = IIf(IsDBNull(dr2("unid_id")) = True, 0, dr2("unid_id"))
                                    End If
                                Next
                            Else
                                ' Nothing matched in either table. The defaults make dblNumNF 0,
                                ' which sends the row to "Não Encontrada" below, and the empty
                                ' strFlgSt keeps it out of the cancelled case.
                                dblNumNF = 0

                                strMesAno = ""
                                strFlgSt = ""
                                dtmVencimento = CDate("01/01/1900")
                                strTA = "01B100"
                                dblVlrPago = 0
                                intTRA = 0
                                intUnid_id = 0
                            End If
                        End If

                        ' For a cancelled note with no replacement, the number column is blanked
                        ' to 14 spaces, the difference is 0 and both id columns are "0".
                        If strFlgSt = "C" Then
                            .TextMatrix(i, 1) = Space(14)
                            .TextMatrix(i, 10) = "Fatura Cancelada"
                            .TextMatrix(i, 11) = "B"
                            .TextMatrix(i, 12) = VB6.Format(0, "Standard")
                            .TextMatrix(i, 14) = "0"
                            .TextMatrix(i, 15) = "0"

                            ' Repeat fill, with Row, Col and ColSel spanning every column, applies
                            ' the fore colour to the whole row. Switching back to single fill
                            ' keeps later single-cell changes from spreading over the selection.
                            .FillStyle = MSFlexGridLib.FillStyleSettings.flexFillRepeat
                            .Row = i
                            .Col = 0
                            .ColSel = (.Cols - 1)
                            .CellForeColor = Color.Blue
                            .FillStyle = MSFlexGridLib.FillStyleSettings.flexFillSingle
                            ' Cancelled invoices are counted in the same text box as not-found
                            ' rows. The box must hold an integer, or CInt throws.
                            txtEsNecon.Text = CInt(txtEsNecon.Text) + 1
                            iblnCancelada = True
                        Else
                            ' A positive note number means a note was found and is not left
                            ' cancelled.
                            If dblNumNF > 0 Then
                                ' Column 0 is rebuilt from the database values, so after a
                                ' replacement it shows the replacement note's key.
                                .TextMatrix(i, 0) = strZona & "." & strLivro & "." & strConta
                                ' Note 12345 with month "07/2020" is written as "000012345 -
                                ' 07/2020", the form the hyphen parse above reads on a later run.
                                .TextMatrix(i, 1) = VB6.Format(CStr(dblNumNF), "000000000") & " - " & strMesAno
                                ' In this layout the due date goes to column 3.
                                .TextMatrix(i, 3) = IIf(dtmVencimento <> CDate("01/01/1900"), dtmVencimento, "00/00/0000")
                                ' A return found by fRetornaDevolucao takes precedence over every
                                ' flag status.
                                If fRetornaDevolucao(dblNumNF, strMesAno) = True Then
                                    .TextMatrix(i, 10) = "Devolução"
                                Else
                                    ' The cases are checked in order: P paid, R reserve, J judice,
                                    ' then the transition table, then the replacement of a
                                    ' cancelled note, else open. For example, an empty flag from
                                    ' `nftransicao` gives "em Faturamento".
                                    .TextMatrix(i, 10) = IIf(strFlgSt = "P", "Paga", IIf(strFlgSt = "R", "em Reserva", IIf(strFlgSt = "J", "em Judice", IIf(blnTransicao = True, "em Faturamento", IIf(blnCancDev = True, "em Aberta - com NF Cancelada (" & dblNumNF2 & ")", "em Aberta")))))
                                End If
                                ' Keeps the third character of ta; the default gives "B".
                                .TextMatrix(i, 11) = Mid(strTA, 3, 1)
                                ' The difference is the database value minus the file amount in
                                ' column 4. For example, 100.50 against 100.00 gives 0.50, written
                                ' in Standard format with the current locale's separators.
                                .TextMatrix(i, 12) = VB6.Format(dblVlrPago - .TextMatrix(i, 4), "Standard")
                                .TextMatrix(i, 14) = intTRA
                                .TextMatrix(i, 15) = intUnid_id

                                If (.TextMatrix(i, 10)) = "Paga" Then
                                    ' The formatted text is converted back to a number for the
                                    ' comparison. Any nonzero difference, positive or negative,
                                    ' turns a paid row magenta, and an exact match turns it red.
                                    If .TextMatrix(i, 12) <> 0 Then
                                        .FillStyle = MSFlexGridLib.FillStyleSettings.flexFillRepeat
                                        .Row = i
                                        .Col = 0
                                        .ColSel = (.Cols - 1)
                                        .CellForeColor = Color.Magenta
                                        .FillStyle = MSFlexGridLib.FillStyleSettings.flexFillSingle
                                    Else
                                        .FillStyle = MSFlexGridLib.FillStyleSettings.flexFillRepeat
                                        .Row = i
                                        .Col = 0
                                        .ColSel = (.Cols - 1)
                                        .CellForeColor = Color.Red
                                        .FillStyle = MSFlexGridLib.FillStyleSettings.flexFillSingle
                                    End If
                                    ' Only paid rows whose column 8 starts with "00" or "31" go to
                                    ' the return totals, which add the file amount from column 4
                                    ' and the fee from column 5.
                                    If strDtPag = "00" Or strDtPag = "31" Then
                                        txtEsDevol.Text = CInt(txtEsDevol.Text) + 1
                                        txtDpReg.Text = CInt(txtDpReg.Text) + 1
                                        txtDpVlr.Text = VB6.Format(CDbl(txtDpVlr.Text) + CDbl(.TextMatrix(i, 4)), "Standard")
                                        txtDpTax.Text = VB6.Format(CDbl(txtDpTax.Text) + CDbl(.TextMatrix(i, 5)), "Standard")
                                    End If
                                ElseIf (.TextMatrix(i, 10)) = "Devolução" Then
                                    .FillStyle = MSFlexGridLib.FillStyleSettings.flexFillRepeat
                                    .Row = i
                                    .Col = 0
                                    .ColSel = (.Cols - 1)
                                    .CellForeColor = Color.BlueViolet
                                    .FillStyle = MSFlexGridLib.FillStyleSettings.flexFillSingle
                                Else
                                    ' Open, reserve, judice, transition and replacement rows share
                                    ' this colouring: magenta when the difference is nonzero,
                                    ' otherwise the colour built from the OLE value.
                                    If .TextMatrix(i, 12) <> 0 Then
                                        .FillStyle = MSFlexGridLib.FillStyleSettings.flexFillRepeat
                                        .Row = i
                                        .Col = 0
                                        .ColSel = (.Cols - 1)
                                        .CellForeColor = Color.Magenta
                                        .FillStyle = MSFlexGridLib.FillStyleSettings.flexFillSingle
                                    Else
                                        .FillStyle = MSFlexGridLib.FillStyleSettings.flexFillRepeat
                                        .Row = i
                                        .Col = 0
                                        .ColSel = (.Cols - 1)
                                        .CellForeColor = ColorTranslator.FromOle(&H80000008)
                                        .FillStyle = MSFlexGridLib.FillStyleSettings.flexFillSingle
                                    End If
                                    ' Every found row that is neither paid nor a return is counted
                                    ' as received here. In this layout no value totals are added
                                    ' for it.
                                    txtEsReceb.Text = CInt(txtEsReceb.Text) + 1

                                End If

                            Else
                                ' Not-found rows get the same blank cells as cancelled ones, but
                                ' in lime, and are counted with them in txtEsNecon.
                                .TextMatrix(i, 1) = Space(14)
                                .TextMatrix(i, 10) = "Não Encontrada"
                                .TextMatrix(i, 11) = "B"
                                .TextMatrix(i, 12) = VB6.Format(0, "Standard")
                                .TextMatrix(i, 14) = "0"
                                .TextMatrix(i, 15) = "0"
                                .FillStyle = MSFlexGridLib.FillStyleSettings.flexFillRepeat
                                .Row = i
                                .Col = 0
                                .ColSel = (.Cols - 1)
                                .CellForeColor = Color.Lime
                                .FillStyle = MSFlexGridLib.FillStyleSettings.flexFillSingle
                                txtEsNecon.Text = CInt(txtEsNecon.Text) + 1
                                blnNecon = True
                            End If
                        End If


                    ElseIf strTipoServ = "Guiche" And Len(Trim(txtMesAno.Text)) > 0 Then
                        ' Guiche rows use a wider column 0: eight characters are taken from
                        ' position 8 and the last six are kept, so "123.45.00678901" gives conta
                        ' "678901".
                        strZona = Mid(.TextMatrix(i, 0), 1, 3)
                        strLivro = Mid(.TextMatrix(i, 0), 5, 2)
                        strConta = Strings.Right(Mid(.TextMatrix(i, 0), 8, 8), 6)

                        ' Same hyphen parse as above, but here a valid month is required, because
                        ' every query below filters by mesano_ref.
                        If InStr(1, .TextMatrix(i, 1), "-") > 0 Then
                            dblNumNF = Trim(Strings.Left(.TextMatrix(i, 1), (InStr(1, .TextMatrix(i, 1), "-") - 1)))
                            '20200723
                            strMesAno = Trim(Mid(.TextMatrix(i, 1), (InStr(1, .TextMatrix(i, 1), "-") + 1)))

                        Else
                            strMesAno = txtMesAno.Text
                            dblNumNF = 0
                        End If

                        ' For one company code, rows whose month is at or before istrMesIni are
                        ' matched by account alone, comparing YYYYMM integers. For example,
                        ' "03/2020" gives 202003, which is at or before "06/2020" at 202006. For a
                        ' second code, matching is always by account alone.
                        If (gstrEmpresa_Sigla = "MIDARIA" And CInt(Strings.Right(strMesAno, 4) & Strings.Left(strMesAno, 2)) <= CInt(Strings.Right(istrMesIni, 4) & Strings.Left(istrMesIni, 2))) Or gstrEmpresa_Sigla = "MELVODEX" Then
                            strSQL = ""
                            strSQL = strSQL & "SELECT * "
                            strSQL = strSQL & "  FROM `nf` "
                            strSQL = strSQL & " WHERE conta ='" & fEscapaSQL(strConta) & "'"
                            strSQL = strSQL & "   AND mesano_ref=" & CInt(Strings.Right(strMesAno, 4) & Strings.Left(strMesAno, 2)) & " "
                            ' The number filter is skipped only for the company code that always
                            ' matches by account here.
                            If dblNumNF > 0 And (gstrEmpresa_Sigla <> "MELVODEX" Or gstrEmpresa_Sigla = "ALNETO") Then
                                strSQL = strSQL & "   AND numnf = " & dblNumNF & " "
                            End If
                        Else
                            strSQL = ""
                            strSQL = strSQL & "SELECT * "
                            strSQL = strSQL & "  FROM `nf` "
                            strSQL = strSQL & " WHERE zona='" & fEscapaSQL(strZona) & "'"
                            strSQL = strSQL & "   AND livro='" & fEscapaSQL(strLivro) & "'"
                            strSQL = strSQL & "   AND conta ='" & fEscapaSQL(strConta) & "'"
                            strSQL = strSQL & "   AND mesano_ref=" & CInt(Strings.Right(strMesAno, 4) & Strings.Left(strMesAno, 2)) & " "
                            If dblNumNF > 0 Then
                                strSQL = strSQL & "   AND numnf = " & dblNumNF & " "
                            End If
                        End If

                        objAtualizaBancoDados.QUERY_NAME = strSQL
                        ' Each query in this branch writes to its own result table, dt3 or dt4.
                        dt3 = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

                        If dt3.Rows.Count > 0 Then
                            ' Unlike the other layout, a cancelled note here is not followed to a
                            ' replacement, and zona, livro and conta are not read back. So
                            ' blnCancDev stays False from the start of the row, and column 0 keeps
                            ' the file text.
                            For Each dr3 As DataRow In dt3.Rows
                                istrTabNf = "nf"
                                dblNumNF = IIf(IsDBNull(dr3("numnf")) = True, 0, dr3("numnf"))
                                strMesAno = Trim(IIf(IsDBNull(dr3("mesano")) = True, "00/0000", dr3("mesano")))
                                strFlgSt = Trim(IIf(IsDBNull(dr3("flgst")) = True, "", dr3("flgst")))

                                dtmVencimento = IIf(IsDBNull(dr3("datavenc")) = True, CDate("01/01/1900"), dr3("datavenc"))
                                strTA = Trim(IIf(IsDBNull(dr3("ta")) = True, "01B100", dr3("ta")))
                                dblVlrPago = IIf(IsDBNull(dr3("valorliq")) = True, IIf(IsDBNull(dr3("valortot")) = True, 0, dr3("valortot")), dr3("valorliq"))
                                intTRA = IIf(IsDBNull(dr3("cons_id")) = True, 0, dr3("cons_id"))
                                intUnid_id = IIf(IsDBNull(dr3("unid_id")) = True, 0, dr3("unid_id"))
                            Next
                        Else
                            ' The transition lookup uses the account-only rule for the two codes
                            ' also used in the other layout, not the month test applied to the
                            ' `nf` query above.
                            strSQL = ""
                            strSQL = strSQL & "SELECT * "
                            strSQL = strSQL & "  FROM `nftransicao` "
                            If gstrEmpresa_Sigla = "MELVODEX" Or gstrEmpresa_Sigla = "ALNETO" Then
                                strSQL = strSQL & " WHERE conta='" & fEscapaSQL(strConta) & "'"
                            Else
                                strSQL = strSQL & " WHERE zona='" & fEscapaSQL(strZona) & "'"
                                strSQL = strSQL & "   AND livro='" & fEscapaSQL(strLivro) & "'"
                                strSQL = strSQL & "   AND conta ='" & fEscapaSQL(strConta) & "'"
                            End If
                            strSQL = strSQL & "   AND mesano_ref=" & CInt(Strings.Right(strMesAno, 4) & Strings.Left(strMesAno, 2)) & " "
                            If dblNumNF > 0 Then
                                strSQL = strSQL & "   AND numnf = " & dblNumNF & " "
                            End If

                            objAtualizaBancoDados.QUERY_NAME = strSQL
                            dt4 = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

                            ' If several rows match, the last one wins.
                            If dt4.Rows.Count > 0 Then
                                For Each dr4 As DataRow In dt4.Rows
                                    istrTabNf = "nftransicao"
                                    iblnTransicao = True
                                    blnTransicao = True
                                    dblNumNF = IIf(IsDBNull(dr4("numnf")) = True, 0, dr4("numnf"))
                                    strMesAno = Trim(IIf(IsDBNull(dr4("mesano")) = True, "00/0000", dr4("mesano")))
                                    strFlgSt = Trim(IIf(IsDBNull(dr4("flgst")) = True, "", dr4("flgst")))
                                    dtmVencimento = IIf(IsDBNull(dr4("datavenc")) = True, CDate("01/01/1900"), dr4("datavenc"))
                                    strTA = Trim(IIf(IsDBNull(dr4("ta")) = True, "01B100", dr4("ta")))
                                    dblVlrPago = IIf(IsDBNull(dr4("valorliq")) = True, IIf(IsDBNull(dr4("valortot")) = True, 0, dr4("valortot")), dr4("valorliq"))
                                    intTRA = IIf(IsDBNull(dr4("cons_id")) = True, 0, dr4("cons_id"))
                                    intUnid_id = IIf(IsDBNull(dr4("unid_id")) = True, 0, dr4("unid_id"))
                                Next
                            Else
                                ' Same not-found defaults as in the other layout.
                                dblNumNF = 0

                                strMesAno = ""
                                strFlgSt = ""
                                dtmVencimento = CDate("01/01/1900")
                                strTA = "01B100"
                                dblVlrPago = 0
                                intTRA = 0
                                intUnid_id = 0
                            End If
                        End If

                        ' In this layout the cancelled case also writes "00/00/0000" into column
                        ' 4, which holds the due date here.
                        If strFlgSt = "C" Then
                            .TextMatrix(i, 1) = Space(14)
                            .TextMatrix(i, 4) = "00/00/0000"
                            .TextMatrix(i, 10) = "Fatura Cancelada"
                            .TextMatrix(i, 11) = "B"
                            .TextMatrix(i, 12) = VB6.Format(0, "Standard")
                            .TextMatrix(i, 14) = "0"
                            .TextMatrix(i, 15) = "0"

                            .FillStyle = MSFlexGridLib.FillStyleSettings.flexFillRepeat
                            .Row = i
                            .Col = 0
                            .ColSel = (.Cols - 1)
                            .CellForeColor = Color.Blue
                            .FillStyle = MSFlexGridLib.FillStyleSettings.flexFillSingle
                            txtEsNecon.Text = CInt(txtEsNecon.Text) + 1
                            iblnCancelada = True
                        Else
                            If dblNumNF > 0 Then
                                .TextMatrix(i, 1) = VB6.Format(CStr(dblNumNF), "000000000") & " - " & strMesAno
                                ' The due date goes to column 4 in this layout, and the difference
                                ' below uses column 5 as the file amount.
                                .TextMatrix(i, 4) = IIf(dtmVencimento <> CDate("01/01/1900"), dtmVencimento, "00/00/0000")
                                If fRetornaDevolucao(dblNumNF, strMesAno) = True Then
                                    .TextMatrix(i, 10) = "Devolução"
                                    ' Returns are counted in txtEsDevol here as soon as they are
                                    ' found; in the other layout the return status adds no count.
                                    txtEsDevol.Text = CInt(txtEsDevol.Text) + 1
                                Else
                                    .TextMatrix(i, 10) = IIf(strFlgSt = "P", "Paga", IIf(strFlgSt = "R", "em Reserva", IIf(strFlgSt = "J", "em Judice", IIf(blnTransicao = True, "em Faturamento", IIf(blnCancDev = True, "em Aberta - com NF Cancelada (" & dblNumNF2 & ")", "em Aberta")))))
                                End If
                                .TextMatrix(i, 11) = Mid(strTA, 3, 1)
                                ' Same difference rule, using column 5: a database value of 80.00
                                ' against a file amount of 75.00 gives 5.00.
                                .TextMatrix(i, 12) = VB6.Format(dblVlrPago - .TextMatrix(i, 5), "Standard")
                                .TextMatrix(i, 14) = intTRA
                                .TextMatrix(i, 15) = intUnid_id

                                ' The row is first set to the default colour. Only paid and return
                                ' rows are recoloured below, so open, reserve and judice rows keep
                                ' this colour whatever the difference.
                                .FillStyle = MSFlexGridLib.FillStyleSettings.flexFillRepeat
                                .Row = i
                                .Col = 0
                                .ColSel = (.Cols - 1)
                                .CellForeColor = ColorTranslator.FromOle(&H80000008)
                                .FillStyle = MSFlexGridLib.FillStyleSettings.flexFillSingle

                                If (.TextMatrix(i, 10)) = "Paga" Then
                                    If .TextMatrix(i, 12) <> 0 Then
                                        .FillStyle = MSFlexGridLib.FillStyleSettings.flexFillRepeat
                                        .Row = i
                                        .Col = 0
                                        .ColSel = (.Cols - 1)
                                        .CellForeColor = Color.Magenta
                                        .FillStyle = MSFlexGridLib.FillStyleSettings.flexFillSingle
                                    Else
                                        .FillStyle = MSFlexGridLib.FillStyleSettings.flexFillRepeat
                                        .Row = i
                                        .Col = 0
                                        .ColSel = (.Cols - 1)
                                        .CellForeColor = Color.Red
                                        .FillStyle = MSFlexGridLib.FillStyleSettings.flexFillSingle
                                    End If

                                    ' Unlike the other layout, every paid row is added to the
                                    ' return totals without the column 8 test, using column 5 for
                                    ' the amount and column 6 for the fee.
                                    txtEsDevol.Text = CInt(txtEsDevol.Text) + 1
                                    txtDpReg.Text = CInt(txtDpReg.Text) + 1
                                    txtDpVlr.Text = VB6.Format(CDbl(txtDpVlr.Text) + CDbl(.TextMatrix(i, 5)), "Standard")
                                    txtDpTax.Text = VB6.Format(CDbl(txtDpTax.Text) + CDbl(.TextMatrix(i, 6)), "Standard")
                                ElseIf (.TextMatrix(i, 10)) = "em Aberta" Then
                                    txtEsReceb.Text = CInt(txtEsReceb.Text) + 1
                                    txtReReg.Text = CInt(txtReReg.Text) + 1
                                    txtReVlr.Text = VB6.Format(CDbl(txtReVlr.Text) + CDbl(.TextMatrix(i, 5)), "Standard")
                                    txtReTax.Text = VB6.Format(CDbl(txtReTax.Text) + CDbl(.TextMatrix(i, 6)), "Standard")
                                ElseIf (.TextMatrix(i, 10) = "em Reserva" Or .TextMatrix(i, 10) = "em Judice") Then
                                    txtEsReceb.Text = CInt(txtEsReceb.Text) + 1
                                    txtResReg.Text = CInt(txtResReg.Text) + 1
                                    txtResVlr.Text = VB6.Format(CDbl(txtResVlr.Text) + CDbl(.TextMatrix(i, 5)), "Standard")
                                    txtResTax.Text = VB6.Format(CDbl(txtResTax.Text) + CDbl(.TextMatrix(i, 6)), "Standard")
                                ElseIf (.TextMatrix(i, 10)) = "Devolução" Then
                                    .FillStyle = MSFlexGridLib.FillStyleSettings.flexFillRepeat
                                    .Row = i
                                    .Col = 0
                                    .ColSel = (.Cols - 1)
                                    .CellForeColor = Color.BlueViolet
                                    .FillStyle = MSFlexGridLib.FillStyleSettings.flexFillSingle
                                End If

                            Else
                                ' Not-found rows are counted in txtEsNecon, like cancelled ones.
                                .TextMatrix(i, 1) = Space(14)
                                .TextMatrix(i, 4) = "00/00/0000"
                                .TextMatrix(i, 10) = "Não Encontrada"
                                .TextMatrix(i, 11) = "B"
                                .TextMatrix(i, 12) = VB6.Format(0, "Standard")
                                .TextMatrix(i, 14) = "0"
                                .TextMatrix(i, 15) = "0"
                                .FillStyle = MSFlexGridLib.FillStyleSettings.flexFillRepeat
                                .Row = i
                                .Col = 0
                                .ColSel = (.Cols - 1)
                                .CellForeColor = Color.Lime
                                .FillStyle = MSFlexGridLib.FillStyleSettings.flexFillSingle
                                txtEsNecon.Text = CDbl(txtEsNecon.Text) + 1
                                blnNecon = True
                            End If
                        End If
                    End If
                Next
            End With

            ' Runs once, after the loop, over the grid as it now stands with every status filled
            ' in.
            Call AnalizaGradeDuplicidade()

            ' Mode 2 is the closing call to BarraProgresso, matching the mode 0 and mode 1 calls
            ' above.
            Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 2, 0, "")

        Catch ex As Exception
            ' The message shows Err.Description for the caught exception. Rows already rewritten
            ' keep their new values, and the end-of-run calls above are skipped.
            Call MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: AnalizaGradeITAU" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Doubles each backslash and then each single quote, so the value can sit inside a quoted SQL
    ''' string: "a\b'c" becomes "a\\b''c". It is applied only to the text key parts zona, livro and
    ''' conta; numeric values are concatenated as numbers.
    ''' </summary>
    Private Function fEscapaSQL(ByVal strValor As String) As String
        Return Replace(Replace(strValor, "\", "\\"), "'", "''")
    End Function

#End Region
End Class
