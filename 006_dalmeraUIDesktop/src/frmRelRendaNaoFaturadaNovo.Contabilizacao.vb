' Writes an unbilled-revenue ("RNF") journal sheet into the Excel worksheet held in ExcelPlanilha
' and keeps a reversal date in step with the chosen closing month. sContabilizacaoPlan reads the
' form-level table named by istrTabela plus the suffix "_total". For each class row it writes a
' closing entry dated at the end of dtpMesAno's month, then a mirrored reversal entry dated from
' dtpMesAnoReverso. That reversal date is set by the dtpMesAno change handler, so the handler must
' have run for the reversal lines to get the following month. sRetornaContaTaxas separately
' resolves an account number for a rate code from the Codigo_Conta table.
Imports dalmera.Util
Imports dalmera.Util.Extensions
Imports dalmera.BLL.Repositorio
Imports dalmera.ENTIDADE
Imports Microsoft.Office.Interop
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class frmRelRendaNaoFaturadaNovo
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills the worksheet from row 1 downward in two passes, closing entries and then reversal
    ''' entries, each run twice. The first run of a pass uses side "D" and the second uses side "C",
    ''' and the reversal pass swaps both the side and the value column. Each run re-executes the
    ''' same query, so every class row shows up once per side and per pass, four lines in all.
    ''' ExcelPlanilha and istrTabela must already be set by the caller.
    ''' </summary>
    Private Sub sContabilizacaoPlan(ByVal adteFaixa As Date, ByVal lstrCabecalho As String, ByVal lstrCabecalho_1 As String)
        Dim ldtTemp1 As New DataTable
        Dim ldtTemp2 As New DataTable
        Dim ldtTemp3 As New DataTable
        Dim lblnEstrutRelContab, lblnHistSuperior As Boolean
        Dim lintI, lintJ, lstrContIni, lstrContFim As String
        Dim l1, l2 As Integer
        Dim lstrSql As String
        Dim ldt As New DataTable
        Dim lentTempRecbtos As New entidadeTempRecbtos
        Dim lrepTempRecbtos As New repositorioTempRecbtos
        Dim lentTempRecbtosItensContabilidade As New entidadeTempRecbtosItensContabilidade
        Dim lrepTempRecbtosItensContabilidade As New repositorioTempRecbtosItensContabilidade
        Dim lstrAnoMes, lstrAnoMes_ant As String
        Dim lintSeq_Lote As Integer
        Dim ldataconta As Date
        Dim lintlinha As Integer
        Dim lstrdata As String
        Dim lstrdataFormatada As String
        Dim lstrhist As String
        Dim lstrhist2 As String
        Dim ldblVlrDebito As Double
        Dim ldblVlrCredito As Double
        Dim ldblTotVlrDebito As Double
        Dim ldblLinhaCred As Double
        Dim lstrmsg
        Dim lintEncontrei As Integer
        Dim lintJanela As Integer
        Dim ldtemp As DataTable
        Dim lintcont As Integer
        Dim lstrcc, lstrcc_leiaute2 As String, lstrClasse, lstrClasse_nao As String
        Dim lintNivelAnterior As Integer
        Dim ldblVlrTotTela As Double
        Dim lstrMesAno As String
        Dim lstrAgrup As String
        Dim lintLinhasAdicionadas As Integer
        Dim lindProgresso As Integer
        Dim lstrDescBase As String
        Dim lstrdtpgto As String


        ' Any exception stops writing and shows a message box, but rows already written stay in
        ' the worksheet.
        Try
            l1 = LBound(istrNomClass, 1)
            l2 = UBound(istrNomClass, 1)
            lintlinha = 1

            ' Rows 1–3 are fixed headers, and lintlinha ends at 3, so each data line goes after a
            ' lintlinha + 1, starting at row 4.
            ExcelPlanilha.Cells(lintlinha, 1).value = "Ficha de Lançamento"
            lintlinha = lintlinha + 1
            ExcelPlanilha.Cells(lintlinha, 6).value = "Valores"
            lintlinha = lintlinha + 1
            ExcelPlanilha.Cells(lintlinha, 1).value = "Classificação Contábil"
            ExcelPlanilha.Cells(lintlinha, 2).value = "Data"
            ExcelPlanilha.Cells(lintlinha, 3).value = "Lote"
            ExcelPlanilha.Cells(lintlinha, 4).value = "C.Custo"
            ExcelPlanilha.Cells(lintlinha, 5).value = "Histórico"

            ExcelPlanilha.Cells(lintlinha, 6).value = "Débito"
            ExcelPlanilha.Cells(lintlinha, 7).value = "Crédito"
            ExcelPlanilha.Cells(lintlinha, 8).value = "RegSoc"


            lstrdtpgto = VB6.Format(adteFaixa, "dd/mm/yyyy")


            lintcont = 7

            lblnHistSuperior = False
            ldblTotVlrDebito = 0
            ldblLinhaCred = 0
            lintEncontrei = 0


            ' Closing pass: lintJanela = 1 writes debit lines, with the total in column 6 and 0 in
            ' column 7. lintJanela = 2 writes the matching credit lines in column 7.
            For lintJanela = 1 To 2
                lstrSql = "SELECT nmclasse, vlr_kwh_nao, vlr_kw_nao , anomes, nmclasse, codclasse  FROM " & istrTabela & "_total  "
                lentTempRecbtosItensContabilidade.TABLE = lstrSql
                ldt = lrepTempRecbtosItensContabilidade.Execute_2(lentTempRecbtosItensContabilidade)

                If ldt.Rows.Count > 0 Then
                    ' The group caption is written only once, before the debit block, and only
                    ' when the query returned rows. With an empty table the pass writes nothing at
                    ' all.
                    If lintJanela = 1 Then lintlinha = lintlinha + 1 : ExcelPlanilha.Cells(lintlinha, 5).value = IIf(optNaoAssociado.Checked = True, "NÃO ASSOCIADOS", "ASSOCIADOS")

                    lblInfo.Text = "Populando a planilha com os dados...Aguarde !"
                    ' The progress bar is reset to the row count of this query and then advanced
                    ' by 1 per row written, so it restarts for every run of the loop.
                    Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, ldt.Rows.Count, "")
                    For Each objTemp1 As DataRow In ldt.Rows
                        lstrAnoMes = IIf(IsDBNull(objTemp1("anomes")) = True, 0, objTemp1("anomes"))
                        lstrAgrup = Mid(lstrAnoMes, 1, 4)
                        lstrMesAno = Mid(lstrAnoMes, 5)
                        Dim ldblkwh = IIf(IsDBNull(objTemp1("vlr_kwh_nao")) = True, 0, objTemp1("vlr_kwh_nao"))
                        Dim ldblkw = IIf(IsDBNull(objTemp1("vlr_kw_nao")) = True, 0, objTemp1("vlr_kw_nao"))
                        ' Null kWh or kW values count as 0. For example, 120.5 for kWh and a null
                        ' kW value give a line value of 120.5.
                        Dim ldblVlrtoTal As Double = CDbl(ldblkwh) + CDbl(ldblkw)
                        'Selecionados o lugar do último dia do mês para popular datas incorrentes
                        ldataconta = VB6.Format(UltimoDiaMes(Month(dtpMesAno.Value), Year(dtpMesAno.Value)), "00") + "/" + (VB6.Format(dtpMesAno.Value, "MM/yyyy"))

                        ' ldataconta holds the last day of dtpMesAno's month, built as dd/MM/yyyy
                        ' text. A picker set in month 04 gives day 30. Column 2 then gets it as
                        ' yyyy-MM-dd.
                        lstrdata = ldataconta
                        lstrdataFormatada = VB6.Format(lstrdata, "yyyy-MM-dd")

                        ' The "Lote" column (3) holds "RNF " followed by the entry's month and
                        ' year. It does not hold a numeric batch.
                        lstrhist = "RNF " + VB6.Format(lstrdata, "MM/yyyy")

                        ' A null class name shows up as "RENDA NÃO FATURADA - 0", because the IIf
                        ' fallback is 0.
                        lstrhist2 = "RENDA NÃO FATURADA - " & IIf(IsDBNull(objTemp1("nmclasse")) = True, 0, objTemp1("nmclasse"))

                        lintlinha = lintlinha + 1
                        ' The account comes from fRetornaConta. It receives the class code (0 if
                        ' null), the side, True when the associated option is selected, and False
                        ' for the closing pass.
                        ExcelPlanilha.Cells(lintlinha, 1).value = fRetornaConta(IIf(IsDBNull(objTemp1("codclasse")) = True, 0, objTemp1("codclasse")), IIf(lintJanela = 1, "D", "C"), IIf(optNaoAssociado.Checked = True, False, True), False)
                        ExcelPlanilha.Cells(lintlinha, 2).value = lstrdataFormatada
                        ExcelPlanilha.Cells(lintlinha, 3).value = lstrhist
                        ExcelPlanilha.Cells(lintlinha, 4).value = ""
                        ExcelPlanilha.Cells(lintlinha, 5).value = lstrhist2

                        If lintJanela = 1 Then
                            ExcelPlanilha.Cells(lintlinha, 6).value = ldblVlrtoTal
                            ExcelPlanilha.Cells(lintlinha, 7).value = 0
                        Else
                            ExcelPlanilha.Cells(lintlinha, 6).value = 0
                            ExcelPlanilha.Cells(lintlinha, 7).value = ldblVlrtoTal
                        End If

                        ExcelPlanilha.Cells(lintlinha, 8).value = "R"
                        Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, "")

                    Next

                End If
            Next

            ' Reversal pass: it writes a "REVERSO" caption first, then the same class rows with
            ' opposite sides and value columns, so each closing line is cancelled.
            For lintJanela = 1 To 2
                lstrSql = "SELECT nmclasse, vlr_kwh_nao, vlr_kw_nao, anomes, nmclasse, codclasse  FROM " & istrTabela & "_total  "
                lentTempRecbtosItensContabilidade.TABLE = lstrSql
                ldt = lrepTempRecbtosItensContabilidade.Execute_2(lentTempRecbtosItensContabilidade)

                If ldt.Rows.Count > 0 Then
                    If lintJanela = 1 Then
                        lintlinha = lintlinha + 1
                        ExcelPlanilha.Cells(lintlinha, 5).value = "REVERSO"
                        lintlinha = lintlinha + 1 : ExcelPlanilha.Cells(lintlinha, 5).value = IIf(optNaoAssociado.Checked = True, "NÃO ASSOCIADOS", "ASSOCIADOS")
                    End If
                    lblInfo.Text = "Populando a planilha com os dados...Aguarde !"
                    Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, ldt.Rows.Count, "")
                    For Each objTemp1 As DataRow In ldt.Rows
                        lstrAnoMes = IIf(IsDBNull(objTemp1("anomes")) = True, 0, objTemp1("anomes"))
                        lstrAgrup = Mid(lstrAnoMes, 1, 4)
                        lstrMesAno = Mid(lstrAnoMes, 5)
                        Dim ldblkwh = IIf(IsDBNull(objTemp1("vlr_kwh_nao")) = True, 0, objTemp1("vlr_kwh_nao"))
                        Dim ldblkw = IIf(IsDBNull(objTemp1("vlr_kw_nao")) = True, 0, objTemp1("vlr_kw_nao"))
                        Dim ldblVlrtoTal As Double = CDbl(ldblkwh) + CDbl(ldblkw)
                        ' Reversal lines take dtpMesAnoReverso's date, not the last day of the
                        ' month used for the closing lines above.
                        ldataconta = dtpMesAnoReverso.Value

                        lstrdata = ldataconta
                        lstrdataFormatada = VB6.Format(lstrdata, "yyyy-MM-dd")

                        ' Reversal lines are tagged "RNF REV" with the month and year of
                        ' dtpMesAnoReverso, not of dtpMesAno.
                        lstrhist = "RNF REV " + VB6.Format(lstrdata, "MM/yyyy")

                        lstrhist2 = "RENDA NÃO FATURADA - " & IIf(IsDBNull(objTemp1("nmclasse")) = True, 0, objTemp1("nmclasse"))

                        lintlinha = lintlinha + 1
                        ' The side is inverted here ("C" on the first run, "D" on the second), and
                        ' the last argument is True, which marks the reversal call to
                        ' fRetornaConta.
                        ExcelPlanilha.Cells(lintlinha, 1).value = fRetornaConta(IIf(IsDBNull(objTemp1("codclasse")) = True, 0, objTemp1("codclasse")), IIf(lintJanela = 2, "D", "C"), IIf(optNaoAssociado.Checked = True, False, True), True)
                        ExcelPlanilha.Cells(lintlinha, 2).value = lstrdataFormatada

                        ExcelPlanilha.Cells(lintlinha, 3).value = lstrhist
                        ExcelPlanilha.Cells(lintlinha, 4).value = ""
                        ExcelPlanilha.Cells(lintlinha, 5).value = lstrhist2


                        ' The first run puts the total in credit (column 7) and the second in
                        ' debit (column 6), the reverse of the closing pass.
                        If lintJanela = 1 Then
                            ExcelPlanilha.Cells(lintlinha, 6).value = 0
                            ExcelPlanilha.Cells(lintlinha, 7).value = ldblVlrtoTal
                        Else
                            ExcelPlanilha.Cells(lintlinha, 6).value = ldblVlrtoTal
                            ExcelPlanilha.Cells(lintlinha, 7).value = 0

                        End If

                        ExcelPlanilha.Cells(lintlinha, 8).value = "R"
                        Dim lint As Integer
                        lint = 0

                        Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, "")
                    Next

                End If
            Next

        Catch ex As Exception
            ' The message uses Err.Description, which the runtime fills from the caught exception.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: sContabilizacaoPlan", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Sets dtpMesAnoReverso to the first day of the month after dtpMesAno, so that changing the
    ''' closing month overwrites any reversal date picked by hand.
    ''' </summary>
    Private Sub dtpMesAno_ValueChanged(sender As Object, e As EventArgs) Handles dtpMesAno.ValueChanged
        Dim TodosItens As Object = Format(dtpMesAno.Value, "MM/yyyy")
        Dim Mes As Object = Mid(TodosItens, 1, 2)
        Dim Ano As Object = Mid(TodosItens, 4, 4)
        ' Mes comes from Mid as text, for example "03". Late-bound addition turns it into the
        ' number 4, so months after the rollover are not zero-padded.
        Mes = Mes + 1
        If Mes = 13 Then
            Mes = "01"
            Ano = Ano + 1
        End If

        ' The date is assembled as day/month/year text and converted when assigned to Value. For
        ' example, month 12 rolls to "01" and Ano + 1, which gives 01/01 of the next year.
        dtpMesAnoReverso.Value = "01" & "/" & Mes & "/" & Ano

    End Sub


    ''' <summary>
    ''' Either option click empties txtArquivo, so a path entered under one group does not carry
    ''' over to the other.
    ''' </summary>
    Private Sub optNaoAssociado_Click(sender As Object, e As EventArgs) Handles optNaoAssociado.Click
        txtArquivo.Text = ""
    End Sub
    Private Sub optAssociado_Click(sender As Object, e As EventArgs) Handles optAssociado.Click
        txtArquivo.Text = ""

    End Sub
    ''' <summary>
    ''' Returns the "conta" for rate code sTaxa from Codigo_Conta, or "" when the query finds no row
    ''' or the value is null. Quotes in sTaxa and Zona are doubled before being put into the SQL
    ''' text.
    ''' </summary>
    Private Function sRetornaContaTaxas(sTaxa As String, Optional classe As String = "", Optional Zona As String = "") As String
        Dim strOutputConta As String, sSql As String, conta As String, tipo As String
        ' tipo depends only on the first character of classe: 0–3 give "0000", and 4, 5, 7, 8 and
        ' 9 give a code starting with that digit. A 6 gives "6400" when classe starts with "64"
        ' and "6100" otherwise.
        If (Strings.Left(classe, 1) = "0" Or Strings.Left(classe, 1) = "1" Or Strings.Left(classe, 1) = "2" Or Strings.Left(classe, 1) = "3") Then
            tipo = "0000"
        ElseIf (Strings.Left(classe, 1) = "9") Then
            tipo = "9100"
        ElseIf (Strings.Left(classe, 1) = "4") Then
            tipo = "4000"
        ElseIf (Strings.Left(classe, 1) = "5") Then
            tipo = "5000"
        ElseIf (Strings.Left(classe, 1) = "6") Then
            If (Strings.Left(classe, 2) = "64") Then
                tipo = "6400"
            Else
                tipo = "6100"
            End If
        ElseIf (Strings.Left(classe, 1) = "7") Then
            tipo = "7100"
        ElseIf (Strings.Left(classe, 1) = "8") Then
            tipo = "8100"
        End If
        ' With no classe, the lookup is by code alone. When Zona is given, it is narrowed through
        ' munic, joined on cod_item = cod.
        If ((classe = "")) Then
            If Zona <> "" Then
                sSql = "SELECT conta FROM Codigo_Conta a INNER JOIN munic b ON(a.cod_item = b.cod) WHERE a.codigo = '" & Replace(sTaxa, "'", "''") & "' AND b.zona = '" & Replace(Zona, "'", "''") & "'"
            Else
                sSql = "SELECT conta FROM Codigo_Conta WHERE codigo = '" & Replace(sTaxa, "'", "''") & "'"
            End If
        Else
            ' For a class starting with 6, the lookup matches the first two digits of cod_item (64
            ' or 61). For any other class it matches one digit, where a class starting with 0–3
            ' compares against 0.
            If (Strings.Left(tipo, 1) = "6") Then
                sSql = "SELECT conta FROM Codigo_Conta WHERE codigo = '" & Replace(sTaxa, "'", "''") & "' AND left(cod_item,2) = " & Strings.Left(tipo, 2)
            Else
                sSql = "SELECT conta FROM Codigo_Conta WHERE codigo = '" & Replace(sTaxa, "'", "''") & "' AND left(cod_item,1) = " & Strings.Left(tipo, 1)
            End If
        End If

        ' The query result goes into dt, which is not local to this function, so it replaces
        ' whatever dt held before.
        objAtualizaBancoDados.QUERY_NAME = sSql
        dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)
        If dt.Rows.Count > 0 Then
            ' When several rows match, the loop keeps overwriting conta, so the last row returned
            ' wins.
            For Each objTemp As DataRow In dt.Rows
                conta = IIf(IsDBNull(objTemp("conta")) = True, "", objTemp("conta"))
            Next

        Else
            conta = ""
        End If
        sRetornaContaTaxas = conta
    End Function

End Class
