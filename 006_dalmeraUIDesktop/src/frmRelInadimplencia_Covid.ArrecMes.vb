' Fills the arrears report's per-month "arrecadação" totals: ArrecMes first writes one grid column
' header per month, from the final selected month back to the initial one. Then, for each of those
' months, it reads the invoices paid in that month from nf. It adds each invoice's valortot into
' the matching *_arre column of the inadimplentes_Fatur row keyed by the "mm/yyyy" text. The
' header step must run first, because the month loop reads its periods back from row 0 of
' mfgFaturado. It also relies on form-level state shared with other members: ilngPerAno, dt, dt1
' and the query objects and repositories.
Imports GemBox.Spreadsheet
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6


Partial Class frmRelInadimplencia_Covid
    Inherits System.Windows.Forms.Form


    Private Sub ArrecMes()

        lblInfo.Text = " Buscando os dados por Mês aguarde..."
        lblInfo.Refresh()

        Dim lngContAno As Short
        Dim lngContLivro As Short
        Dim lngContZona As Short
        Dim strTA As String
        Dim strSQL As String
        Dim ZONA As String
        Dim lngValorGeral As Decimal
        Dim lngValorNF As Double
        Dim strLivro As String

        Dim lngClaSub As Integer


        Dim strA_MES As String
        Dim strA_ANO As String

        Dim I As Decimal
        Dim X As Decimal
        Dim indice As Decimal

        Dim strLivroGeral As String
        Dim IR As Double
        Dim IOR As Double
        Dim II As Double
        Dim IIP As Double
        Dim ICM As Double
        Dim IIPU As Double
        Dim IIL As Double
        Dim ISP As Double
        Dim tipo As String

        Dim dtpAux As Date
        Dim dtpAuxInicial As Date

        Dim lngNumRegAno As String

        Dim sglPerc As Double


        Dim bln_AI As Boolean

        Dim bln_Trib As Boolean
        Dim shortULT As Short


        Dim strNLivro As String
        Dim shortTamAno As Short


        bln_Trib = True

        ' Both picker values are cut down to month and year, so the DateDiff below counts whole
        ' months between the two selected months.
        dtpAux = VB6.Format(dtpMesAno.Value, "mm/yyyy")
        dtpAuxInicial = VB6.Format(dtpMesAnoInicial.Value, "mm/yyyy")


        ' Example: initial 11/2019 and final 02/2020 give shortULT = 3, so four columns (0 to 3)
        ' are built.
        shortULT = DateDiff(Microsoft.VisualBasic.DateInterval.Month, dtpAuxInicial.Date, dtpAux.Date)

        ' Column X holds the final month minus X months, so column 0 is the most recent. With the
        ' example above, ilngPerAno(1..4) becomes 202002, 202001, 201912, 201911, and the headers
        ' read 02/2020, 01/2020, 12/2019, 11/2019. ilngPerAno is indexed from 1, while grid
        ' columns start at 0.
        For X = 0 To shortULT
            ilngPerAno(X + 1) = VB6.Format(DateAdd(DateInterval.Month, IIf(X = 0, 0, X * -1), dtpAux), "yyyymm")
            mfgFaturado.set_TextMatrix(0, X, Strings.Right(ilngPerAno(X + 1), 2) & "/" & Strings.Left(ilngPerAno(X + 1), 4))
            mfgAberto.set_TextMatrix(0, X, Strings.Right(ilngPerAno(X + 1), 2) & "/" & Strings.Left(ilngPerAno(X + 1), 4))
            mfgAberto.Refresh()
            System.Windows.Forms.Application.DoEvents()
        Next X
        System.Windows.Forms.Application.DoEvents()

        ''RECEBER NFS Covid-19 Prefeitura

        For indice = 0 To shortULT

            ' Each pass handles one grid column, and the month it works on comes only from that
            ' column's "mm/yyyy" header text.
            lblInfo1.Text = " Buscando os dados de Arrec. Mês " & VB6.Format(mfgFaturado.get_TextMatrix(0, indice), "mm/yyyy")

            ' bln_Trib is set to True above, so this block runs for every month column.
            If bln_Trib = True Then

                strSQL = ""
                strSQL = strSQL & "SELECT numnf, mesano, mesano_ref, ta, zona, livro, conta, cons_id, unid_id, grupo, valortot, valorliq, codclas, flgst, datast, datapag " & vbNewLine
                strSQL = strSQL & "  FROM nf " & vbNewLine


                ' Mid(...,4,4) takes the year and Mid(...,1,2) the month from the "mm/yyyy"
                ' header. For example, "03/2020" yields datapag between '2020-03-01' and
                ' '2020-03-31'.
                strSQL = strSQL & " WHERE datapag between '" & CStr(Mid(mfgFaturado.get_TextMatrix(0, indice), 4, 4) & "-" & Mid(mfgFaturado.get_TextMatrix(0, indice), 1, 2)) & "-01'  and '" & CStr(Mid(mfgFaturado.get_TextMatrix(0, indice), 4, 4) & "-" & Mid(mfgFaturado.get_TextMatrix(0, indice), 1, 2)) & "-31'"

                objAtualizaBancoDados.QUERY_NAME = strSQL
                dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)


                If dt.Rows.Count > 0 Then

                    ' Sets the progress bar range to the number of paid invoices; the call after
                    ' each row advances it by one.
                    BarraProgresso(ProgressBar(1), lblPerc(1), lblInfo, 0, dt.Rows.Count, "")

                    For Each r As DataRow In dt.Rows

                        ' A null valortot counts as 0 and a null codclas becomes class 0. Class 0
                        ' falls into the <= 3999 branch below, so it is added to Industrial_arre.
                        lngValorNF = IIf(IsDBNull(r("valortot")), 0, r("valortot"))

                        lngClaSub = IIf(IsDBNull(r("codclas")), 0, r("codclas"))

                        ' bln_AI is always True here, so every invoice goes through the
                        ' accumulate-or-insert step.
                        bln_AI = True

                        '''começa no II
                        If bln_AI = True Then

                            strSQL = ""
                            strSQL = strSQL & "SELECT * FROM inadimplentes_Fatur " & vbNewLine
                            ' The summary row is looked up again for each invoice, so a row
                            ' inserted for an earlier invoice of the same month is found and
                            ' updated for the next one.
                            strSQL = strSQL & " WHERE Data = '" & VB6.Format(mfgFaturado.get_TextMatrix(0, indice), "mm/yyyy") & "'"

                            objAtualizaBancoDados.QUERY_NAME = strSQL
                            dt1 = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

                            'Totais da Grade 
                            'Totais da Grade 

                            If dt1.Rows.Count > 0 Then
                                For Each r2 As DataRow In dt1.Rows

                                    ' The stored totals are read and this invoice's value is added
                                    ' on top. Values already in the row from earlier invoices, or
                                    ' from earlier runs, are kept and added to.
                                    IR = IIf(IsDBNull(r2("Residencial_arre")), 0, r2("Residencial_arre"))
                                    IOR = IIf(IsDBNull(r2("Residencial_Outros_arre")), 0, r2("Residencial_Outros_arre"))
                                    II = IIf(IsDBNull(r2("Industrial_arre")), 0, r2("Industrial_arre"))
                                    IIP = IIf(IsDBNull(r2("Comercial_arre")), 0, r2("Comercial_arre"))
                                    ICM = IIf(IsDBNull(r2("Rural_arre")), 0, r2("Rural_arre"))
                                    IIPU = IIf(IsDBNull(r2("Poder_Publico_arre")), 0, r2("Poder_Publico_arre"))
                                    IIL = IIf(IsDBNull(r2("Iluminacao_Publica_arre")), 0, r2("Iluminacao_Publica_arre"))
                                    ISP = IIf(IsDBNull(r2("Servico_Publico_arre")), 0, r2("Servico_Publico_arre"))
                                    Dim AO As Double = IIf(IsDBNull(r2("Outros_arre")), 0, r2("Outros_arre"))


                                    ' Class codes are routed by their leading digits. Any class
                                    ' starting with 91 adds to Residencial_arre. A 91xx class
                                    ' other than 9101 also adds to Residencial_Outros_arre. Class
                                    ' 9101 falls through the ElseIf chain, because 9101 is above
                                    ' 3999 and starts with 9, so it counts only as residencial.
                                    If CDbl(Mid(lngClaSub, 1, 2)) = 91 Then
                                        IR = IR + lngValorNF
                                    End If
                                    If CDbl(Mid(lngClaSub, 1, 2)) = 91 And lngClaSub <> 9101 Then
                                        IOR = IOR + lngValorNF
                                    ElseIf lngClaSub <= 3999 Then
                                        II = II + lngValorNF
                                    ElseIf CDbl(Mid(lngClaSub, 1, 1)) = 4 Then
                                        IIP = IIP + lngValorNF
                                    ElseIf CDbl(Mid(lngClaSub, 1, 1)) = 5 Then
                                        ICM = ICM + lngValorNF
                                    ElseIf lngClaSub >= 6100 And lngClaSub <= 6399 Then
                                        IIPU = IIPU + lngValorNF
                                    ElseIf lngClaSub >= 6400 And lngClaSub <= 6499 Then
                                        IIL = IIL + lngValorNF
                                    ElseIf CDbl(Mid(lngClaSub, 1, 1)) = 7 Then
                                        ISP = ISP + lngValorNF
                                    ElseIf CDbl(Mid(lngClaSub, 1, 1)) = 8 Then
                                        AO = AO + lngValorNF
                                    End If


                                    ' The UPDATE mirrors the branch chain above so that only the
                                    ' column(s) just changed are written. For a 91xx class other
                                    ' than 9101, the statement sets Residencial_arre and then
                                    ' appends Residencial_Outros_arre after a comma.
                                    strSQL = ""
                                    strSQL = strSQL & "UPDATE `inadimplentes_Fatur` "

                                    If CDbl(Mid(lngClaSub, 1, 2)) = 91 Then
                                        ' Replace turns the Double into text and swaps a decimal
                                        ' comma for a dot, so the value is written with a dot
                                        ' separator even under a comma-decimal culture.
                                        strSQL = strSQL & " SET `Residencial_arre` = '" & Replace(IR, ",", ".") & "'"
                                    End If

                                    If CDbl(Mid(lngClaSub, 1, 2)) = 91 And lngClaSub <> 9101 Then
                                        strSQL = strSQL & " , `Residencial_Outros_arre` = '" & Replace(IOR, ",", ".") & "'"
                                    ElseIf lngClaSub <= 3999 Then
                                        strSQL = strSQL & " SET `Industrial_arre` = '" & Replace(II, ",", ".") & "'"
                                    ElseIf CDbl(Mid(lngClaSub, 1, 1)) = 4 Then
                                        strSQL = strSQL & " SET `Comercial_arre` = '" & Replace(IIP, ",", ".") & "'"
                                    ElseIf CDbl(Mid(lngClaSub, 1, 1)) = 5 Then
                                        strSQL = strSQL & " SET `Rural_arre` = '" & Replace(ICM, ",", ".") & "'"
                                    ElseIf lngClaSub >= 6100 And lngClaSub <= 6399 Then
                                        strSQL = strSQL & " SET `Poder_Publico_arre` = '" & Replace(IIPU, ",", ".") & "'"
                                    ElseIf lngClaSub >= 6400 And lngClaSub <= 6499 Then
                                        strSQL = strSQL & " SET `Iluminacao_Publica_arre` = '" & Replace(IIL, ",", ".") & "'"
                                    ElseIf CDbl(Mid(lngClaSub, 1, 1)) = 7 Then
                                        strSQL = strSQL & " SET `Servico_Publico_arre` = '" & Replace(ISP, ",", ".") & "'"
                                    ElseIf CDbl(Mid(lngClaSub, 1, 1)) = 8 Then
                                        strSQL = strSQL & " SET `Outros_arre` = '" & Replace(AO, ",", ".") & "'"
                                    End If

                                    ' The WHERE clause matches on Data only, so it updates every
                                    ' inadimplentes_Fatur row holding that month text.
                                    strSQL = strSQL & " WHERE Data = '" & VB6.Format(mfgFaturado.get_TextMatrix(0, indice), "mm/yyyy") & "'"

                                    ' When the class matched no branch, no SET clause was added
                                    ' and the statement is skipped. Example: class 6050 yields
                                    ' only "UPDATE ... WHERE Data = ...".
                                    If InStr(strSQL, " SET ") > 0 Then
                                        objExecAtualizaBancoDados.QUERY_NAME = strSQL
                                        repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)
                                    End If
                                Next
                            Else

                                ' With no summary row yet for the month, a new one is created with
                                ' this invoice's value in its class column(s). Columns not named
                                ' take whatever the table assigns on insert. This uses MySQL's
                                ' INSERT ... SET form.
                                strSQL = ""
                                strSQL = "INSERT INTO `inadimplentes_Fatur` SET "
                                strSQL = strSQL & " `Data` = '" & VB6.Format(mfgFaturado.get_TextMatrix(0, indice), "mm/yyyy") & "'"

                                ' This follows the same class routing as the update. A class that
                                ' matches no branch still inserts a row that carries only Data.
                                If CDbl(Mid(lngClaSub, 1, 2)) = 91 Then
                                    strSQL = strSQL & " ,`Residencial_arre` = '" & Replace(lngValorNF, ",", ".") & "'"
                                End If

                                If CDbl(Mid(lngClaSub, 1, 2)) = 91 And lngClaSub <> 9101 Then
                                    strSQL = strSQL & " ,`Residencial_Outros_arre` = '" & Replace(lngValorNF, ",", ".") & "'"
                                ElseIf lngClaSub <= 3999 Then
                                    strSQL = strSQL & " ,`Industrial_arre` = '" & Replace(lngValorNF, ",", ".") & "'"
                                ElseIf CDbl(Mid(lngClaSub, 1, 1)) = 4 Then
                                    strSQL = strSQL & " ,`Comercial_arre` = '" & Replace(lngValorNF, ",", ".") & "'"
                                ElseIf CDbl(Mid(lngClaSub, 1, 1)) = 5 Then
                                    strSQL = strSQL & " ,`Rural_arre` = '" & Replace(lngValorNF, ",", ".") & "'"
                                ElseIf lngClaSub >= 6100 And lngClaSub <= 6399 Then
                                    strSQL = strSQL & " ,`Poder_Publico_arre` = '" & Replace(lngValorNF, ",", ".") & "'"
                                ElseIf lngClaSub >= 6400 And lngClaSub <= 6499 Then
                                    strSQL = strSQL & " ,`Iluminacao_Publica_arre` = '" & Replace(lngValorNF, ",", ".") & "'"
                                ElseIf CDbl(Mid(lngClaSub, 1, 1)) = 7 Then
                                    strSQL = strSQL & " ,`Servico_Publico_arre` = '" & Replace(lngValorNF, ",", ".") & "'"
                                ElseIf CDbl(Mid(lngClaSub, 1, 1)) = 8 Then
                                    strSQL = strSQL & " ,`Outros_arre` = '" & Replace(lngValorNF, ",", ".") & "'"
                                End If

                                objExecAtualizaBancoDados.QUERY_NAME = strSQL
                                repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

                            End If

                        End If

                        ' Advances the progress bar by one invoice. The label text comes from
                        ' strLivro, which nothing in this method assigns.
                        BarraProgresso(ProgressBar(1), lblPerc(1), lblInfo, 1, 0, " " & strLivro & " ")

                    Next
                Else

                    ' When no invoice was paid in the month, a row with all nine *_arre columns
                    ' set to 0 is inserted. This happens without first checking whether
                    ' inadimplentes_Fatur already has a row for that Data.
                    strSQL = ""
                    strSQL = "INSERT INTO `inadimplentes_Fatur` SET "
                    strSQL = strSQL & " `Data` = '" & VB6.Format(mfgFaturado.get_TextMatrix(0, indice), "mm/yyyy") & "'"
                    strSQL = strSQL & " ,`Residencial_arre` = 0"
                    strSQL = strSQL & " ,`Residencial_Outros_arre` = 0"
                    strSQL = strSQL & " ,`Industrial_arre` = 0"
                    strSQL = strSQL & " ,`Comercial_arre` = 0"
                    strSQL = strSQL & " ,`Rural_arre` = 0"
                    strSQL = strSQL & " ,`Poder_Publico_arre` = 0"
                    strSQL = strSQL & " ,`Iluminacao_Publica_arre` = 0"
                    strSQL = strSQL & " ,`Servico_Publico_arre` = 0"
                    strSQL = strSQL & " ,`Outros_arre` = 0"
                    ' This uses the execute repository rather than Consultar, because the
                    ' statement returns no rows.
                    objExecAtualizaBancoDados.QUERY_NAME = strSQL
                    repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

                End If

            End If

        Next

    End Sub


End Class
