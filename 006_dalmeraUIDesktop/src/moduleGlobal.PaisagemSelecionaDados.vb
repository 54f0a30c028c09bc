' Builds the MySQL aggregate queries for the landscape billing and receipts reports, and turns
' their result rows into pipe-separated text. Both query builders return a SELECT over the given
' table. Their column aliases (NCONS, KWHF, CONSUMO, IMPORTE, TOTAL and so on) are the names
' RelatorioPaisagemMontaTemp reads from each DataRow, so renaming an alias in one place means
' renaming it in the other. The micro-generator flag must reach the builder and the formatter with
' the same value, because it decides both whether REVERSOIMPORTE is selected and whether it is
' printed.
Imports dalmera.ENTIDADE
Imports dalmera.BLL
Imports dalmera.BLL.Repositorio
Imports GemBox.Spreadsheet
Imports System.Runtime.InteropServices.Marshal
Imports Microsoft.VisualBasic.Compatibility


Partial Public Module moduleGlobal


#Region "Relatório Paisagem"
    ''' <summary>
    ''' Returns the SELECT text for the billing-style report. The incoming astrSql is ignored and
    ''' rebuilt from "SELECT ". Types 5 and 1 prepend payment date and bank columns; any other type
    ''' starts straight with the counts. Nothing follows the table name, so grouping, filtering or
    ''' ordering has to be appended to the returned text.
    ''' </summary>
    Public Function RelatorioPaisagemSelecionaDados(ByVal aintTipoRel As Int16, _
                                                    ByVal astrSql As String, _
                                                    ByVal astrTabela As String, _
                                                    Optional ByVal aintSomenteMicroGeradoras As Int16 = 0, _
                                                    Optional ByVal sRelatorio As String = "") As String

        Try

            astrSql = "SELECT "
            'Relatório Classe nivelado para 2 digitos para relatórios Faturamento
            If aintTipoRel = 5 Then
                astrSql = astrSql & "`DATAPAG`, `BANCO`, `NMBANCO`, "
                ' Nested MySQL IFs map each row to one class label, and the first condition that
                ' matches wins. The two-digit prefix on each label gives the sort order, and it is
                ' not the order of the checks: '11C.PRÓPRIO' is tested before 09 and 10.
                astrSql = astrSql & "IF(LEFT(`CLASSE`, 1) = '9', '01RESIDENCIAL', "
                ' Adding 0 makes MySQL compare the first CLASSE character as a number. A
                ' non-numeric first character converts to 0, so it also lands in this range. Rows
                ' whose TA starts with 'AL' skip this branch and can only end up in 09, 10 or
                ' INDEFINIDO further down.
                astrSql = astrSql & " IF((LEFT(`CLASSE`, 1)+0) BETWEEN 0 AND 3 AND LEFT(`TA`, 2) <> 'AL', '02INDUSTRIAL', "
                astrSql = astrSql & "  IF(LEFT(`CLASSE`, 1) = '4','03COMERCIAL', "
                ' Class 5 is split on TA. For example, CLASSE '51' with TA 'AXB' fails this test
                ' and becomes '05RURAL SUP.' on the next line.
                astrSql = astrSql & "   IF(LEFT(`CLASSE`, 1) = '5' AND LEFT(`TA`, 2) <> 'AX', '04RURAL', "
                astrSql = astrSql & "    IF(LEFT(`CLASSE`, 1) = '5' AND LEFT(`TA`, 2) = 'AX', '05RURAL SUP.', "
                ' Public power uses the first two digits numerically, so '61'..'63' match. '64' is
                ' caught separately below as public lighting.
                astrSql = astrSql & "     IF((LEFT(`CLASSE`, 2)+0) BETWEEN 61 AND 63,'06P.PÚBLICO', "
                astrSql = astrSql & "      IF(LEFT(`CLASSE`, 2) = '64','07I.PÚBLICA', "
                astrSql = astrSql & "       IF(LEFT(`CLASSE`, 1) = '7','08S.PÚBLICO', "
                astrSql = astrSql & "        IF(LEFT(`CLASSE`, 1) = 8,'11C.PRÓPRIO',"
                astrSql = astrSql & "         IF(`TA` = 'ALS','09CONS.P.LIV', "
                ' TRIM lets 'AL ' with trailing spaces still match. Anything that reaches this
                ' point unmatched is labelled 'INDEFINIDO'.
                astrSql = astrSql & "          IF(TRIM(`TA`) = 'AL','10CONS.LIVRE', 'INDEFINIDO'"
                ' There is one closing parenthesis per IF opened above, eleven in all. Adding a
                ' class means adding both an IF and a closer here.
                astrSql = astrSql & "          )"
                astrSql = astrSql & "         )"
                astrSql = astrSql & "        )"
                astrSql = astrSql & "       )"
                astrSql = astrSql & "      )"
                astrSql = astrSql & "     )"
                astrSql = astrSql & "    )"
                astrSql = astrSql & "   )"
                astrSql = astrSql & "  )"
                astrSql = astrSql & " )"
                astrSql = astrSql & ") CLASSES, "
            End If
            ' Type 1 keeps the same date and bank columns as type 5, but without the CLASSES
            ' label.
            If aintTipoRel = 1 Then
                astrSql = astrSql & "`DATAPAG`, `BANCO`, `NMBANCO`, "
            End If
            astrSql = astrSql & "       COUNT(*) NCONS, "
            astrSql = astrSql & "       SUM(KWH_FAT) KWHF, "
            ' In the default mode, the micro-generation import is folded into CONSUMO and taken
            ' out of REVERSO further down. With the flag set, CONSUMO stays pure and
            ' REVERSOIMPORTE gets its own column, which the formatter prints only when its flag is
            ' 1.
            If aintSomenteMicroGeradoras = 0 Then
                astrSql = astrSql & "       SUM(COALESCE(CONSUMO, 0) + COALESCE(REVERSOIMPORTE, 0)) CONSUMO, "
            Else
                astrSql = astrSql & "       SUM(COALESCE(CONSUMO, 0)) CONSUMO, "
                astrSql = astrSql & "       SUM(COALESCE(REVERSOIMPORTE, 0)) REVERSOIMPORTE, "
            End If
            astrSql = astrSql & "       SUM(BANDEIRA) BANDEIRA, "
            astrSql = astrSql & "       SUM(ICMS) ICMS, "
            astrSql = astrSql & "       SUM(PIS) PIS, "
            astrSql = astrSql & "       SUM(COFINS) COFINS, "
            astrSql = astrSql & "       SUM(REATIVO) REATIVO, "
            ' IMPORTE adds the energy-related parts of each row with NULLs treated as 0, so a
            ' missing value does not blank the group's sum.
            astrSql = astrSql & "       SUM(COALESCE(CONSUMO, 0) + "
            astrSql = astrSql & "           COALESCE(BANDEIRA, 0) + "
            astrSql = astrSql & "           COALESCE(ICMS, 0) + "
            astrSql = astrSql & "           COALESCE(PIS, 0) + "
            astrSql = astrSql & "           COALESCE(COFINS, 0) + "
            astrSql = astrSql & "           COALESCE(REATIVO, 0) + "
            astrSql = astrSql & "           COALESCE(VKWH_DEV_P, 0) + "
            astrSql = astrSql & "           COALESCE(VKWH_DEV_FP, 0) + "
            astrSql = astrSql & "           COALESCE(VKWH_UTR_P, 0) + "
            astrSql = astrSql & "           COALESCE(REVERSOIMPORTE, 0) + "
            ' Only the "Em Aberto" report counts the substitution-tax amounts inside IMPORTE.
            ' Other reports still return them in their own ICMS_ST, PIS_ST and COFINS_ST columns.
            If sRelatorio = "Em Aberto" Then
                astrSql = astrSql & "       COALESCE(ICMS_ST,0) + "
                astrSql = astrSql & "       COALESCE(PIS_ST,0) + "
                astrSql = astrSql & "       COALESCE(COFINS_ST,0) + "
            End If
            ' REVERSOIMPORTE was already added above, so this difference cancels it and IMPORTE
            ' ends up carrying the full REVERSO. With REVERSO 10 and REVERSOIMPORTE 4, the row
            ' contributes 4 + (10 - 4) = 10.
            astrSql = astrSql & "           (COALESCE(REVERSO,0) - COALESCE(REVERSOIMPORTE,0)) + "
            astrSql = astrSql & "           COALESCE(VKWH_UTR_FP, 0)) IMPORTE, "
            astrSql = astrSql & "           SUM(TIP) TIP, "
            astrSql = astrSql & "           SUM(DIF_ELTRBR) ELETROBRAS, "
            astrSql = astrSql & "           SUM(TAXADOS) TAXADOS, "
            astrSql = astrSql & "           SUM(DIVERSOS) DIVERSOS, "
            astrSql = astrSql & "           SUM(CONVENIOS) CONVENIOS, "
            ' The three values are added with NULLs taken as 0, so one NULL column does not blank
            ' the others for a group.
            astrSql = astrSql & "           SUM(COALESCE(ECE, 0) + COALESCE(MULTA_ECE, 0) + COALESCE(ICMS_ECE, 0)) ECE, "
            ' With the flag off, REVERSO excludes the part already counted in CONSUMO. With the
            ' flag on, it is the raw sum.
            If aintSomenteMicroGeradoras = 0 Then
                astrSql = astrSql & "       SUM(COALESCE(REVERSO,0) - COALESCE(REVERSOIMPORTE,0))  REVERSO , "
            Else
                astrSql = astrSql & "       SUM(COALESCE(REVERSO,0)) REVERSO , "
            End If
            astrSql = astrSql & "       SUM(RETENCAO) RETENCAO, "
            astrSql = astrSql & "       SUM(ICMS_ST) ICMS_ST, "
            astrSql = astrSql & "       SUM(PIS_ST) PIS_ST, "
            astrSql = astrSql & "       SUM(COFINS_ST) COFINS_ST, "
            ' TOTAL is the last item in every variant and has no trailing comma, so FROM can
            ' follow directly. SOMATORIA is added for every report except "PCLD" and
            ' "BancoClasseDia".
            If sRelatorio <> "PCLD" Then
                astrSql = astrSql & "       SUM(TOTAL) TOTAL "
                If sRelatorio <> "BancoClasseDia" Then
                    astrSql = astrSql & ",       SUM(SOMATORIA) SOMATORIA"
                End If
            Else
                astrSql = astrSql & "       SUM(TOTAL) TOTAL "
            End If
            astrSql = astrSql & "  FROM " & astrTabela

            Return astrSql

        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' A receipts variant of the builder above with the same class mapping and flags. It differs in
    ''' four ways: type 1 adds only DATAPAG, IMPORTE has no REVERSO term, TOTAL is computed from the
    ''' parts instead of summing a TOTAL column, and no SOMATORIA is selected.
    ''' </summary>
    Public Function RelatorioPaisagemSelecionaDados_Recebimentos(ByVal aintTipoRel As Int16, _
                                                    ByVal astrSql As String, _
                                                    ByVal astrTabela As String, _
                                                    Optional ByVal aintSomenteMicroGeradoras As Int16 = 0, _
                                                    Optional ByVal sRelatorio As String = "") As String

        Try

            astrSql = "SELECT "
            'Relatório Classe nivelado para 2 digitos para relatórios Faturamento
            If aintTipoRel = 5 Then
                astrSql = astrSql & "`DATAPAG`, `BANCO`, `NMBANCO`, "
                astrSql = astrSql & "IF(LEFT(`CLASSE`, 1) = '9', '01RESIDENCIAL', "
                astrSql = astrSql & " IF((LEFT(`CLASSE`, 1)+0) BETWEEN 0 AND 3 AND LEFT(`TA`, 2) <> 'AL', '02INDUSTRIAL', "
                astrSql = astrSql & "  IF(LEFT(`CLASSE`, 1) = '4','03COMERCIAL', "
                astrSql = astrSql & "   IF(LEFT(`CLASSE`, 1) = '5' AND LEFT(`TA`, 2) <> 'AX', '04RURAL', "
                astrSql = astrSql & "    IF(LEFT(`CLASSE`, 1) = '5' AND LEFT(`TA`, 2) = 'AX', '05RURAL SUP.', "
                astrSql = astrSql & "     IF((LEFT(`CLASSE`, 2)+0) BETWEEN 61 AND 63,'06P.PÚBLICO', "
                astrSql = astrSql & "      IF(LEFT(`CLASSE`, 2) = '64','07I.PÚBLICA', "
                astrSql = astrSql & "       IF(LEFT(`CLASSE`, 1) = '7','08S.PÚBLICO', "
                astrSql = astrSql & "        IF(LEFT(`CLASSE`, 1) = 8,'11C.PRÓPRIO',"
                astrSql = astrSql & "         IF(`TA` = 'ALS','09CONS.P.LIV', "
                astrSql = astrSql & "          IF(TRIM(`TA`) = 'AL','10CONS.LIVRE', 'INDEFINIDO'"
                astrSql = astrSql & "          )"
                astrSql = astrSql & "         )"
                astrSql = astrSql & "        )"
                astrSql = astrSql & "       )"
                astrSql = astrSql & "      )"
                astrSql = astrSql & "     )"
                astrSql = astrSql & "    )"
                astrSql = astrSql & "   )"
                astrSql = astrSql & "  )"
                astrSql = astrSql & " )"
                astrSql = astrSql & ") CLASSES, "
            End If

            ' Unlike the billing builder, type 1 here adds no BANCO or NMBANCO, so these rows
            ' cannot supply bank columns.
            If aintTipoRel = 1 Then
                astrSql = astrSql & "       DATAPAG, "
            End If

            astrSql = astrSql & "       COUNT(*) NCONS, "
            astrSql = astrSql & "       SUM(KWH_FAT) KWHF, "

            If aintSomenteMicroGeradoras = 0 Then
                astrSql = astrSql & "       SUM(COALESCE(CONSUMO, 0) + COALESCE(REVERSOIMPORTE, 0)) CONSUMO, "
            Else
                astrSql = astrSql & "       SUM(COALESCE(CONSUMO, 0)) CONSUMO, "
                astrSql = astrSql & "       SUM(COALESCE(REVERSOIMPORTE, 0)) REVERSOIMPORTE, "
            End If
            astrSql = astrSql & "       SUM(BANDEIRA) BANDEIRA, "
            astrSql = astrSql & "       SUM(ICMS) ICMS, "
            astrSql = astrSql & "       SUM(PIS) PIS, "
            astrSql = astrSql & "       SUM(COFINS) COFINS, "
            astrSql = astrSql & "       SUM(REATIVO) REATIVO, "
            astrSql = astrSql & "       SUM(COALESCE(CONSUMO, 0) + "
            astrSql = astrSql & "           COALESCE(BANDEIRA, 0) + "
            astrSql = astrSql & "           COALESCE(ICMS, 0) + "
            astrSql = astrSql & "           COALESCE(PIS, 0) + "
            astrSql = astrSql & "           COALESCE(COFINS, 0) + "
            astrSql = astrSql & "           COALESCE(REATIVO, 0) + "
            astrSql = astrSql & "           COALESCE(VKWH_DEV_P, 0) + "
            astrSql = astrSql & "           COALESCE(VKWH_DEV_FP, 0) + "
            astrSql = astrSql & "           COALESCE(VKWH_UTR_P, 0) + "
            astrSql = astrSql & "           COALESCE(REVERSOIMPORTE, 0) + "
            If sRelatorio = "Em Aberto" Then
                astrSql = astrSql & "       COALESCE(ICMS_ST, 0) + "
                astrSql = astrSql & "       COALESCE(PIS_ST, 0) + "
                astrSql = astrSql & "       COALESCE(COFINS_ST, 0) + "
            End If
            ' IMPORTE closes here without the REVERSO difference. With the flag off, the
            ' micro-generation import therefore stays in IMPORTE and REVERSO is not included.
            astrSql = astrSql & "       COALESCE(VKWH_UTR_FP, 0)) IMPORTE, "
            astrSql = astrSql & "       SUM(TIP) TIP, "
            astrSql = astrSql & "       SUM(DIF_ELTRBR) ELETROBRAS, "
            astrSql = astrSql & "       SUM(TAXADOS) TAXADOS, "
            astrSql = astrSql & "       SUM(DIVERSOS) DIVERSOS, "
            astrSql = astrSql & "       SUM(CONVENIOS) CONVENIOS, "
            astrSql = astrSql & "       SUM(COALESCE(ECE, 0) + COALESCE(MULTA_ECE, 0) + COALESCE(ICMS_ECE, 0)) ECE, "

            If aintSomenteMicroGeradoras = 0 Then
                astrSql = astrSql & "       SUM(COALESCE(REVERSO,0) - COALESCE(REVERSOIMPORTE,0)) REVERSO , "
            Else
                astrSql = astrSql & "       SUM(COALESCE(REVERSO,0)) REVERSO , "
            End If

            astrSql = astrSql & "       SUM(RETENCAO) RETENCAO, "
            astrSql = astrSql & "       SUM(ICMS_ST) ICMS_ST, "
            astrSql = astrSql & "       SUM(PIS_ST) PIS_ST, "
            astrSql = astrSql & "       SUM(COFINS_ST) COFINS_ST, "
            ' TOTAL is rebuilt row by row from every charge, tax and adjustment, with NULLs
            ' treated as 0. REVERSOIMPORTE is added and then removed again by the REVERSO
            ' difference. The substitution taxes are always included here, whatever the report
            ' name.
            astrSql = astrSql & "       SUM(COALESCE(CONSUMO, 0) + "
            astrSql = astrSql & "       COALESCE(BANDEIRA, 0) + "
            astrSql = astrSql & "       COALESCE(ICMS, 0) + "
            astrSql = astrSql & "       COALESCE(PIS, 0) + "
            astrSql = astrSql & "       COALESCE(COFINS, 0) + "
            astrSql = astrSql & "       COALESCE(REATIVO, 0) + "
            astrSql = astrSql & "       COALESCE(VKWH_DEV_P, 0) + "
            astrSql = astrSql & "       COALESCE(VKWH_DEV_FP, 0) + "
            astrSql = astrSql & "       COALESCE(VKWH_UTR_P, 0) + "
            astrSql = astrSql & "       COALESCE(REVERSOIMPORTE, 0) + "
            astrSql = astrSql & "       COALESCE(VKWH_UTR_FP, 0) + "
            astrSql = astrSql & "       COALESCE(TIP, 0) + "
            astrSql = astrSql & "       COALESCE(DIF_ELTRBR, 0) + "
            astrSql = astrSql & "       COALESCE(TAXADOS, 0) + "
            astrSql = astrSql & "       COALESCE(DIVERSOS, 0) + "
            astrSql = astrSql & "       COALESCE(CONVENIOS, 0) + "
            astrSql = astrSql & "       COALESCE(ECE, 0) + "
            astrSql = astrSql & "       COALESCE(MULTA_ECE, 0) + "
            astrSql = astrSql & "       COALESCE(ICMS_ECE, 0) + "
            astrSql = astrSql & "       (COALESCE(REVERSO, 0) - COALESCE(REVERSOIMPORTE, 0)) + "
            astrSql = astrSql & "       COALESCE(RETENCAO, 0) +  "
            astrSql = astrSql & "       COALESCE(ICMS_ST, 0) + "
            astrSql = astrSql & "       COALESCE(PIS_ST, 0) + "
            ' TOTAL closes the column list with no trailing comma, so the FROM clause appended
            ' next is valid.
            astrSql = astrSql & "       COALESCE(COFINS_ST, 0)) TOTAL"
            astrSql = astrSql & "  FROM " & astrTabela

            Return astrSql

        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' Turns each result row into a line of pipe-separated text, the lines joined by vbCrLf. DBNull
    ''' numbers print as 0. The field order must follow the column order of the landscape report.
    ''' </summary>
    Public Function RelatorioPaisagemMontaTemp(ByVal dt As DataTable, _
                                    Optional ByVal aintSomenteMicroGeradora As Int16 = 0, _
                                    Optional ByVal iTipo As Integer = 0) As String

        Dim objentidade As New entidadeTempRecbtos
        Dim objRepositorio As New repositorioTempRecbtos

        ' Starts as Nothing. VB compares Nothing equal to "", so the first row gets no leading
        ' line break, and an empty table returns Nothing.
        Dim strExportacao As String

        Try
            For Each drow As DataRow In dt.Rows
                If strExportacao <> "" Then strExportacao = strExportacao & vbCrLf
                ' Each value is formatted with VB6 format masks using the current culture's
                ' separators. For example, 1234.5 with "#,##0.00" gives "1,234.50" under en-US and
                ' "1.234,50" under pt-BR. Counts use "#,##0" and show no decimals.
                strExportacao = strExportacao & VB6.Format(IIf(IsDBNull(drow("ncons")) = True, 0, drow("ncons")), "#,##0") & "|"
                strExportacao = strExportacao & VB6.Format(IIf(IsDBNull(drow("kwhf")) = True, 0, drow("kwhf")), "#,##0.00") & "|"
                strExportacao = strExportacao & VB6.Format(IIf(IsDBNull(drow("consumo")) = True, 0, drow("consumo")), "#,##0.00") & "|"
                strExportacao = strExportacao & VB6.Format(IIf(IsDBNull(drow("bandeira")) = True, 0, drow("bandeira")), "#,##0.00") & "|"
                strExportacao = strExportacao & VB6.Format(IIf(IsDBNull(drow("icms")) = True, 0, drow("icms")), "#,##0.00") & "|"
                strExportacao = strExportacao & VB6.Format(IIf(IsDBNull(drow("pis")) = True, 0, drow("pis")), "#,##0.00") & "|"
                strExportacao = strExportacao & VB6.Format(IIf(IsDBNull(drow("cofins")) = True, 0, drow("cofins")), "#,##0.00") & "|"
                strExportacao = strExportacao & VB6.Format(IIf(IsDBNull(drow("reativo")) = True, 0, drow("reativo")), "#,##0.00") & "|"
                ' With flag 1, REVERSOIMPORTE is printed and ECE is skipped. With flag 0, the
                ' reverse happens. Either way the line has 20 pipe-terminated values before any
                ' bank fields. Any other flag value drops both, which shifts every later column.
                If aintSomenteMicroGeradora = 1 Then
                    strExportacao = strExportacao & VB6.Format(IIf(IsDBNull(drow("reversoimporte")) = True, 0, drow("reversoimporte")), "#,##0.00") & "|"
                End If
                strExportacao = strExportacao & VB6.Format(IIf(IsDBNull(drow("importe")) = True, 0, drow("importe")), "#,##0.00") & "|"
                strExportacao = strExportacao & VB6.Format(IIf(IsDBNull(drow("tip")) = True, 0, drow("tip")), "#,##0.00") & "|"
                strExportacao = strExportacao & VB6.Format(IIf(IsDBNull(drow("eletrobras")) = True, 0, drow("eletrobras")), "#,##0.00") & "|"
                strExportacao = strExportacao & VB6.Format(IIf(IsDBNull(drow("taxados")) = True, 0, drow("taxados")), "#,##0.00") & "|"
                strExportacao = strExportacao & VB6.Format(IIf(IsDBNull(drow("diversos")) = True, 0, drow("diversos")), "#,##0.00") & "|"
                strExportacao = strExportacao & VB6.Format(IIf(IsDBNull(drow("convenios")) = True, 0, drow("convenios")), "#,##0.00") & "|" 'Convenios = Débito de Convênios + Parcelamentos
                ' ECE appears only in the default mode, even though both query builders always
                ' select it.
                If aintSomenteMicroGeradora = 0 Then
                    strExportacao = strExportacao & VB6.Format(IIf(IsDBNull(drow("ece")) = True, 0, drow("ece")), "#,##0.00") & "|" 'Estimativa de Consumo de Energia
                End If
                strExportacao = strExportacao & VB6.Format(IIf(IsDBNull(drow("reverso")) = True, 0, drow("reverso")), "#,##0.00") & "|" 'Reverso = Recebido a Maior
                'Retenção de PIS, COFINS e CSLL (se a retenção estiver configurada no cliente)
                strExportacao = strExportacao & VB6.Format(IIf(IsDBNull(drow("retencao")) = True, 0, drow("retencao")), "#,##0.00") & "|"

                ' The three substitution-tax columns are printed as one field, with DBNull treated
                ' as 0. For example, 1.5 + 2 + 0.25 prints "3.75".
                strExportacao = strExportacao & VB6.Format(IIf(IsDBNull(drow("icms_st")) = True, 0, drow("icms_st")) + _
                                                       IIf(IsDBNull(drow("pis_st")) = True, 0, drow("pis_st")) + _
                                                       IIf(IsDBNull(drow("cofins_st")) = True, 0, drow("cofins_st")), "#,##0.00") & "|"
                strExportacao = strExportacao & VB6.Format(IIf(IsDBNull(drow("total")) = True, 0, drow("total")), "#,##0.00") & "|"
                ' Reads a column that only the billing builder selects when the report is neither
                ' "PCLD" nor "BancoClasseDia".
                strExportacao = strExportacao & VB6.Format(IIf(IsDBNull(drow("somatoria")) = True, 0, drow("somatoria")), "#,##0.00") & "|"
                ' Any non-zero iTipo appends the bank name and code. These columns exist in the
                ' billing query for types 1 and 5.
                If iTipo <> 0 Then
                    strExportacao = strExportacao & IIf(IsDBNull(drow("nmbanco")) = True, "", drow("nmbanco")) & "|"
                    ' The bank code is written unformatted and with no trailing pipe, so it ends
                    ' the line. A DBNull code prints as 0 and a DBNull name as empty.
                    strExportacao = strExportacao & IIf(IsDBNull(drow("banco")) = True, 0, drow("banco"))
                End If

            Next

            Return strExportacao

        Catch ex As Exception
            ' Rethrows the original exception unchanged, so a missing column or a bad conversion
            ' surfaces to the caller with its stack intact.
            Throw
        End Try

    End Function

#End Region

End Module
