' Builds a month-by-month summary of billed amounts by consumer class. For each month in the range
' chosen on the form, FaturMes reads the invoices in nf that fall due in that month and adds each
' invoice total into one inadimplentes_Fatur row, keyed by the month as mm/yyyy text. The first
' loop writes month labels into row 0 of both grids, newest month first. The second loop reads
' those labels back as its only source of the month, so the labels must be filled before the
' queries run. Running totals live in the database rather than in memory: each invoice re-reads
' the month row, adds its value to one or two class columns and writes them back, or inserts the
' row when none exists yet.
Imports dalmera.BLL.Repositorio
Imports dalmera.BLL
Imports dalmera.ENTIDADE
Imports Microsoft.VisualBasic.Compatibility

Partial Friend Class frmRelInadimplencia_Covid
    Inherits System.Windows.Forms.Form

#Region "Controls"

#End Region


#Region "Variables"


#End Region


#Region "Functions"

    ''' <summary>
    ''' Depends on form members dt, dt1, ilngPerAno, the two grids and the query objects with their
    ''' repositories. If the initial month is later than the final month, intMes is zero or negative
    ''' and neither loop runs.
    ''' </summary>
    Private Sub FaturMes()
        lblInfo.Text = " Buscando os dados por Mês aguarde..."
        lblInfo.Refresh()

        Dim lngRefer_aux As Double
        Dim valor As Integer
        Dim dbSomaResidencial As Double
        Dim dbSomaOutro As Double
        Dim dbSomaIndustrial As Double
        Dim dbSomaComercial As Double
        Dim dbSomaRural As Double
        Dim dbSomaPoderPub As Double
        Dim dbSomaiLuminacao As Double
        Dim dbSomaServicoPub As Double
        Dim dbOutros As Double

        Dim n As Decimal
        Dim strMesAnoFinal As DateTime
        Dim strMesAnoInicial As DateTime
        Dim strMesRefer As String
        Dim strSQL As String


        Dim Faturado As Boolean = True
        Dim Pendente As Boolean = True


        ' The pickers are reduced to month and year text and converted back to DateTime, so only
        ' month and year set the range.
        strMesAnoFinal = VB6.Format(dtpMesAno.Value, "mm/yyyy")
        strMesAnoInicial = VB6.Format(dtpMesAnoInicial.Value, "mm/yyyy")
        Dim intMes As Int16
        ' The month count includes both ends. From 01/2020 to 06/2020, DateDiff gives 5, so intMes
        ' is 6 columns.
        intMes = DateDiff(DateInterval.Month, strMesAnoInicial, strMesAnoFinal) + 1


        'PEGA O PERIODO DO ANO CORRETO

        For n = 0 To intMes - 1

            ' Column n holds the final month minus n months, so the grid runs from newest to
            ' oldest, and the IIf just yields -n. With a final month of 06/2020, n = 2 gives
            ' 202004, stored in ilngPerAno(3) because the array is filled from index 1.
            ilngPerAno(n + 1) = VB6.Format(DateAdd(DateInterval.Month, IIf(n = 0, 0, n * -1), strMesAnoFinal), "yyyymm")

            ' The yyyymm value is turned into mm/yyyy for the header, so 202004 becomes 04/2020.
            ' The substring cuts and Data comparisons below depend on this exact layout.
            mfgFaturado.TextMatrix(0, n) = Microsoft.VisualBasic.Right(ilngPerAno(n + 1), 2) & "/" & Microsoft.VisualBasic.Left(ilngPerAno(n + 1), 4)
            mfgAberto.TextMatrix(0, n) = Microsoft.VisualBasic.Right(ilngPerAno(n + 1), 2) & "/" & Microsoft.VisualBasic.Left(ilngPerAno(n + 1), 4)
            mfgAberto.Refresh()
            ' Lets the form repaint while the headers fill in.
            System.Windows.Forms.Application.DoEvents()
        Next

        System.Windows.Forms.Application.DoEvents()

        For n = 0 To intMes - 1

            lblInfo1.Text = " Buscando os dados de Fatur. Mês " & VB6.Format(mfgFaturado.TextMatrix(0, n), "mm/yyyy")

            ' Faturado and Pendente are set True above and not changed in this method, so both
            ' guarded branches run for every month.
            If Faturado = True Then

                strSQL = ""
                strSQL = strSQL & "SELECT numnf, mesano, mesano_ref, ta, zona, livro, conta, cons_id, unid_id, grupo, valortot, valorliq, codclas, flgst, datast, datapag " & vbNewLine
                strSQL = strSQL & "  FROM nf " & vbNewLine
                ' The month bounds are cut from the header text. For 05/2020, Mid(...,4,4) is 2020
                ' and Mid(...,1,2) is 05, giving datavenc between '2020-05-01' and '2020-05-31'.
                ' Rows are selected by due date, not by the mesano columns.
                strSQL = strSQL & " WHERE datavenc between '" & Mid(mfgFaturado.TextMatrix(0, n), 4, 4) & "-" & Mid(mfgFaturado.TextMatrix(0, n), 1, 2) & "-01' " & " and '" & Mid(mfgFaturado.TextMatrix(0, n), 4, 4) & "-" & Mid(mfgFaturado.TextMatrix(0, n), 1, 2) & "-31'"
                objAtualizaBancoDados.QUERY_NAME = strSQL
                dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

                If dt.Rows.Count > 0 Then
                    ' Called once here with the invoice count, and once per invoice further down
                    ' with a step of 1.
                    BarraProgresso(ProgressBar.Item(1), lblPerc.Item(1), lblInfo, 0, dt.Rows.Count, "")


                    For Each dr As DataRow In dt.Rows
                        ' Null totals and null class codes become 0. A null codclas therefore
                        ' falls into the Industrial branch below, because 0 <= 3999.
                        lngRefer_aux = IIf(IsDBNull(dr("valortot")), 0, dr("valortot"))
                        valor = IIf(IsDBNull(dr("codclas")), 0, dr("codclas"))

                        ' Pesquisa se o Cliente já está cadastrado na base, senão inclui
                        If Pendente = True Then

                            strSQL = ""
                            strSQL = strSQL & "SELECT * FROM inadimplentes_Fatur " & vbNewLine
                            ' The month row is re-read for every invoice because the totals
                            ' accumulate in the table. Each invoice must see the sum written by
                            ' the one before it. The key is the same mm/yyyy text that the INSERT
                            ' below writes.
                            strSQL = strSQL & " WHERE Data = '" & VB6.Format(mfgFaturado.TextMatrix(0, n), "mm/yyyy") & "'"
                            objAtualizaBancoDados.QUERY_NAME = strSQL
                            dt1 = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

                            If (dt1.Rows.Count > 0) Then
                                For Each nf As DataRow In dt1.Rows

                                    ' Loads the current stored totals, with null read as 0, so the
                                    ' new invoice is added to what is already there.
                                    dbSomaResidencial = IIf(IsDBNull(nf("Residencial_fatu")), 0, nf("Residencial_fatu"))
                                    dbSomaOutro = IIf(IsDBNull(nf("Residencial_Outros_fatu")), 0, nf("Residencial_Outros_fatu"))
                                    dbSomaIndustrial = IIf(IsDBNull(nf("Industrial_fatu")), 0, nf("Industrial_fatu"))
                                    dbSomaComercial = IIf(IsDBNull(nf("Comercial_fatu")), 0, nf("Comercial_fatu"))
                                    dbSomaRural = IIf(IsDBNull(nf("Rural_fatu")), 0, nf("Rural_fatu"))
                                    dbSomaPoderPub = IIf(IsDBNull(nf("Poder_Publico_fatu")), 0, nf("Poder_Publico_fatu"))
                                    dbSomaiLuminacao = IIf(IsDBNull(nf("Iluminacao_Publica_fatu")), 0, nf("Iluminacao_Publica_fatu"))
                                    dbSomaServicoPub = IIf(IsDBNull(nf("Servico_Publico_fatu")), 0, nf("Servico_Publico_fatu"))
                                    dbOutros = IIf(IsDBNull(nf("Outros_fatu")), 0, nf("Outros_fatu"))

                                    ' Every code whose first two digits are 91 counts as
                                    ' residential. Mid works on the number's text, and the
                                    ' comparison with 91 converts that text back to a number.
                                    If Mid(valor, 1, 2) = 91 Then dbSomaResidencial = dbSomaResidencial + lngRefer_aux

                                    ' Classification is a first-match chain on codclas. For
                                    ' example, 9105 adds to Residencial_Outros as well as
                                    ' Residencial, 2500 to Industrial, 4200 to Comercial, 5100 to
                                    ' Rural, 6250 to Poder_Publico, 6450 to Iluminacao_Publica,
                                    ' 7300 to Servico_Publico and 8100 to Outros. 9101 matches no
                                    ' branch here, so it lands only in Residencial. Codes such as
                                    ' 6000, 6500 or 9200 match nothing.
                                    If Mid(valor, 1, 2) = 91 And valor <> 9101 Then
                                        dbSomaOutro = dbSomaOutro + lngRefer_aux
                                    ElseIf valor <= 3999 Then
                                        dbSomaIndustrial = dbSomaIndustrial + lngRefer_aux
                                    ElseIf Mid(valor, 1, 1) = 4 Then
                                        dbSomaComercial = dbSomaComercial + lngRefer_aux
                                    ElseIf Mid(valor, 1, 1) = 5 Then
                                        dbSomaRural = dbSomaRural + lngRefer_aux
                                    ElseIf valor >= 6100 And valor <= 6399 Then
                                        dbSomaPoderPub = dbSomaPoderPub + lngRefer_aux
                                    ElseIf valor >= 6400 And valor <= 6499 Then
                                        dbSomaiLuminacao = dbSomaiLuminacao + lngRefer_aux
                                    ElseIf Mid(valor, 1, 1) = 7 Then
                                        dbSomaServicoPub = dbSomaServicoPub + lngRefer_aux
                                    ElseIf Mid(valor, 1, 1) = 8 Then
                                        dbOutros = dbOutros + lngRefer_aux
                                    End If

                                    strSQL = ""
                                    strSQL = strSQL & "UPDATE `inadimplentes_Fatur` "

                                    ' The SET clause mirrors the chain above, so only the columns
                                    ' just changed are written. For 91 codes the residential
                                    ' column opens the SET and Residencial_Outros follows after a
                                    ' comma; every other branch opens the SET itself.
                                    If Mid(valor, 1, 2) = 91 Then
                                        ' Replace swaps a comma decimal separator, if the current
                                        ' culture formats numbers that way, for the dot the SQL
                                        ' text needs: 1234,5 becomes 1234.5.
                                        strSQL = strSQL & " SET `Residencial_fatu` = '" & Replace(dbSomaResidencial, ",", ".") & "'"
                                    End If
                                    If Mid(valor, 1, 2) = 91 And valor <> 9101 Then
                                        strSQL = strSQL & " , `Residencial_Outros_fatu` = '" & Replace(dbSomaOutro, ",", ".") & "'"
                                    ElseIf valor <= 3999 Then
                                        strSQL = strSQL & " SET `Industrial_fatu` = '" & Replace(dbSomaIndustrial, ",", ".") & "'"
                                    ElseIf Mid(valor, 1, 1) = 4 Then
                                        strSQL = strSQL & " SET `Comercial_fatu` = '" & Replace(dbSomaComercial, ",", ".") & "'"
                                    ElseIf Mid(valor, 1, 1) = 5 Then
                                        strSQL = strSQL & " SET `Rural_fatu` = '" & Replace(dbSomaRural, ",", ".") & "'"
                                    ElseIf valor >= 6100 And valor <= 6399 Then
                                        strSQL = strSQL & " SET `Poder_Publico_fatu` = '" & Replace(dbSomaPoderPub, ",", ".") & "'"
                                    ElseIf valor >= 6400 And valor <= 6499 Then
                                        strSQL = strSQL & " SET `Iluminacao_Publica_fatu` = '" & Replace(dbSomaiLuminacao, ",", ".") & "'"
                                    ElseIf Mid(valor, 1, 1) = 7 Then
                                        strSQL = strSQL & " SET `Servico_Publico_fatu` = '" & Replace(dbSomaServicoPub, ",", ".") & "'"
                                    ElseIf Mid(valor, 1, 1) = 8 Then
                                        strSQL = strSQL & " SET `Outros_fatu` = '" & Replace(dbOutros, ",", ".") & "'"
                                    End If

                                    ' Each summary row read for the month runs its own UPDATE, and
                                    ' each UPDATE targets every row with that Data value.
                                    strSQL = strSQL & " WHERE Data = '" & VB6.Format(mfgFaturado.TextMatrix(0, n), "mm/yyyy") & "'"

                                    ' A code that matched no bucket leaves the statement without
                                    ' SET, so nothing is executed for that invoice.
                                    If InStr(strSQL, " SET ") > 0 Then
                                        objExecAtualizaBancoDados.QUERY_NAME = strSQL
                                        repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)
                                    End If
                                Next

                                'SE NÃO EXISTIR O CLIENTE É FEITO UM INSERT
                            Else
                                strSQL = ""
                                ' This is the first invoice of a month that has no summary row
                                ' yet. It creates the row with just this invoice's value in its
                                ' column or columns, using the INSERT ... SET form. The row is
                                ' inserted even when the code matches no bucket, so later invoices
                                ' of the same month take the UPDATE path.
                                strSQL = "INSERT INTO `inadimplentes_Fatur` SET "
                                strSQL = strSQL & " `Data` = '" & VB6.Format(mfgFaturado.TextMatrix(0, n), "mm/yyyy") & "'"


                                If Mid(valor, 1, 2) = 91 Then strSQL = strSQL & " ,`Residencial_fatu` = '" & Replace(lngRefer_aux, ",", ".") & "'"
                                If Mid(valor, 1, 2) = 91 And valor <> 9101 Then
                                    strSQL = strSQL & " ,`Residencial_Outros_fatu` = '" & Replace(lngRefer_aux, ",", ".") & "'"
                                ElseIf valor <= 3999 Then
                                    strSQL = strSQL & " ,`Industrial_fatu` = '" & Replace(lngRefer_aux, ",", ".") & "'"
                                ElseIf Mid(valor, 1, 1) = 4 Then
                                    strSQL = strSQL & " ,`Comercial_fatu` = '" & Replace(lngRefer_aux, ",", ".") & "'"
                                ElseIf Mid(valor, 1, 1) = 5 Then
                                    strSQL = strSQL & " ,`Rural_fatu` = '" & Replace(lngRefer_aux, ",", ".") & "'"
                                ElseIf valor >= 6100 And valor <= 6399 Then
                                    strSQL = strSQL & " ,`Poder_Publico_fatu` = '" & Replace(lngRefer_aux, ",", ".") & "'"
                                ElseIf valor >= 6400 And valor <= 6499 Then
                                    strSQL = strSQL & " ,`Iluminacao_Publica_fatu` = '" & Replace(lngRefer_aux, ",", ".") & "'"
                                ElseIf Mid(valor, 1, 1) = 7 Then
                                    strSQL = strSQL & " ,`Servico_Publico_fatu` = '" & Replace(lngRefer_aux, ",", ".") & "'"
                                ElseIf Mid(valor, 1, 1) = 8 Then
                                    strSQL = strSQL & " ,`Outros_fatu` = '" & Replace(lngRefer_aux, ",", ".") & "'"
                                End If

                                objExecAtualizaBancoDados.QUERY_NAME = strSQL
                                repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)
                            End If
                        End If
                        ' Steps the progress bar by one invoice.
                        BarraProgresso(ProgressBar.Item(1), lblPerc.Item(1), lblInfo, 1, 0, " " & strMesRefer & " " & "")
                    Next

                Else

                    ' A month with no invoices due still gets a row, with every class column set
                    ' to 0.
                    strSQL = ""
                    strSQL = "INSERT INTO `inadimplentes_Fatur` SET "
                    strSQL = strSQL & " `Data` = '" & VB6.Format(mfgFaturado.TextMatrix(0, n), "mm/yyyy") & "'"
                    strSQL = strSQL & " ,`Residencial_fatu` = 0"
                    strSQL = strSQL & " ,`Residencial_Outros_fatu` = 0"
                    strSQL = strSQL & " ,`Industrial_fatu` = 0"
                    strSQL = strSQL & " ,`Comercial_fatu` = 0"
                    strSQL = strSQL & " ,`Rural_fatu` = 0"
                    strSQL = strSQL & " ,`Poder_Publico_fatu` = 0"
                    strSQL = strSQL & " ,`Iluminacao_Publica_fatu` = 0"
                    strSQL = strSQL & " ,`Servico_Publico_fatu` = 0"
                    strSQL = strSQL & " ,`Outros_fatu` = 0"

                    objExecAtualizaBancoDados.QUERY_NAME = strSQL
                    repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

                End If
            End If
        Next
    End Sub

#End Region

End Class
