Imports Microsoft.VisualBasic.Compatibility

Partial Public Class frmRelEFechamento
    Inherits Form
    ''' <summary>
    ''' Prints the operational statistics lines for one tariff group from istrTabTemp, class by
    ''' class. Each class gets a regular pass, a cancelled pass marked "(C)", and a combined line
    ''' when cancelled rows were printed. astrGrupo selects the AB, A, B or AL handling. astrZona
    ''' applies only when the second model is chosen. The heading arguments are passed to every
    ''' Imprime call.
    ''' </summary>
    Private Sub RelEstat_Operacional(ByVal astrGrupo As String, Optional ByVal astrZona As String = "", Optional ByVal astrCabecTitulo As String = "", Optional ByVal astrCabecGrupo As String = "")
        ' A single entity object is reused for every query: only its TABLE property changes, and
        ' it carries the whole SQL text rather than a table name. lrepTemp.Execute_2 runs that
        ' text and returns the result as a DataTable.
        Dim larrObjtemp As New dalmera.ENTIDADE.entidadeTempEstatis, lrepTemp As New BLL.Repositorio.repositorioTempEstatis
        ' Of these strings, lstrFrom is built once and shared by almost every query, while
        ' lstrSele and lstrGrup1 are optional tails. Their order in the concatenation matters:
        ' columns, then lstrSele, then FROM/WHERE, then the condition, then the grouping.
        Dim lstrSQL As String, lstrFrom As String, lstrFrom_1 As String, lstrWhere As String, lstrFromTot As String, lstrSele As String, lstrGrup1 As String
        ' i walks the band rows of a grid, j walks the low-income class codes, and k marks the
        ' pass (0 regular, 1 cancelled). Because k is a Short loop variable, it holds 2 after a
        ' For k = 0 To 1 loop finishes, and several statements after such loops read it.
        Dim i As Short, j As Short, k As Short, m As String, lint_menor As Integer, lint_maior As Integer, lbln_tot_verde As Boolean, lbln_tot_azul As Boolean
        ' Each of these flags belongs to one consumer class and ends up True when a cancelled-pass
        ' row of that class was printed. It then decides whether the class's "E CANCELADAS" line
        ' is printed.
        Dim Residencial As Boolean, Industrial As Boolean, Livre As Boolean, Comercial As Boolean, Rural As Boolean, poderP As Boolean, IP As Boolean, SP As Boolean, ConsP As Boolean
        Dim ldblQtdKWH As Double, ldblVlrKWH As Double, ldblICMS As Double
        Dim ldblPIS As Double, ldblCOFIN As Double, ldblBaseICMS As Double
        Dim ldblBasePIS As Double, ldblBaseCOFIN As Double, ldblQtsIsentoICMS As Double, ldblDIFERIDO As Double
        Dim ldblICMS_ST As Double, ldblPIS_ST As Double, ldblCOFINS_ST As Double, ldblgICMS_PIS_COFI As Double
        'Descontos Provisórios, Descontos Reais, Devolução CCE/ANEEL, Cobrança CCE/ANEEL
        Dim ldblDSC_PROV As Double, ldblDSC_REAL As Double, ldblDEV_CCEE As Double, ldblCOB_CCEE As Double
        Dim ldbllConroq As Double, ldbllDemRoq As Double
        Dim llngQtdFat As Long, llngVlrFat As Long, llngQtdFatROQ As Long, llngVlrFatROQ As Long
        Dim llngQtdSEFAZ As Long, llngVlrSEFAZ As Long
        Dim lint_incr_qtd_dif_fat_totgrupo As Long, llng_incr_vlr_dif_fat_totgrupo As Long, llng_incr_qtd_dif_fatu_totgrupo As Long, llng_incr_vlr_dif_fatu_totgrupo As Long
        Dim llng_incr_vlr_dsc_prov_totgrupo As Long, llng_incr_vlr_dsc_real_totgrupo As Long, llng_incr_vlr_dev_ccee_totgrupo As Long, llng_incr_vlr_cob_ccee_totgrupo As Long
        Dim ldblVlrICMS As Double, ldblVlrPIS As Double, ldblVlrCOFIN As Double
        Dim ldblVlrBaseICMS As Double, ldblVlrBasePIS As Double, ldblVlrBaseCOFIN As Double, ldblVlrIsentoICMS As Double, ldblVlrDIFERIDO As Double
        Dim ldblVlrPIS_ST As Double, ldblVlrICMS_ST As Double, ldblVlrCOFINS_ST As Double, ldblgVlrICMS_PIS_COFI As Double
        'Descontos Provisórios, Descontos Reais, Devolução CCE/ANEEL, Cobrança CCE/ANEEL
        Dim ldblVlrDSC_PROV As Double, ldblVlrDSC_REAL As Double, ldblVlrDEV_CCEE As Double, ldblVlrCOB_CCEE As Double
        ' lstrGrupo holds the SELECT COUNT prefix. Each pass rebuilds it, but the combined queries
        ' that follow a loop reuse whatever text the loop left behind.
        Dim lstrGrupo As String, lstrGrupot As String
        ' lstrCOND is placed right after lstrFrom, whose text ends in a pending AND, so it must
        ' always be a complete boolean expression on its own.
        Dim lintQtdCons As Long, lvarMtricula As Object, lstrCOND As String, lintSQTD As Long, lintSVLR As Long
        Dim lstrGt As String, lstrGt3 As String, lstrCond_mesano As String, lint_incr_tot_not As Integer
        ' larrTemp receives the result of nearly every query. The Verde and Azul tables are kept
        ' apart only so the free-consumer combined queries do not replace the table whose rows the
        ' outer loop is still enumerating.
        Dim larrTemp As DataTable, lArrTotal As DataTable, lrow As DataRow, larrTempCanc As DataTable, larrTempVerde As DataTable, larrTempAzul As DataTable
        Dim lstrt As String
        ' The two counters below count green and blue free-consumer rows within a single pass. The
        ' matching In_Caso variables copy k, so the combined lines carry the same " (C)" marker as
        ' the pass that triggered them.
        Dim lint_total_canc_in_no As Byte, lint_total_canc_in_pu As Byte
        Dim lint_total_verde As Short, lint_total_azul As Short, lstrFromVerde As String, lstrFromAzul As String
        Dim lintQtd_In_Caso_Verde As Short, lstrGrupot_Ver As String, lstrGrupot_Ver_Tot As String
        Dim lintQtd_In_Caso_Azul As Short, lstrGrupot_Azu As String, lstrGrupot_Azu_Tot As String

        ' Every query and every Imprime call runs inside this one Try. An error at any step skips
        ' all later sections.
        Try
            ' The label's original text is kept so each stage replaces the suffix instead of
            ' adding to the previous one.
            lstrt = lblInfo.Text
            ' The green and blue counters are reset again at the start of each free-consumer pass.
            ' This reset only gives them a defined value before that block.
            lint_total_verde = 0
            lint_total_azul = 0
            ' This is reset so the year-end count stays 0 unless the period runs from 01 to 12.
            llngNconsFimAno = 0
            ' lbln_tot_verde tracks cancelled low-income rows, and lbln_tot_azul, further down,
            ' tracks cancelled rows in the grand total. Both must start False because they are
            ' only ever set from inside the print loops.
            lbln_tot_verde = False
            lbln_tot_azul = False
            ' Every class flag starts False, so a class whose queries return nothing never prints
            ' its combined line.
            Residencial = False
            Industrial = False
            Livre = False
            Comercial = False
            Rural = False
            poderP = False
            IP = False
            SP = False
            ConsP = False
            ' The group is stored at form level before any line is printed.
            istrGrupoG = astrGrupo
            ' The column list is built up from an empty string one SUM at a time. Each SUM keeps
            ' the column's own name as its alias, so result rows expose the same column names as
            ' the temporary table.
            lstrSQL = ""
            ' This is a column list only, with no SELECT and no trailing comma. Each query puts
            ' "SELECT COUNT(*) ncons, grupo, grupot, " before it. Any extra column after it must
            ' start with its own comma, as lstrSele and ", classe " do.
            lstrSQL = lstrSQL & "       SUM(qkwh_cons) qkwh_cons, "
            lstrSQL = lstrSQL & "       SUM(vkwh_cons) vkwh_cons, "
            lstrSQL = lstrSQL & "       SUM(qkwh_fat) qkwh_fat, "
            lstrSQL = lstrSQL & "       SUM(vkwh_fat) vkwh_fat, "
            ' Most columns come in q/v pairs with the same suffix: a q-prefixed quantity and a
            ' v-prefixed amount, each summed on its own.
            lstrSQL = lstrSQL & "       SUM(qkwh_fat_ban) qkwh_fat_ban, "
            lstrSQL = lstrSQL & "       SUM(vkwh_fat_ban) vkwh_fat_ban, "
            lstrSQL = lstrSQL & "       SUM(qkw_fat) qkw_fat, "
            lstrSQL = lstrSQL & "       SUM(vkw_fat) vkw_fat, "
            lstrSQL = lstrSQL & "       SUM(vconreat) vconreat, "
            lstrSQL = lstrSQL & "       SUM(vdemreat) vdemreat, "
            lstrSQL = lstrSQL & "       SUM(qkwh_fat_p) qkwh_fat_p, "
            lstrSQL = lstrSQL & "       SUM(vkwh_fat_p) vkwh_fat_p, "
            lstrSQL = lstrSQL & "       SUM(qkwh_fat_i) qkwh_fat_i, "
            lstrSQL = lstrSQL & "       SUM(vkwh_fat_i) vkwh_fat_i, "
            lstrSQL = lstrSQL & "       SUM(qkwh_fat_fp) qkwh_fat_fp, "
            lstrSQL = lstrSQL & "       SUM(vkwh_fat_fp) vkwh_fat_fp, "
            lstrSQL = lstrSQL & "       SUM(qkwh_fat_p_ban) qkwh_fat_p_ban, "
            lstrSQL = lstrSQL & "       SUM(vkwh_fat_p_ban) vkwh_fat_p_ban, "
            lstrSQL = lstrSQL & "       SUM(qkwh_fat_i_ban) qkwh_fat_i_ban, "
            lstrSQL = lstrSQL & "       SUM(vkwh_fat_i_ban) vkwh_fat_i_ban, "
            lstrSQL = lstrSQL & "       SUM(qkwh_fat_fp_ban) qkwh_fat_fp_ban, "
            lstrSQL = lstrSQL & "       SUM(vkwh_fat_fp_ban) vkwh_fat_fp_ban, "
            lstrSQL = lstrSQL & "       SUM(qkwh_fat_p_liv) qkwh_fat_p_liv, "
            lstrSQL = lstrSQL & "       SUM(vkwh_fat_p_liv) vkwh_fat_p_liv, "
            lstrSQL = lstrSQL & "       SUM(qkwh_fat_fp_liv) qkwh_fat_fp_liv, "
            lstrSQL = lstrSQL & "       SUM(vkwh_fat_fp_liv) vkwh_fat_fp_liv, "
            ' The dev and utr columns follow the same q/v pairing as the billed columns, split
            ' into _p and _fp parts.
            lstrSQL = lstrSQL & "       SUM(qkwh_dev_p) qkwh_dev_p, "
            lstrSQL = lstrSQL & "       SUM(vkwh_dev_p) vkwh_dev_p, "
            lstrSQL = lstrSQL & "       SUM(qkwh_dev_fp) qkwh_dev_fp, "
            lstrSQL = lstrSQL & "       SUM(vkwh_dev_fp) vkwh_dev_fp, "
            lstrSQL = lstrSQL & "       SUM(qkwh_utr_p) qkwh_utr_p, "
            lstrSQL = lstrSQL & "       SUM(vkwh_utr_p) vkwh_utr_p, "
            lstrSQL = lstrSQL & "       SUM(qkwh_utr_fp) qkwh_utr_fp, "
            lstrSQL = lstrSQL & "       SUM(vkwh_utr_fp) vkwh_utr_fp, "
            lstrSQL = lstrSQL & "       SUM(qkw_fat_p) qkw_fat_p, "
            lstrSQL = lstrSQL & "       SUM(vkw_fat_p) vkw_fat_p, "
            lstrSQL = lstrSQL & "       SUM(qkw_fat_fp) qkw_fat_fp, "
            lstrSQL = lstrSQL & "       SUM(vkw_fat_fp) vkw_fat_fp, "
            lstrSQL = lstrSQL & "     SUM(qkw_dif_fat_p) qkw_dif_fat_p, "
            lstrSQL = lstrSQL & "     SUM(vkw_dif_fat_p) vkw_dif_fat_p, "
            lstrSQL = lstrSQL & "     SUM(qkw_dif_fat_fp) qkw_dif_fat_fp, "
            lstrSQL = lstrSQL & "     SUM(vkw_dif_fat_fp) vkw_dif_fat_fp, "
            lstrSQL = lstrSQL & "       SUM(qkw_fatu_p) qkw_fatu_p, "
            lstrSQL = lstrSQL & "       SUM(vkw_fatu_p) vkw_fatu_p, "
            lstrSQL = lstrSQL & "       SUM(qkw_fatu_fp) qkw_fatu_fp, "
            lstrSQL = lstrSQL & "       SUM(vkw_fatu_fp) vkw_fatu_fp, "
            ' The discount and CCEE columns exist only as v-prefixed amounts, once for kw and once
            ' for kwh, with no matching quantity column.
            lstrSQL = lstrSQL & "       SUM(vkw_dsc_prov) vkw_dsc_prov, "
            lstrSQL = lstrSQL & "       SUM(vkw_dsc_real) vkw_dsc_real, "
            lstrSQL = lstrSQL & "       SUM(vkw_dev_ccee) vkw_dev_ccee, "
            lstrSQL = lstrSQL & "       SUM(vkw_cob_ccee) vkw_cob_ccee, "
            lstrSQL = lstrSQL & "       SUM(vkwh_dsc_prov) vkwh_dsc_prov, "
            lstrSQL = lstrSQL & "       SUM(vkwh_dsc_real) vkwh_dsc_real, "
            lstrSQL = lstrSQL & "       SUM(vkwh_dev_ccee) vkwh_dev_ccee, "
            lstrSQL = lstrSQL & "       SUM(vkwh_cob_ccee) vkwh_cob_ccee, "
            lstrSQL = lstrSQL & "       SUM(vconreat_p) vconreat_p, "
            lstrSQL = lstrSQL & "       SUM(vconreat_fp) vconreat_fp, "
            lstrSQL = lstrSQL & "       SUM(vdemreat_p) vdemreat_p, "
            lstrSQL = lstrSQL & "       SUM(vdemreat_fp) vdemreat_fp, "
            ' The reverso columns are summed twice, once as stored and once in their _sefaz
            ' variants. vkwh_reverso_importe has no quantity partner.
            lstrSQL = lstrSQL & "       SUM(qkwh_reversop) qkwh_reversop, "
            lstrSQL = lstrSQL & "       SUM(qkwh_reversoi) qkwh_reversoi, "
            lstrSQL = lstrSQL & "       SUM(qkwh_reversofp) qkwh_reversofp, "
            lstrSQL = lstrSQL & "       SUM(vkwh_reversop) vkwh_reversop, "
            lstrSQL = lstrSQL & "       SUM(vkwh_reversoi) vkwh_reversoi, "
            lstrSQL = lstrSQL & "       SUM(vkwh_reversofp) vkwh_reversofp, "
            lstrSQL = lstrSQL & "       SUM(vkwh_reverso_importe) vkwh_reverso_importe, "
            lstrSQL = lstrSQL & "       SUM(qkwh_reversop_sefaz) qkwh_reversop_sefaz, "
            lstrSQL = lstrSQL & "       SUM(qkwh_reversoi_sefaz) qkwh_reversoi_sefaz, "
            lstrSQL = lstrSQL & "       SUM(qkwh_reversofp_sefaz) qkwh_reversofp_sefaz, "
            lstrSQL = lstrSQL & "       SUM(vkwh_reversop_sefaz) vkwh_reversop_sefaz, "
            lstrSQL = lstrSQL & "       SUM(vkwh_reversoi_sefaz) vkwh_reversoi_sefaz, "
            lstrSQL = lstrSQL & "       SUM(vkwh_reversofp_sefaz) vkwh_reversofp_sefaz, "
            ' The tax block sums the ICMS, PIS and COFINS amounts, their bases, the exempt and
            ' deferred amounts, and the ST variants, each under its own column name.
            lstrSQL = lstrSQL & "       SUM(icms) icms, "
            lstrSQL = lstrSQL & "       SUM(pis) pis, "
            lstrSQL = lstrSQL & "       SUM(cofins) cofins, "
            lstrSQL = lstrSQL & "       SUM(baseicms) baseicms, "
            lstrSQL = lstrSQL & "       SUM(basepis) basepis, "
            lstrSQL = lstrSQL & "       SUM(basecofins) basecofins, "
            lstrSQL = lstrSQL & "       SUM(icmspiscof) icmspiscof, "
            lstrSQL = lstrSQL & "       SUM(isentoicms) isentoicms, "
            lstrSQL = lstrSQL & "       SUM(diferido) diferido, "
            lstrSQL = lstrSQL & "       SUM(icms_st) icms_st, "
            lstrSQL = lstrSQL & "       SUM(pis_st) pis_st, "
            lstrSQL = lstrSQL & "       SUM(cofins_st) cofins_st, "
            ' The remaining amounts, down to total, are single columns with no quantity partner.
            lstrSQL = lstrSQL & "       SUM(tip) tip, "
            lstrSQL = lstrSQL & "       SUM(sld_arred) sld_arred, "
            lstrSQL = lstrSQL & "       SUM(enc_finan) enc_finan, "
            lstrSQL = lstrSQL & "       SUM(dif_eltrbr) dif_eltrbr, "
            lstrSQL = lstrSQL & "       SUM(juros) juros, "
            lstrSQL = lstrSQL & "       SUM(encargo) encargo, "
            lstrSQL = lstrSQL & "       SUM(must) must, "
            lstrSQL = lstrSQL & "       SUM(convenios) convenios, "
            lstrSQL = lstrSQL & "       SUM(descontos) descontos, "
            lstrSQL = lstrSQL & "       SUM(descontos_1) descontos_1, "
            lstrSQL = lstrSQL & "       SUM(retencao) retencao, "
            lstrSQL = lstrSQL & "       SUM(diversos) diversos, "
            lstrSQL = lstrSQL & "       SUM(taxados) taxados, "
            ' total is the last item and has no trailing comma. Because lstrFrom starts with a
            ' space, " FROM" can be appended directly.
            lstrSQL = lstrSQL & "       SUM(total) total "

            ' lstrSele adds an extra labelled column. It is appended to the per-group detail
            ' queries of the free, commercial, rural, public and own-consumption blocks and to the
            ' two public-service totals. The residential, industrial, lighting and most total
            ' queries do not include it.
            If astrGrupo = "AB" Then
                ' For AB every grupot beginning with B folds into a single 'B' group.
                lstrSele = ", IF(LEFT(grupot,1)='B','B',grupot) grupot "
            ElseIf astrGrupo = "AL" Then
                ' For AL the extra column is simply grupo.
                lstrSele = ", grupo "
            Else
                ' For A, B and any other value, a row whose grupot starts with B is labelled 'B'
                ' in a column aliased grupo, and any other row keeps its grupo. For example,
                ' grupot 'B3' yields 'B', while grupo 'A4' stays 'A4'.
                lstrSele = ", IF(LEFT(grupot,1)='B','B',grupo) grupo "
            End If


            ' WHERE 1 = 1 AND lets the optional filters below be appended the same way. The clause
            ' always ends in a pending AND, so a condition such as lstrCOND must follow it
            ' directly.
            lstrFrom = " FROM " & istrTabTemp & " WHERE 1 = 1 AND "
            ' The zone filter applies only for the second model option. Quotes in the zone are
            ' doubled before going into the SQL text.
            If cmbModelo.SelectedIndex = 1 Then lstrFrom = lstrFrom & " zona = '" & Replace(astrZona, "'", "''") & "' AND "

            ' AB takes every group and AL takes groups starting with AL. A takes groups starting
            ' with A except AL. Any other value is matched on its first letter.
            If astrGrupo <> "AB" Then
                If astrGrupo = "AL" Then
                    ' Here Strings.Left(astrGrupo, 2) is "AL", so groups such as ALV, ALPV, ALA
                    ' and ALPA pass the filter.
                    lstrFrom = lstrFrom & "LEFT(grupo,2) = '" & Strings.Left(astrGrupo, 2) & "' AND "
                Else
                    If astrGrupo = "A" Then
                        ' Both tests apply together. For example, 'A4' passes, while 'ALV' is kept
                        ' out by the second test.
                        lstrFrom = lstrFrom & "LEFT(grupo,1) = '" & Strings.Left(astrGrupo, 1) & "' AND LEFT(grupo,2) <> 'AL' AND "
                    Else
                        ' For "B" this keeps every group beginning with B. The same one-letter
                        ' test covers any other value of astrGrupo.
                        lstrFrom = lstrFrom & "LEFT(grupo,1) = '" & Strings.Left(astrGrupo, 1) & "' AND "
                    End If
                End If
            End If

            ' For a group other than AB, A, B or AL no GROUP BY is set, and every query returns a
            ' single aggregate row.
            If astrGrupo = "AB" Then
                ' AB gives one row for each distinct grupot value.
                lstrGrup1 = "GROUP BY grupot ASC "
            ElseIf astrGrupo = "A" Then
                ' A gives one row for each distinct grupo, such as A2 and A4, on separate lines.
                lstrGrup1 = "GROUP BY grupo ASC "
            ElseIf astrGrupo = "B" Then
                ' B folds every B subgroup into one row, because only the first letter is grouped.
                ' For example, B1, B2 and B3 come back as a single row.
                lstrGrup1 = "GROUP BY LEFT(grupo,1) ASC "
            ElseIf astrGrupo = "AL" Then
                ' For AL the clause already ends in ORDER BY, so anything appended after it
                ' becomes a sort key. The band queries that append ", classe ASC " run only for B
                ' and AB.
                lstrGrup1 = "GROUP BY LEFT(grupo,4) ASC "
                ' The AL rows are returned in the order of the sequencia column, not by group
                ' name.
                lstrGrup1 = lstrGrup1 & "ORDER BY sequencia"
            End If

            'BaixaRenda Residencial. Baixa Renda
            If astrGrupo = "B" Or astrGrupo = "AB" Then
                ' lblInfo shows the stage currently being queried, formed from the saved text plus
                ' a fixed suffix.
                Me.lblInfo.Text = lstrt & " - Baixa Renda "
                ' Refresh repaints the label at once, since the queries run on the UI thread
                ' without yielding.
                Me.lblInfo.Refresh()

                ' This is the upper bound for the per-class total below when the tariff grid has
                ' no rows. Otherwise it ends up holding the last row's bound.
                lint_maior = 999999999
                ' When the form is already totalised, detail lines are skipped and only the totals
                ' below are printed.
                If iblnTotalizado = False Then
                    'Obter linha de totais dos grupos
                    lbln_tot_verde = False
                    ' k = 0 reads regular invoices and k = 1 cancelled ones, which show as
                    ' negative billed kWh. Cancelled lines carry the " (C)" suffix.
                    For k = 0 To 1
                        lstrGrupo = ""
                        ' The prefix always ends in a comma and a space, so lstrSQL can follow it
                        ' directly.
                        lstrGrupo = lstrGrupo & "SELECT COUNT(*) ncons, grupo, grupot, "
                        ' One pass is made for each low-income class code from 9102 to 9106, and
                        ' each is cut into the consumption bands of MSFGridTarifa.
                        For j = 9102 To 9106
                            '**    +++    ***    +++    ***    +++    ***    +++
                            '    Monta Select .:Do For:. e once
                            '**    +++    ***    +++    ***    +++    ***    +++
                            For i = 0 To Me.MSFGridTarifa.Rows - 1

                                If k = 0 Then
                                    ' In the regular pass the band is used exactly as the grid
                                    ' holds it.
                                    lint_menor = CInt(Me.MSFGridTarifa.TextMatrix(i, 0))
                                    lint_maior = CInt(Me.MSFGridTarifa.TextMatrix(i, 1))
                                Else
                                    ' In the cancelled pass the band is mirrored onto negative
                                    ' totals, because cancelled invoices carry negative kWh: a
                                    ' grid row 31..100 becomes -31 * ... i.e. -100..-31. The
                                    ' multiplication turns the cell text into a number before
                                    ' CInt.
                                    lint_menor = CInt(Me.MSFGridTarifa.TextMatrix(i, 1) * -1)
                                    lint_maior = CInt(Me.MSFGridTarifa.TextMatrix(i, 0) * -1)
                                End If

                                ' Billed kWh is the sum of the flat quantity and the three
                                ' time-of-use quantities. BETWEEN makes both band ends inclusive,
                                ' but the cancelled pass leaves out zero, which counts as regular.
                                lstrCOND = " classe = " & j & " AND (qkwh_fat+qkwh_fat_p+qkwh_fat_i+qkwh_fat_fp) BETWEEN " & lint_menor & " AND " & lint_maior & " " & IIf(k = 1, "AND (qkwh_fat+qkwh_fat_p+qkwh_fat_i+qkwh_fat_fp) < 0 ", "")
                                ' The extra classe column and grouping give one row per group and
                                ' class code within the band.
                                larrObjtemp.TABLE = lstrGrupo & lstrSQL & ", classe " & lstrFrom & lstrCOND & lstrGrup1 & ", classe ASC "
                                ' Execute_2 returns an empty DataTable when a grouped query finds
                                ' no match, so the Rows.Count test skips the whole loop.
                                larrTemp = lrepTemp.Execute_2(larrObjtemp)

                                If larrTemp.Rows.Count <> 0 Then
                                    For Each lrow In larrTemp.Rows
                                        ' Without GROUP BY, an aggregate query still returns one
                                        ' row when nothing matches, with ncons 0. This test keeps
                                        ' such empty rows from printing a line of zeros.
                                        If lrow("ncons") > 0 Then

                                            ' This assigns the result of the comparison, so the
                                            ' flag follows the pass of the last printed row. Since
                                            ' k = 1 runs after k = 0, it ends True only when the
                                            ' cancelled pass printed something.
                                            lbln_tot_verde = k = 1
                                            ' An open-ended band such as 501..999999999 prints as
                                            ' "(501- ACIMA)". Here any upper bound above 999 with
                                            ' a positive lower bound counts as open-ended.
                                            If lint_menor > 0 And lint_maior > 999 Then
                                                ' The parenthesised suffix comes from the class
                                                ' code. Class 9103 matches none of the branches and
                                                ' gets empty parentheses.
                                                m = "(" & lint_menor & "- ACIMA) (" & IIf(j = 9102, "246", IIf(j = 9104, "246", IIf(j = 9105, "485", IIf(j = 9106, "694", "")))) & ")" & IIf(k = 1, " (C)", "")
                                            Else
                                                ' For example, band 31..100 for class 9105 prints
                                                ' "(31-100) (485)" in the regular pass. Mirrored to
                                                ' -100..-31 in the cancelled pass, it prints
                                                ' "(-100--31) (485) (C)".
                                                m = "(" & lint_menor & "-" & lint_maior & ") (" & IIf(j = 9102, "246", IIf(j = 9104, "246", IIf(j = 9105, "485", IIf(j = 9106, "694", "")))) & ")" & IIf(k = 1, " (C)", "")
                                                ' A mirrored open band such as -999999999..-501
                                                ' prints as "(-501- ACIMA)".
                                                If lint_menor <= -999999999 And lint_maior < 0 Then
                                                    m = "(" & lint_maior & "- ACIMA) (" & IIf(j = 9102, "246", IIf(j = 9104, "246", IIf(j = 9105, "485", IIf(j = 9106, "694", "")))) & ")" & IIf(k = 1, " (C)", "")
                                                End If

                                            End If
                                            ' For these banded lines the third argument is
                                            ' astrGrupo itself, not the grupo of the returned row.
                                            Imprime(lrow, "RESIDENCIAL BX. RENDA " & m, astrGrupo, , "T", astrGrupo, astrCabecTitulo, astrCabecGrupo)
                                        End If
                                    Next
                                End If
                            Next
                            ' This is the total for the whole class code. The regular pass covers
                            ' 0 up to the last band's upper bound, and the cancelled pass covers
                            ' -999999999 up to, but not including, 0. With the last row ending at
                            ' 999999999 the regular range is 0..999999999. Zero consumption counts
                            ' only in the regular range.
                            lstrCOND = " classe = " & j & " AND (qkwh_fat+qkwh_fat_p+qkwh_fat_i+qkwh_fat_fp) BETWEEN " & IIf(k = 0, 0, -999999999) & " AND " & IIf(k = 0, lint_maior, 0) & " " & IIf(k = 1, "AND (qkwh_fat+qkwh_fat_p+qkwh_fat_i+qkwh_fat_fp) < 0 ", "")
                            ' The per-class total leaves out the ", classe" column and sort key,
                            ' so lstrGrup1 alone decides how many rows come back.
                            larrObjtemp.TABLE = lstrGrupo & lstrSQL & lstrFrom & lstrCOND & lstrGrup1
                            ' This query still runs inside the k loop, so each class code gets one
                            ' regular total after its regular bands and one cancelled total after
                            ' its cancelled bands.
                            larrTemp = lrepTemp.Execute_2(larrObjtemp)
                            If larrTemp.Rows.Count <> 0 Then
                                For Each lrow In larrTemp.Rows
                                    If lrow("ncons") > 0 Then
                                        lbln_tot_verde = k = 1
                                        ' The total's label carries only the code suffix and no
                                        ' band text, and the " (C)" marker follows the pass.
                                        Imprime(lrow, "TOTAL RESIDENCIAL BX. RENDA (" & IIf(j = 9102, "246", IIf(j = 9104, "246", IIf(j = 9105, "485", IIf(j = 9106, "694", "")))) & ")" & IIf(k = 1, " (C)", ""), astrGrupo, , "T", astrGrupo, astrCabecTitulo, astrCabecGrupo)
                                    End If
                                Next
                            End If
                        Next
                    Next
                End If

                'Totaliza Residencial Baixa Renda
                Me.lblInfo.Text = lstrt & " - Total Baixa Renda "
                Me.lblInfo.Refresh()
                ' These low-income totals run even when iblnTotalizado is set, so a totalised
                ' report still prints them.
                For k = 0 To 1
                    lstrGrupo = ""
                    lstrGrupo = lstrGrupo & "SELECT COUNT(*) ncons, grupo, grupot, "
                    ' The regular pass uses >= and the cancelled pass <, so consumers with exactly
                    ' zero billed kWh count as regular. The "E CANCELADAS" line has no sign
                    ' filter.
                    lstrCOND = " classe BETWEEN 9102 AND 9106 AND (qkwh_fat+qkwh_fat_p+qkwh_fat_i+qkwh_fat_fp) " & IIf(k = 0, ">=", "<") & " 0 "
                    ' lstrGrup1 is kept here, so the group split matches that of the detail lines.
                    larrObjtemp.TABLE = lstrGrupo & lstrSQL & lstrFrom & lstrCOND & lstrGrup1
                    larrTemp = lrepTemp.Execute_2(larrObjtemp)

                    If larrTemp.Rows.Count <> 0 Then
                        For Each lrow In larrTemp.Rows
                            If lrow("ncons") > 0 Then
                                lbln_tot_verde = k = 1
                                ' In the cancelled pass the label ends with two spaces before
                                ' "(C)", because the fixed text already ends in a space.
                                Imprime(lrow, "TOTAL RESIDENCIAL BX. RENDA " & IIf(k = 1, " (C)", ""), astrGrupo, , "T", astrGrupo, astrCabecTitulo, astrCabecGrupo)
                            End If
                        Next
                    End If
                Next

                ' The combined line is printed only when the cancelled pass printed at least one
                ' row. It reuses the lstrGrupo left by the loop above.
                If lbln_tot_verde = True Then
                    Me.lblInfo.Text = lstrt & " - Total Baixa Renda + Canceladas "
                    Me.lblInfo.Refresh()
                    ' With no sign filter, this combined line adds both passes together. For
                    ' example, 10 regular consumers plus 2 cancelled ones give ncons 12.
                    lstrCOND = " classe BETWEEN 9102 AND 9106 "
                    larrObjtemp.TABLE = lstrGrupo & lstrSQL & lstrFrom & lstrCOND & lstrGrup1
                    larrTemp = lrepTemp.Execute_2(larrObjtemp)

                    If larrTemp.Rows.Count <> 0 Then
                        For Each lrow In larrTemp.Rows
                            ' The combined line does not set any flag, because nothing later
                            ' depends on it.
                            If lrow("ncons") > 0 Then _
                       Imprime(lrow, "TOTAL RESIDENCIAL BX. RENDA E CANCELADAS", astrGrupo, , "T", astrGrupo, astrCabecTitulo, astrCabecGrupo)
                        Next
                    End If
                End If

                'Residencial Normal
                Residencial = False
                ' With no bands in MSFGridRes, the Else branch prints one regular line and one
                ' cancelled line for class 9101 instead of the banded detail.
                If Not Me.MSFGridRes.Rows = 0 Then

                    ' Banded detail for class 9101 is printed only when the form is not totalised.
                    ' The totals after it run in either case.
                    If iblnTotalizado = False Then
                        Me.lblInfo.Text = lstrt & " - Residencial "
                        Me.lblInfo.Refresh()
                        'Obter linha de totais dos grupos
                        For k = 0 To 1
                            lstrGrupo = ""
                            lstrGrupo = lstrGrupo & "SELECT COUNT(*) ncons, grupo, grupot, "
                            '**    +++    ***    +++    ***    +++    ***    +++
                            '    Monta Select .:Do For:. e once
                            '**    +++    ***    +++    ***    +++    ***    +++
                            For i = 0 To Me.MSFGridRes.Rows - 1

                                If k = 0 Then
                                    ' The regular pass reads the band exactly as MSFGridRes holds
                                    ' it.
                                    lint_menor = CInt(Me.MSFGridRes.TextMatrix(i, 0))
                                    lint_maior = CInt(Me.MSFGridRes.TextMatrix(i, 1))
                                Else
                                    ' This uses the same mirroring as the low-income bands: 0..200
                                    ' becomes -200..0 in the cancelled pass.
                                    lint_menor = CInt(Me.MSFGridRes.TextMatrix(i, 1) * -1)
                                    lint_maior = CInt(Me.MSFGridRes.TextMatrix(i, 0) * -1)
                                End If

                                'Residencial Normal
                                lstrCOND = " classe = 9101 AND (qkwh_fat+qkwh_fat_p+qkwh_fat_i+qkwh_fat_fp)  BETWEEN " & lint_menor & " AND " & lint_maior & " " & IIf(k = 1, "AND (qkwh_fat+qkwh_fat_p+qkwh_fat_i+qkwh_fat_fp) < 0 ", "")
                                ' Adding the classe column and sort key gives one row per group
                                ' for this single class code.
                                larrObjtemp.TABLE = lstrGrupo & lstrSQL & ", classe " & lstrFrom & lstrCOND & lstrGrup1 & ", classe ASC "
                                larrTemp = lrepTemp.Execute_2(larrObjtemp)

                                If larrTemp.Rows.Count <> 0 Then
                                    For Each lrow In larrTemp.Rows
                                        If lrow("ncons") > 0 Then
                                            ' As with the low-income flag, the value follows the
                                            ' pass of the last printed row, so it is True only
                                            ' when the cancelled pass printed last.
                                            Residencial = k = 1
                                            ' Here the open-ended test needs an upper bound of at
                                            ' least 999999999, unlike the 999 threshold used for
                                            ' the low-income bands.
                                            If lint_menor > 0 And lint_maior >= 999999999 Then
                                                ' For example, band 201..999999999 prints "(201-
                                                ' ACIMA) " in the regular pass, with a trailing
                                                ' space.
                                                m = "(" & lint_menor & "- ACIMA)" & IIf(k = 1, " (C)", " ")
                                            Else
                                                ' For example, band 0..200 prints "(0-200)".
                                                ' Mirrored in the cancelled pass to -200..0, it
                                                ' prints "(-200-0) (C)".
                                                m = "(" & lint_menor & "-" & lint_maior & ")" & IIf(k = 1, " (C)", "")
                                                If lint_menor <= -999999999 And lint_maior < 0 Then
                                                    m = "(" & lint_maior & "- ACIMA)" & IIf(k = 1, " (C)", " ")
                                                End If
                                            End If

                                            Imprime(lrow, "RESIDENCIAL NORMAL (9101) " & m, astrGrupo, , "T", astrGrupo, astrCabecTitulo, astrCabecGrupo)
                                        End If
                                    Next
                                End If
                            Next
                        Next
                    End If

                    'Totaliza Residencial
                    Me.lblInfo.Text = lstrt & " - Total Residencial "
                    Me.lblInfo.Refresh()
                    ' The 9101 totals run whether or not the form is totalised.
                    For k = 0 To 1
                        lstrGrupo = ""
                        lstrGrupo = lstrGrupo & "SELECT COUNT(*) ncons, grupo, grupot,  "
                        ' The sign split is the same one used by the low-income totals: the
                        ' regular pass uses >= 0 and the cancelled pass uses < 0.
                        lstrCOND = " classe = 9101 AND (qkwh_fat+qkwh_fat_p+qkwh_fat_i+qkwh_fat_fp) " & IIf(k = 0, ">=", "<") & " 0 "
                        larrObjtemp.TABLE = lstrGrupo & lstrSQL & lstrFrom & lstrCOND & lstrGrup1
                        larrTemp = lrepTemp.Execute_2(larrObjtemp)

                        If larrTemp.Rows.Count <> 0 Then
                            For Each lrow In larrTemp.Rows
                                If lrow("ncons") > 0 Then
                                    ' The value left here is the one read by the combined test
                                    ' that follows, so a cancelled 9101 total printed last makes
                                    ' it True.
                                    Residencial = k = 1
                                    Imprime(lrow, "TOTAL RESIDENCIAL NORMAL (9101)" & IIf(k = 1, " (C)", " "), astrGrupo, , "T", astrGrupo, astrCabecTitulo, astrCabecGrupo)
                                End If
                            Next
                        End If
                    Next

                    ' The combined 9101 line depends only on the state left by the totals loop
                    ' just above.
                    If Residencial = True Then
                        Me.lblInfo.Text = lstrt & " - Total Residencial + Canceladas "
                        Me.lblInfo.Refresh()
                        ' There is no sign filter here, so the line adds the regular and cancelled
                        ' 9101 rows together.
                        lstrCOND = " classe = 9101 "
                        larrObjtemp.TABLE = lstrGrupo & lstrSQL & lstrFrom & lstrCOND & lstrGrup1
                        larrTemp = lrepTemp.Execute_2(larrObjtemp)

                        If larrTemp.Rows.Count <> 0 Then
                            For Each lrow In larrTemp.Rows
                                If lrow("ncons") > 0 Then _
                           Imprime(lrow, "TOTAL RESIDENCIAL NORMAL (9101) E CANCELADAS ", astrGrupo, , "T", astrGrupo, astrCabecTitulo, astrCabecGrupo)
                            Next
                        End If
                    End If
                Else

                    ' In this branch there are no bands, so the flag depends only on the two plain
                    ' 9101 lines below.
                    Residencial = False
                    Me.lblInfo.Text = lstrt & " - Residencial "
                    Me.lblInfo.Refresh()
                    'Obter linha de totais dos grupos
                    For k = 0 To 1
                        lstrGrupo = ""
                        lstrGrupo = lstrGrupo & "SELECT COUNT(*) ncons, grupo, grupot, "
                        ' This is the same split as the 9101 total, but it is printed under the
                        ' detail label, without "TOTAL".
                        lstrCOND = " classe = 9101 AND (qkwh_fat+qkwh_fat_p+qkwh_fat_i+qkwh_fat_fp) " & IIf(k = 0, ">=", "<") & " 0 "
                        larrObjtemp.TABLE = lstrGrupo & lstrSQL & lstrFrom & lstrCOND & lstrGrup1
                        larrTemp = lrepTemp.Execute_2(larrObjtemp)
                        If larrTemp.Rows.Count <> 0 Then
                            For Each lrow In larrTemp.Rows
                                If lrow("ncons") > 0 Then
                                    ' This value decides whether the combined residential line,
                                    ' after the next loop, is printed.
                                    Residencial = k = 1
                                    Imprime(lrow, "RESIDENCIAL NORMAL (9101)" & IIf(k = 1, " (C)", " "), astrGrupo, , "T", astrGrupo, astrCabecTitulo, astrCabecGrupo)
                                End If
                            Next
                        End If
                    Next
                End If

                'Totaliza Residencial
                Me.lblInfo.Text = lstrt & " - Total Residencial "
                Me.lblInfo.Refresh()
                ' The combined residential totals run after either branch.
                For k = 0 To 1
                    lstrGrupo = ""
                    lstrGrupo = lstrGrupo & "SELECT COUNT(*) ncons, grupo, grupot, "
                    ' The range 9100..9199 covers normal residential and the low-income codes
                    ' together.
                    lstrCOND = " classe BETWEEN 9100 AND 9199 AND (qkwh_fat+qkwh_fat_p+qkwh_fat_i+qkwh_fat_fp) " & IIf(k = 0, ">=", "<") & " 0 "
                    ' The result is grouped by lstrGrup1, so each group gets its own residential
                    ' total.
                    larrObjtemp.TABLE = lstrGrupo & lstrSQL & lstrFrom & lstrCOND & lstrGrup1
                    larrTemp = lrepTemp.Execute_2(larrObjtemp)

                    If larrTemp.Rows.Count <> 0 Then
                        For Each lrow In larrTemp.Rows
                            If lrow("ncons") > 0 Then
                                ' For example, the cancelled pass prints "TOTAL RESIDENCIAL (C) E
                                ' BAIXA RENDA (C)", while the regular pass prints spaces in place
                                ' of each marker.
                                Imprime(lrow, "TOTAL RESIDENCIAL" & IIf(k = 1, " (C) ", " ") & "E BAIXA RENDA" & IIf(k = 1, " (C)", " "), astrGrupo, , "T", astrGrupo, astrCabecTitulo, astrCabecGrupo)
                            End If
                        Next
                    End If
                Next

                ' This is printed if either residential part had cancelled rows.
                If lbln_tot_verde = True Or Residencial = True Then
                    ' There is no sign filter here, so every 91xx row in the filtered table is
                    ' summed. The SELECT prefix is the one left by the loop just above.
                    lstrCOND = " classe BETWEEN 9100 AND 9199 "
                    larrObjtemp.TABLE = lstrGrupo & lstrSQL & lstrFrom & lstrCOND & lstrGrup1
                    larrTemp = lrepTemp.Execute_2(larrObjtemp)

                    If larrTemp.Rows.Count <> 0 Then
                        For Each lrow In larrTemp.Rows
                            If lrow("ncons") > 0 Then _
                        Imprime(lrow, "TOTAL RESIDENCIAL, BAIXA RENDA E CANCELADAS", astrGrupo, , "T", astrGrupo, astrCabecTitulo, astrCabecGrupo)
                        Next
                    End If
                End If

            End If

            'Industrial
            If astrGrupo <> "AL" Then
                If iblnTotalizado = False Then
                    Me.lblInfo.Text = lstrt & " - Industrial "
                    Me.lblInfo.Refresh()
                    'Obter linha de totais dos grupos
                    For k = 0 To 1
                        lstrGrupo = ""
                        lstrGrupo = lstrGrupo & "SELECT COUNT(*) ncons, grupo, grupot, "
                        ' Class 0100 is left out here and printed in its own free-consumer block.
                        ' The regular pass uses >= 0, so zero-consumption consumers count as
                        ' regular, as in the residential totals above.
                        lstrCOND = "classe BETWEEN 0 AND 3999 AND classe <> '0100' AND (qkwh_fat+qkwh_fat_p+qkwh_fat_i+qkwh_fat_fp) " & IIf(k = 0, ">=", "<") & " 0 "
                        ' This detail query uses neither lstrSele nor the ", classe" column, so
                        ' its rows are split only by lstrGrup1.
                        larrObjtemp.TABLE = lstrGrupo & lstrSQL & lstrFrom & lstrCOND & lstrGrup1
                        larrTemp = lrepTemp.Execute_2(larrObjtemp)
                        If larrTemp.Rows.Count <> 0 Then
                            For Each lrow In larrTemp.Rows
                                If lrow("ncons") > 0 Then
                                    ' The flag follows the last printed row. The totals loop below
                                    ' sets it again before it is read.
                                    Industrial = k = 1
                                    ' For AB each line is labelled with the row's grupot,
                                    ' otherwise with its grupo.
                                    If astrGrupo = "AB" Then
                                        ' In the AB case the row's grupot column supplies the
                                        ' group label, which differs from the lines that pass
                                        ' astrGrupo.
                                        Imprime(lrow, "INDUSTRIAL (1,2,3) " & IIf(k = 1, " (C)", " "), lrow("grupot"), , "T", astrGrupo, astrCabecTitulo, astrCabecGrupo)
                                    Else
                                        Imprime(lrow, "INDUSTRIAL (1,2,3) " & IIf(k = 1, " (C)", " "), lrow("grupo"), , "T", astrGrupo, astrCabecTitulo, astrCabecGrupo)
                                    End If

                                End If
                            Next
                        End If
                    Next
                End If

                Me.lblInfo.Text = lstrt & " - Total Industrial "
                Me.lblInfo.Refresh()
                'Totaliza Industrial incluindo canceladas
                For k = 0 To 1
                    lstrGrupo = ""
                    lstrGrupo = lstrGrupo & "SELECT COUNT(*) ncons, grupo, grupot, "
                    lstrCOND = "classe BETWEEN 0 AND 3999 AND classe <> '0100' AND (qkwh_fat+qkwh_fat_p+qkwh_fat_i+qkwh_fat_fp) " & IIf(k = 0, ">=", "<") & " 0 "
                    larrObjtemp.TABLE = lstrGrupo & lstrSQL & lstrFrom & lstrCOND & lstrGrup1
                    larrTemp = lrepTemp.Execute_2(larrObjtemp)
                    If larrTemp.Rows.Count <> 0 Then
                        For Each lrow In larrTemp.Rows
                            If lrow("ncons") > 0 Then
                                ' This value decides whether the combined industrial line is
                                ' printed.
                                Industrial = k = 1
                                Imprime(lrow, "TOTAL INDUSTRIAL (1,2,3) " & IIf(k = 1, " (C)", " "), astrGrupo, , "T", astrGrupo, astrCabecTitulo, astrCabecGrupo)
                            End If
                        Next
                    End If
                Next

                'Total de Industrial + canceladas
                If Industrial = True Then
                    ' There is no sign filter here, so the regular and cancelled industrial rows
                    ' are added together.
                    lstrCOND = "classe BETWEEN 0 AND 3999 AND classe <> '0100' "
                    ' Without lstrGrup1 this returns one aggregate row across all groups, labelled
                    ' with astrGrupo.
                    larrObjtemp.TABLE = lstrGrupo & lstrSQL & lstrFrom & lstrCOND
                    larrTemp = lrepTemp.Execute_2(larrObjtemp)
                    If larrTemp.Rows.Count <> 0 Then
                        For Each lrow In larrTemp.Rows
                            If lrow("ncons") > 0 Then
                                Industrial = k = 1
                                Imprime(lrow, "TOTAL INDUSTRIAL (1,2,3) E CANCELADAS ", astrGrupo, , "T", astrGrupo, astrCabecTitulo, astrCabecGrupo)
                            End If
                        Next
                    End If
                End If

            End If

            'Consumidor Livre
            If astrGrupo = "AL" Or astrGrupo = "AB" Then
                If iblnTotalizado = False Then
                    Me.lblInfo.Text = lstrt & " - Livre "
                    Me.lblInfo.Refresh()
                    'Obter linha de totais dos grupos
                    For k = 0 To 1
                        lstrGrupo = ""
                        lstrGrupo = lstrGrupo & "SELECT COUNT(*) ncons, grupo, grupot,  "
                        ' Both counters restart at the start of each pass, so a green or blue pair
                        ' is always counted within one pass.
                        lint_total_verde = 0
                        lint_total_azul = 0
                        ' Free consumers are class 0100 and are printed only for AL or AB.
                        lstrCOND = "classe = '0100' AND (qkwh_fat+qkwh_fat_p+qkwh_fat_i+qkwh_fat_fp) " & IIf(k = 0, ">=", "<") & " 0 "
                        ' lstrSele adds the extra group column, and the result is grouped by
                        ' lstrGrup1, which for AL also orders the rows by sequencia.
                        larrObjtemp.TABLE = lstrGrupo & lstrSQL & lstrSele & lstrFrom & lstrCOND & lstrGrup1
                        larrTemp = lrepTemp.Execute_2(larrObjtemp)
                        If larrTemp.Rows.Count <> 0 Then
                            For Each lrow In larrTemp.Rows
                                If lrow("ncons") > 0 Then
                                    ' The flag follows the last free-consumer row printed,
                                    ' including rows from the combined green and blue lines.
                                    Livre = k = 1
                                    If astrGrupo = "AB" Then
                                        Imprime(lrow, "CONSUMIDOR LIVRE (100) " & IIf(k = 1, " (C)", " "), lrow("grupot"), , "T", astrGrupo, astrCabecTitulo, astrCabecGrupo)
                                    Else
                                        ' The green and blue counting sits only in this branch, so
                                        ' within this block the combined lines appear only for AL.
                                        Imprime(lrow, "CONSUMIDOR LIVRE (100) " & IIf(k = 1, " (C)", " "), lrow("grupo"), , "T", astrGrupo, astrCabecTitulo, astrCabecGrupo)
                                        ' These count the green and blue free-consumer groups
                                        ' printed so far. The second of each kind triggers a
                                        ' combined line, and then its counter restarts at 0.
                                        If Strings.Right(lrow("grupo"), 1) = "V" Then lint_total_verde = lint_total_verde + 1
                                        If Strings.Right(lrow("grupo"), 1) = "A" Then lint_total_azul = lint_total_azul + 1

                                        ' A combined line is printed only when exactly the second
                                        ' green row of the pass has been seen. A single green row
                                        ' gives no combined line.
                                        If lint_total_verde = 2 Then

                                            'Total Verde
                                            Me.lblInfo.Text = lstrt & " - Total Livre Verde "
                                            Me.lblInfo.Refresh()
                                            ' The combined query picks its groups by exact name
                                            ' and does not use lstrFrom, so the zone and group
                                            ' filters built above do not apply to it.
                                            lstrFromVerde = " FROM " & istrTabTemp & " WHERE grupo in('ALV','ALPV') AND "
                                            lstrGrupo = ""
                                            lstrGrupo = lstrGrupo & "SELECT COUNT(*) ncons, grupo, grupot, "
                                            ' This uses the current pass's sign, so the combined
                                            ' line matches the pass it follows.
                                            lstrCOND = "classe = '0100' AND (qkwh_fat+qkwh_fat_p+qkwh_fat_i+qkwh_fat_fp) " & IIf(k = 0, ">=", "<") & " 0 "
                                            ' There is no lstrGrup1 here, so one aggregate row
                                            ' sums ALV and ALPV together for the current pass's
                                            ' sign.
                                            larrObjtemp.TABLE = lstrGrupo & lstrSQL & lstrFromVerde & lstrCOND
                                            larrTempVerde = lrepTemp.Execute_2(larrObjtemp)
                                            If larrTempVerde.Rows.Count <> 0 Then
                                                For Each lrowVerde As DataRow In larrTempVerde.Rows
                                                    If lrowVerde("ncons") > 0 Then
                                                        ' The copy of k keeps the " (C)" marker and the
                                                        ' Livre flag in step with the pass that triggered
                                                        ' the combined line.
                                                        lintQtd_In_Caso_Verde = k
                                                        Livre = lintQtd_In_Caso_Verde = 1
                                                        Imprime(lrowVerde, "TOTAL CONSUMIDOR LIVRE (100) - VERDE" & IIf(lintQtd_In_Caso_Verde = 1, " (C)", " "), astrGrupo, , "T", astrGrupo, astrCabecTitulo, astrCabecGrupo)
                                                    End If
                                                Next
                                            End If
                                            ' The counter restarts so that a further pair in the
                                            ' same pass would print another combined line.
                                            lint_total_verde = 0
                                        End If

                                        ' The blue combined line follows the same rules as the
                                        ' green one, using groups ending in A.
                                        If lint_total_azul = 2 Then
                                            'Total Azul
                                            Me.lblInfo.Text = lstrt & " - Total Livre Azul "
                                            Me.lblInfo.Refresh()
                                            ' The blue pair is picked by exact name, ALA and ALPA,
                                            ' and like the green query it does not use lstrFrom.
                                            lstrFromAzul = " FROM " & istrTabTemp & " WHERE grupo in('ALA','ALPA') AND "
                                            lstrGrupo = ""
                                            lstrGrupo = lstrGrupo & "SELECT COUNT(*) ncons, grupo, grupot, "
                                            lstrCOND = "classe = '0100' AND (qkwh_fat+qkwh_fat_p+qkwh_fat_i+qkwh_fat_fp) " & IIf(k = 0, ">=", "<") & " 0 "
                                            ' No lstrGrup1 is used, so a single aggregate row
                                            ' covers both blue groups for the current sign.
                                            larrObjtemp.TABLE = lstrGrupo & lstrSQL & lstrFromAzul & lstrCOND
                                            larrTempAzul = lrepTemp.Execute_2(larrObjtemp)
                                            If larrTempAzul.Rows.Count <> 0 Then
                                                For Each lrowAzul As DataRow In larrTempAzul.Rows
                                                    If lrowAzul("ncons") > 0 Then
                                                        lintQtd_In_Caso_Azul = k
                                                        Livre = lintQtd_In_Caso_Azul = 1
                                                        Imprime(lrowAzul, "TOTAL CONSUMIDOR LIVRE (100) - AZUL" & IIf(lintQtd_In_Caso_Azul = 1, " (C)", " "), astrGrupo, , "T", astrGrupo, astrCabecTitulo, astrCabecGrupo)
                                                    End If
                                                Next
                                            End If
                                            ' The blue counter restarts independently of the green
                                            ' one.
                                            lint_total_azul = 0
                                        End If

                                    End If

                                End If
                            Next
                        End If
                    Next
                End If
            End If

            'Comercial
            If astrGrupo <> "AL" Then
                If iblnTotalizado = False Then
                    Me.lblInfo.Text = lstrt & " - Comercial "
                    Me.lblInfo.Refresh()
                    'Obter linha de totais dos grupos
                    For k = 0 To 1
                        lstrGrupo = ""
                        lstrGrupo = lstrGrupo & "SELECT COUNT(*) ncons, grupo, grupot, "
                        ' Commercial covers every class code from 4000 to 4999.
                        lstrCOND = "classe BETWEEN 4000 AND 4999 AND (qkwh_fat+qkwh_fat_p+qkwh_fat_i+qkwh_fat_fp) " & IIf(k = 0, ">=", "<") & " 0 "
                        ' This is the first block to pass lstrSele as well as lstrGrup1, so each
                        ' row carries the extra group column.
                        larrObjtemp.TABLE = lstrGrupo & lstrSQL & lstrSele & lstrFrom & lstrCOND & lstrGrup1
                        larrTemp = lrepTemp.Execute_2(larrObjtemp)
                        If larrTemp.Rows.Count <> 0 Then
                            For Each lrow In larrTemp.Rows
                                If lrow("ncons") > 0 Then
                                    ' The flag follows the last printed row. The totals loop sets
                                    ' it again before the combined test reads it.
                                    Comercial = k = 1
                                    If astrGrupo = "AB" Then
                                        Imprime(lrow, "COMERCIAL (4)" & IIf(k = 1, " (C)", " "), lrow("grupot"), , "T", astrGrupo, astrCabecTitulo, astrCabecGrupo)
                                    Else
                                        Imprime(lrow, "COMERCIAL (4)" & IIf(k = 1, " (C)", " "), lrow("grupo"), , "T", astrGrupo, astrCabecTitulo, astrCabecGrupo)
                                    End If

                                End If
                            Next
                        End If
                    Next
                End If

                Me.lblInfo.Text = lstrt & " - Total Comercial "
                Me.lblInfo.Refresh()
                'Totaliza Comercial
                For k = 0 To 1
                    lstrGrupo = ""
                    lstrGrupo = lstrGrupo & "SELECT COUNT(*) ncons, grupo, grupot, "
                    lstrCOND = "classe BETWEEN 4000 AND 4999 AND (qkwh_fat+qkwh_fat_p+qkwh_fat_i+qkwh_fat_fp) " & IIf(k = 0, ">=", "<") & " 0 "
                    ' Like the other totals without lstrGrup1, this yields one row for all groups
                    ' together.
                    larrObjtemp.TABLE = lstrGrupo & lstrSQL & lstrFrom & lstrCOND
                    larrTemp = lrepTemp.Execute_2(larrObjtemp)
                    If larrTemp.Rows.Count <> 0 Then
                        For Each lrow In larrTemp.Rows
                            If lrow("ncons") > 0 Then
                                ' This value decides whether the combined commercial line is
                                ' printed.
                                Comercial = k = 1
                                Imprime(lrow, "TOTAL COMERCIAL (4)" & IIf(k = 1, " (C)", " "), astrGrupo, , "T", astrGrupo, astrCabecTitulo, astrCabecGrupo)
                            End If
                        Next
                    End If
                Next

                If Comercial = True Then
                    ' The two sign tests together keep every row whose kWh sum is not NULL.
                    lstrCOND = "classe BETWEEN 4000 AND 4999 AND ((qkwh_fat+qkwh_fat_p+qkwh_fat_i+qkwh_fat_fp) >= 0 or (qkwh_fat+qkwh_fat_p+qkwh_fat_i+qkwh_fat_fp) < 0)"
                    ' With no sign filter on the pass and no grouping, this yields one row for the
                    ' whole 4xxx range.
                    larrObjtemp.TABLE = lstrGrupo & lstrSQL & lstrFrom & lstrCOND
                    larrTemp = lrepTemp.Execute_2(larrObjtemp)
                    If larrTemp.Rows.Count <> 0 Then
                        For Each lrow In larrTemp.Rows
                            If lrow("ncons") > 0 Then
                                Comercial = k = 1
                                Imprime(lrow, "TOTAL COMERCIAL (4) E CANCELADAS", astrGrupo, , "T", astrGrupo, astrCabecTitulo, astrCabecGrupo)
                            End If
                        Next
                    End If
                End If

                'Rural
                If iblnTotalizado = False Then
                    Me.lblInfo.Text = lstrt & " - Rural "
                    Me.lblInfo.Refresh()
                    'Obter linha de totais dos grupos
                    For k = 0 To 1
                        lstrGrupo = ""
                        lstrGrupo = lstrGrupo & "SELECT COUNT(*) ncons, grupo, grupot, "
                        ' Aquaculture covers classes 5700-5799 with irrigacao_aquicultura set to
                        ' 1.
                        lstrCOND = "classe BETWEEN 5700 AND 5799 AND irrigacao_aquicultura = 1 AND (qkwh_fat+qkwh_fat_p+qkwh_fat_i+qkwh_fat_fp) " & IIf(k = 0, ">=", "<") & " 0 "
                        ' The rural detail queries use lstrSele and lstrGrup1 like the commercial
                        ' ones.
                        larrObjtemp.TABLE = lstrGrupo & lstrSQL & lstrSele & lstrFrom & lstrCOND & lstrGrup1
                        larrTemp = lrepTemp.Execute_2(larrObjtemp)
                        If larrTemp.Rows.Count <> 0 Then
                            For Each lrow In larrTemp.Rows
                                If lrow("ncons") > 0 Then
                                    ' Every rural loop writes the same flag, so the last printed
                                    ' rural row decides the combined line.
                                    Rural = k = 1
                                    If astrGrupo = "AB" Then
                                        Imprime(lrow, "RURAL (5) - AQUICULTURA" & IIf(k = 1, " (C)", " "), lrow("grupot"), , "T", astrGrupo, astrCabecTitulo, astrCabecGrupo)
                                    Else
                                        Imprime(lrow, "RURAL (5) - AQUICULTURA" & IIf(k = 1, " (C)", " "), lrow("grupo"), , "T", astrGrupo, astrCabecTitulo, astrCabecGrupo)
                                    End If
                                End If
                            Next
                        End If
                    Next
                End If

                If iblnTotalizado = False Then
                    Me.lblInfo.Text = lstrt & " - Rural "
                    Me.lblInfo.Refresh()
                    'Obter linha de totais dos grupos
                    For k = 0 To 1
                        lstrGrupo = ""
                        lstrGrupo = lstrGrupo & "SELECT COUNT(*) ncons, grupo, grupot, "
                        ' Irrigation covers classes 5500-5599 with the same flag set.
                        lstrCOND = "classe BETWEEN 5500 AND 5599 AND irrigacao_aquicultura = 1 AND (qkwh_fat+qkwh_fat_p+qkwh_fat_i+qkwh_fat_fp) " & IIf(k = 0, ">=", "<") & " 0 "
                        ' This differs from the aquaculture query only in its class range.
                        larrObjtemp.TABLE = lstrGrupo & lstrSQL & lstrSele & lstrFrom & lstrCOND & lstrGrup1
                        larrTemp = lrepTemp.Execute_2(larrObjtemp)
                        If larrTemp.Rows.Count <> 0 Then
                            For Each lrow In larrTemp.Rows
                                If lrow("ncons") > 0 Then
                                    Rural = k = 1
                                    If astrGrupo = "AB" Then
                                        Imprime(lrow, "RURAL (5) - IRRIGAÇÃO" & IIf(k = 1, " (C)", " "), lrow("grupot"), , "T", astrGrupo, astrCabecTitulo, astrCabecGrupo)
                                    Else
                                        Imprime(lrow, "RURAL (5) - IRRIGAÇÃO" & IIf(k = 1, " (C)", " "), lrow("grupo"), , "T", astrGrupo, astrCabecTitulo, astrCabecGrupo)
                                    End If
                                End If
                            Next
                        End If
                    Next
                End If

                ' The irrigation and aquaculture total is printed even when the form is totalised.
                Me.lblInfo.Text = lstrt & " - Total Rural "
                Me.lblInfo.Refresh()
                'Totaliza Rural
                For k = 0 To 1
                    lstrGrupo = ""
                    lstrGrupo = lstrGrupo & "SELECT COUNT(*) ncons, grupo, grupot, "
                    ' LEFT takes the first two characters of classe, so this total covers the 55xx
                    ' and 57xx codes with the flag set.
                    lstrCOND = "LEFT(classe,2) IN (55, 57) AND irrigacao_aquicultura = 1 AND (qkwh_fat+qkwh_fat_p+qkwh_fat_i+qkwh_fat_fp) " & IIf(k = 0, ">=", "<") & " 0 "
                    ' There is no lstrGrup1, so both flagged ranges are summed into one row per
                    ' pass.
                    larrObjtemp.TABLE = lstrGrupo & lstrSQL & lstrFrom & lstrCOND
                    larrTemp = lrepTemp.Execute_2(larrObjtemp)
                    If larrTemp.Rows.Count <> 0 Then
                        For Each lrow In larrTemp.Rows
                            If lrow("ncons") > 0 Then
                                Rural = k = 1
                                Imprime(lrow, "TOTAL IRRIGAÇÃO\AQUICULTURA (5)" & IIf(k = 1, " (C)", " "), astrGrupo, , "T", astrGrupo, astrCabecTitulo, astrCabecGrupo)
                            End If
                        Next
                    End If
                Next

                If iblnTotalizado = False Then
                    Me.lblInfo.Text = lstrt & " - Rural "
                    Me.lblInfo.Refresh()
                    'Obter linha de totais dos grupos
                    For k = 0 To 1
                        lstrGrupo = ""
                        lstrGrupo = lstrGrupo & "SELECT COUNT(*) ncons, grupo, grupot, "
                        ' This covers the remaining rural consumers: any 5xxx class without the
                        ' flag.
                        lstrCOND = "classe BETWEEN 5000 AND 5999 AND irrigacao_aquicultura = 0 AND (qkwh_fat+qkwh_fat_p+qkwh_fat_i+qkwh_fat_fp) " & IIf(k = 0, ">=", "<") & " 0 "
                        ' The other-rural detail covers classes 5000 to 5999 with the flag at 0,
                        ' which also includes 55xx and 57xx rows that do not have the flag set.
                        larrObjtemp.TABLE = lstrGrupo & lstrSQL & lstrSele & lstrFrom & lstrCOND & lstrGrup1
                        larrTemp = lrepTemp.Execute_2(larrObjtemp)
                        If larrTemp.Rows.Count <> 0 Then
                            For Each lrow In larrTemp.Rows
                                If lrow("ncons") > 0 Then
                                    Rural = k = 1
                                    If astrGrupo = "AB" Then
                                        Imprime(lrow, "RURAL (5)" & IIf(k = 1, " (C)", " "), lrow("grupot"), , "T", astrGrupo, astrCabecTitulo, astrCabecGrupo)
                                    Else
                                        Imprime(lrow, "RURAL (5)" & IIf(k = 1, " (C)", " "), lrow("grupo"), , "T", astrGrupo, astrCabecTitulo, astrCabecGrupo)
                                    End If
                                End If
                            Next
                        End If
                    Next
                End If

                Me.lblInfo.Text = lstrt & " - Total Rural "
                Me.lblInfo.Refresh()
                'Totaliza Rural
                For k = 0 To 1
                    lstrGrupo = ""
                    lstrGrupo = lstrGrupo & "SELECT COUNT(*) ncons, grupo, grupot, "
                    ' There is no flag test here, so this total includes the irrigation and
                    ' aquaculture consumers as well.
                    lstrCOND = "classe BETWEEN 5000 AND 5999 AND (qkwh_fat+qkwh_fat_p+qkwh_fat_i+qkwh_fat_fp) " & IIf(k = 0, ">=", "<") & " 0 "
                    ' This total has no grouping, so it gives one row per pass across the whole
                    ' rural range.
                    larrObjtemp.TABLE = lstrGrupo & lstrSQL & lstrFrom & lstrCOND
                    larrTemp = lrepTemp.Execute_2(larrObjtemp)
                    If larrTemp.Rows.Count <> 0 Then
                        For Each lrow In larrTemp.Rows
                            If lrow("ncons") > 0 Then
                                Rural = k = 1
                                Imprime(lrow, "TOTAL RURAL (5)" & IIf(k = 1, " (C)", " "), astrGrupo, , "T", astrGrupo, astrCabecTitulo, astrCabecGrupo)
                            End If
                        Next
                    End If
                Next

                ' Rural holds the pass of the last rural row printed anywhere above, so the
                ' combined line appears when that last row came from a cancelled pass.
                If Rural = True Then
                    ' There are no sign or flag tests here, so every 5xxx row is summed, whatever
                    ' its flag.
                    lstrCOND = "classe BETWEEN 5000 AND 5999 "
                    larrObjtemp.TABLE = lstrGrupo & lstrSQL & lstrFrom & lstrCOND
                    larrTemp = lrepTemp.Execute_2(larrObjtemp)
                    If larrTemp.Rows.Count <> 0 Then
                        For Each lrow In larrTemp.Rows
                            If lrow("ncons") > 0 Then
                                Rural = k = 1
                                Imprime(lrow, "TOTAL RURAL (5) E CANCELADAS ", astrGrupo, , "T", astrGrupo, astrCabecTitulo, astrCabecGrupo)
                            End If
                        Next
                    End If
                End If

                'Poder Público
                If iblnTotalizado = False Then
                    Me.lblInfo.Text = lstrt & " - PPM "
                    Me.lblInfo.Refresh()
                    'Obter linha de totais dos grupos
                    For k = 0 To 1
                        lstrGrupo = ""
                        lstrGrupo = lstrGrupo & "SELECT COUNT(*) ncons, grupo, grupot, "
                        ' The municipal range is 6100 to 6199, grouped by lstrGrup1 with the extra
                        ' lstrSele column.
                        lstrCOND = "classe BETWEEN 6100 AND 6199 AND (qkwh_fat+qkwh_fat_p+qkwh_fat_i+qkwh_fat_fp) " & IIf(k = 0, ">=", "<") & " 0 "
                        larrObjtemp.TABLE = lstrGrupo & lstrSQL & lstrSele & lstrFrom & lstrCOND & lstrGrup1
                        larrTemp = lrepTemp.Execute_2(larrObjtemp)
                        If larrTemp.Rows.Count <> 0 Then
                            For Each lrow In larrTemp.Rows
                                If lrow("ncons") > 0 Then
                                    'poder público municipal
                                    If k = 1 Then poderP = True
                                    If astrGrupo = "AB" Then
                                        Imprime(lrow, "PODER PÚBLICO MUNICIPAL (61)" & IIf(k = 1, " (C)", " "), lrow("grupot"), , "T", astrGrupo, astrCabecTitulo, astrCabecGrupo)
                                    Else
                                        Imprime(lrow, "PODER PÚBLICO MUNICIPAL (61)" & IIf(k = 1, " (C)", " "), lrow("grupo"), , "T", astrGrupo, astrCabecTitulo, astrCabecGrupo)
                                    End If
                                End If
                            Next
                        End If

                        Me.lblInfo.Text = lstrt & " - PPE "
                        Me.lblInfo.Refresh()
                        'Obter linha de totais dos grupos
                        lstrCOND = "classe BETWEEN 6200 AND 6299 AND (qkwh_fat+qkwh_fat_p+qkwh_fat_i+qkwh_fat_fp) " & IIf(k = 0, ">=", "<") & " 0 "
                        larrObjtemp.TABLE = lstrGrupo & lstrSQL & lstrSele & lstrFrom & lstrCOND & lstrGrup1
                        larrTemp = lrepTemp.Execute_2(larrObjtemp)
                        If larrTemp.Rows.Count <> 0 Then
                            For Each lrow In larrTemp.Rows
                                If lrow("ncons") > 0 Then
                                    'poder público estadual
                                    If k = 1 Then poderP = True
                                    If astrGrupo = "AB" Then
                                        Imprime(lrow, "PODER PÚBLICO ESTADUAL (62)" & IIf(k = 1, " (C)", " "), lrow("grupot"), , "T", astrGrupo, astrCabecTitulo, astrCabecGrupo)
                                    Else
                                        Imprime(lrow, "PODER PÚBLICO ESTADUAL (62)" & IIf(k = 1, " (C)", " "), lrow("grupo"), , "T", astrGrupo, astrCabecTitulo, astrCabecGrupo)
                                    End If
                                End If
                            Next
                        End If

                        Me.lblInfo.Text = lstrt & " - PPF "
                        Me.lblInfo.Refresh()
                        'Obter linha de totais dos grupos
                        lstrCOND = "classe BETWEEN 6300 AND 6399 AND (qkwh_fat+qkwh_fat_p+qkwh_fat_i+qkwh_fat_fp) " & IIf(k = 0, ">=", "<") & " 0 "
                        larrObjtemp.TABLE = lstrGrupo & lstrSQL & lstrSele & lstrFrom & lstrCOND & lstrGrup1
                        larrTemp = lrepTemp.Execute_2(larrObjtemp)
                        If larrTemp.Rows.Count <> 0 Then
                            For Each lrow In larrTemp.Rows
                                If lrow("ncons") > 0 Then
                                    'poder público federal
                                    If k = 1 Then poderP = True
                                    If astrGrupo = "AB" Then
                                        Imprime(lrow, "PODER PÚBLICO FEDERAL (63)" & IIf(k = 1, " (C)", " "), lrow("grupot"), , "T", astrGrupo, astrCabecTitulo, astrCabecGrupo)
                                    Else
                                        Imprime(lrow, "PODER PÚBLICO FEDERAL (63)" & IIf(k = 1, " (C)", " "), lrow("grupo"), , "T", astrGrupo, astrCabecTitulo, astrCabecGrupo)
                                    End If
                                End If
                            Next
                        End If
                    Next
                End If

                Me.lblInfo.Text = lstrt & " - Total P.P. "
                Me.lblInfo.Refresh()
                'Totaliza Poder Público
                For k = 0 To 1
                    lstrGrupo = ""
                    lstrGrupo = lstrGrupo & "SELECT COUNT(*) ncons, grupo, grupot, "
                    lstrCOND = "classe BETWEEN 6100 AND 6399 AND (qkwh_fat+qkwh_fat_p+qkwh_fat_i+qkwh_fat_fp) " & IIf(k = 0, ">=", "<") & " 0 "
                    ' There is no grouping here, so each pass gives one row labelled with
                    ' astrGrupo.
                    larrObjtemp.TABLE = lstrGrupo & lstrSQL & lstrFrom & lstrCOND
                    larrTemp = lrepTemp.Execute_2(larrObjtemp)
                    If larrTemp.Rows.Count <> 0 Then
                        For Each lrow In larrTemp.Rows
                            If lrow("ncons") > 0 Then
                                If k = 1 Then poderP = True
                                Imprime(lrow, "TOTAL PODER PÚBLICO (61,62,63)" & IIf(k = 1, " (C)", " "), astrGrupo, , "T", astrGrupo, astrCabecTitulo, astrCabecGrupo)
                            End If
                        Next
                    End If
                Next

                'Total de Poder Público + canceladas
                If poderP = True Then
                    ' There is no sign filter here, so the regular and cancelled rows of 6100 to
                    ' 6399 are added together.
                    lstrCOND = "classe BETWEEN 6100 AND 6399 "
                    larrObjtemp.TABLE = lstrGrupo & lstrSQL & lstrFrom & lstrCOND
                    larrTemp = lrepTemp.Execute_2(larrObjtemp)
                    If larrTemp.Rows.Count <> 0 Then
                        For Each lrow In larrTemp.Rows
                            If lrow("ncons") > 0 Then
                                If k = 1 Then poderP = True
                                Imprime(lrow, "TOTAL PODER PÚBLICO (61,62,63) E CANCELADAS", astrGrupo, , "T", astrGrupo, astrCabecTitulo, astrCabecGrupo)
                            End If
                        Next
                    End If
                End If

                'Iluminação Publica
                If iblnTotalizado = False Then
                    Me.lblInfo.Text = lstrt & " - IP "
                    Me.lblInfo.Refresh()
                    'Obter linha de totais dos grupos
                    For k = 0 To 1
                        lstrGrupo = ""
                        lstrGrupo = lstrGrupo & "SELECT COUNT(*) ncons, grupo, grupot, "

                        ' Without lstrSele and lstrGrup1, each lighting code gives one aggregate
                        ' line labelled with astrGrupo.
                        lstrCOND = "classe = 6401 AND (qkwh_fat+qkwh_fat_p+qkwh_fat_i+qkwh_fat_fp) " & IIf(k = 0, ">=", "<") & " 0 "
                        ' Each of these lighting queries returns a single aggregate row, which the
                        ' ncons test lets through only when it is not empty.
                        larrObjtemp.TABLE = lstrGrupo & lstrSQL & lstrFrom & lstrCOND
                        larrTemp = lrepTemp.Execute_2(larrObjtemp)
                        If larrTemp.Rows.Count <> 0 Then
                            For Each lrow In larrTemp.Rows
                                If lrow("ncons") > 0 Then
                                    If k = 1 Then IP = True
                                    Imprime(lrow, "ILUMINAÇÃO PÚBLICA (6401)" & IIf(k = 1, " (C)", " "), astrGrupo, , "T", astrGrupo, astrCabecTitulo, astrCabecGrupo)
                                End If
                            Next
                        End If

                        Me.lblInfo.Text = lstrt & " - IP "
                        Me.lblInfo.Refresh()
                        'Obter linha de totais dos grupos
                        lstrCOND = "classe = 6402 AND (qkwh_fat+qkwh_fat_p+qkwh_fat_i+qkwh_fat_fp) " & IIf(k = 0, ">=", "<") & " 0 "
                        larrObjtemp.TABLE = lstrGrupo & lstrSQL & lstrFrom & lstrCOND
                        larrTemp = lrepTemp.Execute_2(larrObjtemp)
                        If larrTemp.Rows.Count <> 0 Then
                            For Each lrow In larrTemp.Rows
                                If lrow("ncons") > 0 Then
                                    If k = 1 Then IP = True
                                    Imprime(lrow, "ILUMINAÇÃO PÚBLICA (6402)" & IIf(k = 1, " (C)", " "), astrGrupo, , "T", astrGrupo, astrCabecTitulo, astrCabecGrupo)
                                End If
                            Next
                        End If
                    Next
                End If

                'Totaliza Iluminação Publica
                Me.lblInfo.Text = lstrt & " - Total IP "
                Me.lblInfo.Refresh()
                'Totaliza Iluminação Publica
                For k = 0 To 1
                    lstrGrupo = ""
                    lstrGrupo = lstrGrupo & "SELECT COUNT(*) ncons, grupo, grupot, "
                    ' The total takes in the whole 6400 to 6499 range, so any other 64xx code
                    ' appears in it but not in the two detail lines.
                    lstrCOND = "classe BETWEEN 6400 AND 6499 AND (qkwh_fat+qkwh_fat_p+qkwh_fat_i+qkwh_fat_fp) " & IIf(k = 0, ">=", "<") & " 0 "
                    larrObjtemp.TABLE = lstrGrupo & lstrSQL & lstrFrom & lstrCOND
                    larrTemp = lrepTemp.Execute_2(larrObjtemp)
                    If larrTemp.Rows.Count <> 0 Then
                        For Each lrow In larrTemp.Rows
                            If lrow("ncons") > 0 Then
                                If k = 1 Then IP = True
                                Imprime(lrow, "TOTAL ILUMINAÇÃO PÚBLICA (64)" & IIf(k = 1, " (C)", " "), astrGrupo, , "T", astrGrupo, astrCabecTitulo, astrCabecGrupo)
                            End If
                        Next
                    End If
                Next

                'Total de Iluminação Publica + canceladas
                If IP = True Then
                    ' There is no sign filter here, so both passes are added together.
                    lstrCOND = "classe BETWEEN 6400 AND 6499 "
                    larrObjtemp.TABLE = lstrGrupo & lstrSQL & lstrFrom & lstrCOND
                    larrTemp = lrepTemp.Execute_2(larrObjtemp)
                    If larrTemp.Rows.Count <> 0 Then
                        For Each lrow In larrTemp.Rows
                            If lrow("ncons") > 0 Then
                                If k = 1 Then IP = True
                                Imprime(lrow, "TOTAL ILUMINAÇÃO PÚBLICA (64) E CANCELADAS", astrGrupo, , "T", astrGrupo, astrCabecTitulo, astrCabecGrupo)
                            End If
                        Next
                    End If
                End If

                ' Public service splits 7xxx codes into two detail lines per pass: codes outside
                ' 72xx, then the 72xx codes.
                If iblnTotalizado = False Then
                    Me.lblInfo.Text = lstrt & " - SP "
                    Me.lblInfo.Refresh()
                    'Obter linha de totais dos grupos
                    For k = 0 To 1
                        'Serviço Público
                        lstrGrupo = ""
                        lstrGrupo = lstrGrupo & "SELECT COUNT(*) ncons, grupo, grupot, "
                        ' Codes starting with 72 are left out here and printed in the water and
                        ' sanitation line below. The total further down covers both.
                        lstrCOND = "classe BETWEEN 7000 AND 7999 AND LEFT(classe,2) <> '72' AND (qkwh_fat+qkwh_fat_p+qkwh_fat_i+qkwh_fat_fp) " & IIf(k = 0, ">=", "<") & " 0 "
                        ' Codes from 7200 to 7299 are removed here by a text test on the first two
                        ' characters of classe.
                        larrObjtemp.TABLE = lstrGrupo & lstrSQL & lstrSele & lstrFrom & lstrCOND & lstrGrup1
                        larrTemp = lrepTemp.Execute_2(larrObjtemp)
                        If larrTemp.Rows.Count <> 0 Then
                            For Each lrow In larrTemp.Rows
                                If lrow("ncons") > 0 Then
                                    If k = 1 Then SP = True
                                    If astrGrupo = "AB" Then
                                        Imprime(lrow, "SERVIÇO PÚBLICO (7)" & IIf(k = 1, " (C)", " "), lrow("grupot"), , "T", astrGrupo, astrCabecTitulo, astrCabecGrupo)
                                    Else
                                        Imprime(lrow, "SERVIÇO PÚBLICO (7)" & IIf(k = 1, " (C)", " "), lrow("grupo"), , "T", astrGrupo, astrCabecTitulo, astrCabecGrupo)
                                    End If
                                End If
                            Next
                        End If

                        Me.lblInfo.Text = lstrt & " - Agua, Esg.. "
                        Me.lblInfo.Refresh()
                        'Obter linha de totais dos grupos
                        lstrCOND = "classe BETWEEN 7200 AND 7299 AND (qkwh_fat+qkwh_fat_p+qkwh_fat_i+qkwh_fat_fp) " & IIf(k = 0, ">=", "<") & " 0 "
                        larrObjtemp.TABLE = lstrGrupo & lstrSQL & lstrSele & lstrFrom & lstrCOND & lstrGrup1
                        larrTemp = lrepTemp.Execute_2(larrObjtemp)
                        If larrTemp.Rows.Count <> 0 Then
                            For Each lrow In larrTemp.Rows
                                If lrow("ncons") > 0 Then
                                    If k = 1 Then SP = True
                                    If astrGrupo = "AB" Then
                                        Imprime(lrow, "ÁGUA, ESGOTO E SANEAMENTO (7)" & IIf(k = 1, " (C)", " "), lrow("grupot"), , "T", astrGrupo, astrCabecTitulo, astrCabecGrupo)
                                    Else
                                        Imprime(lrow, "ÁGUA, ESGOTO E SANEAMENTO (7)" & IIf(k = 1, " (C)", " "), lrow("grupo"), , "T", astrGrupo, astrCabecTitulo, astrCabecGrupo)
                                    End If
                                End If
                            Next
                        End If
                    Next
                End If

                Me.lblInfo.Text = lstrt & " - Total SP "
                Me.lblInfo.Refresh()
                'Totaliza serviço Publico
                For k = 0 To 1
                    lstrGrupo = ""
                    lstrGrupo = lstrGrupo & "SELECT COUNT(*) ncons, grupo, grupot, "
                    ' Unlike the other class totals, this one keeps lstrSele and lstrGrup1, so it
                    ' can print one line per group, each labelled with astrGrupo.
                    lstrCOND = "classe BETWEEN 7000 AND 7999 AND (qkwh_fat+qkwh_fat_p+qkwh_fat_i+qkwh_fat_fp) " & IIf(k = 0, ">=", "<") & " 0 "
                    larrObjtemp.TABLE = lstrGrupo & lstrSQL & lstrSele & lstrFrom & lstrCOND & lstrGrup1
                    larrTemp = lrepTemp.Execute_2(larrObjtemp)
                    If larrTemp.Rows.Count <> 0 Then
                        For Each lrow In larrTemp.Rows
                            If lrow("ncons") > 0 Then
                                If k = 1 Then SP = True
                                Imprime(lrow, "TOTAL SERVIÇO PÚBLICO (7)" & IIf(k = 1, " (C)", " "), astrGrupo, , "T", astrGrupo, astrCabecTitulo, astrCabecGrupo)
                            End If
                        Next
                    End If
                Next

                'Total de Serviço Público + canceladas
                If SP = True Then
                    ' There is no sign filter here, so both passes are summed, still split by
                    ' lstrGrup1.
                    lstrCOND = "classe BETWEEN 7000 AND 7999 "
                    larrObjtemp.TABLE = lstrGrupo & lstrSQL & lstrSele & lstrFrom & lstrCOND & lstrGrup1
                    larrTemp = lrepTemp.Execute_2(larrObjtemp)
                    If larrTemp.Rows.Count <> 0 Then
                        For Each lrow In larrTemp.Rows
                            If lrow("ncons") > 0 Then
                                If k = 1 Then SP = True
                                Imprime(lrow, "TOTAL SERVIÇO PÚBLICO (7) E CANCELADAS", astrGrupo, , "T", astrGrupo, astrCabecTitulo, astrCabecGrupo)
                            End If
                        Next
                    End If
                End If

                ' Own consumption has no detail lines and no iblnTotalizado test, so its totals
                ' print in every report that reaches this point.
                Me.lblInfo.Text = lstrt & " - CP "
                Me.lblInfo.Refresh()
                'Consumo Próprio
                For k = 0 To 1
                    lstrGrupo = ""
                    lstrGrupo = lstrGrupo & "SELECT COUNT(*) ncons, grupo, grupot, "
                    ' Own consumption covers classes 8000 to 8999, split by sign and grouped by
                    ' lstrGrup1.
                    lstrCOND = "classe BETWEEN 8000 AND 8999 AND (qkwh_fat+qkwh_fat_p+qkwh_fat_i+qkwh_fat_fp) " & IIf(k = 0, ">=", "<") & " 0 "
                    larrObjtemp.TABLE = lstrGrupo & lstrSQL & lstrSele & lstrFrom & lstrCOND & lstrGrup1
                    larrTemp = lrepTemp.Execute_2(larrObjtemp)
                    If larrTemp.Rows.Count <> 0 Then
                        For Each lrow In larrTemp.Rows
                            If lrow("ncons") > 0 Then
                                ' As in the public blocks, the flag only ever becomes True.
                                If k = 1 Then ConsP = True
                                Imprime(lrow, "TOTAL CONSUMO PRÓPRIO (8)" & IIf(k = 1, " (C)", " "), astrGrupo, , "T", astrGrupo, astrCabecTitulo, astrCabecGrupo)
                            End If
                        Next
                    End If
                Next

                'Total de Consumo Próprio + canceladas
                If ConsP = True Then
                    ' There is no sign filter here, so both passes are summed for the combined
                    ' own-consumption line.
                    lstrCOND = "classe BETWEEN 8000 AND 8999 "
                    larrObjtemp.TABLE = lstrGrupo & lstrSQL & lstrSele & lstrFrom & lstrCOND & lstrGrup1
                    larrTemp = lrepTemp.Execute_2(larrObjtemp)
                    If larrTemp.Rows.Count <> 0 Then
                        For Each lrow In larrTemp.Rows
                            If lrow("ncons") > 0 Then
                                If k = 1 Then ConsP = True
                                Imprime(lrow, "TOTAL CONSUMO PRÓPRIO (8) E CANCELADAS", astrGrupo, , "T", astrGrupo, astrCabecTitulo, astrCabecGrupo)
                            End If
                        Next
                    End If
                End If
            End If

            'Total geral
            Me.lblInfo.Text = lstrt & " - Total Geral "
            Me.lblInfo.Refresh()

            For k = 0 To 1
                ' This runs only for a January-to-December period. It counts the consumers of the
                ' December period of the chosen year. Otherwise llngNconsFimAno keeps the 0 set at
                ' the start. It is recomputed on both passes with the same result.
                If VB6.GetItemString(cmbMesIni, cmbMesIni.SelectedIndex) = "01" And VB6.GetItemString(cmbMesFim, cmbMesFim.SelectedIndex) = "12" Then
                    ' mesano is compared as "MM/yyyy" text, built from the final month and the
                    ' typed year, with quotes doubled.
                    lstrFromTot = " FROM " & istrTabTemp & " WHERE `mesano`  = '" & VB6.GetItemString(cmbMesFim, cmbMesFim.SelectedIndex) & "/" & Replace(Me.txtAno.Text, "'", "''") & "'"
                    lstrGrupo = ""
                    ' This prefix has no trailing comma and is followed by no column list, so the
                    ' query only counts rows.
                    lstrGrupo = lstrGrupo & "SELECT COUNT(*) ncons, grupo, grupot "
                    ' Since lstrFromTot does not use lstrFrom, the zone and group filters do not
                    ' apply to this count.
                    larrObjtemp.TABLE = lstrGrupo & lstrFromTot
                    larrTemp = lrepTemp.Execute_2(larrObjtemp)
                    If Not larrTemp.Rows.Count = 0 Then
                        For Each larrObjtemp1 As DataRow In larrTemp.Rows
                            ' The query has no GROUP BY, so the loop keeps the ncons of the last
                            ' row returned.
                            llngNconsFimAno = larrObjtemp1("ncons")
                        Next
                    End If
                End If

                lstrGrupo = ""
                lstrGrupo = lstrGrupo & "SELECT COUNT(*) ncons, grupo, grupot, "
                ' lstrFrom ends in a pending AND, so "1 = 1" fills the slot before the sign test.
                lstrCOND = "1 = 1 AND (qkwh_fat+qkwh_fat_p+qkwh_fat_i+qkwh_fat_fp) " & IIf(k = 0, ">=", "<") & " 0 "

                ' There is no grouping here, so each pass returns a single row covering every
                ' class in the filtered table.
                larrObjtemp.TABLE = lstrGrupo & lstrSQL & lstrFrom & lstrCOND
                larrTemp = lrepTemp.Execute_2(larrObjtemp)
                If larrTemp.Rows.Count <> 0 Then
                    For Each lrow In larrTemp.Rows
                        If lrow("ncons") > 0 Then
                            ' lbln_tot_azul is reused here to record that the grand total had
                            ' cancelled rows.
                            If k = 1 Then lbln_tot_azul = True

                            ' For AL the grand total has its own free-consumer label, and
                            ' lstrTotGeral is left untouched.
                            If astrGrupo = "AL" Then
                                Imprime(lrow, "TOTAL GERAL CONSUMIDOR LIVRE (100) " & IIf(k = 1, " (C)", " "), astrGrupo, , "T", astrGrupo, astrCabecTitulo, astrCabecGrupo)
                            Else
                                If astrGrupo = "AB" Then
                                    ' lstrTotGeral holds "TOTAL GERAL" only for this one Imprime
                                    ' call for AB and is cleared right after.
                                    lstrTotGeral = "TOTAL GERAL"
                                End If

                                ' For A, B and other groups, lstrTotGeral is still empty when
                                ' Imprime runs here, because it is set only for AB.
                                Imprime(lrow, "TOTAL GERAL" & IIf(k = 1, " (C)", " "), astrGrupo, , "T", astrGrupo, astrCabecTitulo, astrCabecGrupo)
                                lstrTotGeral = ""
                            End If
                        End If
                    Next
                End If
            Next

            ' The grand total with cancelled rows is printed only if the cancelled pass printed
            ' anything.
            If lbln_tot_azul = True Then

                ' This query is built after the k loop and is printed only once.
                lstrGrupo = ""
                lstrGrupo = lstrGrupo & "SELECT "
                ' After the For loop k equals 2, so the SUM(IF(...)) form is used here. ncons then
                ' counts only consumers with non-negative billed kWh, while the summed amounts
                ' still include the cancelled ones.
                lstrGrupo = lstrGrupo & IIf(k = 0, "COUNT(*)", "SUM(IF((qkwh_fat+qkwh_fat_p+qkwh_fat_i+qkwh_fat_fp)<0,0,1))") & " ncons,  grupo, grupot, "
                ' Without a sign test, all rows of the filtered table are summed.
                lstrCOND = "1 = 1 "
                larrObjtemp.TABLE = lstrGrupo & lstrSQL & lstrFrom & lstrCOND
                larrTemp = lrepTemp.Execute_2(larrObjtemp)


                If larrTemp.Rows.Count <> 0 Then
                    For Each lrow In larrTemp.Rows
                        ' This line is printed once, labelled with astrGrupo.
                        If lrow("ncons") > 0 Then Imprime(lrow, "TOTAL GERAL E CANCELADAS ", astrGrupo, , "T", astrGrupo, astrCabecTitulo, astrCabecGrupo)
                    Next
                End If
            End If

        Catch ex As Exception
            ' Any failure ends the report at that step with a message box. Lines already printed
            ' stay in place.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: RelEstat_Operacional" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
End Class
