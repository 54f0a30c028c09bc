' Builds the operational statistics section of the report for one tariff group.
' RelEstat_Operacional assembles aggregate SQL over the temporary table named by istrTabTemp, runs
' each statement through repositorioTempEstatis.Execute_2, and passes every returned row that has
' consumers to Imprime with print type "T". The SQL is put together from shared fragments: a sum
' list, an optional derived group column, and a FROM/WHERE prefix that carries the zone and group
' filters. One condition per block is then appended. cmbTipo decides which member, non-member and
' combined lines run, first for the grand total and then for each consumer class in a fixed order.
' The method works on form state throughout: lblInfo shows progress, istrGrupoG and
' llngNconsFimAno are set at the start, and iblnTotalizado is checked before every block.
Imports dalmera.ENTIDADE
Imports dalmera.BLL.Repositorio

Partial Public Class frmRelEFechamentoVw
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes the operational statistics section for one tariff group, and for one zone when index
    ''' 1 of cmbModelo is selected. Each block sends one aggregate query over the temporary table
    ''' named by istrTabTemp. It passes each row that has consumers to Imprime with "T".
    ''' astrCabecTitulo and astrCabecGrupo go to Imprime unchanged.
    ''' </summary>
    Private Sub RelEstat_Operacional(ByVal astrGrupo As String, _
                                     Optional ByVal astrZona As String = "", _
                                     Optional ByVal astrCabecTitulo As String = "", _
                                   Optional ByVal astrCabecGrupo As String = "")

        ' One entity is reused for every query. Its TABLE property is overwritten with the
        ' complete SQL text just before each Execute_2 call, so no text from an earlier query
        ' carries over.
        Dim objEntidadeTempEstatis As New entidadeTempEstatis
        ' This repository works together with the entity above. Each block hands the same entity
        ' to Execute_2 on this one instance and gets back a DataTable, which replaces whatever
        ' Tabela held before.
        Dim objRepositorioTempEstatis As New repositorioTempEstatis

        ' The whole body, including every label update and every Imprime call, sits inside this
        ' single Try. The blocks therefore cannot fail independently: an error in one class also
        ' keeps every class after it off the report.
        Try
            ' Tabela is reassigned by each Execute_2 call right before its own loop, so no loop
            ' ever reads a table that an earlier block produced.
            Dim Tabela As DataTable
            ' Each query is built as X & X1, optionally & X5, then & X2 & X3. X is the SELECT head
            ' with the count and the raw group columns. X1 holds the sums, X5 the derived group
            ' column, X2 the FROM and shared WHERE conditions, and X3 the condition of the block.
            ' X3 is reassigned in every block before use.
            Dim X1 As String
            Dim X2 As String
            Dim X5 As String
            Dim X3 As String
            Dim X4 As String
            Dim xGrupoIni As Short
            Dim xGrupoFim As Short
            Dim xClasseIni As Short
            Dim xClasseFim As Short
            Dim xGrupo As String
            Dim strTit As String
            Dim SozinhoProp As Boolean
            Dim blnPularLinha As Boolean
            Dim blnPularLinha1 As Boolean
            Dim blnPularLinha2 As Boolean
            Dim blnPularLinha3 As Boolean
            Dim blnPularLinha4 As Boolean
            Dim blnPularLinha5 As Boolean
            Dim blnPularLinha6 As Boolean
            Dim blnPularLinha7 As Boolean
            Dim blnPularLinha8 As Boolean
            Dim SubTotal As Boolean

            Dim sngPagina As Short
            Dim tlngPagina As Short
            Dim intTipo As Integer
            Dim intDetalhe As Integer
            Dim Titulo As String
            Dim Grupo As String
            Dim strFiltro As String

            Dim X As String
            Dim intServPublico As Short

            Dim TabelaLog As DataTable

            Dim tstrInfo As String

            ' The label text is kept as it was on entry. Each step then shows that text plus its
            ' own suffix, instead of stacking suffixes from earlier steps.
            tstrInfo = lblInfo.Text

            ' The two counters and llngNconsFimAno start at zero on every call. llngNconsFimAno is
            ' not declared in this method, so it is form-level state. Clearing it here keeps any
            ' value from the section of a previous group out of this one.
            sngPagina = 0
            tlngPagina = 0
            llngNconsFimAno = 0

            SozinhoProp = False
            blnPularLinha = False
            blnPularLinha1 = False
            blnPularLinha2 = False
            blnPularLinha3 = False
            blnPularLinha4 = False
            blnPularLinha5 = False
            blnPularLinha6 = False
            blnPularLinha7 = False
            blnPularLinha8 = False
            SubTotal = False

            ' The form-level field gets the requested group before any query runs, so it holds the
            ' group of this call during every Imprime call below.
            istrGrupoG = astrGrupo

            ' X1 is the shared column list. Every column is summed under its own name as alias, so
            ' a row from any query below exposes the same field names to Imprime. A field added
            ' here is added to every query at once. X1 is spliced after X, which ends in "grupot,
            ' ", so it must not begin with a comma.
            X1 = ""
            X1 = X1 & "       SUM(qkwh_cons) qkwh_cons, "
            X1 = X1 & "       SUM(vkwh_cons) vkwh_cons, "
            X1 = X1 & "       SUM(qkwh_fat) qkwh_fat, "
            X1 = X1 & "       SUM(vkwh_fat) vkwh_fat, "
            X1 = X1 & "       SUM(qkwh_fat_ban) qkwh_fat_ban, "
            X1 = X1 & "       SUM(vkwh_fat_ban) vkwh_fat_ban, "
            X1 = X1 & "       SUM(qkw_fat) qkw_fat, "
            X1 = X1 & "       SUM(vkw_fat) vkw_fat, "
            X1 = X1 & "       SUM(vconreat) vconreat, "
            X1 = X1 & "       SUM(vdemreat) vdemreat, "
            X1 = X1 & "       SUM(qkwh_fat_p) qkwh_fat_p, "
            X1 = X1 & "       SUM(vkwh_fat_p) vkwh_fat_p, "
            X1 = X1 & "       SUM(qkwh_fat_i) qkwh_fat_i, "
            X1 = X1 & "       SUM(vkwh_fat_i) vkwh_fat_i, "
            X1 = X1 & "       SUM(qkwh_fat_fp) qkwh_fat_fp, "
            X1 = X1 & "       SUM(vkwh_fat_fp) vkwh_fat_fp, "

            X1 = X1 & "       SUM(qkwh_fat_p_ban) qkwh_fat_p_ban, "
            X1 = X1 & "       SUM(vkwh_fat_p_ban) vkwh_fat_p_ban, "
            X1 = X1 & "       SUM(qkwh_fat_i_ban) qkwh_fat_i_ban, "
            X1 = X1 & "       SUM(vkwh_fat_i_ban) vkwh_fat_i_ban, "
            X1 = X1 & "       SUM(qkwh_fat_fp_ban) qkwh_fat_fp_ban, "
            X1 = X1 & "       SUM(vkwh_fat_fp_ban) vkwh_fat_fp_ban, "

            X1 = X1 & "       SUM(qkwh_fat_p_liv) qkwh_fat_p_liv, "
            X1 = X1 & "       SUM(vkwh_fat_p_liv) vkwh_fat_p_liv, "
            X1 = X1 & "       SUM(qkwh_fat_fp_liv) qkwh_fat_fp_liv, "
            X1 = X1 & "       SUM(vkwh_fat_fp_liv) vkwh_fat_fp_liv, "
            X1 = X1 & "       SUM(qkwh_dev_p) qkwh_dev_p, "
            X1 = X1 & "       SUM(vkwh_dev_p) vkwh_dev_p, "
            X1 = X1 & "       SUM(qkwh_dev_fp) qkwh_dev_fp, "
            X1 = X1 & "       SUM(vkwh_dev_fp) vkwh_dev_fp, "
            X1 = X1 & "       SUM(qkwh_utr_p) qkwh_utr_p, "
            X1 = X1 & "       SUM(vkwh_utr_p) vkwh_utr_p, "
            X1 = X1 & "       SUM(qkwh_utr_fp) qkwh_utr_fp, "
            X1 = X1 & "       SUM(vkwh_utr_fp) vkwh_utr_fp, "
            X1 = X1 & "       SUM(qkw_fat_p) qkw_fat_p, "
            X1 = X1 & "       SUM(vkw_fat_p) vkw_fat_p, "
            X1 = X1 & "       SUM(qkw_fat_fp) qkw_fat_fp, "
            X1 = X1 & "       SUM(vkw_fat_fp) vkw_fat_fp, "
            ' These four entries have less leading indentation than their neighbours. Whitespace
            ' inside the SQL text has no effect on the statement.
            X1 = X1 & "     SUM(qkw_dif_fat_p) qkw_dif_fat_p, "
            X1 = X1 & "     SUM(vkw_dif_fat_p) vkw_dif_fat_p, "
            X1 = X1 & "     SUM(qkw_dif_fat_fp) qkw_dif_fat_fp, "
            X1 = X1 & "     SUM(vkw_dif_fat_fp) vkw_dif_fat_fp, "
            X1 = X1 & "       SUM(qkw_fatu_p) qkw_fatu_p, "
            X1 = X1 & "       SUM(vkw_fatu_p) vkw_fatu_p, "
            X1 = X1 & "       SUM(qkw_fatu_fp) qkw_fatu_fp, "
            X1 = X1 & "       SUM(vkw_fatu_fp) vkw_fatu_fp, "
            X1 = X1 & "       SUM(vkw_dsc_prov) vkw_dsc_prov, "
            X1 = X1 & "       SUM(vkw_dsc_real) vkw_dsc_real, "
            X1 = X1 & "       SUM(vkw_dev_ccee) vkw_dev_ccee, "
            X1 = X1 & "       SUM(vkw_cob_ccee) vkw_cob_ccee, "
            X1 = X1 & "       SUM(vkwh_dsc_prov) vkwh_dsc_prov, "
            X1 = X1 & "       SUM(vkwh_dsc_real) vkwh_dsc_real, "
            X1 = X1 & "       SUM(vkwh_dev_ccee) vkwh_dev_ccee, "
            X1 = X1 & "       SUM(vkwh_cob_ccee) vkwh_cob_ccee, "
            X1 = X1 & "       SUM(vconreat_p) vconreat_p, "
            X1 = X1 & "       SUM(vconreat_fp) vconreat_fp, "
            X1 = X1 & "       SUM(vdemreat_p) vdemreat_p, "
            X1 = X1 & "       SUM(vdemreat_fp) vdemreat_fp, "

            X1 = X1 & "       SUM(qkwh_reversop) qkwh_reversop, "
            X1 = X1 & "       SUM(qkwh_reversoi) qkwh_reversoi, "
            X1 = X1 & "       SUM(qkwh_reversofp) qkwh_reversofp, "
            X1 = X1 & "       SUM(vkwh_reversop) vkwh_reversop, "
            X1 = X1 & "       SUM(vkwh_reversoi) vkwh_reversoi, "
            X1 = X1 & "       SUM(vkwh_reversofp) vkwh_reversofp, "
            X1 = X1 & "       SUM(vkwh_reverso_importe) vkwh_reverso_importe, "

            X1 = X1 & "       SUM(qkwh_reversop_sefaz) qkwh_reversop_sefaz, "
            X1 = X1 & "       SUM(qkwh_reversoi_sefaz) qkwh_reversoi_sefaz, "
            X1 = X1 & "       SUM(qkwh_reversofp_sefaz) qkwh_reversofp_sefaz, "
            X1 = X1 & "       SUM(vkwh_reversop_sefaz) vkwh_reversop_sefaz, "
            X1 = X1 & "       SUM(vkwh_reversoi_sefaz) vkwh_reversoi_sefaz, "
            X1 = X1 & "       SUM(vkwh_reversofp_sefaz) vkwh_reversofp_sefaz, "

            X1 = X1 & "       SUM(icms) icms, "
            X1 = X1 & "       SUM(pis) pis, "
            X1 = X1 & "       SUM(cofins) cofins, "
            X1 = X1 & "       SUM(baseicms) baseicms, "
            X1 = X1 & "       SUM(basepis) basepis, "
            X1 = X1 & "       SUM(basecofins) basecofins, "

            X1 = X1 & "       SUM(icmspiscof) icmspiscof, "
            X1 = X1 & "       SUM(isentoicms) isentoicms, "
            X1 = X1 & "       SUM(diferido) diferido, "
            X1 = X1 & "       SUM(icms_st) icms_st, "
            X1 = X1 & "       SUM(pis_st) pis_st, "
            X1 = X1 & "       SUM(cofins_st) cofins_st, "

            X1 = X1 & "       SUM(tip) tip, "
            X1 = X1 & "       SUM(sld_arred) sld_arred, "
            X1 = X1 & "       SUM(enc_finan) enc_finan, "
            X1 = X1 & "       SUM(dif_eltrbr) dif_eltrbr, "
            X1 = X1 & "       SUM(juros) juros, "
            X1 = X1 & "       SUM(encargo) encargo, "
            X1 = X1 & "       SUM(must) must, "
            X1 = X1 & "       SUM(convenios) convenios, "
            X1 = X1 & "       SUM(descontos) descontos, "
            X1 = X1 & "       SUM(descontos_1) descontos_1, "
            X1 = X1 & "       SUM(retencao) retencao, "
            X1 = X1 & "       SUM(diversos) diversos, "
            X1 = X1 & "       SUM(taxados) taxados, "
            X1 = X1 & "       SUM(total) total, "
            X1 = X1 & "       SUM(VALOR_REVERSO) VALOR_REVERSO, "

            X1 = X1 & "       SUM(kwh_faturado_Ponta) kwh_faturado_Ponta, "
            X1 = X1 & "       SUM(kwh_faturado_Intermediaria) kwh_faturado_Intermediaria, "
            X1 = X1 & "       SUM(kwh_faturado_Fora_Ponta) kwh_faturado_Fora_Ponta, "
            X1 = X1 & "       SUM(vlr_faturado_Ponta) vlr_faturado_Ponta, "
            X1 = X1 & "       SUM(vlr_faturado_Intermediaria) vlr_faturado_Intermediaria, "
            ' This entry ends with the comma placed right after the alias and no trailing space.
            ' The next entry begins with spaces, so the list still reads "vlr_faturado_Fora_Ponta,
            ' SUM(desconto_must)". Any reordering must keep a separator between each pair of
            ' items.
            X1 = X1 & "       SUM(vlr_faturado_Fora_Ponta) vlr_faturado_Fora_Ponta,"
            X1 = X1 & "       SUM(desconto_must) desconto_must, "

            ' The last item has no trailing comma. X5 brings its own leading comma when it is
            ' appended, and when it is left out the FROM clause in X2 follows directly. A column
            ' added after this one must keep that rule.
            X1 = X1 & "       SUM(valor_diversos_impostos) valor_diversos_impostos "


            ' X5 adds one derived group column, named like a column that X already selects. For
            ' "AB" it is grupot with every value starting with B folded to 'B', so grupot 'B3'
            ' becomes 'B' and 'A4' stays 'A4'. For "AL" it is plain grupo. Otherwise it is 'B'
            ' when grupot starts with B, and grupo when it does not. Only the queries that append
            ' X5 get this column.
            If astrGrupo = "AB" Then
                ' Example of the splice for "AB": the SELECT list ends "...
                ' valor_diversos_impostos , IF(LEFT(grupot,1)='B','B',grupot) grupot  FROM ...".
                ' The leading comma of X5 joins it to the last sum of X1, and the trailing space
                ' keeps it apart from the FROM of X2.
                X5 = ", IF(LEFT(grupot,1)='B','B',grupot) grupot "
            ElseIf astrGrupo = "AL" Then
                X5 = ", grupo "
            Else
                X5 = ", IF(LEFT(grupot,1)='B','B',grupo) grupo "
            End If


            ' "1 = 1" lets every optional filter be appended in the same "condition AND " form. X2
            ' therefore always ends in "AND ", and every query must append a non-empty X3 to close
            ' the WHERE clause.
            X2 = " FROM " & istrTabTemp & " WHERE 1 = 1 AND "
            ' The zone filter applies only when index 1 of cmbModelo is selected; otherwise
            ' astrZona is ignored. Single quotes are doubled so that a zone such as O'X is sent as
            ' 'O''X' and stays one literal.
            If cmbModelo.SelectedIndex = 1 Then
                ' When astrZona is left at its default of "", this condition becomes zona = '' and
                ' keeps only rows whose zone is an empty string. Calls made with index 1 selected
                ' therefore need a real zone value.
                X2 = X2 & " zona = '" & Replace(astrZona, "'", "''") & "' AND "
            End If

            ' "AB" adds no group condition, so A and B rows are both counted. "AL" keeps rows
            ' whose grupo starts with "AL". Any other value keeps rows whose grupo starts with the
            ' first letter of astrGrupo, so "A" and "A4" both match every grupo beginning with A.
            If astrGrupo = "AB" Then
            ElseIf astrGrupo = "AL" Then
                ' Left("AL", 2) is "AL" itself, so the SQL condition is LEFT(grupo,2) = 'AL'.
                ' Grupos such as "AL1" match it, and a grupo of just "A" does not.
                X2 = X2 & "LEFT(grupo,2) = '" & Microsoft.VisualBasic.Left(astrGrupo, 2) & "' AND "
            Else
                If astrGrupo = "A" Then
                    X2 = X2 & "LEFT(grupo,1) = '" & Microsoft.VisualBasic.Left(astrGrupo, 1) & "' AND "
                Else
                    ' If astrGrupo is an empty string, Left gives "" and the condition becomes
                    ' LEFT(grupo,1) = ''. That matches only rows whose grupo is empty, and rows
                    ' with a NULL grupo fail the comparison.
                    X2 = X2 & "LEFT(grupo,1) = '" & Microsoft.VisualBasic.Left(astrGrupo, 1) & "' AND "
                End If
            End If


            If astrGrupo = "AB" Then
            ElseIf astrGrupo = "A" Then
            ElseIf astrGrupo = "B" Then
            ElseIf astrGrupo = "AL" Then

            End If


            ' cmbTipo selects the membership split. Index 1 prints members only, index 2
            ' non-members only, and index 0 both plus a combined line. Members are rows with
            ' matricula > 0 and non-members rows with matricula <= 0. Every block is skipped while
            ' iblnTotalizado is True.
            If cmbTipo.SelectedIndex = 1 Or cmbTipo.SelectedIndex = 0 Then
                ' iblnTotalizado is tested again at every block instead of once at the top. A
                ' change to it while the section runs therefore takes effect at the next block and
                ' skips every block that follows.
                If iblnTotalizado = False Then
                    ' Each label text is tstrInfo plus one step suffix. The label shows only the
                    ' step now running, for example "<original text> - Total Geral Associados ".
                    lblInfo.Text = tstrInfo & " - Total Geral Associados "
                    ' Refresh repaints the label at once, so the current step is visible while the
                    ' query below runs synchronously.
                    lblInfo.Refresh()
                    ' X is cleared before each block and rebuilt from its SELECT head. Without
                    ' this, the head from the previous block would be repeated in front of the new
                    ' one.
                    X = ""
                    ' Without a GROUP BY this aggregate query returns exactly one row, even when
                    ' no row matches. In that case ncons is 0 and every SUM is NULL. So Rows.Count
                    ' is never 0 here, and it is the ncons > 0 test that keeps an empty category
                    ' off the report. The same holds for every block below.
                    X = X & "SELECT COUNT(*) ncons, grupo, grupot, "
                    ' Members are rows with matricula above zero. X3 begins with a space, and
                    ' since X2 already ends in "AND ", the WHERE clause reads "... AND  matricula
                    ' > 0".
                    X3 = " matricula > 0"
                    ' Worked example: astrGrupo "B", cmbModelo index 1 and zone "Z1" give a WHERE
                    ' clause of "1 = 1 AND  zona = 'Z1' AND LEFT(grupo,1) = 'B' AND  matricula >
                    ' 0". The derived grupo column from X5 sits just before the FROM. strFiltro is
                    ' appended after X3, so any text it holds continues the WHERE clause directly.
                    objEntidadeTempEstatis.TABLE = X & X1 & X5 & X2 & X3 & strFiltro
                    ' Execute_2 receives the entity and returns the result as a DataTable. The
                    ' only input it gets from this method is the SQL placed in TABLE.
                    Tabela = objRepositorioTempEstatis.Execute_2(objEntidadeTempEstatis)
                    If Tabela.Rows.Count <> 0 Then
                        ' The loop form handles any number of rows. For these ungrouped aggregates
                        ' it runs exactly once.
                        For Each dr As DataRow In Tabela.Rows
                            ' ncons comes back from COUNT(*), and the comparison with 0 is
                            ' resolved at run time on the boxed value. A zero count means the
                            ' member split has no rows in this group and zone, and the line is
                            ' skipped.
                            If dr("ncons") > 0 Then
                                ' Imprime gets the row, the line title, the group label taken from
                                ' the row, its fourth optional argument left out, the print type
                                ' "T", and then astrGrupo and the two header strings passed
                                ' through. The calls follow block order, so the member line prints
                                ' above the non-member and combined lines.
                                Imprime(dr, "TOTAL GERAL ASSOCIADOS ", dr("grupo"), , "T", astrGrupo, astrCabecTitulo, astrCabecGrupo)
                            End If
                        Next
                    End If
                End If
            End If

            ' Index 2 or index 0 runs the non-member line. With index 1 this block is skipped, and
            ' only member lines appear.
            If cmbTipo.SelectedIndex = 2 Or cmbTipo.SelectedIndex = 0 Then
                If iblnTotalizado = False Then
                    lblInfo.Text = tstrInfo & " - Total Geral Não Associados "
                    lblInfo.Refresh()
                    X = ""
                    X = X & "SELECT COUNT(*) ncons, grupo, grupot, "
                    ' matricula <= 0 covers zero and every negative value. Together with the
                    ' member test (> 0), every non-NULL matricula falls into exactly one of the
                    ' two lines.
                    X3 = " matricula <= 0"
                    objEntidadeTempEstatis.TABLE = X & X1 & X5 & X2 & X3 & strFiltro
                    Tabela = objRepositorioTempEstatis.Execute_2(objEntidadeTempEstatis)
                    If Tabela.Rows.Count <> 0 Then
                        For Each dr As DataRow In Tabela.Rows
                            If dr("ncons") > 0 Then
                                ' This call takes the same arguments as the member line except for
                                ' the title. The group label again comes from the grupo column of
                                ' the aggregate row.
                                Imprime(dr, "TOTAL GERAL NÃO ASSOCIADOS", dr("grupo"), , "T", astrGrupo, astrCabecTitulo, astrCabecGrupo)
                            End If
                        Next
                    End If
                End If
            End If

            ' Only index 0 prints the combined line. With index 1 or 2 the report shows a single
            ' split and no total line for that split.
            If cmbTipo.SelectedIndex = 0 Then
                If iblnTotalizado = False Then
                    lblInfo.Text = tstrInfo & " - Total Geral Associados + Não Associados "
                    lblInfo.Refresh()
                    ' Inside this block the index is already 0, so the first branch sets Titulo to
                    ' the combined title "TOTAL GERAL ASSOCIADOS + NÃO ASSOCIADOS".
                    Titulo = ""
                    If cmbTipo.SelectedIndex = 0 Then
                        Titulo = "TOTAL GERAL ASSOCIADOS + NÃO ASSOCIADOS"
                    ElseIf cmbTipo.SelectedIndex = 1 Then
                        Titulo = "TOTAL GERAL ASSOCIADOS"
                    ElseIf cmbTipo.SelectedIndex = 2 Then
                        Titulo = "TOTAL GERAL NÃO ASSOCIADOS"
                    End If
                    X = ""
                    X = X & "SELECT COUNT(*) ncons, grupo, grupot, "
                    ' "is not null" takes both splits together. A row with a NULL matricula
                    ' satisfies neither matricula > 0 nor matricula <= 0, and it is excluded here
                    ' as well, so this line equals members plus non-members.
                    X3 = " matricula is not null"
                    ' This query uses the same X1, X5 and X2 as the two split lines. Its sums are
                    ' therefore the sums of those lines added together, not an independent figure.
                    objEntidadeTempEstatis.TABLE = X & X1 & X5 & X2 & X3 & strFiltro
                    Tabela = objRepositorioTempEstatis.Execute_2(objEntidadeTempEstatis)
                    If Tabela.Rows.Count <> 0 Then
                        For Each dr As DataRow In Tabela.Rows
                            If dr("ncons") > 0 Then
                                ' Titulo is passed where the split lines pass a fixed string, and
                                ' the group label still comes from the row.
                                Imprime(dr, Titulo, dr("grupo"), , "T", astrGrupo, astrCabecTitulo, astrCabecGrupo)
                            End If
                        Next
                    End If
                End If
            End If

            ' The per-class blocks follow, each as members, then non-members, then the combined
            ' total. The class is picked by inclusive classe ranges: residential 9000–9999,
            ' industrial 1–3999, commercial 4000–4999, rural 5000–5999, public authority
            ' 6000–6399, public lighting 6400–6499, public service 7000–7999 and own consumption
            ' 8000–8999. The ranges do not overlap, so a consumer lands in at most one class, and
            ' codes 0 and 6500 to 6999 fall in none. Imprime runs in block order, so the order of
            ' these blocks is the order of the sections on the report.
            If cmbTipo.SelectedIndex = 1 Or cmbTipo.SelectedIndex = 0 Then
                If iblnTotalizado = False Then
                    blnPularLinha = False
                    lblInfo.Text = tstrInfo & " - Residencial ASSOCIADOS "
                    lblInfo.Refresh()
                    X = ""
                    X = X & "SELECT COUNT(*) ncons, grupo, grupot, "
                    ' This X3 uses a lowercase "and" and has no space before ">". SQL keywords are
                    ' case-insensitive and the operator needs no spacing, so the clause parses the
                    ' same as in the other blocks.
                    X3 = " classe BETWEEN 9000 AND 9999 and matricula> 0"
                    ' This query leaves out X5, so the row carries no derived group column, and
                    ' the label passed to Imprime is astrGrupo instead of the grupo of the row.
                    ' The public authority and public lighting blocks are built the same way.
                    objEntidadeTempEstatis.TABLE = X & X1 & X2 & X3 & strFiltro
                    ' Example with astrGrupo "B" and no zone filter: the statement ends "...
                    ' valor_diversos_impostos  FROM <istrTabTemp> WHERE 1 = 1 AND LEFT(grupo,1) =
                    ' 'B' AND  classe BETWEEN 9000 AND 9999 and matricula> 0". The FROM follows
                    ' the last sum directly because X5 is absent.
                    Tabela = objRepositorioTempEstatis.Execute_2(objEntidadeTempEstatis)
                    If Tabela.Rows.Count <> 0 Then
                        For Each dr As DataRow In Tabela.Rows
                            If dr("ncons") > 0 Then
                                ' Since the label is astrGrupo, a call with "AB" labels this line
                                ' "AB" whatever individual groups the summed rows hold.
                                Imprime(dr, "RESIDENCIAL ASSOCIADOS", astrGrupo, , "T", astrGrupo, astrCabecTitulo, astrCabecGrupo)
                            End If
                        Next
                    End If
                End If
            End If

            If cmbTipo.SelectedIndex = 2 Or cmbTipo.SelectedIndex = 0 Then
                If iblnTotalizado = False Then
                    blnPularLinha = False
                    lblInfo.Text = tstrInfo & " - Residencial NÃO ASSOCIADOS "
                    lblInfo.Refresh()
                    X = ""
                    X = X & "SELECT COUNT(*) ncons, grupo, grupot, "
                    ' This is the residential non-member line. Rows in classes 9000 to 9999 with
                    ' matricula of zero or less are counted.
                    X3 = " classe BETWEEN 9000 AND 9999 and matricula <= 0"
                    objEntidadeTempEstatis.TABLE = X & X1 & X2 & X3 & strFiltro
                    Tabela = objRepositorioTempEstatis.Execute_2(objEntidadeTempEstatis)
                    If Tabela.Rows.Count <> 0 Then
                        For Each dr As DataRow In Tabela.Rows
                            If dr("ncons") > 0 Then
                                Imprime(dr, "RESIDENCIAL NÃO ASSOCIADOS", astrGrupo, , "T", astrGrupo, astrCabecTitulo, astrCabecGrupo)
                            End If
                        Next
                    End If
                End If
            End If

            If cmbTipo.SelectedIndex = 0 Then
                If iblnTotalizado = False Then
                    blnPularLinha = False
                    ' Unlike the other combined labels, this one has no trailing space. The label
                    ' text does not take part in the query.
                    lblInfo.Text = tstrInfo & " - Total Residencial Associados + Não Associados"
                    lblInfo.Refresh()
                    Titulo = ""
                    If cmbTipo.SelectedIndex = 0 Then
                        Titulo = "TOTAL RESIDENCIAL ASSOCIADOS + NÃO ASSOCIADOS"
                    ElseIf cmbTipo.SelectedIndex = 1 Then
                        Titulo = "TOTAL RESIDENCIAL ASSOCIADOS"
                    ElseIf cmbTipo.SelectedIndex = 2 Then
                        Titulo = "TOTAL RESIDENCIAL NÃO ASSOCIADOS"
                    End If
                    X = ""
                    X = X & "SELECT COUNT(*) ncons, grupo, grupot, "
                    ' The class total has no matricula condition. Unlike the two split lines above
                    ' it, it also counts rows whose matricula is NULL.
                    X3 = " classe BETWEEN 9000 AND 9999"
                    ' This query keeps strFiltro and drops X5, exactly like the two residential
                    ' split lines above, so all three residential lines share one column layout.
                    objEntidadeTempEstatis.TABLE = X & X1 & X2 & X3 & strFiltro
                    Tabela = objRepositorioTempEstatis.Execute_2(objEntidadeTempEstatis)
                    If Tabela.Rows.Count <> 0 Then
                        For Each dr As DataRow In Tabela.Rows
                            If dr("ncons") > 0 Then
                                Imprime(dr, Titulo, astrGrupo, , "T", astrGrupo, astrCabecTitulo, astrCabecGrupo)
                            End If
                        Next
                    End If
                End If
            End If

            If cmbTipo.SelectedIndex = 1 Or cmbTipo.SelectedIndex = 0 Then
                If iblnTotalizado = False Then
                    lblInfo.Text = tstrInfo & " - Industrial ASSOCIADOS "
                    lblInfo.Refresh()
                    X = ""
                    X = X & "SELECT COUNT(*) ncons, grupo, grupot, "
                    ' This X3 has no leading space, but X2 ends in "AND ", so the text reads "AND
                    ' classe BETWEEN 1 AND 3999 AND  matricula > 0". The doubled space before
                    ' matricula is harmless.
                    X3 = "classe BETWEEN 1 AND 3999 AND  matricula > 0"
                    ' The industrial query also leaves out X5, yet the label passed to Imprime is
                    ' dr("grupo"). That label is the plain grupo column of the aggregate row, not
                    ' the derived B-folded value and not astrGrupo.
                    objEntidadeTempEstatis.TABLE = X & X1 & X2 & X3 & strFiltro
                    Tabela = objRepositorioTempEstatis.Execute_2(objEntidadeTempEstatis)
                    If Tabela.Rows.Count <> 0 Then
                        For Each dr As DataRow In Tabela.Rows
                            If dr("ncons") > 0 Then
                                Imprime(dr, "INDUSTRIAL ASSOCIADOS ", dr("grupo"), , "T", astrGrupo, astrCabecTitulo, astrCabecGrupo)
                            End If
                        Next
                    End If
                End If
            End If

            If cmbTipo.SelectedIndex = 2 Or cmbTipo.SelectedIndex = 0 Then
                If iblnTotalizado = False Then
                    lblInfo.Text = tstrInfo & " - Industrial NÃO ASSOCIADOS "
                    lblInfo.Refresh()
                    X = ""
                    X = X & "SELECT COUNT(*) ncons, grupo, grupot, "
                    ' This is the industrial non-member line. It uses the same class range as the
                    ' member line, with matricula of zero or less.
                    X3 = "classe BETWEEN 1 AND 3999 AND  matricula <= 0"
                    objEntidadeTempEstatis.TABLE = X & X1 & X2 & X3 & strFiltro
                    Tabela = objRepositorioTempEstatis.Execute_2(objEntidadeTempEstatis)
                    If Tabela.Rows.Count <> 0 Then
                        For Each dr As DataRow In Tabela.Rows
                            If dr("ncons") > 0 Then
                                Imprime(dr, "INDUSTRIAL NÃO ASSOCIADOS ", dr("grupo"), , "T", astrGrupo, astrCabecTitulo, astrCabecGrupo)
                            End If
                        Next
                    End If
                End If
            End If

            If cmbTipo.SelectedIndex = 0 Then
                If iblnTotalizado = False Then
                    ' The progress text names the combined industrial line while its query runs.
                    ' Titulo is set just below from the same index test used by the other combined
                    ' blocks.
                    lblInfo.Text = tstrInfo & " - Total Industrial ASSOCIADOS + NÃO ASSOCIADOS "
                    lblInfo.Refresh()
                    Titulo = ""
                    If cmbTipo.SelectedIndex = 0 Then
                        Titulo = "TOTAL INDUSTRIAL ASSOCIADOS + NÃO ASSOCIADOS"
                    ElseIf cmbTipo.SelectedIndex = 1 Then
                        Titulo = "TOTAL INDUSTRIAL ASSOCIADOS"
                    ElseIf cmbTipo.SelectedIndex = 2 Then
                        Titulo = "TOTAL INDUSTRIAL NÃO ASSOCIADOS"
                    End If
                    X = ""
                    X = X & "SELECT COUNT(*) ncons, grupo, grupot, "
                    ' The combined industrial total has no matricula condition. Rows with a NULL
                    ' matricula are counted here but in neither split line.
                    X3 = "classe BETWEEN 1 AND 3999"
                    objEntidadeTempEstatis.TABLE = X & X1 & X2 & X3 & strFiltro
                    Tabela = objRepositorioTempEstatis.Execute_2(objEntidadeTempEstatis)
                    If Tabela.Rows.Count <> 0 Then
                        For Each dr As DataRow In Tabela.Rows
                            If dr("ncons") > 0 Then
                                ' The label again comes from the plain grupo column of the row,
                                ' because this query carries no X5.
                                Imprime(dr, Titulo, dr("grupo"), , "T", astrGrupo, astrCabecTitulo, astrCabecGrupo)
                            End If
                        Next
                    End If
                End If
            End If

            If cmbTipo.SelectedIndex = 1 Or cmbTipo.SelectedIndex = 0 Then
                If iblnTotalizado = False Then
                    lblInfo.Text = tstrInfo & " - Comercial ASSOCIADOS "
                    lblInfo.Refresh()
                    X = ""
                    X = X & "SELECT COUNT(*) ncons, grupo, grupot, "
                    ' The commercial, rural, public service and own consumption blocks append X5,
                    ' like the grand totals. The residential, industrial, public authority and
                    ' public lighting blocks do not.
                    X3 = "classe BETWEEN 4000 AND 4999 AND matricula > 0"
                    objEntidadeTempEstatis.TABLE = X & X1 & X5 & X2 & X3 & strFiltro
                    Tabela = objRepositorioTempEstatis.Execute_2(objEntidadeTempEstatis)
                    If Tabela.Rows.Count <> 0 Then
                        For Each dr As DataRow In Tabela.Rows
                            If dr("ncons") > 0 Then
                                ' With X5 present the row carries both the raw and the derived
                                ' group columns. The label is read by the name "grupo".
                                Imprime(dr, "COMERCIAL ASSOCIADOS", dr("grupo"), , "T", astrGrupo, astrCabecTitulo, astrCabecGrupo)
                            End If
                        Next
                    End If
                End If
            End If

            If cmbTipo.SelectedIndex = 2 Or cmbTipo.SelectedIndex = 0 Then
                If iblnTotalizado = False Then
                    lblInfo.Text = tstrInfo & " - Comercial NÃO ASSOCIADOS "
                    lblInfo.Refresh()
                    X = ""
                    X = X & "SELECT COUNT(*) ncons, grupo, grupot, "
                    ' This is the commercial non-member line: classes 4000 to 4999 with matricula
                    ' of zero or less.
                    X3 = "classe BETWEEN 4000 AND 4999 AND matricula <= 0"
                    objEntidadeTempEstatis.TABLE = X & X1 & X5 & X2 & X3 & strFiltro
                    Tabela = objRepositorioTempEstatis.Execute_2(objEntidadeTempEstatis)
                    If Tabela.Rows.Count <> 0 Then
                        For Each dr As DataRow In Tabela.Rows
                            If dr("ncons") > 0 Then
                                Imprime(dr, "COMERCIAL NÃO ASSOCIADOS", dr("grupo"), , "T", astrGrupo, astrCabecTitulo, astrCabecGrupo)
                            End If
                        Next
                    End If
                End If
            End If

            If cmbTipo.SelectedIndex = 0 Then
                If iblnTotalizado = False Then
                    lblInfo.Text = tstrInfo & " - Total Comercial ASSOCIADOS + NÃO ASSOCIADOS "
                    lblInfo.Refresh()
                    Titulo = ""
                    If cmbTipo.SelectedIndex = 0 Then
                        Titulo = "TOTAL COMERCIAL ASSOCIADOS + NÃO ASSOCIADOS"
                    ElseIf cmbTipo.SelectedIndex = 1 Then
                        Titulo = "TOTAL COMERCIAL ASSOCIADOS"
                    ElseIf cmbTipo.SelectedIndex = 2 Then
                        Titulo = "TOTAL COMERCIAL NÃO ASSOCIADOS"
                    End If
                    X = ""
                    X = X & "SELECT COUNT(*) ncons, grupo, grupot, "
                    ' The commercial total covers the whole range with no matricula test. It
                    ' therefore also includes NULL matricula rows that neither split line counts.
                    X3 = "classe BETWEEN 4000 AND 4999"
                    objEntidadeTempEstatis.TABLE = X & X1 & X5 & X2 & X3 & strFiltro
                    Tabela = objRepositorioTempEstatis.Execute_2(objEntidadeTempEstatis)
                    If Tabela.Rows.Count <> 0 Then
                        For Each dr As DataRow In Tabela.Rows
                            If dr("ncons") > 0 Then
                                Imprime(dr, Titulo, dr("grupo"), , "T", astrGrupo, astrCabecTitulo, astrCabecGrupo)
                            End If
                        Next
                    End If
                End If
            End If


            If cmbTipo.SelectedIndex = 1 Or cmbTipo.SelectedIndex = 0 Then
                If iblnTotalizado = False Then
                    lblInfo.Text = tstrInfo & " - Rural ASSOCIADOS "
                    lblInfo.Refresh()
                    X = ""
                    X = X & "SELECT COUNT(*) ncons, grupo, grupot, "
                    ' Rural covers classes 5000 to 5999 inclusive. For example, class 5000 is
                    ' rural and class 4999 is commercial.
                    X3 = "classe BETWEEN 5000 AND 5999 AND matricula > 0"
                    objEntidadeTempEstatis.TABLE = X & X1 & X5 & X2 & X3 & strFiltro
                    Tabela = objRepositorioTempEstatis.Execute_2(objEntidadeTempEstatis)
                    If Tabela.Rows.Count <> 0 Then
                        For Each dr As DataRow In Tabela.Rows
                            If dr("ncons") > 0 Then
                                Imprime(dr, "RURAL ASSOCIADOS", dr("grupo"), , "T", astrGrupo, astrCabecTitulo, astrCabecGrupo)
                            End If
                        Next
                    End If
                End If
            End If

            If cmbTipo.SelectedIndex = 2 Or cmbTipo.SelectedIndex = 0 Then
                If iblnTotalizado = False Then
                    lblInfo.Text = tstrInfo & " - Rural NÃO ASSOCIADOS "
                    lblInfo.Refresh()
                    X = ""
                    X = X & "SELECT COUNT(*) ncons, grupo, grupot, "
                    X3 = "classe BETWEEN 5000 AND 5999 AND matricula <= 0"
                    ' This is the rural non-member line, built with the same fragments as the
                    ' member line.
                    objEntidadeTempEstatis.TABLE = X & X1 & X5 & X2 & X3 & strFiltro
                    Tabela = objRepositorioTempEstatis.Execute_2(objEntidadeTempEstatis)
                    If Tabela.Rows.Count <> 0 Then
                        For Each dr As DataRow In Tabela.Rows
                            If dr("ncons") > 0 Then
                                Imprime(dr, "RURAL NÃO ASSOCIADOS", dr("grupo"), , "T", astrGrupo, astrCabecTitulo, astrCabecGrupo)
                            End If
                        Next
                    End If
                End If
            End If

            If cmbTipo.SelectedIndex = 0 Then
                If iblnTotalizado = False Then
                    lblInfo.Text = tstrInfo & " - Total Rural ASSOCIADOS + NÃO ASSOCIADOS "
                    lblInfo.Refresh()
                    Titulo = ""
                    If cmbTipo.SelectedIndex = 0 Then
                        Titulo = "TOTAL RURAL ASSOCIADOS + NÃO ASSOCIADOS"
                    ElseIf cmbTipo.SelectedIndex = 1 Then
                        Titulo = "TOTAL RURAL ASSOCIADOS"
                    ElseIf cmbTipo.SelectedIndex = 2 Then
                        Titulo = "TOTAL RURAL NÃO ASSOCIADOS"
                    End If
                    X = ""
                    X = X & "SELECT COUNT(*) ncons, grupo, grupot, "
                    ' The rural total is built like the commercial total: the full class range, X5
                    ' included, and no matricula condition.
                    X3 = "classe BETWEEN 5000 AND 5999"
                    objEntidadeTempEstatis.TABLE = X & X1 & X5 & X2 & X3 & strFiltro
                    Tabela = objRepositorioTempEstatis.Execute_2(objEntidadeTempEstatis)
                    If Tabela.Rows.Count <> 0 Then
                        For Each dr As DataRow In Tabela.Rows
                            If dr("ncons") > 0 Then
                                Imprime(dr, Titulo, dr("grupo"), , "T", astrGrupo, astrCabecTitulo, astrCabecGrupo)
                            End If
                        Next
                    End If
                End If
            End If

            If cmbTipo.SelectedIndex = 1 Or cmbTipo.SelectedIndex = 0 Then
                If iblnTotalizado = False Then
                    ' The member and non-member public authority blocks show the same progress
                    ' text, " - Poder Público ", so the label does not say which split is running.
                    lblInfo.Text = tstrInfo & " - Poder Público "
                    lblInfo.Refresh()
                    X = ""
                    X = X & "SELECT COUNT(*) ncons, grupo, grupot, "
                    ' Public authority covers 6000 to 6399, and public lighting starts at 6400. A
                    ' class of 6399 is therefore public authority and 6400 is lighting.
                    X3 = "classe BETWEEN 6000 AND 6399 AND matricula > 0"
                    ' This statement ends at X3 with nothing appended after it. The public
                    ' authority and public lighting blocks are the only ones built this way, so
                    ' text in strFiltro never reaches their queries.
                    objEntidadeTempEstatis.TABLE = X & X1 & X2 & X3
                    Tabela = objRepositorioTempEstatis.Execute_2(objEntidadeTempEstatis)
                    If Tabela.Rows.Count <> 0 Then
                        For Each dr As DataRow In Tabela.Rows
                            If dr("ncons") > 0 Then
                                Imprime(dr, "PODER PÚBLICO ASSOCIADOS", astrGrupo, , "T", astrGrupo, astrCabecTitulo, astrCabecGrupo)
                            End If
                        Next
                    End If
                End If
            End If

            If cmbTipo.SelectedIndex = 2 Or cmbTipo.SelectedIndex = 0 Then
                If iblnTotalizado = False Then
                    ' This block repeats the member block's progress text, and only X3 and the
                    ' title passed to Imprime differ.
                    lblInfo.Text = tstrInfo & " - Poder Público "
                    lblInfo.Refresh()
                    X = ""
                    X = X & "SELECT COUNT(*) ncons, grupo, grupot, "
                    X3 = "classe BETWEEN 6000 AND 6399 AND matricula <= 0"
                    objEntidadeTempEstatis.TABLE = X & X1 & X2 & X3
                    Tabela = objRepositorioTempEstatis.Execute_2(objEntidadeTempEstatis)
                    If Tabela.Rows.Count <> 0 Then
                        For Each dr As DataRow In Tabela.Rows
                            If dr("ncons") > 0 Then
                                Imprime(dr, "PODER PÚBLICO NÃO ASSOCIADOS", astrGrupo, , "T", astrGrupo, astrCabecTitulo, astrCabecGrupo)
                            End If
                        Next
                    End If
                End If
            End If

            If cmbTipo.SelectedIndex = 0 Then
                If iblnTotalizado = False Then
                    lblInfo.Text = tstrInfo & " - Total Poder Público "
                    lblInfo.Refresh()
                    Titulo = ""
                    If cmbTipo.SelectedIndex = 0 Then
                        Titulo = "TOTAL PODER PÚBLICO ASSOCIADOS + NÃO ASSOCIADOS"
                    ElseIf cmbTipo.SelectedIndex = 1 Then
                        Titulo = "TOTAL PODER PÚBLICO ASSOCIADOS"
                    ElseIf cmbTipo.SelectedIndex = 2 Then
                        Titulo = "TOTAL PODER PÚBLICO NÃO ASSOCIADOS"
                    End If
                    X = ""
                    X = X & "SELECT COUNT(*) ncons, grupo, grupot, "
                    X3 = "classe BETWEEN 6000 AND 6399"
                    ' The combined public authority query has no matricula condition. Like the
                    ' other blocks in this class, it appends neither X5 nor strFiltro.
                    objEntidadeTempEstatis.TABLE = X & X1 & X2 & X3
                    Tabela = objRepositorioTempEstatis.Execute_2(objEntidadeTempEstatis)
                    If Tabela.Rows.Count <> 0 Then
                        For Each dr As DataRow In Tabela.Rows
                            If dr("ncons") > 0 Then
                                ' The combined title is passed here as a literal. It is the same
                                ' text that Titulo receives a few lines above.
                                Imprime(dr, "TOTAL PODER PÚBLICO ASSOCIADOS + NÃO ASSOCIADOS", astrGrupo, , "T", astrGrupo, astrCabecTitulo, astrCabecGrupo)
                            End If
                        Next
                    End If
                End If
            End If

            If cmbTipo.SelectedIndex = 1 Or cmbTipo.SelectedIndex = 0 Then
                If iblnTotalizado = False Then
                    ' Both lighting split blocks show " - IP " as their progress text, just as
                    ' both public authority splits share one label.
                    lblInfo.Text = tstrInfo & " - IP "
                    lblInfo.Refresh()
                    X = ""
                    X = X & "SELECT COUNT(*) ncons, grupo, grupot, "
                    X3 = "classe BETWEEN 6400 AND 6499 AND matricula > 0"
                    ' The lighting query uses classes 6400 to 6499 and ends at X3, with no X5 and
                    ' no strFiltro, matching the public authority blocks.
                    objEntidadeTempEstatis.TABLE = X & X1 & X2 & X3
                    Tabela = objRepositorioTempEstatis.Execute_2(objEntidadeTempEstatis)
                    If Tabela.Rows.Count <> 0 Then
                        For Each dr As DataRow In Tabela.Rows
                            If dr("ncons") > 0 Then
                                Imprime(dr, "ILUMINAÇÃO PÚBLICA ASSOCIADOS", astrGrupo, , "T", astrGrupo, astrCabecTitulo, astrCabecGrupo)
                            End If
                        Next
                    End If
                End If
            End If

            If cmbTipo.SelectedIndex = 2 Or cmbTipo.SelectedIndex = 0 Then
                If iblnTotalizado = False Then
                    lblInfo.Text = tstrInfo & " - IP "
                    lblInfo.Refresh()
                    X = ""
                    X = X & "SELECT COUNT(*) ncons, grupo, grupot, "
                    X3 = "classe BETWEEN 6400 AND 6499 AND matricula <= 0"
                    ' This is the lighting non-member line, identical to the member line except
                    ' for the matricula test.
                    objEntidadeTempEstatis.TABLE = X & X1 & X2 & X3
                    Tabela = objRepositorioTempEstatis.Execute_2(objEntidadeTempEstatis)
                    If Tabela.Rows.Count <> 0 Then
                        For Each dr As DataRow In Tabela.Rows
                            If dr("ncons") > 0 Then
                                Imprime(dr, "ILUMINAÇÃO PÚBLICA NÃO ASSOCIADOS", astrGrupo, , "T", astrGrupo, astrCabecTitulo, astrCabecGrupo)
                            End If
                        Next
                    End If
                End If
            End If

            If cmbTipo.SelectedIndex = 0 Then
                If iblnTotalizado = False Then
                    ' The progress text has no space between the dash and "TOTAL". This affects
                    ' only the label shown, not the query.
                    lblInfo.Text = tstrInfo & " -TOTAL IP "
                    lblInfo.Refresh()
                    Titulo = ""
                    If cmbTipo.SelectedIndex = 0 Then
                        Titulo = "TOTAL ILUMINAÇÃO PÚBLICA ASSOCIADOS + NÃO ASSOCIADOS"
                    ElseIf cmbTipo.SelectedIndex = 1 Then
                        Titulo = "TOTAL ILUMINAÇÃO PÚBLICA ASSOCIADOS"
                    ElseIf cmbTipo.SelectedIndex = 2 Then
                        Titulo = "TOTAL ILUMINAÇÃO PÚBLICA NÃO ASSOCIADOS"
                    End If
                    X = ""
                    X = X & "SELECT COUNT(*) ncons, grupo, grupot, "
                    X3 = "classe BETWEEN 6400 AND 6499"
                    ' The lighting total uses the same fragments as its split lines, minus the
                    ' matricula condition.
                    objEntidadeTempEstatis.TABLE = X & X1 & X2 & X3
                    Tabela = objRepositorioTempEstatis.Execute_2(objEntidadeTempEstatis)
                    If Tabela.Rows.Count <> 0 Then
                        For Each dr As DataRow In Tabela.Rows
                            If dr("ncons") > 0 Then
                                ' Titulo and astrGrupo are used here as in the other combined
                                ' blocks that omit X5.
                                Imprime(dr, Titulo, astrGrupo, , "T", astrGrupo, astrCabecTitulo, astrCabecGrupo)
                            End If
                        Next
                    End If
                End If
            End If


            If cmbTipo.SelectedIndex = 1 Or cmbTipo.SelectedIndex = 0 Then
                If iblnTotalizado = False Then
                    lblInfo.Text = tstrInfo & " - SP "
                    lblInfo.Refresh()
                    X = ""
                    X = X & "SELECT COUNT(*) ncons, grupo, grupot, "
                    ' Public service covers 7000 to 7999 and appends X5 and strFiltro, the same
                    ' layout as the commercial and rural blocks.
                    X3 = "classe BETWEEN 7000 AND 7999 AND matricula > 0"
                    objEntidadeTempEstatis.TABLE = X & X1 & X5 & X2 & X3 & strFiltro
                    Tabela = objRepositorioTempEstatis.Execute_2(objEntidadeTempEstatis)
                    If Tabela.Rows.Count <> 0 Then
                        For Each dr As DataRow In Tabela.Rows
                            If dr("ncons") > 0 Then
                                ' IIf appends " (C)" when intServPublico is 1 and a single space
                                ' otherwise. As a local Short it starts at 0 in this method. IIf
                                ' evaluates both branches, which is harmless here because both are
                                ' literals.
                                Imprime(dr, "SERVIÇO PÚBLICO ASSOCIADOS" & IIf(intServPublico = 1, " (C)", " "), dr("grupo"), , "T", astrGrupo, astrCabecTitulo, astrCabecGrupo)
                            End If
                        Next
                    End If
                End If
            End If

            If cmbTipo.SelectedIndex = 2 Or cmbTipo.SelectedIndex = 0 Then
                If iblnTotalizado = False Then
                    lblInfo.Text = tstrInfo & " - SP "
                    lblInfo.Refresh()
                    X = ""
                    X = X & "SELECT COUNT(*) ncons, grupo, grupot, "
                    ' This is the public service non-member line, which carries the same title
                    ' suffix rule as the member line.
                    X3 = "classe BETWEEN 7000 AND 7999 AND matricula <= 0"
                    objEntidadeTempEstatis.TABLE = X & X1 & X5 & X2 & X3 & strFiltro
                    Tabela = objRepositorioTempEstatis.Execute_2(objEntidadeTempEstatis)
                    If Tabela.Rows.Count <> 0 Then
                        For Each dr As DataRow In Tabela.Rows
                            If dr("ncons") > 0 Then
                                ' With intServPublico at 0 the title gets a trailing space, for
                                ' example "SERVIÇO PÚBLICO NÃO ASSOCIADOS ".
                                Imprime(dr, "SERVIÇO PÚBLICO NÃO ASSOCIADOS" & IIf(intServPublico = 1, " (C)", " "), dr("grupo"), , "T", astrGrupo, astrCabecTitulo, astrCabecGrupo)
                            End If
                        Next
                    End If
                End If
            End If

            If cmbTipo.SelectedIndex = 0 Then
                If iblnTotalizado = False Then
                    lblInfo.Text = tstrInfo & " - TOTAL SP "
                    lblInfo.Refresh()
                    Titulo = ""
                    If cmbTipo.SelectedIndex = 0 Then
                        Titulo = "TOTAL SERVIÇO PÚBLICO ASSOCIADOS + NÃO ASSOCIADOS"
                    ElseIf cmbTipo.SelectedIndex = 1 Then
                        Titulo = "TOTAL SERVIÇO PÚBLICO ASSOCIADOS"
                    ElseIf cmbTipo.SelectedIndex = 2 Then
                        Titulo = "TOTAL SERVIÇO PÚBLICO NÃO ASSOCIADOS"
                    End If
                    X = ""
                    X = X & "SELECT COUNT(*) ncons, grupo, grupot, "
                    ' The public service total has no matricula test, so it also counts NULL
                    ' matricula rows in classes 7000 to 7999.
                    X3 = "classe BETWEEN 7000 AND 7999"
                    objEntidadeTempEstatis.TABLE = X & X1 & X5 & X2 & X3 & strFiltro
                    Tabela = objRepositorioTempEstatis.Execute_2(objEntidadeTempEstatis)
                    If Tabela.Rows.Count <> 0 Then
                        For Each dr As DataRow In Tabela.Rows
                            If dr("ncons") > 0 Then
                                ' The suffix is appended to Titulo at the call. Titulo itself
                                ' stays unchanged after this block.
                                Imprime(dr, Titulo & IIf(intServPublico = 1, " (C)", " "), dr("grupo"), , "T", astrGrupo, astrCabecTitulo, astrCabecGrupo)
                            End If
                        Next
                    End If
                End If
            End If


            If cmbTipo.SelectedIndex = 1 Or cmbTipo.SelectedIndex = 0 Then
                If iblnTotalizado = False Then
                    lblInfo.Text = tstrInfo & " - CP "
                    lblInfo.Refresh()
                    X = ""
                    X = X & "SELECT COUNT(*) ncons, grupo, grupot, "
                    ' Own consumption covers classes 8000 to 8999 and is the last class. Its three
                    ' lines close the section on the report.
                    X3 = "classe BETWEEN 8000 AND 8999 AND matricula > 0"
                    objEntidadeTempEstatis.TABLE = X & X1 & X5 & X2 & X3 & strFiltro
                    Tabela = objRepositorioTempEstatis.Execute_2(objEntidadeTempEstatis)
                    If Tabela.Rows.Count <> 0 Then
                        For Each dr As DataRow In Tabela.Rows
                            If dr("ncons") > 0 Then
                                Imprime(dr, "CONSUMO PRÓPRIO ASSOCIADOS", dr("grupo"), , "T", astrGrupo, astrCabecTitulo, astrCabecGrupo)
                            End If
                        Next
                    End If
                End If
            End If

            If cmbTipo.SelectedIndex = 2 Or cmbTipo.SelectedIndex = 0 Then
                If iblnTotalizado = False Then
                    lblInfo.Text = tstrInfo & " - CP "
                    lblInfo.Refresh()
                    X = ""
                    X = X & "SELECT COUNT(*) ncons, grupo, grupot, "
                    ' This is the own consumption non-member line, built from the same fragments
                    ' as the member line.
                    X3 = "classe BETWEEN 8000 AND 8999 AND matricula <= 0"
                    objEntidadeTempEstatis.TABLE = X & X1 & X5 & X2 & X3 & strFiltro
                    Tabela = objRepositorioTempEstatis.Execute_2(objEntidadeTempEstatis)
                    If Tabela.Rows.Count <> 0 Then
                        For Each dr As DataRow In Tabela.Rows
                            If dr("ncons") > 0 Then
                                Imprime(dr, "CONSUMO PRÓPRIO NÃO ASSOCIADOS", dr("grupo"), , "T", astrGrupo, astrCabecTitulo, astrCabecGrupo)
                            End If
                        Next
                    End If
                End If
            End If


            If cmbTipo.SelectedIndex = 0 Then
                If iblnTotalizado = False Then
                    ' As with the lighting total, the progress text has no space after the dash.
                    lblInfo.Text = tstrInfo & " -TOTAL CP "
                    lblInfo.Refresh()
                    Titulo = ""
                    If cmbTipo.SelectedIndex = 0 Then
                        Titulo = "TOTAL CONSUMO PRÓPRIO ASSOCIADOS + NÃO ASSOCIADOS"
                    ElseIf cmbTipo.SelectedIndex = 1 Then
                        Titulo = "TOTAL CONSUMO PRÓPRIO ASSOCIADOS"
                    ElseIf cmbTipo.SelectedIndex = 2 Then
                        Titulo = "TOTAL CONSUMO PRÓPRIO NÃO ASSOCIADOS"
                    End If
                    X = ""
                    X = X & "SELECT COUNT(*) ncons, grupo, grupot, "
                    ' The final query covers the whole own consumption range with no matricula
                    ' test and appends X5 and strFiltro.
                    X3 = "classe BETWEEN 8000 AND 8999"
                    objEntidadeTempEstatis.TABLE = X & X1 & X5 & X2 & X3 & strFiltro
                    Tabela = objRepositorioTempEstatis.Execute_2(objEntidadeTempEstatis)
                    If Tabela.Rows.Count <> 0 Then
                        For Each dr As DataRow In Tabela.Rows
                            If dr("ncons") > 0 Then
                                ' This is the last Imprime call of the section. After it the
                                ' method ends without returning anything, and the caller goes on
                                ' with lblInfo still showing this final step.
                                Imprime(dr, Titulo, dr("grupo"), , "T", astrGrupo, astrCabecTitulo, astrCabecGrupo)
                            End If
                        Next
                    End If
                End If
            End If

        Catch ex As Exception
            ' Any failure ends the section at the failing step and shows a message box, and the
            ' exception is not rethrown. Lines already passed to Imprime stay in place, and the
            ' caller gets no sign that the section is incomplete. Inside this Catch,
            ' Err.Description carries the message of the caught exception.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: RelEstat_Operacional" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

End Class
