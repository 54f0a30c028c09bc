' Checks each data row of the mfgDados grid against invoice records and writes the result back
' into that row. It looks first in the nf table and then in nftransicao, and fills in the invoice
' number and period, due date, status text, type letter, value difference, two id columns and a
' row color. strTipoServ picks one of two column layouts: Debitos and Boleto rows keep due date,
' value and tax in columns 3 to 5, and Guiche rows keep them in columns 4 to 6. Running totals go
' into the form's counter text boxes, and the form fields iblnTransicao, iblnCancelada and
' istrTabNf are left describing the pass. A progress bar is started before the loop and stepped
' once per row, then closed after AnalizaGradeDuplicidade has run over the annotated grid;
' LiteralSql escapes the text values put into the SQL strings.
Imports dalmera.App_Code
Imports dalmera.BLL
Imports dalmera.ENTIDADE
Imports System.Data.OleDb
Imports System.ComponentModel
Imports System.Net.Mail
Imports System.Net.Mime
Imports dalmera.DOMAIN
Imports System.Data.SqlClient
Imports dalmera.UTIL
Imports dalmera.FACADE
Imports System.Drawing.Printing
Imports GemBox.Spreadsheet
Imports MSFlexGridLib
Imports Microsoft.VisualBasic.Compatibility.VB6

Partial Class frmRecArq
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Works one grid row at a time. The only state carried between rows is the counters, the form
    ''' flags and strNumNfCanc. When a query returns several records, each record overwrites the
    ''' same locals, so the last record returned is the one written into the grid.
    ''' </summary>
    Private Function AnalizaGradeCaixa() As Boolean
        Try
            Dim z As Integer = 0
            Dim strZona As String = String.Empty
            Dim strLivro As String = String.Empty
            Dim strConta As String = String.Empty
            ' Double, not String, despite the prefix. The invoice number text is converted on
            ' assignment, and the value is later compared with 0 to tell a found invoice from a
            ' miss.
            Dim strNumNf As Double = 0
            ' Copy of the numnf of the last record read in the Debitos/Boleto path. It appears
            ' only in the "em Aberta - com NF Cancelada" status text and is not reset between
            ' rows.
            Dim strNumNfCanc As Double = 0
            Dim strMesAno As String = String.Empty
            Dim blnANF As Boolean = False
            ' Set only when the match came from nftransicao; it turns an otherwise open invoice
            ' into "em Faturamento".
            Dim blnEmFat As Boolean = False
            Dim strVlrLiq As Double = 0
            Dim strFlgSt As String = String.Empty
            Dim rsTipoServ As String = String.Empty
            Dim dbVencCfp As Date
            Dim strVenc As String = String.Empty
            Dim strSql As String = String.Empty
            Dim strCanc As Integer = 0
            Dim inTeste As Integer = 0
            ' Set when another record points at a cancelled invoice through cancelada_numnf. Only
            ' the Debitos/Boleto path ever sets it.
            Dim blnCancAnt As Boolean = False
            Dim prb As System.Windows.Forms.ProgressBar
            Dim lblPercAux As Label
            Dim lblInfoAux As Label

            ' Both flags are cleared once per pass, not per row. After the loop they therefore say
            ' whether any row at all came from nftransicao or was cancelled.
            iblnTransicao = False                                                                            'Armazena se houve ou não transicao de períodos
            iblnCancelada = False
            With mfgDados
                prb = ProgressBar
                lblPercAux = Me.lblPerc
                lblInfoAux = Me.lblInfo
                'Inicializa Barra de Progresso
                BarraProgresso(prb, lblPercAux, lblInfoAux, 0, .Rows - 1, " (Análise do Arquivo)")
                ' Row 0 is the grid header. Data rows run from 1 to .Rows - 1, the same count
                ' given to the progress bar as its maximum, so each pass advances the bar by one
                ' step.
                For z = 1 To .Rows - 1
                    ' These two flags must be cleared per row because the status chain further
                    ' down reads them. The other locals are overwritten on every path that later
                    ' reads them.
                    blnEmFat = False
                    blnCancAnt = False
                    'Faz a Barra progredir
                    prb = ProgressBar
                    lblPercAux = Me.lblPerc
                    lblInfoAux = Me.lblInfo
                    BarraProgresso(prb, lblPercAux, lblInfoAux, 1, 0, " (Análise do Arquivo)")

                    ' A row is annotated only when a period is typed in txtMesAno and strTipoServ
                    ' is one of the recognised values. Otherwise the row is left as imported and
                    ' only the progress bar moves.
                    If (strTipoServ = "Debitos" Or strTipoServ = "Boleto") And (Len(Trim(txtMesAno.Text)) > 0) Then
                        ' Column 0 is read at fixed positions, expecting a "ZZZ.LL.CCCCCC" layout.
                        ' For "012.03.004567" this gives zona "012", livro "03" and conta
                        ' "004567".
                        strZona = Mid(.TextMatrix(z, 0), 1, 3)
                        strLivro = Mid(.TextMatrix(z, 0), 5, 2)
                        strConta = Mid(.TextMatrix(z, 0), 8, 6)
                        ' First two characters of column 8. They are only checked later, on paid
                        ' rows, against "00" and "31".
                        rsTipoServ = Microsoft.VisualBasic.Left(.TextMatrix(z, 8), 2)

                        ' Column 1 may hold "number - MM/YYYY". The text before the first dash
                        ' becomes the invoice number and the text after it the period. A
                        ' non-numeric prefix fails the implicit Double conversion, and the Catch
                        ' then ends the whole pass.
                        If InStr(1, .TextMatrix(z, 1), "-", CompareMethod.Binary) > 0 Then
                            strNumNf = Trim(Microsoft.VisualBasic.Left(.TextMatrix(z, 1), InStr(1, .TextMatrix(z, 1), "-", CompareMethod.Binary) - 1))
                            strMesAno = Trim(Mid(.TextMatrix(z, 1), InStr(1, .TextMatrix(z, 1), "-", CompareMethod.Binary) + 1))
                        Else
                            ' Without a dash the row has no invoice number of its own. The period
                            ' typed on the form is used instead, and the number stays 0, so no
                            ' numnf filter is added.
                            strMesAno = txtMesAno.Text
                            strNumNf = 0
                        End If

                        'select 
                        strSql = ""
                        strSql = strSql & "SELECT * "
                        strSql = strSql & "  FROM `nf` "
                        ' MELVODEX and ALNETO match on account alone, while other companies need
                        ' zone, book and account.
                        If gstrEmpresa_Sigla = "MELVODEX" Or gstrEmpresa_Sigla = "ALNETO" Then
                            strSql = strSql & " WHERE `conta`  ='" & LiteralSql(strConta) & "'"
                        Else
                            strSql = strSql & " WHERE `zona`  ='" & LiteralSql(strZona) & "'"
                            strSql = strSql & "   AND `livro` ='" & LiteralSql(strLivro) & "'"
                            strSql = strSql & "   AND `conta` ='" & LiteralSql(strConta) & "'"
                        End If
                        If strMesAno <> "" Then
                            ' Turns "MM/YYYY" into the integer YYYYMM by placing the last four
                            ' characters before the first two. Text of another shape gives a wrong
                            ' month or fails in CInt.
                            strSql = strSql & "   AND `mesano_ref` =" & CInt(Microsoft.VisualBasic.Right(strMesAno, 4) & Microsoft.VisualBasic.Left(strMesAno, 2)) & " "
                        End If
                        ' As written, the numnf filter is added whenever the number is positive
                        ' and the company is not MELVODEX.
                        If (strNumNf > 0) And (gstrEmpresa_Sigla <> "MELVODEX" Or gstrEmpresa_Sigla = "ALNETO") Then
                            strSql = strSql & "   AND `numnf` = " & strNumNf & " "
                        End If
                        ' The query runs through the shared objAtualizaBancoDados request, whose
                        ' QUERY_NAME carries the full SQL text; the result replaces the form-level
                        ' table dt.
                        objAtualizaBancoDados.QUERY_NAME = strSql
                        dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)
                        If dt.Rows.Count > 0 Then
                            ' If several invoices match, each one overwrites the locals, so the
                            ' last record in the result decides the row.
                            For Each dr As DataRow In dt.Rows
                                ' Form-level marker of which table the latest match came from;
                                ' every later row overwrites it.
                                istrTabNf = "nf"
                                strNumNf = IIf(IsDBNull(dr("numnf")), 0, dr("numnf"))
                                ' Kept apart from strNumNf so the number can be quoted in the "com
                                ' NF Cancelada" status text.
                                strNumNfCanc = IIf(IsDBNull(dr("numnf")), 0, dr("numnf"))
                                strMesAno = Trim(IIf(IsDBNull(dr("mesano")), "00/0000", dr("mesano")))
                                strFlgSt = Trim(IIf(IsDBNull(dr("flgst")), "", dr("flgst")))


                                ' Flag "C" marks a cancelled invoice. The extra query looks for
                                ' any record whose cancelada_numnf points back to this number.
                                If strFlgSt = "C" Then
                                    'cancelada...
                                    'select 
                                    strSql = ""
                                    strSql = strSql & "SELECT * "
                                    ' Numbers are put into the SQL without quotes or escaping;
                                    ' only text values go through LiteralSql.
                                    strSql = strSql & "  FROM `nf` WHERE cancelada_numnf = " & strNumNf
                                    objAtualizaBancoDados.QUERY_NAME = strSql
                                    ' Assigning dt here does not disturb the enclosing For Each,
                                    ' which already holds the row collection it started with. From
                                    ' here on dt only serves the Rows.Count test below.
                                    dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)
                                    strZona = Trim(IIf(IsDBNull(dr("zona")), "", dr("zona")))
                                    strLivro = Trim(IIf(IsDBNull(dr("livro")), "", dr("livro")))
                                    strConta = Trim(IIf(IsDBNull(dr("conta")), "", dr("conta")))
                                    strNumNf = IIf(IsDBNull(dr("numnf")), 0, dr("numnf"))
                                    strMesAno = Trim(IIf(IsDBNull(dr("mesano")), "00/0000", dr("mesano")))
                                    strFlgSt = Trim(IIf(IsDBNull(dr("flgst")), "", dr("flgst")))
                                    ' A missing due date becomes the sentinel date, which the grid
                                    ' later shows as "00/00/0000".
                                    dbVencCfp = IIf(IsDBNull(dr("datavenc")), "01/01/1900", dr("datavenc"))
                                    ' Only the third character of ta is used, as the Tipo column.
                                    ' The default "01B100" gives "B", the same letter written for
                                    ' rows that are not found.
                                    strVenc = Trim(IIf(IsDBNull(dr("ta")), "01B100", dr("ta")))
                                    ' The net value falls back to the total value and then to 0.
                                    ' It is later compared with the file's value to fill the
                                    ' difference column.
                                    strVlrLiq = IIf(IsDBNull(dr("valorliq")), IIf(IsDBNull(dr("valortot")), 0, dr("valortot")), dr("valorliq"))
                                    inTeste = IIf(IsDBNull(dr("cons_id")), 0, dr("cons_id"))
                                    strCanc = IIf(IsDBNull(dr("unid_id")), 0, dr("unid_id"))
                                    ' The loop only sets the flag when the lookup returned at
                                    ' least one record.
                                    If dt.Rows.Count > 0 Then
                                        For Each drw As DataRow In dt.Rows
                                            blnCancAnt = True
                                        Next
                                    End If
                                Else
                                    'pega do original
                                    strZona = Trim(IIf(IsDBNull(dr("zona")), "", dr("zona")))
                                    strLivro = Trim(IIf(IsDBNull(dr("livro")), "", dr("livro")))
                                    strConta = Trim(IIf(IsDBNull(dr("conta")), "", dr("conta")))
                                    strNumNf = IIf(IsDBNull(dr("numnf")), 0, dr("numnf"))
                                    strMesAno = Trim(IIf(IsDBNull(dr("mesano")), "00/0000", dr("mesano")))
                                    strFlgSt = Trim(IIf(IsDBNull(dr("flgst")), "", dr("flgst")))
                                    dbVencCfp = IIf(IsDBNull(dr("datavenc")), "01/01/1900", dr("datavenc"))
                                    strVenc = Trim(IIf(IsDBNull(dr("ta")), "01B100", dr("ta")))
                                    strVlrLiq = IIf(IsDBNull(dr("valorliq")), IIf(IsDBNull(dr("valortot")), 0, dr("valortot")), dr("valorliq"))
                                    inTeste = IIf(IsDBNull(dr("cons_id")), 0, dr("cons_id"))
                                    strCanc = IIf(IsDBNull(dr("unid_id")), 0, dr("unid_id"))
                                End If
                            Next
                        Else
                            ' With no match in nf, the same lookup is repeated on nftransicao.
                            ' Here the numnf filter applies to every company, MELVODEX included.
                            strSql = ""
                            strSql = strSql & "SELECT * "
                            strSql = strSql & "  FROM `nftransicao` "
                            ' The company test matches the nf query above, so the same
                            ' account-only rule applies to both tables on this path.
                            If gstrEmpresa_Sigla = "MELVODEX" Or gstrEmpresa_Sigla = "ALNETO" Then
                                strSql = strSql & " WHERE `conta`  ='" & LiteralSql(strConta) & "'"
                            Else
                                strSql = strSql & " WHERE `zona`  ='" & LiteralSql(strZona) & "'"
                                strSql = strSql & "   AND `livro` ='" & LiteralSql(strLivro) & "'"
                                strSql = strSql & "   AND `conta` ='" & LiteralSql(strConta) & "'"
                            End If
                            If strMesAno <> "" Then
                                strSql = strSql & "   AND `mesano_ref` =" & CInt(Microsoft.VisualBasic.Right(strMesAno, 4) & Microsoft.VisualBasic.Left(strMesAno, 2)) & " "
                            End If
                            If strNumNf > 0 Then
                                strSql = strSql & "   AND `numnf` = " & strNumNf & " "
                            End If
                            objAtualizaBancoDados.QUERY_NAME = strSql
                            ' The result is kept in dt2, apart from dt, which the nested
                            ' cancellation lookup below reuses.
                            dt2 = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)
                            If dt2.Rows.Count > 0 Then
                                For Each dr As DataRow In dt2.Rows
                                    istrTabNf = "nftransicao"
                                    ' Any match in nftransicao flags the whole pass as a
                                    ' transition and marks this row as being invoiced.
                                    iblnTransicao = True
                                    blnEmFat = True
                                    strNumNf = IIf(IsDBNull(dr("numnf")), 0, dr("numnf"))
                                    strMesAno = Trim(IIf(IsDBNull(dr("mesano")), "00/0000", dr("mesano")))
                                    strFlgSt = Trim(IIf(IsDBNull(dr("flgst")), "", dr("flgst")))
                                    strNumNfCanc = IIf(IsDBNull(dr("numnf")), 0, dr("numnf"))
                                    If strFlgSt = "C" Then
                                        'select 
                                        strSql = ""
                                        strSql = strSql & "SELECT * "
                                        strSql = strSql & "  FROM `nftransicao` WHERE cancelada_numnf = " & strNumNf
                                        objAtualizaBancoDados.QUERY_NAME = strSql
                                        ' Same cancellation lookup as in the nf path, but run
                                        ' against nftransicao itself.
                                        dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)
                                        strZona = Trim(IIf(IsDBNull(dr("zona")), "", dr("zona")))
                                        strLivro = Trim(IIf(IsDBNull(dr("livro")), "", dr("livro")))
                                        strConta = Trim(IIf(IsDBNull(dr("conta")), "", dr("conta")))
                                        strNumNf = IIf(IsDBNull(dr("numnf")), 0, dr("numnf"))
                                        strMesAno = Trim(IIf(IsDBNull(dr("mesano")), "00/0000", dr("mesano")))
                                        strFlgSt = Trim(IIf(IsDBNull(dr("flgst")), "", dr("flgst")))
                                        dbVencCfp = IIf(IsDBNull(dr("datavenc")), "01/01/1900", dr("datavenc"))
                                        strVenc = Trim(IIf(IsDBNull(dr("ta")), "01B100", dr("ta")))
                                        strVlrLiq = IIf(IsDBNull(dr("valorliq")), IIf(IsDBNull(dr("valortot")), 0, dr("valortot")), dr("valorliq"))
                                        inTeste = IIf(IsDBNull(dr("cons_id")), 0, dr("cons_id"))
                                        strCanc = IIf(IsDBNull(dr("unid_id")), 0, dr("unid_id"))
                                        If dt.Rows.Count > 0 Then
                                            For Each drw As DataRow In dt.Rows
                                                blnCancAnt = True
                                            Next
                                        End If
                                    Else
                                        strZona = Trim(IIf(IsDBNull(dr("zona")), "", dr("zona")))
                                        strLivro = Trim(IIf(IsDBNull(dr("livro")), "", dr("livro")))
                                        strConta = Trim(IIf(IsDBNull(dr("conta")), "", dr("conta")))
                                        strNumNf = IIf(IsDBNull(dr("numnf")), 0, dr("numnf"))
                                        strMesAno = Trim(IIf(IsDBNull(dr("mesano")), "00/0000", dr("mesano")))
                                        strFlgSt = Trim(IIf(IsDBNull(dr("flgst")), "", dr("flgst")))
                                        dbVencCfp = IIf(IsDBNull(dr("datavenc")), "01/01/1900", dr("datavenc"))
                                        strVenc = Trim(IIf(IsDBNull(dr("ta")), "01B100", dr("ta")))
                                        strVlrLiq = IIf(IsDBNull(dr("valorliq")), IIf(IsDBNull(dr("valortot")), 0, dr("valortot")), dr("valorliq"))
                                        inTeste = IIf(IsDBNull(dr("cons_id")), 0, dr("cons_id"))
                                        strCanc = IIf(IsDBNull(dr("unid_id")), 0, dr("unid_id"))
                                    End If
                                Next
                            Else
                                ' Neither table matched. Number 0 sends the row to "Não
                                ' Encontrada", and the empty flag keeps it out of the cancelled
                                ' branch.
                                strNumNf = 0
                                strMesAno = ""
                                strFlgSt = ""
                                dbVencCfp = CDate("01/01/1900")
                                strVenc = "01B100"
                                strVlrLiq = 0
                                inTeste = 0
                                strCanc = 0
                            End If
                        End If

                        ' Cancelled wins over every other outcome. The flag comes from the last
                        ' record read, so a cancelled record followed by an open one is treated as
                        ' open.
                        If strFlgSt = "C" Then
                            .TextMatrix(z, 1) = "              "
                            .TextMatrix(z, 10) = "Fatura Cancelada"
                            .TextMatrix(z, 11) = "B"
                            .TextMatrix(z, 12) = Format(0, "Standard")
                            .TextMatrix(z, 14) = "0"
                            .TextMatrix(z, 15) = "0"
                            ' flexFillRepeat makes the CellForeColor assignment apply to the whole
                            ' selection, here column 0 to the last column of row z. Switching back
                            ' to flexFillSingle keeps later cell edits from spreading across the
                            ' row, and every coloring block below uses the same four steps.
                            .FillStyle = FillStyleSettings.flexFillRepeat
                            .Row = (z) : .Col = 0 : .ColSel = (.Cols - 1)
                            .CellForeColor = Color.Blue
                            .FillStyle = FillStyleSettings.flexFillSingle
                            ' Cancelled rows share the unreconciled counter with rows that are not
                            ' found. The counter text must already be numeric or CInt fails.
                            txtEsNecon.Text = CInt(txtEsNecon.Text) + 1
                            iblnCancelada = True
                        Else
                            ' A positive number means a record was read. Zero covers both "no
                            ' match" and a stored numnf of 0.
                            If strNumNf > 0 Then
                                ' Column 0 is rewritten from the trimmed database values joined by
                                ' dots, so it shows the stored codes rather than the file's text.
                                .TextMatrix(z, 0) = strZona & "." & strLivro & "." & strConta
                                ' Rebuilds column 1 as number, " - ", period: the same shape the
                                ' dash split above reads.
                                .TextMatrix(z, 1) = Format(CStr(strNumNf), "000000000") & " - " & strMesAno
                                ' Column 3 holds the due date in this layout; the sentinel date is
                                ' shown as "00/00/0000".
                                .TextMatrix(z, 3) = IIf(dbVencCfp <> CDate("01/01/1900"), dbVencCfp, "00/00/0000")

                                ' fRetornaDevolucao is asked first. When it returns True, the
                                ' status is "Devolução" whatever the flag says.
                                If fRetornaDevolucao(strNumNf, strMesAno) = True Then
                                    .TextMatrix(z, 10) = "Devolução"    'Situação
                                    txtEsDevol.Text = CInt(txtEsDevol.Text) + 1
                                Else
                                    ' Status by priority: flag P, R or J first, then a match from
                                    ' nftransicao, then an open invoice that replaces a cancelled
                                    ' one, else plain "em Aberta". IIf evaluates every branch,
                                    ' which only builds text here.
                                    .TextMatrix(z, 10) = IIf(strFlgSt = "P", "Paga", IIf(strFlgSt = "R", "em Reserva", IIf(strFlgSt = "J", "em Judice", IIf(blnEmFat = True, "em Faturamento", IIf(blnCancAnt = True, "em Aberta - com NF Cancelada (" & strNumNfCanc & ")", "em Aberta")))))     'Situação
                                End If

                                .TextMatrix(z, 11) = Mid(strVenc, 3, 1) 'Tipo 
                                ' Difference between the database net value and the file value in
                                ' column 4, both converted implicitly. A stored 150.00 against a
                                ' file value of 100.00 shows 50.00, two decimals in Standard
                                ' format.
                                .TextMatrix(z, 12) = Format(strVlrLiq - .TextMatrix(z, 4), "Standard")

                                .TextMatrix(z, 14) = inTeste
                                .TextMatrix(z, 15) = strCanc

                                ' Paid rows are red when the difference is zero and magenta when
                                ' it is not.
                                If .TextMatrix(z, 10) = "Paga" Then
                                    If .TextMatrix(z, 12) <> 0 Then
                                        .FillStyle = FillStyleSettings.flexFillRepeat
                                        .Row = (z) : .Col = 0 : .ColSel = (.Cols - 1)
                                        .CellForeColor = System.Drawing.Color.Magenta
                                        .FillStyle = FillStyleSettings.flexFillSingle
                                    Else
                                        .FillStyle = FillStyleSettings.flexFillRepeat
                                        .Row = (z) : .Col = 0 : .ColSel = (.Cols - 1)
                                        .CellForeColor = Color.Red
                                        .FillStyle = FillStyleSettings.flexFillSingle
                                    End If

                                    ' Only paid rows whose column 8 starts with "00" or "31" add
                                    ' to the devolution count and to the DP register, value
                                    ' (column 4) and tax (column 5) totals.
                                    If rsTipoServ = "00" Or rsTipoServ = "31" Then
                                        txtEsDevol.Text = CInt(txtEsDevol.Text) + 1
                                        txtDpReg.Text = CInt(txtDpReg.Text) + 1
                                        txtDpVlr.Text = Format(CDbl(txtDpVlr.Text) + CDbl(.TextMatrix(z, 4)), "Standard")
                                        txtDpTax.Text = Format(CDbl(txtDpTax.Text) + CDbl(.TextMatrix(z, 5)), "Standard")
                                    End If
                                ' Devolution rows were already counted when the status was set;
                                ' here they are only colored.
                                ElseIf .TextMatrix(z, 10) = "Devolução" Then
                                    .FillStyle = FillStyleSettings.flexFillRepeat
                                    .Row = (z) : .Col = 0 : .ColSel = (.Cols - 1)
                                    .CellForeColor = Color.BlueViolet
                                    .FillStyle = FillStyleSettings.flexFillSingle
                                Else
                                    ' Every remaining status, from "em Reserva" to "em Aberta", is
                                    ' magenta when the difference is non-zero and otherwise takes
                                    ' the color from the OLE value. Each of them is counted in
                                    ' txtEsReceb.
                                    If .TextMatrix(z, 12) <> 0 Then
                                        .FillStyle = FillStyleSettings.flexFillRepeat
                                        .Row = (z) : .Col = 0 : .ColSel = (.Cols - 1)
                                        .CellForeColor = Color.Magenta
                                        .FillStyle = FillStyleSettings.flexFillSingle
                                    Else
                                        .FillStyle = FillStyleSettings.flexFillRepeat
                                        .Row = (z) : .Col = 0 : .ColSel = (.Cols - 1)
                                        .CellForeColor = System.Drawing.ColorTranslator.FromOle(&H80000008)
                                        .FillStyle = FillStyleSettings.flexFillSingle
                                    End If

                                    txtEsReceb.Text = CInt(txtEsReceb.Text) + 1
                                End If
                            Else
                                ' No record found: the number column is blanked, Tipo is "B" and
                                ' the difference is 0. The row turns lime and is counted with the
                                ' unreconciled ones.
                                .TextMatrix(z, 1) = "              "
                                .TextMatrix(z, 10) = "Não Encontrada"    'Situação
                                .TextMatrix(z, 11) = "B" 'Tipo 
                                .TextMatrix(z, 12) = Format(0, "Standard")

                                .TextMatrix(z, 14) = "0"
                                .TextMatrix(z, 15) = "0"

                                .FillStyle = FillStyleSettings.flexFillRepeat
                                .Row = (z) : .Col = 0 : .ColSel = (.Cols - 1)
                                .CellForeColor = Color.Lime
                                .FillStyle = FillStyleSettings.flexFillSingle
                                txtEsNecon.Text = CInt(txtEsNecon.Text) + 1
                                blnANF = True
                            End If
                        End If
                    ElseIf strTipoServ = "Guiche" And (Len(Trim(txtMesAno.Text)) > 0) Then
                        ' Guiche rows share the zone and book positions but carry an
                        ' eight-character account from position 8. Only its last six characters
                        ' are matched, so "00004567" is looked up as "004567".
                        strZona = Mid(.TextMatrix(z, 0), 1, 3)
                        strLivro = Mid(.TextMatrix(z, 0), 5, 2)
                        strConta = Microsoft.VisualBasic.Right(Mid(.TextMatrix(z, 0), 8, 8), 6)

                        If InStr(1, .TextMatrix(z, 1), "-", CompareMethod.Binary) > 0 Then
                            strNumNf = Trim(Microsoft.VisualBasic.Left(.TextMatrix(z, 1), InStr(1, .TextMatrix(z, 1), "-", CompareMethod.Binary) - 1))
                            strMesAno = Trim(Mid(.TextMatrix(z, 1), InStr(1, .TextMatrix(z, 1), "-", CompareMethod.Binary) + 1))
                        Else
                            strMesAno = txtMesAno.Text
                            strNumNf = 0
                        End If

                        'select 
                        If gstrEmpresa_Sigla = "MIDARIA" And (CInt(Microsoft.VisualBasic.Right(strMesAno, 4) & Microsoft.VisualBasic.Left(strMesAno, 2)) <= CInt(Microsoft.VisualBasic.Right(istrMesIni, 4) & Microsoft.VisualBasic.Left(istrMesIni, 2))) Or gstrEmpresa_Sigla = "MELVODEX" Then
                            strSql = ""
                            strSql = strSql & "SELECT * "
                            strSql = strSql & "  FROM `nf` "
                            strSql = strSql & " WHERE conta ='" & LiteralSql(strConta) & "'"
                            ' The period filter is unconditional on this path. An empty period
                            ' after the dash makes CInt fail and ends the pass.
                            strSql = strSql & "   AND mesano_ref=" & CInt(Microsoft.VisualBasic.Right(strMesAno, 4) & Microsoft.VisualBasic.Left(strMesAno, 2)) & " "
                            ' The numnf filter is skipped for MELVODEX.
                            If strNumNf > 0 And (gstrEmpresa_Sigla <> "MELVODEX" Or gstrEmpresa_Sigla = "ALNETO") Then
                                strSql = strSql & "   AND numnf = " & strNumNf & " "
                            End If
                        Else
                            strSql = ""
                            strSql = strSql & "SELECT * "
                            strSql = strSql & "  FROM `nf` "
                            strSql = strSql & " WHERE zona='" & LiteralSql(strZona) & "'"
                            strSql = strSql & "   AND livro='" & LiteralSql(strLivro) & "'"
                            strSql = strSql & "   AND conta ='" & LiteralSql(strConta) & "'"
                            strSql = strSql & "   AND mesano_ref=" & CInt(Microsoft.VisualBasic.Right(strMesAno, 4) & Microsoft.VisualBasic.Left(strMesAno, 2)) & " "
                            If strNumNf > 0 Then
                                strSql = strSql & "   AND numnf = " & strNumNf & " "
                            End If
                        End If
                        objAtualizaBancoDados.QUERY_NAME = strSql
                        ' Kept in dt3, separate from the tables used by the Debitos/Boleto path.
                        dt3 = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)
                        ' No cancellation lookup is made on this path. blnCancAnt therefore stays
                        ' False, and the "com NF Cancelada" status cannot arise for Guiche rows.
                        If dt3.Rows.Count > 0 Then
                            For Each dr As DataRow In dt3.Rows
                                istrTabNf = "nf"
                                strNumNf = IIf(IsDBNull(dr("numnf")), 0, dr("numnf"))
                                strMesAno = Trim(IIf(IsDBNull(dr("mesano")), "00/0000", dr("mesano")))
                                strFlgSt = Trim(IIf(IsDBNull(dr("flgst")), "", dr("flgst")))
                                dbVencCfp = IIf(IsDBNull(dr("datavenc")), "01/01/1900", dr("datavenc"))
                                strVenc = Trim(IIf(IsDBNull(dr("ta")), "01B100", dr("ta")))
                                strVlrLiq = IIf(IsDBNull(dr("valorliq")), IIf(IsDBNull(dr("valortot")), 0, dr("valortot")), dr("valorliq"))
                                inTeste = IIf(IsDBNull(dr("cons_id")), 0, dr("cons_id"))
                                strCanc = IIf(IsDBNull(dr("unid_id")), 0, dr("unid_id"))
                            Next
                        Else
                            strSql = ""
                            strSql = strSql & "SELECT * "
                            strSql = strSql & "  FROM `nftransicao` "
                            ' Unlike the nf query above, the account-only rule for nftransicao
                            ' applies to MELVODEX and ALNETO, not to MIDARIA.
                            If gstrEmpresa_Sigla = "MELVODEX" Or gstrEmpresa_Sigla = "ALNETO" Then
                                strSql = strSql & " WHERE conta='" & LiteralSql(strConta) & "'"
                            Else
                                strSql = strSql & " WHERE zona='" & LiteralSql(strZona) & "'"
                                strSql = strSql & "   AND livro='" & LiteralSql(strLivro) & "'"
                                strSql = strSql & "   AND conta ='" & LiteralSql(strConta) & "'"
                            End If
                            strSql = strSql & "   AND mesano_ref=" & CInt(Microsoft.VisualBasic.Right(strMesAno, 4) & Microsoft.VisualBasic.Left(strMesAno, 2)) & " "
                            If strNumNf > 0 Then
                                strSql = strSql & "   AND numnf = " & strNumNf & " "
                            End If
                            objAtualizaBancoDados.QUERY_NAME = strSql
                            dt4 = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)
                            If dt4.Rows.Count > 0 Then
                                For Each dr As DataRow In dt4.Rows
                                    istrTabNf = "nftransicao"
                                    iblnTransicao = True
                                    blnEmFat = True
                                    strNumNf = IIf(IsDBNull(dr("numnf")), 0, dr("numnf"))
                                    strMesAno = Trim(IIf(IsDBNull(dr("mesano")), "00/0000", dr("mesano")))
                                    strFlgSt = Trim(IIf(IsDBNull(dr("flgst")), "", dr("flgst")))
                                    dbVencCfp = IIf(IsDBNull(dr("datavenc")), "01/01/1900", dr("datavenc"))
                                    strVenc = Trim(IIf(IsDBNull(dr("ta")), "01B100", dr("ta")))
                                    strVlrLiq = IIf(IsDBNull(dr("valorliq")), IIf(IsDBNull(dr("valortot")), 0, dr("valortot")), dr("valorliq"))
                                    inTeste = IIf(IsDBNull(dr("cons_id")), 0, dr("cons_id"))
                                    strCanc = IIf(IsDBNull(dr("unid_id")), 0, dr("unid_id"))
                                Next
                            Else
                                ' Neither table matched; number 0 leads to "Não Encontrada" below.
                                strNumNf = 0
                                strMesAno = ""
                                strFlgSt = ""
                                dbVencCfp = CDate("01/01/1900")
                                strVenc = "01B100"
                                strVlrLiq = 0
                                inTeste = 0
                                strCanc = 0
                            End If
                        End If

                        ' The Guiche layout sits one column to the right of the Debitos layout:
                        ' due date in 4, value in 5, tax in 6. That is why the cancelled row
                        ' clears column 4 with the blank date.
                        If strFlgSt = "C" Then
                            .TextMatrix(z, 1) = "              "
                            .TextMatrix(z, 4) = "00/00/0000"

                            .TextMatrix(z, 10) = "Fatura Cancelada"
                            .TextMatrix(z, 11) = "B"
                            .TextMatrix(z, 12) = Format(0, "Standard")
                            .TextMatrix(z, 14) = "0"
                            .TextMatrix(z, 15) = "0"
                            .FillStyle = FillStyleSettings.flexFillRepeat
                            .Row = (z) : .Col = 0 : .ColSel = (.Cols - 1)
                            .CellForeColor = Color.Blue
                            .FillStyle = FillStyleSettings.flexFillSingle
                            txtEsNecon.Text = CInt(txtEsNecon.Text) + 1
                            iblnCancelada = True
                        Else
                            If strNumNf > 0 Then
                                ' Column 0 is left as imported on this path, unlike the Debitos
                                ' path.
                                .TextMatrix(z, 1) = Format(CStr(strNumNf), "000000000") & " - " & strMesAno
                                .TextMatrix(z, 4) = IIf(dbVencCfp <> CDate("01/01/1900"), dbVencCfp, "00/00/0000")
                                If fRetornaDevolucao(strNumNf, strMesAno) = True Then
                                    .TextMatrix(z, 10) = "Devolução"    'Situação
                                    txtEsDevol.Text = CInt(txtEsDevol.Text) + 1
                                Else
                                    .TextMatrix(z, 10) = IIf(strFlgSt = "P", "Paga", IIf(strFlgSt = "R", "em Reserva", IIf(strFlgSt = "J", "em Judice", IIf(blnEmFat = True, "em Faturamento", IIf(blnCancAnt = True, "em Aberta - com NF Cancelada (" & strNumNfCanc & ")", "em Aberta")))))     'Situação
                                End If

                                .TextMatrix(z, 11) = Mid(strVenc, 3, 1) 'Tipo 
                                ' Difference against the file value, which this layout keeps in
                                ' column 5.
                                .TextMatrix(z, 12) = Format(strVlrLiq - .TextMatrix(z, 5), "Standard")

                                .TextMatrix(z, 14) = inTeste
                                .TextMatrix(z, 15) = strCanc

                                ' The row is reset to the OLE-value color first. Statuses that are
                                ' not recolored below keep that color.
                                .FillStyle = FillStyleSettings.flexFillRepeat
                                .Row = (z) : .Col = 0 : .ColSel = (.Cols - 1)
                                .CellForeColor = System.Drawing.ColorTranslator.FromOle(&H80000008)
                                .FillStyle = FillStyleSettings.flexFillSingle

                                If .TextMatrix(z, 10) = "Paga" Then
                                    If .TextMatrix(z, 12) <> 0 Then
                                        .FillStyle = FillStyleSettings.flexFillRepeat
                                        .Row = (z) : .Col = 0 : .ColSel = (.Cols - 1)
                                        .CellForeColor = System.Drawing.Color.Magenta
                                        .FillStyle = FillStyleSettings.flexFillSingle
                                    Else
                                        .FillStyle = FillStyleSettings.flexFillRepeat
                                        .Row = (z) : .Col = 0 : .ColSel = (.Cols - 1)
                                        .CellForeColor = Color.Red
                                        .FillStyle = FillStyleSettings.flexFillSingle
                                    End If
                                    ' On this path every paid row, whatever its column 8 code,
                                    ' adds to the devolution count and the DP totals, using value
                                    ' column 5 and tax column 6.
                                    txtEsDevol.Text = CInt(txtEsDevol.Text) + 1
                                    txtDpReg.Text = CInt(txtDpReg.Text) + 1
                                    txtDpVlr.Text = Format(CDbl(txtDpVlr.Text) + CDbl(.TextMatrix(z, 5)), "Standard")
                                    txtDpTax.Text = Format(CDbl(txtDpTax.Text) + CDbl(.TextMatrix(z, 6)), "Standard")

                                ' Open rows and reserved or judicial rows feed separate register,
                                ' value and tax totals, and both are counted in txtEsReceb. "em
                                ' Faturamento" matches none of these branches and changes no
                                ' counter.
                                ElseIf .TextMatrix(z, 10) = "em Aberta" Then
                                    txtEsReceb.Text = CInt(txtEsReceb.Text) + 1
                                    txtReReg.Text = CInt(txtReReg.Text) + 1
                                    txtReVlr.Text = Format(CDbl(txtReVlr.Text) + CDbl(.TextMatrix(z, 5)), "Standard")
                                    txtReTax.Text = Format(CDbl(txtReTax.Text) + CDbl(.TextMatrix(z, 6)), "Standard")
                                ElseIf .TextMatrix(z, 10) = "em Reserva" Or .TextMatrix(z, 10) = "em Judice" Then
                                    txtEsReceb.Text = CInt(txtEsReceb.Text) + 1
                                    txtResReg.Text = CInt(txtResReg.Text) + 1
                                    txtResVlr.Text = Format(CDbl(txtResVlr.Text) + CDbl(.TextMatrix(z, 5)), "Standard")
                                    txtResTax.Text = Format(CDbl(txtResTax.Text) + CDbl(.TextMatrix(z, 6)), "Standard")
                                ElseIf .TextMatrix(z, 10) = "Devolução" Then
                                    .FillStyle = FillStyleSettings.flexFillRepeat
                                    .Row = (z) : .Col = 0 : .ColSel = (.Cols - 1)
                                    .CellForeColor = Color.BlueViolet
                                    .FillStyle = FillStyleSettings.flexFillSingle
                                End If
                            Else
                                ' Not found: the period column is blanked as a date, the row turns
                                ' lime and is counted as unreconciled.
                                .TextMatrix(z, 1) = "              "
                                .TextMatrix(z, 4) = "00/00/0000"
                                .TextMatrix(z, 10) = "Não Encontrada"    'Situação
                                .TextMatrix(z, 11) = "B" 'Tipo 
                                .TextMatrix(z, 12) = Format(0, "Standard")
                                .TextMatrix(z, 14) = "0"
                                .TextMatrix(z, 15) = "0"
                                .FillStyle = FillStyleSettings.flexFillRepeat
                                .Row = (z) : .Col = 0 : .ColSel = (.Cols - 1)
                                .CellForeColor = Color.Lime
                                .FillStyle = FillStyleSettings.flexFillSingle
                                txtEsNecon.Text = CDbl(txtEsNecon.Text) + 1
                                blnANF = True
                            End If
                        End If
                    End If
                Next z

            End With

            'Checa ocorrencias de duplicidade
            AnalizaGradeDuplicidade()

            'Finaliza Barra de Progresso
            prb = ProgressBar
            lblPercAux = Me.lblPerc
            lblInfoAux = Me.lblInfo
            ' Mode 2 closes the progress display. It is only reached when no row raised an error.
            BarraProgresso(prb, lblPercAux, lblInfoAux, 2, 0, "")

        Catch ex As Exception
            ' Any exception, from a failed conversion or query in any row, lands here. The
            ' remaining rows stay as imported, the duplicate check is skipped and the progress bar
            ' is not closed; Err.Description carries the caught exception's message.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: AnalizaGradeCaixa", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Prepares a text value for a single-quoted SQL literal by doubling backslashes and single
    ''' quotes, so "d'agua" becomes "d''agua" and "a\b" becomes "a\\b". Nothing yields an empty
    ''' string, so the filter then compares against an empty value.
    ''' </summary>
    Private Shared Function LiteralSql(ByVal valor As String) As String
        If valor Is Nothing Then Return String.Empty
        Return valor.Replace("\", "\\").Replace("'", "''")
    End Function


End Class
