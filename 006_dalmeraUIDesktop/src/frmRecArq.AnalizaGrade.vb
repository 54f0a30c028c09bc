' Reconciles each line of the mfgDados flex grid against the invoice tables. For every line it
' parses an account key, invoice number and reference month from the cell text. It looks the
' invoice up in `nf` and, for most paths, falls back to `nftransicao`. It then rewrites the line's
' status, type, difference and id columns, colours the whole line by outcome and adds to the
' summary text boxes. chkRemessaAntiga chooses how column 0 of Debitos/Boleto lines is read, and
' strTipoServ chooses between the Debitos/Boleto and Guiche handling. The form fields dt, dt3,
' dt4, istrTabNf, iblnTransicao and iblnCancelada receive query results and flags from this code,
' and every text value put into the SQL goes through SqlTexto.
Imports VB = Microsoft.VisualBasic
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class frmRecArq
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Analyses grid rows 1 to Rows-1, so row 0 is never analysed, and finishes each line before
    ''' moving to the next. A line is only changed when strTipoServ is Debitos, Boleto or Guiche and
    ''' txtMesAno is not blank. The locals are declared once for the whole loop, so apart from
    ''' blL_Fatura and blL_NFCancel, which are cleared per line, a value read for one line stays in
    ''' its variable until a later line overwrites it. Any exception stops the loop, skips the
    ''' duplicate passes and ends in the Catch, leaving the lines already rewritten as they are.
    ''' </summary>
    Private Function AnalizaGrade() As Boolean
        ' intL_Lin is the grid row under analysis. intL_Cons and intL_Unid take cons_id and
        ' unid_id from the matched invoice row, or 0 when the column is null, and are written as
        ' text into columns 14 and 15.
        Dim intL_Lin, intL_Cons, intL_Unid As Integer

        ' These are the account key parts. They are parsed by position from column 0 in the Guiche
        ' and new layouts and overwritten from the invoice row whenever one is read. Finally they
        ' are joined with dots to rebuild column 0: 001, 02 and 123456 give 001.02.123456.
        Dim strL_Zona, strL_Livro, strL_Conta As String
        ' dblL_Valor carries the invoice number (numnf), first from the grid text and then from
        ' the database, and every later branch treats a value above zero as found. dblL_NfCancel
        ' keeps the numnf of the last invoice row read and appears only inside the label em Aberta
        ' - com NF Cancelada (n).
        Dim dblL_Valor, dblL_NfCancel As Double
        ' Holds the reference month as mm/yyyy text. The queries turn it into yyyymm with Right(4)
        ' & Left(2), so 03/2024 becomes 202403 for mesano_ref.
        Dim strL_MesAno As String
        ' Set only when the match came from nftransicao. In the status mapping it comes after P, R
        ' and J, so such a line reads em Faturamento unless flgst is one of those three.
        Dim blL_Fatura As Boolean
        Dim blL_NfNaoEncontrada As Boolean
        ' Set when a cancelled invoice has at least one row pointing back at it through
        ' cancelada_numnf. It selects the em Aberta - com NF Cancelada (n) label when no earlier
        ' rule in the mapping applies.
        Dim blL_NFCancel As Boolean
        ' In the old Debitos/Boleto layout this starts as the grid amount, used to filter
        ' valortot. Once an invoice is read it becomes the invoice amount: valorliq when present,
        ' else valortot, else 0. Column 12 shows this value minus the grid amount.
        Dim dblL_Faturamento As Double
        ' strL_Situacao is the trimmed flgst code. P, R, J and C are the codes given a meaning
        ' below, and anything else, blank included, ends as em Aberta. strL_Motivo is only
        ' assigned in the new layout, from the first two characters of column 8.
        Dim strL_Situacao, strL_Motivo As String
        ' Due date of the matched invoice. The value 01/01/1900 is used to mean no date and is
        ' written to the grid as 00/00/0000.
        Dim dtmL_Venc As Date
        ' strTa holds the invoice ta code, whose third character fills column 11; the default
        ' 01B100 gives B. strL_Guia is the first six characters of old-layout column 0 and is used
        ' only to derive mesano_ref. strConta_Ref is the second slash-separated field of that
        ' column for Debitos lines.
        Dim strTa, strSql, strL_Guia, strConta_Ref As String
        ' These are fields split from old-layout column 0. The first is matched against datavenc,
        ' and for Boleto lines the second and fourth are read, with the fourth searched as a name
        ' fragment.
        Dim strL_DataVenc, strL_Boleto, strL_Nome As String
        ' Receives the String array from Split. A column 0 with fewer fields than the index read
        ' (1, or 3 for Boleto) raises an exception that ends the analysis in the Catch.
        Dim vntL_Campos As Object


        ' Local alias for mfgDados in both layouts; every read and write below goes to that
        ' control. Setting the alias to Nothing afterwards leaves the control itself untouched.
        Dim objGridCriticado As AxMSFlexGridLib.AxMSFlexGrid


        Try

            ' These form-level flags are reset per call so they describe this run only.
            ' iblnTransicao becomes True once any line matches in nftransicao, and iblnCancelada
            ' once any line is marked Fatura Cancelada; nothing in this function clears them
            ' again.
            iblnTransicao = False
            iblnCancelada = False

            ' Checked selects the old remittance layout, where Debitos/Boleto lines carry
            ' slash-separated fields in column 0. Unchecked selects the dotted zona.livro.conta
            ' layout. The Guiche handling is the same code in both branches.
            If chkRemessaAntiga.Checked = True Then
                ' Both layouts analyse the same grid control.
                objGridCriticado = mfgDados

                '27/11/2020
                moduleGlobal.BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, objGridCriticado.Rows - 1, " (Análise do Arquivo)")

                ' BarraProgresso gets 0 and Rows-1 before the loop, 1 once per line and 2 after
                ' all work. Lines that no branch handles still advance it.
                For intL_Lin = 1 To objGridCriticado.Rows - 1

                    ' Cleared per line because the lookups below only ever set these flags to
                    ' True. Without the reset, one line matched in nftransicao would make every
                    ' later line read em Faturamento.
                    blL_Fatura = False
                    blL_NFCancel = False


                    '27/11/2020
                    moduleGlobal.BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, " (Análise do Arquivo)")

                    ' A blank txtMesAno skips every line in either layout and leaves the grid
                    ' unchanged. And and Or evaluate both sides here, which is harmless because
                    ' both sides are simple tests.
                    If (strTipoServ = "Debitos" Or strTipoServ = "Boleto") And Len(Trim(txtMesAno.Text)) > 0 Then
                        ' Old Debitos/Boleto column 0 is split on /. For text f0/f1/f2/f3, f0 is
                        ' the due date for both types; Debitos takes f1 as the account reference,
                        ' and Boleto takes f1 and f3.
                        vntL_Campos = Split(objGridCriticado.TextMatrix(intL_Lin, 0), "/")
                        strL_DataVenc = vntL_Campos(0)

                        If strTipoServ = "Boleto" Then
                            strL_Boleto = vntL_Campos(1)
                            strL_Nome = vntL_Campos(3)
                        Else
                            strConta_Ref = vntL_Campos(1)
                        End If

                        ' Takes the first six characters of the same column 0 text. The non-Boleto
                        ' queries read the month and year out of it by position.
                        strL_Guia = Mid(objGridCriticado.TextMatrix(intL_Lin, 0), 1, 6)
                        ' Implicit String to Double conversion under the current culture. Text
                        ' that is not a number throws and ends the whole analysis.
                        dblL_Faturamento = objGridCriticado.TextMatrix(intL_Lin, 4)

                        '=============================================================
                        '      Verifica a existencia da guia no arquivo Externo
                        '===============================================================
                        If strTipoServ = "Boleto" Then
                            ' The Boleto lookup joins nf to consum on cons_id = consreg and
                            ' matches due date, total and a name fragment. The % on both sides
                            ' lets any name containing the trimmed text match, so several invoices
                            ' can come back and the last one read wins.
                            strSql = ""
                            strSql = strSql & "SELECT * "
                            strSql = strSql & "  FROM `nf` a inner join consum b on (a.cons_id = b.consreg)"
                            strSql = strSql & " WHERE a.datavenc  ='" & SqlTexto(strL_DataVenc) & "'"
                            ' Replace on a Double first turns it into text in the current culture,
                            ' so a decimal comma becomes the dot the SQL literal needs: 1234,5
                            ' becomes 1234.5. A culture that already writes a dot passes through
                            ' unchanged.
                            strSql = strSql & "   AND a.valortot ='" & Replace(dblL_Faturamento, ",", ".") & "'"
                            strSql = strSql & "   AND `nome` like '%" & SqlTexto(Trim(strL_Nome)) & "%'"
                        Else
                            strSql = ""
                            strSql = strSql & "SELECT * "
                            strSql = strSql & "  FROM `nf` "

                            ' Two siglas locate the invoice by the account reference from the
                            ' file, the total and the month. Every other sigla uses zona, livro
                            ' and conta with the month.
                            If gstrEmpresa_Sigla = "CERIS" Or gstrEmpresa_Sigla = "ALNETO" Then
                                strSql = strSql & " WHERE `conta`  ='" & SqlTexto(strConta_Ref) & "'"
                                strSql = strSql & "   AND `valortot` ='" & Replace(dblL_Faturamento, ",", ".") & "'"
                                ' Guia characters 3 to 6 are taken as the year and 1 to 2 as the
                                ' month. Guia 032024 gives 2024 & 03, and CInt gives 202403.
                                strSql = strSql & "   AND `mesano_ref` =" & CInt(Mid(strL_Guia, 3, 4) & Mid(strL_Guia, 1, 2)) & " "
                            Else
                                strSql = strSql & " WHERE `zona`  ='" & SqlTexto(strL_Zona) & "'"
                                strSql = strSql & "   AND `livro` ='" & SqlTexto(strL_Livro) & "'"
                                strSql = strSql & "   AND `conta` ='" & SqlTexto(strL_Conta) & "'"
                                ' Here the year is 20 plus the guia's last two characters and the
                                ' month is its characters 3 to 4. A guia ending in 0324 gives 24 &
                                ' 03 = 2403, which is appended after 20 to give 202403.
                                strSql = strSql & "   AND `mesano_ref` =20" & CInt(VB.Right(strL_Guia, 2) & Mid(strL_Guia, 3, 2)) & " "
                            End If
                        End If

                        ' Every lookup runs the same way: the SQL text is put in QUERY_NAME and
                        ' Consultar returns a DataTable, kept here in the form field dt.
                        objAtualizaBancoDados.QUERY_NAME = strSql
                        dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

                        ' When several nf rows match, each pass overwrites the same locals, so the
                        ' grid shows the last row's data.
                        If dt.Rows.Count > 0 Then
                            For Each dtRow As DataRow In dt.Rows
                                ' Records nf as the source table of the invoice last read, for use
                                ' outside this function.
                                istrTabNf = "nf"

                                ' IIf evaluates both arguments. That is fine here because a null
                                ' column reads as DBNull rather than throwing, and the IsDBNull
                                ' test picks the default. A blank flgst later maps to em Aberta.
                                strL_Situacao = Trim(IIf(IsDBNull(dtRow("flgst")), "", dtRow("flgst")))
                                dblL_Valor = IIf(IsDBNull(dtRow("numnf")), 0, dtRow("numnf"))

                                ' Kept apart from dblL_Valor so the cancelled invoice's own number
                                ' can appear in the em Aberta - com NF Cancelada (n) label.
                                dblL_NfCancel = IIf(IsDBNull(dtRow("numnf")), 0, dtRow("numnf"))

                                ' For a cancelled invoice, looks for nf rows whose cancelada_numnf
                                ' holds its number.
                                If strL_Situacao = "C" Then
                                    strSql = ""
                                    strSql = strSql & "SELECT * "
                                    strSql = strSql & "  FROM `nf` WHERE cancelada_numnf = " & CStr(dblL_Valor)

                                    ' Reassigning dt does not disturb the For Each above, which
                                    ' keeps the row collection it started with. The test just
                                    ' below reads this new result, not the original one.
                                    objAtualizaBancoDados.QUERY_NAME = strSql
                                    dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)
                                End If

                                ' A cancelled invoice with no linked row, like any other, takes
                                ' its own values below.
                                If strL_Situacao = "C" AndAlso dt.Rows.Count > 0 Then
                                    ' Linked rows supply zona, livro, conta, month, due date, ta,
                                    ' amount and ids, while strL_Situacao stays C and dblL_Valor
                                    ' keeps the cancelled number; with several linked rows the
                                    ' last wins. The line then takes the cancelled-with-number
                                    ' branch below and shows the cancelled number next to the
                                    ' linked invoice's month.
                                    For Each dtRow2 As DataRow In dt.Rows
                                        strL_Zona = Trim(IIf(IsDBNull(dtRow2("zona")), "", dtRow2("zona")))
                                        strL_Livro = Trim(IIf(IsDBNull(dtRow2("livro")), "", dtRow2("livro")))
                                        strL_Conta = Trim(IIf(IsDBNull(dtRow2("conta")), "", dtRow2("conta")))
                                        ' A missing month becomes 00/0000, so column 1 still gets
                                        ' the number - month shape.
                                        strL_MesAno = Trim(IIf(IsDBNull(dtRow2("mesano")), "00/0000", dtRow2("mesano")))
                                        ' A null due date falls back to the no-date value, which
                                        ' the grid shows as 00/00/0000.
                                        dtmL_Venc = IIf(IsDBNull(dtRow2("datavenc")), "01/01/1900", dtRow2("datavenc"))
                                        strTa = Trim(IIf(IsDBNull(dtRow2("ta")), "01B100", dtRow2("ta")))
                                        ' Uses the net amount first, the total as fallback, and 0
                                        ' if both are null. This is the amount later compared with
                                        ' the grid.
                                        dblL_Faturamento = IIf(IsDBNull(dtRow2("valorliq")), IIf(IsDBNull(dtRow2("valortot")), 0, dtRow2("valortot")), dtRow2("valorliq"))
                                        intL_Cons = IIf(IsDBNull(dtRow2("cons_id")), 0, dtRow2("cons_id"))
                                        intL_Unid = IIf(IsDBNull(dtRow2("unid_id")), 0, dtRow2("unid_id"))

                                        blL_NFCancel = True
                                    Next
                                Else
                                    ' Non-cancelled invoices, and cancelled ones with no linked
                                    ' row, use their own columns.
                                    strL_Zona = Trim(IIf(IsDBNull(dtRow("zona")), "", dtRow("zona")))
                                    strL_Livro = Trim(IIf(IsDBNull(dtRow("livro")), "", dtRow("livro")))
                                    strL_Conta = Trim(IIf(IsDBNull(dtRow("conta")), "", dtRow("conta")))
                                    strL_MesAno = Trim(IIf(IsDBNull(dtRow("mesano")), "00/0000", dtRow("mesano")))
                                    dtmL_Venc = IIf(IsDBNull(dtRow("datavenc")), "01/01/1900", dtRow("datavenc"))
                                    strTa = Trim(IIf(IsDBNull(dtRow("ta")), "01B100", dtRow("ta")))
                                    dblL_Faturamento = IIf(IsDBNull(dtRow("valorliq")), IIf(IsDBNull(dtRow("valortot")), 0, dtRow("valortot")), dtRow("valorliq"))
                                    intL_Cons = IIf(IsDBNull(dtRow("cons_id")), 0, dtRow("cons_id"))
                                    intL_Unid = IIf(IsDBNull(dtRow("unid_id")), 0, dtRow("unid_id"))
                                End If

                            Next
                        Else
                            ' No nf row was found, so the values the next block reads are cleared.
                            ' A zero number then sends the line to Não Encontrada; this old
                            ' Debitos/Boleto path has no nftransicao fallback.
                            dblL_Valor = 0
                            strL_MesAno = ""
                            strL_Situacao = ""
                            dtmL_Venc = "01/01/1900"
                            strTa = "01B100"
                            dblL_Faturamento = 0
                            intL_Cons = 0
                            intL_Unid = 0
                        End If

                        '===================================================================================
                        '              Tratamento das Guias com Faturas canceladas
                        '===================================================================================
                        If strL_Situacao = "C" And dblL_Valor > 0 Then
                            ' Column 0 is rebuilt from the invoice, replacing the slash-separated
                            ' text the line was parsed from.
                            objGridCriticado.TextMatrix(intL_Lin, 0) = strL_Zona & "." & strL_Livro & "." & strL_Conta
                            ' Writes a nine-digit zero-padded number, a dash and the month: 12345
                            ' and 03/2024 give 000012345 - 03/2024. The Guiche and new-layout
                            ' parsers split on that dash.
                            objGridCriticado.TextMatrix(intL_Lin, 1) = VB6.Format(CStr(dblL_Valor), "000000000") & " - " & strL_MesAno
                            ' The Date is compared with the no-date value after the text is
                            ' converted. A line with no date shows 00/00/0000.
                            objGridCriticado.TextMatrix(intL_Lin, 3) = IIf(dtmL_Venc <> "01/01/1900", dtmL_Venc, "00/00/0000")

                            ' When fRetornaDevolucao, given number and month, returns True, the
                            ' result overrides the flgst mapping and is counted in txtEsDevol.
                            If fRetornaDevolucao(dblL_Valor, strL_MesAno) = True Then
                                objGridCriticado.TextMatrix(intL_Lin, 10) = "Devolução"
                                txtEsDevol.Text = CInt(txtEsDevol.Text) + 1
                            Else
                                ' Rules are checked in order: P gives Paga, R gives em Reserva, J
                                ' gives em Judice. Then an nftransicao match gives em Faturamento,
                                ' a cancelled invoice with links gives em Aberta - com NF
                                ' Cancelada (n), and anything else gives em Aberta. IIf evaluates
                                ' every argument, so the label string is built even when it is not
                                ' chosen.
                                objGridCriticado.TextMatrix(intL_Lin, 10) = IIf(strL_Situacao = "P", "Paga", IIf(strL_Situacao = "R", "em Reserva", IIf(strL_Situacao = "J", "em Judice", IIf(blL_Fatura = True, "em Faturamento", IIf(blL_NFCancel = True, "em Aberta - com NF Cancelada (" & CStr(dblL_NfCancel) & ")", "em Aberta")))))
                            End If

                            ' Writes the third character of ta; the default 01B100 gives B, the
                            ' same letter written for cancelled and not-found lines.
                            objGridCriticado.TextMatrix(intL_Lin, 11) = Mid(strTa, 3, 1)
                            ' Invoice amount minus the grid amount in column 4, formatted Standard
                            ' with two decimals: 150 - 120 gives 30.00. Zero means the amounts
                            ' agree, and the colour tests below read this cell back.
                            objGridCriticado.TextMatrix(intL_Lin, 12) = VB6.Format((dblL_Faturamento - CDbl(objGridCriticado.TextMatrix(intL_Lin, 4))), "Standard")
                            objGridCriticado.TextMatrix(intL_Lin, 14) = CStr(intL_Cons)
                            objGridCriticado.TextMatrix(intL_Lin, 15) = CStr(intL_Unid)

                            ' Colour and counter choices read the label back from column 10, so
                            ' they depend on the exact texts written above.
                            If objGridCriticado.TextMatrix(intL_Lin, 10) = "Paga" Then
                                '=========================================================================================
                                '                     Guias Pagas que possuem Diferença
                                '=========================================================================================
                                If CDbl(objGridCriticado.TextMatrix(intL_Lin, 12)) <> 0 Then
                                    ' Repeat fill with Row, Col 0 and ColSel = Cols-1 makes the
                                    ' single CellForeColor assignment colour the whole line.
                                    ' Switching back to single fill keeps later single-cell writes
                                    ' from spreading over that selection. The same five steps
                                    ' colour every line in this function.
                                    objGridCriticado.FillStyle = MSFlexGridLib.FillStyleSettings.flexFillRepeat
                                    objGridCriticado.Row = intL_Lin
                                    objGridCriticado.Col = 0
                                    objGridCriticado.ColSel = objGridCriticado.Cols - 1
                                    ' Magenta marks a paid line whose amounts differ; red marks a
                                    ' paid line with no difference.
                                    objGridCriticado.CellForeColor = System.Drawing.Color.Magenta
                                    objGridCriticado.FillStyle = MSFlexGridLib.FillStyleSettings.flexFillSingle
                                Else
                                    objGridCriticado.FillStyle = MSFlexGridLib.FillStyleSettings.flexFillRepeat
                                    objGridCriticado.Row = intL_Lin
                                    objGridCriticado.Col = 0
                                    objGridCriticado.ColSel = objGridCriticado.Cols - 1
                                    objGridCriticado.CellForeColor = System.Drawing.Color.Red
                                    objGridCriticado.FillStyle = MSFlexGridLib.FillStyleSettings.flexFillSingle
                                End If

                                '=========================================================================================
                                '                 Guias Pagas que possuem Motivo que seja devolução
                                '=========================================================================================
                                If strL_Motivo = "00" Or strL_Motivo = "31" Then
                                    txtEsDevol.Text = CInt(txtEsDevol.Text) + 1
                                    txtDpReg.Text = CInt(txtDpReg.Text) + 1
                                    ' The text boxes double as running totals: each is parsed,
                                    ' added to and written back formatted. They must hold numeric
                                    ' text before the analysis starts, or the Catch is reached.
                                    txtDpVlr.Text = VB6.Format((CDbl(txtDpVlr.Text) + CDbl(objGridCriticado.TextMatrix(intL_Lin, 4))), "Standard")
                                    txtDpTax.Text = VB6.Format((CDbl(txtDpTax.Text) + CDbl(objGridCriticado.TextMatrix(intL_Lin, 5))), "Standard")
                                End If

                            ElseIf objGridCriticado.TextMatrix(intL_Lin, 10) = "Devolução" Then
                                '=========================================================================================
                                '                     Guias que foram Devolvidas
                                '=========================================================================================
                                objGridCriticado.FillStyle = MSFlexGridLib.FillStyleSettings.flexFillRepeat
                                ' BlueViolet marks the lines fRetornaDevolucao flagged; they were
                                ' already counted when the label was set.
                                objGridCriticado.Row = intL_Lin
                                objGridCriticado.Col = 0
                                objGridCriticado.ColSel = objGridCriticado.Cols - 1
                                objGridCriticado.CellForeColor = System.Drawing.Color.BlueViolet
                                objGridCriticado.FillStyle = MSFlexGridLib.FillStyleSettings.flexFillSingle
                            Else
                                '============================================================================================================
                                '               Guias com Motivo diferente de pagas que possuem Diferença
                                '============================================================================================================
                                If CDbl(objGridCriticado.TextMatrix(intL_Lin, 12)) <> 0 Then
                                    objGridCriticado.FillStyle = MSFlexGridLib.FillStyleSettings.flexFillRepeat
                                    objGridCriticado.Row = intL_Lin
                                    objGridCriticado.Col = 0
                                    objGridCriticado.ColSel = objGridCriticado.Cols - 1
                                    objGridCriticado.CellForeColor = System.Drawing.Color.Magenta
                                    objGridCriticado.FillStyle = MSFlexGridLib.FillStyleSettings.flexFillSingle
                                Else
                                    objGridCriticado.FillStyle = MSFlexGridLib.FillStyleSettings.flexFillRepeat
                                    objGridCriticado.Row = intL_Lin
                                    objGridCriticado.Col = 0
                                    objGridCriticado.ColSel = objGridCriticado.Cols - 1
                                    ' The plain text colour is set explicitly, overwriting any
                                    ' colour the line kept from an earlier analysis of the grid.
                                    objGridCriticado.CellForeColor = System.Drawing.SystemColors.WindowText
                                    objGridCriticado.FillStyle = MSFlexGridLib.FillStyleSettings.flexFillSingle
                                End If

                                '=========================================================================================
                                '      Guias Faturadas com Aberto ou com Reserva ou com Judice
                                '=========================================================================================
                                txtEsReceb.Text = CInt(txtEsReceb.Text) + 1
                            End If

                        ElseIf strL_Situacao = "C" Then
                            '=====================================================================
                            '           Guia Cancelada que não possue NF cancelada por ela
                            '=====================================================================
                            objGridCriticado.TextMatrix(intL_Lin, 1) = "              "
                            ' Reached only for a cancelled invoice whose number is 0 or null.
                            ' Column 1 is blanked with spaces, the difference and ids are zeroed,
                            ' and the line is turned blue and counted with the unmatched lines in
                            ' txtEsNecon.
                            objGridCriticado.TextMatrix(intL_Lin, 10) = "Fatura Cancelada"
                            objGridCriticado.TextMatrix(intL_Lin, 11) = "B"
                            objGridCriticado.TextMatrix(intL_Lin, 12) = VB6.Format(0, "Standard")
                            objGridCriticado.TextMatrix(intL_Lin, 14) = "0"
                            objGridCriticado.TextMatrix(intL_Lin, 15) = "0"
                            objGridCriticado.FillStyle = MSFlexGridLib.FillStyleSettings.flexFillRepeat
                            objGridCriticado.Row = intL_Lin
                            objGridCriticado.Col = 0
                            objGridCriticado.ColSel = objGridCriticado.Cols - 1
                            objGridCriticado.CellForeColor = System.Drawing.Color.Blue
                            objGridCriticado.FillStyle = MSFlexGridLib.FillStyleSettings.flexFillSingle
                            txtEsNecon.Text = CInt(txtEsNecon.Text) + 1

                            ' Tells code outside this function that at least one line ended as
                            ' Fatura Cancelada.
                            iblnCancelada = True
                        Else
                            ' A found, non-cancelled invoice is handled like the
                            ' cancelled-with-number case above, except that column 0 keeps the
                            ' text from the file.
                            If dblL_Valor > 0 Then
                                ' Same nine-digit number - month text as for cancelled invoices.
                                objGridCriticado.TextMatrix(intL_Lin, 1) = VB6.Format(CStr(dblL_Valor), "000000000") & " - " & strL_MesAno
                                objGridCriticado.TextMatrix(intL_Lin, 3) = IIf(dtmL_Venc <> "01/01/1900", dtmL_Venc, "00/00/0000")

                                If fRetornaDevolucao(dblL_Valor, strL_MesAno) = True Then
                                    objGridCriticado.TextMatrix(intL_Lin, 10) = "Devolução"
                                    txtEsDevol.Text = CInt(txtEsDevol.Text) + 1
                                Else
                                    objGridCriticado.TextMatrix(intL_Lin, 10) = IIf(strL_Situacao = "P", "Paga", IIf(strL_Situacao = "R", "em Reserva", IIf(strL_Situacao = "J", "em Judice", IIf(blL_Fatura = True, "em Faturamento", IIf(blL_NFCancel = True, "em Aberta - com NF Cancelada (" & CStr(dblL_NfCancel) & ")", "em Aberta")))))
                                End If

                                objGridCriticado.TextMatrix(intL_Lin, 11) = Mid(strTa, 3, 1)
                                ' Difference against the grid amount in column 4, as in the old
                                ' layout above.
                                objGridCriticado.TextMatrix(intL_Lin, 12) = VB6.Format((dblL_Faturamento - CDbl(objGridCriticado.TextMatrix(intL_Lin, 4))), "Standard")
                                objGridCriticado.TextMatrix(intL_Lin, 14) = CStr(intL_Cons)
                                objGridCriticado.TextMatrix(intL_Lin, 15) = CStr(intL_Unid)

                                If objGridCriticado.TextMatrix(intL_Lin, 10) = "Paga" Then
                                    '=========================================================================================
                                    '                     Guias Pagas que possuem Diferença
                                    '=========================================================================================
                                    If CDbl(objGridCriticado.TextMatrix(intL_Lin, 12)) <> 0 Then
                                        objGridCriticado.FillStyle = MSFlexGridLib.FillStyleSettings.flexFillRepeat
                                        objGridCriticado.Row = intL_Lin
                                        objGridCriticado.Col = 0
                                        objGridCriticado.ColSel = objGridCriticado.Cols - 1
                                        objGridCriticado.CellForeColor = System.Drawing.Color.Magenta
                                        objGridCriticado.FillStyle = MSFlexGridLib.FillStyleSettings.flexFillSingle
                                    Else
                                        objGridCriticado.FillStyle = MSFlexGridLib.FillStyleSettings.flexFillRepeat
                                        objGridCriticado.Row = intL_Lin
                                        objGridCriticado.Col = 0
                                        objGridCriticado.ColSel = objGridCriticado.Cols - 1
                                        objGridCriticado.CellForeColor = System.Drawing.Color.Red
                                        objGridCriticado.FillStyle = MSFlexGridLib.FillStyleSettings.flexFillSingle
                                    End If

                                    '=========================================================================================
                                    '                 Guias Pagas que possuem Motivo que seja devolução
                                    '=========================================================================================
                                    If strL_Motivo = "00" Or strL_Motivo = "31" Then
                                        txtEsDevol.Text = CInt(txtEsDevol.Text) + 1
                                        txtDpReg.Text = CInt(txtDpReg.Text) + 1
                                        txtDpVlr.Text = VB6.Format((CDbl(txtDpVlr.Text) + CDbl(objGridCriticado.TextMatrix(intL_Lin, 4))), "Standard")
                                        txtDpTax.Text = VB6.Format((CDbl(txtDpTax.Text) + CDbl(objGridCriticado.TextMatrix(intL_Lin, 5))), "Standard")
                                    End If

                                ElseIf objGridCriticado.TextMatrix(intL_Lin, 10) = "Devolução" Then
                                    '=========================================================================================
                                    '                     Guias que foram Devolvidas
                                    '=========================================================================================
                                    objGridCriticado.FillStyle = MSFlexGridLib.FillStyleSettings.flexFillRepeat
                                    objGridCriticado.Row = intL_Lin
                                    objGridCriticado.Col = 0
                                    objGridCriticado.ColSel = objGridCriticado.Cols - 1
                                    objGridCriticado.CellForeColor = System.Drawing.Color.BlueViolet
                                    objGridCriticado.FillStyle = MSFlexGridLib.FillStyleSettings.flexFillSingle
                                Else
                                    '============================================================================================================
                                    '               Guias com Motivo diferente de pagas que possuem Diferença
                                    '============================================================================================================
                                    If CDbl(objGridCriticado.TextMatrix(intL_Lin, 12)) <> 0 Then
                                        objGridCriticado.FillStyle = MSFlexGridLib.FillStyleSettings.flexFillRepeat
                                        objGridCriticado.Row = intL_Lin
                                        objGridCriticado.Col = 0
                                        objGridCriticado.ColSel = objGridCriticado.Cols - 1
                                        objGridCriticado.CellForeColor = System.Drawing.Color.Magenta
                                        objGridCriticado.FillStyle = MSFlexGridLib.FillStyleSettings.flexFillSingle
                                    Else
                                        objGridCriticado.FillStyle = MSFlexGridLib.FillStyleSettings.flexFillRepeat
                                        objGridCriticado.Row = intL_Lin
                                        objGridCriticado.Col = 0
                                        objGridCriticado.ColSel = objGridCriticado.Cols - 1
                                        objGridCriticado.CellForeColor = System.Drawing.SystemColors.WindowText
                                        objGridCriticado.FillStyle = MSFlexGridLib.FillStyleSettings.flexFillSingle
                                    End If

                                    '=========================================================================================
                                    '      Guias Faturadas com Aberto ou com Reserva ou com Judice
                                    '=========================================================================================
                                    txtEsReceb.Text = CInt(txtEsReceb.Text) + 1
                                End If
                            Else
                                '============================================================================================================
                                '                    Guia não foi encontrada no arquivo Externo
                                '============================================================================================================
                                objGridCriticado.TextMatrix(intL_Lin, 1) = "              "
                                ' A not-found line gets a blanked column 1, Não Encontrada, type
                                ' B, zero difference and ids, lime colour and one more in
                                ' txtEsNecon.
                                objGridCriticado.TextMatrix(intL_Lin, 10) = "Não Encontrada"
                                objGridCriticado.TextMatrix(intL_Lin, 11) = "B"
                                objGridCriticado.TextMatrix(intL_Lin, 12) = VB6.Format(0, "Standard")
                                objGridCriticado.TextMatrix(intL_Lin, 14) = "0"
                                objGridCriticado.TextMatrix(intL_Lin, 15) = "0"
                                objGridCriticado.FillStyle = MSFlexGridLib.FillStyleSettings.flexFillRepeat
                                objGridCriticado.Row = intL_Lin
                                objGridCriticado.Col = 0
                                objGridCriticado.ColSel = objGridCriticado.Cols - 1
                                objGridCriticado.CellForeColor = System.Drawing.Color.Lime
                                objGridCriticado.FillStyle = MSFlexGridLib.FillStyleSettings.flexFillSingle

                                txtEsNecon.Text = CInt(txtEsNecon.Text) + 1

                                'Guias não encontradas
                                blL_NfNaoEncontrada = True
                            End If
                        End If

                    ElseIf strTipoServ = "Guiche" And Len(Trim(txtMesAno.Text)) > 0 Then
                        ' Guiche column 0 is read by position as zzz.ll.cccccccc. For
                        ' 001.02.00123456, zona is 001, livro is 02, and the right six of the
                        ' eight characters from position 8 give conta 123456.
                        strL_Zona = Mid(objGridCriticado.TextMatrix(intL_Lin, 0), 1, 3)
                        strL_Livro = Mid(objGridCriticado.TextMatrix(intL_Lin, 0), 5, 2)
                        strL_Conta = VB.Right(Mid(objGridCriticado.TextMatrix(intL_Lin, 0), 8, 8), 6)

                        ' Column 1 may hold number - month: 000012345 - 03/2024 gives 12345 and
                        ' 03/2024. Without a dash, the month comes from txtMesAno and the number
                        ' is 0, so the number filter is left out.
                        If InStr(1, objGridCriticado.TextMatrix(intL_Lin, 1), "-") > 0 Then
                            dblL_Valor = Trim(VB.Left(objGridCriticado.TextMatrix(intL_Lin, 1), InStr(1, objGridCriticado.TextMatrix(intL_Lin, 1), "-") - 1))
                            strL_MesAno = Trim(Mid(objGridCriticado.TextMatrix(intL_Lin, 1), InStr(1, objGridCriticado.TextMatrix(intL_Lin, 1), "-") + 1))
                        Else
                            strL_MesAno = txtMesAno.Text
                            dblL_Valor = 0
                        End If

                        strSql = ""
                        strSql = strSql & "SELECT * "
                        strSql = strSql & "  FROM `nf` "

                        ' And binds tighter than Or, so this reads (first sigla And month <=
                        ' istrMesIni) Or second sigla. Both CInt conversions always run because
                        ' these operators do not short-circuit, so a month text not in mm/yyyy
                        ' form throws. For example, 03/2024 against istrMesIni 06/2024 compares
                        ' 202403 <= 202406 and takes the conta-only filter.
                        If gstrEmpresa_Sigla = "EFLJCL" And CInt(VB.Right(strL_MesAno, 4) & VB.Left(strL_MesAno, 2)) <= CInt(VB.Right(istrMesIni, 4) & VB.Left(istrMesIni, 2)) Or gstrEmpresa_Sigla = "CERIS" Then
                            strSql = strSql & " WHERE conta ='" & SqlTexto(strL_Conta) & "'"
                            strSql = strSql & "   AND mesano_ref=" & CStr(CInt(VB.Right(strL_MesAno, 4) & VB.Left(strL_MesAno, 2))) & " "

                            ' The invoice number narrows the match only when it is known and the
                            ' sigla is not the one that always takes this branch.
                            If dblL_Valor > 0 And gstrEmpresa_Sigla <> "CERIS" Then
                                strSql = strSql & "   AND numnf = " & CStr(dblL_Valor) & " "
                            End If
                        Else
                            ' Every other case matches the full zona, livro and conta with the
                            ' month.
                            strSql = strSql & " WHERE zona='" & SqlTexto(strL_Zona) & "'"
                            strSql = strSql & "   AND livro='" & SqlTexto(strL_Livro) & "'"
                            strSql = strSql & "   AND conta ='" & SqlTexto(strL_Conta) & "'"
                            strSql = strSql & "   AND mesano_ref=" & CStr(CInt(VB.Right(strL_MesAno, 4) & VB.Left(strL_MesAno, 2))) & " "

                            If dblL_Valor > 0 Then
                                strSql = strSql & "   AND numnf = " & CStr(dblL_Valor) & " "
                            End If
                        End If

                        objAtualizaBancoDados.QUERY_NAME = strSql
                        ' Guiche results go to dt3, and the nftransicao fallback goes to dt4.
                        dt3 = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

                        ' Several matches overwrite the same locals, so the last row is what the
                        ' line shows.
                        If dt3.Rows.Count > 0 Then

                            For Each dtRow As DataRow In dt3.Rows
                                istrTabNf = "nf"

                                dblL_Valor = IIf(IsDBNull(dtRow("numnf")), 0, dtRow("numnf"))
                                strL_MesAno = Trim(IIf(IsDBNull(dtRow("mesano")), "00/0000", dtRow("mesano")))
                                strL_Situacao = Trim(IIf(IsDBNull(dtRow("flgst")), "", dtRow("flgst")))
                                dtmL_Venc = IIf(IsDBNull(dtRow("datavenc")), "01/01/1900", dtRow("datavenc"))
                                strTa = Trim(IIf(IsDBNull(dtRow("ta")), "01B100", dtRow("ta")))
                                dblL_Faturamento = IIf(IsDBNull(dtRow("valorliq")), IIf(IsDBNull(dtRow("valortot")), 0, dtRow("valortot")), dtRow("valorliq"))
                                intL_Cons = IIf(IsDBNull(dtRow("cons_id")), 0, dtRow("cons_id"))
                                intL_Unid = IIf(IsDBNull(dtRow("unid_id")), 0, dtRow("unid_id"))
                            Next

                        Else

                            ' No nf invoice was found, so nftransicao is tried with the same month
                            ' and number filters. Two siglas match by conta alone here.
                            strSql = ""
                            strSql = strSql & "SELECT * "
                            strSql = strSql & "  FROM `nftransicao` "

                            If gstrEmpresa_Sigla = "CERIS" Or gstrEmpresa_Sigla = "ALNETO" Then
                                '28/05/2020
                                strSql = strSql & " WHERE conta='" & SqlTexto(strL_Conta) & "'"
                            Else
                                strSql = strSql & " WHERE zona='" & SqlTexto(strL_Zona) & "'"
                                strSql = strSql & "   AND livro='" & SqlTexto(strL_Livro) & "'"
                                strSql = strSql & "   AND conta ='" & SqlTexto(strL_Conta) & "'"
                            End If

                            ' The month filter is always added in Guiche. When the nf lookup read
                            ' no row, strL_MesAno still holds the month parsed from the grid.
                            strSql = strSql & "   AND mesano_ref=" & CStr(CInt(VB.Right(strL_MesAno, 4) & VB.Left(strL_MesAno, 2))) & " "

                            If dblL_Valor > 0 Then
                                strSql = strSql & "   AND numnf = " & CStr(dblL_Valor) & " "
                            End If

                            objAtualizaBancoDados.QUERY_NAME = strSql
                            dt4 = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

                            If dt4.Rows.Count > 0 Then
                                For Each dtRow As DataRow In dt4.Rows
                                    istrTabNf = "nftransicao"
                                    ' istrTabNf names the table of the last invoice read.
                                    ' iblnTransicao stays True for the rest of the run once any
                                    ' line matches here.
                                    iblnTransicao = True

                                    ' Turns an unmarked status into em Faturamento in the mapping
                                    ' below.
                                    blL_Fatura = True
                                    dblL_Valor = IIf(IsDBNull(dtRow("numnf")), 0, dtRow("numnf"))

                                    strL_MesAno = Trim(IIf(IsDBNull(dtRow("mesano")), "00/0000", dtRow("mesano")))
                                    strL_Situacao = Trim(IIf(IsDBNull(dtRow("flgst")), "", dtRow("flgst")))
                                    dtmL_Venc = IIf(IsDBNull(dtRow("datavenc")), "01/01/1900", dtRow("datavenc"))
                                    strTa = Trim(IIf(IsDBNull(dtRow("ta")), "01B100", dtRow("ta")))
                                    dblL_Faturamento = IIf(IsDBNull(dtRow("valorliq")), IIf(IsDBNull(dtRow("valortot")), 0, dtRow("valortot")), dtRow("valorliq"))
                                    intL_Cons = IIf(IsDBNull(dtRow("cons_id")), 0, dtRow("cons_id"))
                                    intL_Unid = IIf(IsDBNull(dtRow("unid_id")), 0, dtRow("unid_id"))
                                Next
                            Else
                                ' Neither table matched, so the zero number sends the line to Não
                                ' Encontrada.
                                dblL_Valor = 0
                                strL_MesAno = ""
                                strL_Situacao = ""
                                dtmL_Venc = "01/01/1900"
                                strTa = "01B100"
                                dblL_Faturamento = 0
                                intL_Cons = 0
                                intL_Unid = 0
                            End If
                        End If

                        '===================================================================================
                        '              Tratamento das Guias com Faturas canceladas
                        '===================================================================================
                        If strL_Situacao = "C" Then
                            objGridCriticado.TextMatrix(intL_Lin, 1) = "              "
                            ' In the Guiche layout column 4 holds the due date, column 5 the
                            ' amount and column 6 the tax, as the difference and totals below read
                            ' them.
                            objGridCriticado.TextMatrix(intL_Lin, 4) = "00/00/0000"
                            objGridCriticado.TextMatrix(intL_Lin, 10) = "Fatura Cancelada"
                            objGridCriticado.TextMatrix(intL_Lin, 11) = "B"
                            objGridCriticado.TextMatrix(intL_Lin, 12) = VB6.Format(0, "Standard")
                            objGridCriticado.TextMatrix(intL_Lin, 14) = "0"
                            objGridCriticado.TextMatrix(intL_Lin, 15) = "0"
                            objGridCriticado.FillStyle = MSFlexGridLib.FillStyleSettings.flexFillRepeat
                            objGridCriticado.Row = intL_Lin
                            objGridCriticado.Col = 0
                            objGridCriticado.ColSel = objGridCriticado.Cols - 1
                            objGridCriticado.CellForeColor = System.Drawing.Color.Blue
                            objGridCriticado.FillStyle = MSFlexGridLib.FillStyleSettings.flexFillSingle
                            txtEsNecon.Text = CInt(txtEsNecon.Text) + 1

                            iblnCancelada = True
                        Else
                            ' Found, non-cancelled Guiche invoice.
                            If dblL_Valor > 0 Then
                                objGridCriticado.TextMatrix(intL_Lin, 1) = VB6.Format(CStr(dblL_Valor), "000000000") & " - " & strL_MesAno
                                ' The due date goes to column 4 here, not column 3 as in the
                                ' Debitos/Boleto layouts.
                                objGridCriticado.TextMatrix(intL_Lin, 4) = IIf(dtmL_Venc <> "01/01/1900", dtmL_Venc, "00/00/0000")

                                If fRetornaDevolucao(dblL_Valor, strL_MesAno) = True Then
                                    objGridCriticado.TextMatrix(intL_Lin, 10) = "Devolução"
                                    txtEsDevol.Text = CInt(txtEsDevol.Text) + 1
                                Else
                                    objGridCriticado.TextMatrix(intL_Lin, 10) = IIf(strL_Situacao = "P", "Paga", IIf(strL_Situacao = "R", "em Reserva", IIf(strL_Situacao = "J", "em Judice", IIf(blL_Fatura = True, "em Faturamento", IIf(blL_NFCancel = True, "em Aberta - com NF Cancelada (" & CStr(dblL_NfCancel) & ")", "em Aberta")))))
                                End If

                                objGridCriticado.TextMatrix(intL_Lin, 11) = Mid(strTa, 3, 1)
                                ' The difference uses column 5, the Guiche amount column: an
                                ' invoice amount of 80.00 against 75.50 in the grid gives 4.50.
                                objGridCriticado.TextMatrix(intL_Lin, 12) = VB6.Format((dblL_Faturamento - CDbl(objGridCriticado.TextMatrix(intL_Lin, 5))), "Standard")
                                objGridCriticado.TextMatrix(intL_Lin, 14) = CStr(intL_Cons)
                                objGridCriticado.TextMatrix(intL_Lin, 15) = CStr(intL_Unid)

                                objGridCriticado.FillStyle = MSFlexGridLib.FillStyleSettings.flexFillRepeat
                                objGridCriticado.Row = intL_Lin
                                objGridCriticado.Col = 0
                                objGridCriticado.ColSel = objGridCriticado.Cols - 1
                                ' Each found line first gets the default text colour from this OLE
                                ' colour value. Labels with no case below, such as em Faturamento,
                                ' keep it.
                                objGridCriticado.CellForeColor = System.Drawing.ColorTranslator.FromOle(&H80000008)
                                objGridCriticado.FillStyle = MSFlexGridLib.FillStyleSettings.flexFillSingle

                                ' In Guiche every paid line counts as a return in txtEsDevol and
                                ' the Dp totals, with no motivo check. Column 5 is added to the
                                ' value and column 6 to the tax.
                                If objGridCriticado.TextMatrix(intL_Lin, 10) = "Paga" Then
                                    '=========================================================================================
                                    '                     Guias Pagas que possuem Diferença
                                    '=========================================================================================
                                    If CDbl(objGridCriticado.TextMatrix(intL_Lin, 12)) <> 0 Then
                                        objGridCriticado.FillStyle = MSFlexGridLib.FillStyleSettings.flexFillRepeat
                                        objGridCriticado.Row = intL_Lin
                                        objGridCriticado.Col = 0
                                        objGridCriticado.ColSel = objGridCriticado.Cols - 1
                                        objGridCriticado.CellForeColor = System.Drawing.Color.Magenta
                                        objGridCriticado.FillStyle = MSFlexGridLib.FillStyleSettings.flexFillSingle
                                    Else
                                        objGridCriticado.FillStyle = MSFlexGridLib.FillStyleSettings.flexFillRepeat
                                        objGridCriticado.Row = intL_Lin
                                        objGridCriticado.Col = 0
                                        objGridCriticado.ColSel = objGridCriticado.Cols - 1
                                        objGridCriticado.CellForeColor = System.Drawing.Color.Red
                                        objGridCriticado.FillStyle = MSFlexGridLib.FillStyleSettings.flexFillSingle
                                    End If

                                    ' Applies after either colour, so both paid cases are counted.
                                    txtEsDevol.Text = CInt(txtEsDevol.Text) + 1
                                    txtDpReg.Text = CInt(txtDpReg.Text) + 1
                                    txtDpVlr.Text = VB6.Format((CDbl(txtDpVlr.Text) + CDbl(objGridCriticado.TextMatrix(intL_Lin, 5))), "Standard")
                                    txtDpTax.Text = VB6.Format((CDbl(txtDpTax.Text) + CDbl(objGridCriticado.TextMatrix(intL_Lin, 6))), "Standard")

                                ElseIf objGridCriticado.TextMatrix(intL_Lin, 10) = "em Aberta" Then
                                    '=========================================================================================
                                    '      Guias Faturadas com Aberto ou com Reserva ou com Judice
                                    '=========================================================================================
                                    txtEsReceb.Text = CInt(txtEsReceb.Text) + 1
                                    ' Only the exact label em Aberta feeds the Re totals. em
                                    ' Faturamento and the NF Cancelada variant match no case and
                                    ' are not counted.
                                    txtReReg.Text = CInt(txtReReg.Text) + 1
                                    txtReVlr.Text = VB6.Format((CDbl(txtReVlr.Text) + CDbl(objGridCriticado.TextMatrix(intL_Lin, 5))), "Standard")
                                    txtReTax.Text = VB6.Format((CDbl(txtReTax.Text) + CDbl(objGridCriticado.TextMatrix(intL_Lin, 6))), "Standard")

                                ElseIf objGridCriticado.TextMatrix(intL_Lin, 10) = "em Reserva" Or objGridCriticado.TextMatrix(intL_Lin, 10) = "em Judice" Then
                                    '=========================================================================================
                                    '      Guias Faturadas com Aberto ou com Reserva ou com Judice
                                    '=========================================================================================
                                    txtEsReceb.Text = CInt(txtEsReceb.Text) + 1
                                    ' Reserva and Judice lines share the Res totals and also count
                                    ' in txtEsReceb.
                                    txtResReg.Text = CInt(txtResReg.Text) + 1
                                    txtResVlr.Text = VB6.Format((CDbl(txtResVlr.Text) + CDbl(objGridCriticado.TextMatrix(intL_Lin, 5))), "Standard")
                                    txtResTax.Text = VB6.Format((CDbl(txtResTax.Text) + CDbl(objGridCriticado.TextMatrix(intL_Lin, 6))), "Standard")

                                    '=========================================================================================
                                    '      Guias que foram Devolvidas
                                    '=========================================================================================
                                ElseIf objGridCriticado.TextMatrix(intL_Lin, 10) = "Devolução" Then
                                    ' Returns are only coloured here; they were counted when the
                                    ' label was set.
                                    objGridCriticado.FillStyle = MSFlexGridLib.FillStyleSettings.flexFillRepeat
                                    objGridCriticado.Row = intL_Lin
                                    objGridCriticado.Col = 0
                                    objGridCriticado.ColSel = objGridCriticado.Cols - 1
                                    objGridCriticado.CellForeColor = System.Drawing.Color.BlueViolet
                                    objGridCriticado.FillStyle = MSFlexGridLib.FillStyleSettings.flexFillSingle
                                End If
                            Else
                                '============================================================================================================
                                '                    Guia não foi encontrada no arquivo Externo
                                '============================================================================================================
                                objGridCriticado.TextMatrix(intL_Lin, 1) = "              "
                                ' An unmatched Guiche line also has its date column cleared.
                                objGridCriticado.TextMatrix(intL_Lin, 4) = "00/00/0000"
                                objGridCriticado.TextMatrix(intL_Lin, 10) = "Não Encontrada"
                                objGridCriticado.TextMatrix(intL_Lin, 11) = "B"
                                objGridCriticado.TextMatrix(intL_Lin, 12) = VB6.Format(0, "Standard")
                                objGridCriticado.TextMatrix(intL_Lin, 14) = "0"
                                objGridCriticado.TextMatrix(intL_Lin, 15) = "0"

                                objGridCriticado.FillStyle = MSFlexGridLib.FillStyleSettings.flexFillRepeat
                                objGridCriticado.Row = intL_Lin
                                objGridCriticado.Col = 0
                                objGridCriticado.ColSel = objGridCriticado.Cols - 1
                                objGridCriticado.CellForeColor = System.Drawing.Color.Lime
                                objGridCriticado.FillStyle = MSFlexGridLib.FillStyleSettings.flexFillSingle

                                ' String plus Double is numeric addition under VB conversion
                                ' rules, so a count of 4 becomes 5, the same result as the CInt
                                ' form.
                                txtEsNecon.Text = txtEsNecon.Text + CDbl(1)

                                'Guias não encontradas
                                blL_NfNaoEncontrada = True
                            End If
                        End If

                    End If
                Next

                ' Drops the local alias only; the grid keeps everything written to it.
                objGridCriticado = Nothing
            Else
                ' New layout: column 0 holds zona.livro.conta directly instead of slash-separated
                ' fields.
                objGridCriticado = mfgDados

                moduleGlobal.BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, objGridCriticado.Rows - 1, " (Análise do Arquivo)")
                For intL_Lin = 1 To objGridCriticado.Rows - 1

                    blL_Fatura = False
                    blL_NFCancel = False

                    moduleGlobal.BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, " (Análise do Arquivo)")

                    If (strTipoServ = "Debitos" Or strTipoServ = "Boleto") And Len(Trim(txtMesAno.Text)) > 0 Then
                        ' Columns are read at fixed positions: 001.02.123456 gives zona 001, livro
                        ' 02 and conta 123456. Conta here is the six characters from position 8,
                        ' not the right six of eight as in Guiche.
                        strL_Zona = Mid(objGridCriticado.TextMatrix(intL_Lin, 0), 1, 3)
                        strL_Livro = Mid(objGridCriticado.TextMatrix(intL_Lin, 0), 5, 2)
                        strL_Conta = Mid(objGridCriticado.TextMatrix(intL_Lin, 0), 8, 6)
                        ' Return reason code, read from the first two characters of column 8 and
                        ' tested only for paid lines.
                        strL_Motivo = VB.Left(objGridCriticado.TextMatrix(intL_Lin, 8), 2)

                        ' Same number - month parse as in Guiche.
                        If InStr(1, objGridCriticado.TextMatrix(intL_Lin, 1), "-") > 0 Then
                            dblL_Valor = Trim(VB.Left(objGridCriticado.TextMatrix(intL_Lin, 1), InStr(1, objGridCriticado.TextMatrix(intL_Lin, 1), "-") - 1))
                            strL_MesAno = Trim(Mid(objGridCriticado.TextMatrix(intL_Lin, 1), InStr(1, objGridCriticado.TextMatrix(intL_Lin, 1), "-") + 1))
                        Else
                            strL_MesAno = txtMesAno.Text
                            dblL_Valor = 0
                        End If

                        strSql = ""
                        strSql = strSql & "SELECT * "
                        strSql = strSql & "  FROM `nf` "

                        ' Two siglas match by conta alone; the rest match by zona, livro and
                        ' conta.
                        If gstrEmpresa_Sigla = "CERIS" Or gstrEmpresa_Sigla = "ALNETO" Then
                            strSql = strSql & " WHERE `conta`  ='" & SqlTexto(strL_Conta) & "'"
                        Else
                            strSql = strSql & " WHERE `zona`  ='" & SqlTexto(strL_Zona) & "'"
                            strSql = strSql & "   AND `livro` ='" & SqlTexto(strL_Livro) & "'"
                            strSql = strSql & "   AND `conta` ='" & SqlTexto(strL_Conta) & "'"
                        End If

                        ' 06/03/2023
                        If strL_MesAno <> "" Then
                            ' The month filter is skipped when the text after the dash is blank,
                            ' which widens the match to every month for that account.
                            strSql = strSql & "   AND `mesano_ref` =" & CInt(VB.Right(strL_MesAno, 4) & VB.Left(strL_MesAno, 2)) & " "
                        End If

                        ' The number filter applies only when the number is known and the sigla is
                        ' not the one excluded here.
                        If dblL_Valor > 0 And gstrEmpresa_Sigla <> "CERIS" Then
                            strSql = strSql & "   AND `numnf` = " & CStr(dblL_Valor) & " "
                        End If

                        objAtualizaBancoDados.QUERY_NAME = strSql
                        dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

                        If dt.Rows.Count > 0 Then

                            ' Each matching nf row is read in turn, and the last one decides what
                            ' the line shows.
                            For Each dtRow As DataRow In dt.Rows
                                istrTabNf = "nf"

                                dblL_Valor = IIf(IsDBNull(dtRow("numnf")), 0, dtRow("numnf"))
                                ' Each row's number is kept for the NF Cancelada label, so it ends
                                ' as the last row's number.
                                dblL_NfCancel = IIf(IsDBNull(dtRow("numnf")), 0, dtRow("numnf"))

                                strL_MesAno = Trim(IIf(IsDBNull(dtRow("mesano")), "00/0000", dtRow("mesano")))
                                strL_Situacao = Trim(IIf(IsDBNull(dtRow("flgst")), "", dtRow("flgst")))

                                ' For a cancelled invoice the linked nf rows are only tested for
                                ' existence. Unlike the old layout, the line keeps the cancelled
                                ' invoice's own data, and blL_NFCancel records that links exist.
                                If strL_Situacao = "C" Then
                                    strSql = ""
                                    strSql = strSql & "SELECT * "
                                    strSql = strSql & "  FROM `nf` WHERE cancelada_numnf = " & CStr(dblL_Valor)

                                    objAtualizaBancoDados.QUERY_NAME = strSql
                                    ' dt is replaced by the linked lookup, while the outer loop
                                    ' keeps enumerating its original rows.
                                    dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

                                    strL_Zona = Trim(IIf(IsDBNull(dtRow("zona")), "", dtRow("zona")))
                                    strL_Livro = Trim(IIf(IsDBNull(dtRow("livro")), "", dtRow("livro")))
                                    strL_Conta = Trim(IIf(IsDBNull(dtRow("conta")), "", dtRow("conta")))
                                    dblL_Valor = IIf(IsDBNull(dtRow("numnf")), 0, dtRow("numnf"))
                                    strL_MesAno = Trim(IIf(IsDBNull(dtRow("mesano")), "00/0000", dtRow("mesano")))
                                    strL_Situacao = Trim(IIf(IsDBNull(dtRow("flgst")), "", dtRow("flgst")))

                                    dtmL_Venc = IIf(IsDBNull(dtRow("datavenc")), "01/01/1900", dtRow("datavenc"))
                                    strTa = Trim(IIf(IsDBNull(dtRow("ta")), "01B100", dtRow("ta")))
                                    dblL_Faturamento = IIf(IsDBNull(dtRow("valorliq")), IIf(IsDBNull(dtRow("valortot")), 0, dtRow("valortot")), dtRow("valorliq"))
                                    intL_Cons = IIf(IsDBNull(dtRow("cons_id")), 0, dtRow("cons_id"))
                                    intL_Unid = IIf(IsDBNull(dtRow("unid_id")), 0, dtRow("unid_id"))

                                    ' Sets the flag once per linked row, which amounts to testing
                                    ' for at least one.
                                    If dt.Rows.Count > 0 Then
                                        For Each dtRow3 As DataRow In dt.Rows
                                            blL_NFCancel = True
                                        Next
                                    End If
                                Else
                                    strL_Zona = Trim(IIf(IsDBNull(dtRow("zona")), "", dtRow("zona")))
                                    strL_Livro = Trim(IIf(IsDBNull(dtRow("livro")), "", dtRow("livro")))
                                    strL_Conta = Trim(IIf(IsDBNull(dtRow("conta")), "", dtRow("conta")))
                                    dblL_Valor = IIf(IsDBNull(dtRow("numnf")), 0, dtRow("numnf"))
                                    strL_MesAno = Trim(IIf(IsDBNull(dtRow("mesano")), "00/0000", dtRow("mesano")))
                                    strL_Situacao = Trim(IIf(IsDBNull(dtRow("flgst")), "", dtRow("flgst")))

                                    dtmL_Venc = IIf(IsDBNull(dtRow("datavenc")), "01/01/1900", dtRow("datavenc"))
                                    strTa = Trim(IIf(IsDBNull(dtRow("ta")), "01B100", dtRow("ta")))
                                    dblL_Faturamento = IIf(IsDBNull(dtRow("valorliq")), IIf(IsDBNull(dtRow("valortot")), 0, dtRow("valortot")), dtRow("valorliq"))
                                    intL_Cons = IIf(IsDBNull(dtRow("cons_id")), 0, dtRow("cons_id"))
                                    intL_Unid = IIf(IsDBNull(dtRow("unid_id")), 0, dtRow("unid_id"))
                                End If
                            Next

                        Else
                            ' With no nf match, the same account, month and number filters are
                            ' tried on nftransicao.
                            strSql = ""
                            strSql = strSql & "SELECT * "
                            strSql = strSql & "  FROM `nftransicao` "

                            If gstrEmpresa_Sigla = "CERIS" Or gstrEmpresa_Sigla = "ALNETO" Then
                                strSql = strSql & " WHERE `conta`  ='" & SqlTexto(strL_Conta) & "'"
                            Else
                                strSql = strSql & " WHERE `zona`  ='" & SqlTexto(strL_Zona) & "'"
                                strSql = strSql & "   AND `livro` ='" & SqlTexto(strL_Livro) & "'"
                                strSql = strSql & "   AND `conta` ='" & SqlTexto(strL_Conta) & "'"
                            End If

                            If strL_MesAno <> "" Then
                                ' Same mm/yyyy to yyyymm conversion as the nf query, skipped for a
                                ' blank month.
                                strSql = strSql & "   AND `mesano_ref` =" & CInt(VB.Right(strL_MesAno, 4) & VB.Left(strL_MesAno, 2)) & " "
                            End If

                            If dblL_Valor > 0 Then
                                strSql = strSql & "   AND `numnf` = " & CStr(dblL_Valor) & " "
                            End If

                            objAtualizaBancoDados.QUERY_NAME = strSql
                            ' The fallback result goes to dt2.
                            dt2 = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

                            If dt2.Rows.Count > 0 Then
                                For Each dtRow2 As DataRow In dt2.Rows
                                    ' istrTabNf and iblnTransicao record that this line's invoice
                                    ' came from nftransicao.
                                    istrTabNf = "nftransicao"
                                    iblnTransicao = True

                                    blL_Fatura = True
                                    dblL_Valor = IIf(IsDBNull(dtRow2("numnf")), 0, dtRow2("numnf"))
                                    strL_MesAno = Trim(IIf(IsDBNull(dtRow2("mesano")), "00/0000", dtRow2("mesano")))
                                    strL_Situacao = Trim(IIf(IsDBNull(dtRow2("flgst")), "", dtRow2("flgst")))
                                    dblL_NfCancel = IIf(IsDBNull(dtRow2("numnf")), 0, dtRow2("numnf"))

                                    ' Cancelled nftransicao invoices look for linked rows in
                                    ' nftransicao itself, not in nf.
                                    If strL_Situacao = "C" Then
                                        strSql = ""
                                        strSql = strSql & "SELECT * "
                                        strSql = strSql & "  FROM `nftransicao` WHERE cancelada_numnf = " & CStr(dblL_Valor)

                                        objAtualizaBancoDados.QUERY_NAME = strSql
                                        ' The linked result lands in dt, replacing the nf result
                                        ' that was empty.
                                        dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

                                        strL_Zona = Trim(IIf(IsDBNull(dtRow2("zona")), "", dtRow2("zona")))
                                        strL_Livro = Trim(IIf(IsDBNull(dtRow2("livro")), "", dtRow2("livro")))
                                        strL_Conta = Trim(IIf(IsDBNull(dtRow2("conta")), "", dtRow2("conta")))
                                        dblL_Valor = IIf(IsDBNull(dtRow2("numnf")), 0, dtRow2("numnf"))

                                        strL_MesAno = Trim(IIf(IsDBNull(dtRow2("mesano")), "00/0000", dtRow2("mesano")))
                                        strL_Situacao = Trim(IIf(IsDBNull(dtRow2("flgst")), "", dtRow2("flgst")))
                                        dtmL_Venc = IIf(IsDBNull(dtRow2("datavenc")), "01/01/1900", dtRow2("datavenc"))
                                        strTa = Trim(IIf(IsDBNull(dtRow2("ta")), "01B100", dtRow2("ta")))
                                        dblL_Faturamento = IIf(IsDBNull(dtRow2("valorliq")), IIf(IsDBNull(dtRow2("valortot")), 0, dtRow2("valortot")), dtRow2("valorliq"))
                                        intL_Cons = IIf(IsDBNull(dtRow2("cons_id")), 0, dtRow2("cons_id"))
                                        intL_Unid = IIf(IsDBNull(dtRow2("unid_id")), 0, dtRow2("unid_id"))

                                        ' As in nf, the linked rows only set the flag; the line
                                        ' keeps the cancelled invoice's own data.
                                        If dt.Rows.Count > 0 Then
                                            For Each dtRow3 As DataRow In dt.Rows
                                                blL_NFCancel = True
                                            Next
                                        End If

                                    Else
                                        strL_Zona = Trim(IIf(IsDBNull(dtRow2("zona")), "", dtRow2("zona")))
                                        strL_Livro = Trim(IIf(IsDBNull(dtRow2("livro")), "", dtRow2("livro")))
                                        strL_Conta = Trim(IIf(IsDBNull(dtRow2("conta")), "", dtRow2("conta")))
                                        dblL_Valor = IIf(IsDBNull(dtRow2("numnf")), 0, dtRow2("numnf"))
                                        strL_MesAno = Trim(IIf(IsDBNull(dtRow2("mesano")), "00/0000", dtRow2("mesano")))
                                        strL_Situacao = Trim(IIf(IsDBNull(dtRow2("flgst")), "", dtRow2("flgst")))

                                        dtmL_Venc = IIf(IsDBNull(dtRow2("datavenc")), "01/01/1900", dtRow2("datavenc"))
                                        strTa = Trim(IIf(IsDBNull(dtRow2("ta")), "01B100", dtRow2("ta")))
                                        dblL_Faturamento = IIf(IsDBNull(dtRow2("valorliq")), IIf(IsDBNull(dtRow2("valortot")), 0, dtRow2("valortot")), dtRow2("valorliq"))
                                        intL_Cons = IIf(IsDBNull(dtRow2("cons_id")), 0, dtRow2("cons_id"))
                                        intL_Unid = IIf(IsDBNull(dtRow2("unid_id")), 0, dtRow2("unid_id"))
                                    End If
                                Next
                            Else
                                ' Neither table matched, so the zero number sends the line to Não
                                ' Encontrada.
                                dblL_Valor = 0
                                strL_MesAno = ""
                                strL_Situacao = ""
                                dtmL_Venc = "01/01/1900"
                                strTa = "01B100"
                                dblL_Faturamento = 0
                                intL_Cons = 0
                                intL_Unid = 0
                            End If
                        End If

                        '===================================================================================
                        '              Tratamento das Guias com Faturas canceladas
                        '===================================================================================
                        If strL_Situacao = "C" Then
                            ' New-layout cancelled lines keep the number and month in column 1 and
                            ' a real difference against column 4, while the ids are zeroed. The
                            ' line is coloured blue and counted in txtEsNecon, and column 0 is not
                            ' rebuilt.
                            objGridCriticado.TextMatrix(intL_Lin, 1) = VB6.Format(CStr(dblL_Valor), "000000000") & " - " & strL_MesAno
                            objGridCriticado.TextMatrix(intL_Lin, 10) = "Fatura Cancelada"
                            objGridCriticado.TextMatrix(intL_Lin, 11) = "B"
                            ' Unlike the Guiche and old-layout cancelled cases, the difference is
                            ' computed rather than forced to zero.
                            objGridCriticado.TextMatrix(intL_Lin, 12) = VB6.Format((dblL_Faturamento - CDbl(objGridCriticado.TextMatrix(intL_Lin, 4))), "Standard")
                            objGridCriticado.TextMatrix(intL_Lin, 14) = "0"
                            objGridCriticado.TextMatrix(intL_Lin, 15) = "0"
                            objGridCriticado.FillStyle = MSFlexGridLib.FillStyleSettings.flexFillRepeat
                            objGridCriticado.Row = intL_Lin
                            objGridCriticado.Col = 0
                            objGridCriticado.ColSel = objGridCriticado.Cols - 1
                            objGridCriticado.CellForeColor = System.Drawing.Color.Blue
                            objGridCriticado.FillStyle = MSFlexGridLib.FillStyleSettings.flexFillSingle
                            txtEsNecon.Text = CInt(txtEsNecon.Text) + 1

                            iblnCancelada = True
                        Else
                            ' Found and not cancelled, so column 0 is rewritten from the invoice
                            ' as zona.livro.conta.
                            If dblL_Valor > 0 Then
                                objGridCriticado.TextMatrix(intL_Lin, 0) = strL_Zona & "." & strL_Livro & "." & strL_Conta
                                objGridCriticado.TextMatrix(intL_Lin, 1) = VB6.Format(CStr(dblL_Valor), "000000000") & " - " & strL_MesAno
                                objGridCriticado.TextMatrix(intL_Lin, 3) = IIf(dtmL_Venc <> "01/01/1900", dtmL_Venc, "00/00/0000")

                                If fRetornaDevolucao(dblL_Valor, strL_MesAno) = True Then
                                    objGridCriticado.TextMatrix(intL_Lin, 10) = "Devolução"
                                    txtEsDevol.Text = CInt(txtEsDevol.Text) + 1
                                Else
                                    ' blL_NFCancel can be True here only when the result held a
                                    ' cancelled row with links followed by a row with another
                                    ' flgst, because the last row's flgst decides this branch.
                                    objGridCriticado.TextMatrix(intL_Lin, 10) = IIf(strL_Situacao = "P", "Paga", IIf(strL_Situacao = "R", "em Reserva", IIf(strL_Situacao = "J", "em Judice", IIf(blL_Fatura = True, "em Faturamento", IIf(blL_NFCancel = True, "em Aberta - com NF Cancelada (" & CStr(dblL_NfCancel) & ")", "em Aberta")))))
                                End If

                                objGridCriticado.TextMatrix(intL_Lin, 11) = Mid(strTa, 3, 1)
                                ' Difference against column 4, the amount column of the
                                ' Debitos/Boleto layouts.
                                objGridCriticado.TextMatrix(intL_Lin, 12) = VB6.Format((dblL_Faturamento - CDbl(objGridCriticado.TextMatrix(intL_Lin, 4))), "Standard")
                                objGridCriticado.TextMatrix(intL_Lin, 14) = CStr(intL_Cons)
                                objGridCriticado.TextMatrix(intL_Lin, 15) = CStr(intL_Unid)

                                ' Colours and counters follow the same rules as the old-layout
                                ' Debitos/Boleto block.
                                If objGridCriticado.TextMatrix(intL_Lin, 10) = "Paga" Then
                                    '=========================================================================================
                                    '                     Guias Pagas que possuem Diferença
                                    '=========================================================================================
                                    If CDbl(objGridCriticado.TextMatrix(intL_Lin, 12)) <> 0 Then
                                        objGridCriticado.FillStyle = MSFlexGridLib.FillStyleSettings.flexFillRepeat
                                        objGridCriticado.Row = intL_Lin
                                        objGridCriticado.Col = 0
                                        objGridCriticado.ColSel = objGridCriticado.Cols - 1
                                        objGridCriticado.CellForeColor = System.Drawing.Color.Magenta
                                        objGridCriticado.FillStyle = MSFlexGridLib.FillStyleSettings.flexFillSingle
                                    Else
                                        objGridCriticado.FillStyle = MSFlexGridLib.FillStyleSettings.flexFillRepeat
                                        objGridCriticado.Row = intL_Lin
                                        objGridCriticado.Col = 0
                                        objGridCriticado.ColSel = objGridCriticado.Cols - 1
                                        objGridCriticado.CellForeColor = System.Drawing.Color.Red
                                        objGridCriticado.FillStyle = MSFlexGridLib.FillStyleSettings.flexFillSingle
                                    End If

                                    '=========================================================================================
                                    '                 Guias Pagas que possuem Motivo que seja devolução
                                    '=========================================================================================
                                    If strL_Motivo = "00" Or strL_Motivo = "31" Then
                                        txtEsDevol.Text = CInt(txtEsDevol.Text) + 1
                                        txtDpReg.Text = CInt(txtDpReg.Text) + 1
                                        txtDpVlr.Text = VB6.Format((CDbl(txtDpVlr.Text) + CDbl(objGridCriticado.TextMatrix(intL_Lin, 4))), "Standard")
                                        txtDpTax.Text = VB6.Format((CDbl(txtDpTax.Text) + CDbl(objGridCriticado.TextMatrix(intL_Lin, 5))), "Standard")
                                    End If

                                ElseIf objGridCriticado.TextMatrix(intL_Lin, 10) = "Devolução" Then
                                    '=========================================================================================
                                    '                     Guias que foram Devolvidas
                                    '=========================================================================================
                                    objGridCriticado.FillStyle = MSFlexGridLib.FillStyleSettings.flexFillRepeat
                                    objGridCriticado.Row = intL_Lin
                                    objGridCriticado.Col = 0
                                    objGridCriticado.ColSel = objGridCriticado.Cols - 1
                                    objGridCriticado.CellForeColor = System.Drawing.Color.BlueViolet
                                    objGridCriticado.FillStyle = MSFlexGridLib.FillStyleSettings.flexFillSingle
                                Else
                                    '============================================================================================================
                                    '               Guias com Motivo diferente de pagas que possuem Diferença
                                    '============================================================================================================
                                    If CDbl(objGridCriticado.TextMatrix(intL_Lin, 12)) <> 0 Then
                                        objGridCriticado.FillStyle = MSFlexGridLib.FillStyleSettings.flexFillRepeat
                                        objGridCriticado.Row = intL_Lin
                                        objGridCriticado.Col = 0
                                        objGridCriticado.ColSel = objGridCriticado.Cols - 1
                                        objGridCriticado.CellForeColor = System.Drawing.Color.Magenta
                                        objGridCriticado.FillStyle = MSFlexGridLib.FillStyleSettings.flexFillSingle
                                    Else
                                        objGridCriticado.FillStyle = MSFlexGridLib.FillStyleSettings.flexFillRepeat
                                        objGridCriticado.Row = intL_Lin
                                        objGridCriticado.Col = 0
                                        objGridCriticado.ColSel = objGridCriticado.Cols - 1
                                        objGridCriticado.CellForeColor = System.Drawing.SystemColors.WindowText
                                        objGridCriticado.FillStyle = MSFlexGridLib.FillStyleSettings.flexFillSingle
                                    End If

                                    '=========================================================================================
                                    '      Guias Faturadas com Aberto ou com Reserva ou com Judice
                                    '=========================================================================================
                                    txtEsReceb.Text = CInt(txtEsReceb.Text) + 1
                                End If
                            Else
                                '============================================================================================================
                                '                    Guia não foi encontrada no arquivo Externo
                                '============================================================================================================
                                objGridCriticado.TextMatrix(intL_Lin, 1) = "              "
                                ' An unmatched new-layout line gets a blanked column 1, Não
                                ' Encontrada, type B, zeroed difference and ids, lime colour and
                                ' one more in txtEsNecon.
                                objGridCriticado.TextMatrix(intL_Lin, 10) = "Não Encontrada"
                                objGridCriticado.TextMatrix(intL_Lin, 11) = "B"
                                objGridCriticado.TextMatrix(intL_Lin, 12) = VB6.Format(0, "Standard")
                                objGridCriticado.TextMatrix(intL_Lin, 14) = "0"
                                objGridCriticado.TextMatrix(intL_Lin, 15) = "0"
                                objGridCriticado.FillStyle = MSFlexGridLib.FillStyleSettings.flexFillRepeat
                                objGridCriticado.Row = intL_Lin
                                objGridCriticado.Col = 0
                                objGridCriticado.ColSel = objGridCriticado.Cols - 1
                                objGridCriticado.CellForeColor = System.Drawing.Color.Lime
                                objGridCriticado.FillStyle = MSFlexGridLib.FillStyleSettings.flexFillSingle

                                ' 06/22/2023
                                txtEsNecon.Text = CInt(txtEsNecon.Text) + 1

                                'Guias não encontradas
                                blL_NfNaoEncontrada = True
                            End If
                        End If

                    ElseIf strTipoServ = "Guiche" And Len(Trim(txtMesAno.Text)) > 0 Then
                        ' Guiche handling in the new layout follows the old-layout Guiche code
                        ' step for step.
                        strL_Zona = Mid(objGridCriticado.TextMatrix(intL_Lin, 0), 1, 3)
                        strL_Livro = Mid(objGridCriticado.TextMatrix(intL_Lin, 0), 5, 2)
                        strL_Conta = VB.Right(Mid(objGridCriticado.TextMatrix(intL_Lin, 0), 8, 8), 6)

                        If InStr(1, objGridCriticado.TextMatrix(intL_Lin, 1), "-") > 0 Then
                            dblL_Valor = Trim(VB.Left(objGridCriticado.TextMatrix(intL_Lin, 1), InStr(1, objGridCriticado.TextMatrix(intL_Lin, 1), "-") - 1))
                            strL_MesAno = Trim(Mid(objGridCriticado.TextMatrix(intL_Lin, 1), InStr(1, objGridCriticado.TextMatrix(intL_Lin, 1), "-") + 1))
                        Else
                            strL_MesAno = txtMesAno.Text
                            dblL_Valor = 0
                        End If

                        strSql = ""
                        strSql = strSql & "SELECT * "
                        strSql = strSql & "  FROM `nf` "

                        ' Same grouping as before: (first sigla And month <= istrMesIni) Or second
                        ' sigla, with both month conversions always evaluated.
                        If gstrEmpresa_Sigla = "EFLJCL" And CInt(VB.Right(strL_MesAno, 4) & VB.Left(strL_MesAno, 2)) <= CInt(VB.Right(istrMesIni, 4) & VB.Left(istrMesIni, 2)) Or gstrEmpresa_Sigla = "CERIS" Then

                            strSql = strSql & " WHERE conta ='" & SqlTexto(strL_Conta) & "'"
                            strSql = strSql & "   AND mesano_ref=" & CStr(CInt(VB.Right(strL_MesAno, 4) & VB.Left(strL_MesAno, 2))) & " "


                            '28/05/2020
                            If dblL_Valor > 0 And gstrEmpresa_Sigla <> "CERIS" Then
                                ' The number filter is skipped for the sigla that always takes
                                ' this branch.
                                strSql = strSql & "   AND numnf = " & CStr(dblL_Valor) & " "
                            End If
                        Else
                            strSql = strSql & " WHERE zona='" & SqlTexto(strL_Zona) & "'"
                            strSql = strSql & "   AND livro='" & SqlTexto(strL_Livro) & "'"
                            strSql = strSql & "   AND conta ='" & SqlTexto(strL_Conta) & "'"
                            strSql = strSql & "   AND mesano_ref=" & CStr(CInt(VB.Right(strL_MesAno, 4) & VB.Left(strL_MesAno, 2))) & " "

                            If dblL_Valor > 0 Then
                                strSql = strSql & "   AND numnf = " & CStr(dblL_Valor) & " "
                            End If
                        End If

                        objAtualizaBancoDados.QUERY_NAME = strSql
                        ' The Guiche nf result goes to dt3, as in the old layout.
                        dt3 = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

                        If dt3.Rows.Count > 0 Then

                            For Each dtRow3 As DataRow In dt3.Rows
                                istrTabNf = "nf"

                                dblL_Valor = IIf(IsDBNull(dtRow3("numnf")), 0, dtRow3("numnf"))
                                strL_MesAno = Trim(IIf(IsDBNull(dtRow3("mesano")), "00/0000", dtRow3("mesano")))
                                strL_Situacao = Trim(IIf(IsDBNull(dtRow3("flgst")), "", dtRow3("flgst")))
                                dtmL_Venc = IIf(IsDBNull(dtRow3("datavenc")), "01/01/1900", dtRow3("datavenc"))
                                strTa = Trim(IIf(IsDBNull(dtRow3("ta")), "01B100", dtRow3("ta")))
                                dblL_Faturamento = IIf(IsDBNull(dtRow3("valorliq")), IIf(IsDBNull(dtRow3("valortot")), 0, dtRow3("valortot")), dtRow3("valorliq"))
                                intL_Cons = IIf(IsDBNull(dtRow3("cons_id")), 0, dtRow3("cons_id"))
                                intL_Unid = IIf(IsDBNull(dtRow3("unid_id")), 0, dtRow3("unid_id"))
                            Next
                        Else

                            ' The nftransicao fallback uses the same filters as the old-layout
                            ' Guiche.
                            strSql = ""
                            strSql = strSql & "SELECT * "
                            strSql = strSql & "  FROM `nftransicao` "

                            If gstrEmpresa_Sigla = "CERIS" Or gstrEmpresa_Sigla = "ALNETO" Then
                                '28/05/2020
                                strSql = strSql & " WHERE conta='" & SqlTexto(strL_Conta) & "'"
                            Else
                                strSql = strSql & " WHERE zona='" & SqlTexto(strL_Zona) & "'"
                                strSql = strSql & "   AND livro='" & SqlTexto(strL_Livro) & "'"
                                strSql = strSql & "   AND conta ='" & SqlTexto(strL_Conta) & "'"
                            End If

                            strSql = strSql & "   AND mesano_ref=" & CStr(CInt(VB.Right(strL_MesAno, 4) & VB.Left(strL_MesAno, 2))) & " "

                            If dblL_Valor > 0 Then
                                strSql = strSql & "   AND numnf = " & CStr(dblL_Valor) & " "
                            End If

                            objAtualizaBancoDados.QUERY_NAME = strSql
                            ' The fallback result goes to dt4.
                            dt4 = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

                            If dt4.Rows.Count > 0 Then
                                For Each dtRow3 As DataRow In dt4.Rows
                                    istrTabNf = "nftransicao"
                                    iblnTransicao = True

                                    blL_Fatura = True
                                    dblL_Valor = IIf(IsDBNull(dtRow3("numnf")), 0, dtRow3("numnf"))

                                    strL_MesAno = Trim(IIf(IsDBNull(dtRow3("mesano")), "00/0000", dtRow3("mesano")))
                                    strL_Situacao = Trim(IIf(IsDBNull(dtRow3("flgst")), "", dtRow3("flgst")))
                                    dtmL_Venc = IIf(IsDBNull(dtRow3("datavenc")), "01/01/1900", dtRow3("datavenc"))
                                    strTa = Trim(IIf(IsDBNull(dtRow3("ta")), "01B100", dtRow3("ta")))
                                    dblL_Faturamento = IIf(IsDBNull(dtRow3("valorliq")), IIf(IsDBNull(dtRow3("valortot")), 0, dtRow3("valortot")), dtRow3("valorliq"))
                                    intL_Cons = IIf(IsDBNull(dtRow3("cons_id")), 0, dtRow3("cons_id"))
                                    intL_Unid = IIf(IsDBNull(dtRow3("unid_id")), 0, dtRow3("unid_id"))
                                Next
                            Else
                                ' Neither table matched, so the zero number sends the line to Não
                                ' Encontrada.
                                dblL_Valor = 0
                                strL_MesAno = ""
                                strL_Situacao = ""
                                dtmL_Venc = "01/01/1900"
                                strTa = "01B100"
                                dblL_Faturamento = 0
                                intL_Cons = 0
                                intL_Unid = 0
                            End If
                        End If

                        '===================================================================================
                        '              Tratamento das Guias com Faturas canceladas
                        '===================================================================================
                        If strL_Situacao = "C" Then
                            ' A cancelled Guiche invoice is blanked, its date cleared, and it is
                            ' marked in blue and counted whatever its number.
                            objGridCriticado.TextMatrix(intL_Lin, 1) = "              "
                            objGridCriticado.TextMatrix(intL_Lin, 4) = "00/00/0000"
                            objGridCriticado.TextMatrix(intL_Lin, 10) = "Fatura Cancelada"
                            objGridCriticado.TextMatrix(intL_Lin, 11) = "B"
                            objGridCriticado.TextMatrix(intL_Lin, 12) = VB6.Format(0, "Standard")
                            objGridCriticado.TextMatrix(intL_Lin, 14) = "0"
                            objGridCriticado.TextMatrix(intL_Lin, 15) = "0"
                            objGridCriticado.FillStyle = MSFlexGridLib.FillStyleSettings.flexFillRepeat
                            objGridCriticado.Row = intL_Lin
                            objGridCriticado.Col = 0
                            objGridCriticado.ColSel = objGridCriticado.Cols - 1
                            objGridCriticado.CellForeColor = System.Drawing.Color.Blue
                            objGridCriticado.FillStyle = MSFlexGridLib.FillStyleSettings.flexFillSingle
                            txtEsNecon.Text = CInt(txtEsNecon.Text) + 1

                            iblnCancelada = True
                        Else
                            ' Found, non-cancelled Guiche invoice in the new layout.
                            If dblL_Valor > 0 Then
                                objGridCriticado.TextMatrix(intL_Lin, 1) = VB6.Format(CStr(dblL_Valor), "000000000") & " - " & strL_MesAno
                                objGridCriticado.TextMatrix(intL_Lin, 4) = IIf(dtmL_Venc <> "01/01/1900", dtmL_Venc, "00/00/0000")

                                If fRetornaDevolucao(dblL_Valor, strL_MesAno) = True Then
                                    objGridCriticado.TextMatrix(intL_Lin, 10) = "Devolução"
                                    txtEsDevol.Text = CInt(txtEsDevol.Text) + 1
                                Else
                                    objGridCriticado.TextMatrix(intL_Lin, 10) = IIf(strL_Situacao = "P", "Paga", IIf(strL_Situacao = "R", "em Reserva", IIf(strL_Situacao = "J", "em Judice", IIf(blL_Fatura = True, "em Faturamento", IIf(blL_NFCancel = True, "em Aberta - com NF Cancelada (" & CStr(dblL_NfCancel) & ")", "em Aberta")))))
                                End If

                                objGridCriticado.TextMatrix(intL_Lin, 11) = Mid(strTa, 3, 1)
                                ' Difference against column 5, the Guiche amount column.
                                objGridCriticado.TextMatrix(intL_Lin, 12) = VB6.Format((dblL_Faturamento - CDbl(objGridCriticado.TextMatrix(intL_Lin, 5))), "Standard")
                                objGridCriticado.TextMatrix(intL_Lin, 14) = CStr(intL_Cons)
                                objGridCriticado.TextMatrix(intL_Lin, 15) = CStr(intL_Unid)

                                objGridCriticado.FillStyle = MSFlexGridLib.FillStyleSettings.flexFillRepeat
                                objGridCriticado.Row = intL_Lin
                                objGridCriticado.Col = 0
                                objGridCriticado.ColSel = objGridCriticado.Cols - 1
                                ' Baseline colour for every found line before any status colour is
                                ' applied.
                                objGridCriticado.CellForeColor = System.Drawing.ColorTranslator.FromOle(&H80000008)
                                objGridCriticado.FillStyle = MSFlexGridLib.FillStyleSettings.flexFillSingle

                                If objGridCriticado.TextMatrix(intL_Lin, 10) = "Paga" Then
                                    '=========================================================================================
                                    '                     Guias Pagas que possuem Diferença
                                    '=========================================================================================
                                    If CDbl(objGridCriticado.TextMatrix(intL_Lin, 12)) <> 0 Then
                                        objGridCriticado.FillStyle = MSFlexGridLib.FillStyleSettings.flexFillRepeat
                                        objGridCriticado.Row = intL_Lin
                                        objGridCriticado.Col = 0
                                        objGridCriticado.ColSel = objGridCriticado.Cols - 1
                                        objGridCriticado.CellForeColor = System.Drawing.Color.Magenta
                                        objGridCriticado.FillStyle = MSFlexGridLib.FillStyleSettings.flexFillSingle
                                    Else
                                        objGridCriticado.FillStyle = MSFlexGridLib.FillStyleSettings.flexFillRepeat
                                        objGridCriticado.Row = intL_Lin
                                        objGridCriticado.Col = 0
                                        objGridCriticado.ColSel = objGridCriticado.Cols - 1
                                        objGridCriticado.CellForeColor = System.Drawing.Color.Red
                                        objGridCriticado.FillStyle = MSFlexGridLib.FillStyleSettings.flexFillSingle
                                    End If

                                    ' Every paid Guiche line counts as a return, without a motivo
                                    ' check.
                                    txtEsDevol.Text = CInt(txtEsDevol.Text) + 1
                                    txtDpReg.Text = CInt(txtDpReg.Text) + 1
                                    txtDpVlr.Text = VB6.Format((CDbl(txtDpVlr.Text) + CDbl(objGridCriticado.TextMatrix(intL_Lin, 5))), "Standard")
                                    txtDpTax.Text = VB6.Format((CDbl(txtDpTax.Text) + CDbl(objGridCriticado.TextMatrix(intL_Lin, 6))), "Standard")

                                ElseIf objGridCriticado.TextMatrix(intL_Lin, 10) = "em Aberta" Then
                                    '=========================================================================================
                                    '      Guias Faturadas com Aberto ou com Reserva ou com Judice
                                    '=========================================================================================
                                    txtEsReceb.Text = CInt(txtEsReceb.Text) + 1
                                    ' Only the exact em Aberta label reaches these totals.
                                    txtReReg.Text = CInt(txtReReg.Text) + 1
                                    txtReVlr.Text = VB6.Format((CDbl(txtReVlr.Text) + CDbl(objGridCriticado.TextMatrix(intL_Lin, 5))), "Standard")
                                    txtReTax.Text = VB6.Format((CDbl(txtReTax.Text) + CDbl(objGridCriticado.TextMatrix(intL_Lin, 6))), "Standard")

                                ElseIf objGridCriticado.TextMatrix(intL_Lin, 10) = "em Reserva" Or objGridCriticado.TextMatrix(intL_Lin, 10) = "em Judice" Then
                                    '=========================================================================================
                                    '      Guias Faturadas com Aberto ou com Reserva ou com Judice
                                    '=========================================================================================
                                    txtEsReceb.Text = CInt(txtEsReceb.Text) + 1
                                    ' Reserva and Judice lines add to the Res totals.
                                    txtResReg.Text = CInt(txtResReg.Text) + 1
                                    txtResVlr.Text = VB6.Format((CDbl(txtResVlr.Text) + CDbl(objGridCriticado.TextMatrix(intL_Lin, 5))), "Standard")
                                    txtResTax.Text = VB6.Format((CDbl(txtResTax.Text) + CDbl(objGridCriticado.TextMatrix(intL_Lin, 6))), "Standard")

                                    '=========================================================================================
                                    '      Guias que foram Devolvidas
                                    '=========================================================================================
                                ElseIf objGridCriticado.TextMatrix(intL_Lin, 10) = "Devolução" Then
                                    ' Colour only; the count was made when the label was set.
                                    objGridCriticado.FillStyle = MSFlexGridLib.FillStyleSettings.flexFillRepeat
                                    objGridCriticado.Row = intL_Lin
                                    objGridCriticado.Col = 0
                                    objGridCriticado.ColSel = objGridCriticado.Cols - 1
                                    objGridCriticado.CellForeColor = System.Drawing.Color.BlueViolet
                                    objGridCriticado.FillStyle = MSFlexGridLib.FillStyleSettings.flexFillSingle
                                End If
                            Else
                                '============================================================================================================
                                '                    Guia não foi encontrada no arquivo Externo
                                '============================================================================================================
                                objGridCriticado.TextMatrix(intL_Lin, 1) = "              "
                                ' An unmatched Guiche line also has its date column cleared.
                                objGridCriticado.TextMatrix(intL_Lin, 4) = "00/00/0000"
                                objGridCriticado.TextMatrix(intL_Lin, 10) = "Não Encontrada"
                                objGridCriticado.TextMatrix(intL_Lin, 11) = "B"
                                objGridCriticado.TextMatrix(intL_Lin, 12) = VB6.Format(0, "Standard")
                                objGridCriticado.TextMatrix(intL_Lin, 14) = "0"
                                objGridCriticado.TextMatrix(intL_Lin, 15) = "0"

                                objGridCriticado.FillStyle = MSFlexGridLib.FillStyleSettings.flexFillRepeat
                                objGridCriticado.Row = intL_Lin
                                objGridCriticado.Col = 0
                                objGridCriticado.ColSel = objGridCriticado.Cols - 1
                                objGridCriticado.CellForeColor = System.Drawing.Color.Lime
                                objGridCriticado.FillStyle = MSFlexGridLib.FillStyleSettings.flexFillSingle


                                ' String plus Double gives numeric addition, so the count rises by
                                ' one.
                                txtEsNecon.Text = txtEsNecon.Text + CDbl(1)

                                'Guias não encontradas
                                blL_NfNaoEncontrada = True
                            End If
                        End If

                    End If
                Next

                ' Drops the local alias; mfgDados keeps its rewritten lines.
                objGridCriticado = Nothing
            End If


            '21/08/2025
            AnalizaGradeDuplicidade()

            '    05/12/2022 - Para as guias que estiverem em Faturas Canceladas
            If gstrEmpresa_Sigla <> "PRITAVEX" And gstrEmpresa_Sigla <> "NORSAVEL" Then AnalizaGradeDuplicidadeFaturaCancelada()

            ' Called with 2 after AnalizaGradeDuplicidade and, unless the sigla is one of two
            ' excluded values, AnalizaGradeDuplicidadeFaturaCancelada have run over the rewritten
            ' grid. An exception anywhere above skips this call.
            moduleGlobal.BarraProgresso(ProgressBar, lblPerc, lblInfo, 2, 0, "")
        Catch ex As Exception
            ' In VB the Err object is filled from the caught exception, so Err.Description carries
            ' its message. The box also names the routine, and no remaining line is analysed after
            ' it.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: AnalizaGrade" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Escapes text for a single-quoted SQL literal by doubling every backslash and every single
    ''' quote: AB'C\D becomes AB''C\\D. Neither replacement adds the other's character, so the order
    ''' of the two calls does not change the result.
    ''' </summary>
    Private Function SqlTexto(ByVal strValor As String) As String
        Return Replace(Replace(strValor, "\", "\\"), "'", "''")
    End Function

End Class
