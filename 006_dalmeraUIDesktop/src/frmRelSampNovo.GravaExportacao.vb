' Turns three reads into samp_exportacao rows for the month in dtpMesAno. The istrTab945 rows are
' taken one by one. The group B and AA/AV/AX data of istrTabela are first grouped and summed by
' the queries, and each resulting row becomes a set of InsertSampExportacao calls. Lookup helpers
' supply the class, modality, subgroup, detail and posto arguments of each insert. The blocks
' share dt, dt1 and dt2, which are declared outside this method, the request object
' objAtualizaBancoDados, and the local iPosTar, whose value carries from the earlier blocks into
' the group A taxes.
Imports System.Data
Imports dalmera.Util.Parametros
Imports dalmera.Util.Impressao
Imports dalmera.Util.Relatorios
Imports dalmera.Util.Rotinas
Imports DA = dalmera.Util.Acesso.DADOS
Imports dalmera.Util.Excel
Imports dalmera.Util
Imports dalmera.Util.Mail
Imports System.Data.SqlClient
Imports GemBox.Spreadsheet
Imports dalmera.BLL.Services
Imports dalmera.BLL

Partial Friend Class frmRelSampNovo
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Rebuilds samp_exportacao for the month chosen in dtpMesAno. It first deletes that
    ''' month's rows, then writes records from three sources in a fixed order: the istrTab945
    ''' rows, the group B totals of istrTabela, and the AA/AV/AX totals of istrTabela. Every
    ''' record gets the same year-month string as its first argument.
    ''' </summary>
    Private Sub GravaExportacao()
        ' Everything from the delete to the last insert sits in one Try, so a failed lookup,
        ' conversion or query stops the export where it happens. This method opens no transaction
        ' of its own, so nothing here reverses the inserts already executed before the failure.
        Try
            ' Set before the delete, so the busy cursor covers all three blocks, not just the
            ' first query.
            Me.Cursor = Cursors.WaitCursor
            ' Called with False before the flag is cleared and before any query runs.
            LigDes(False)
            ' Cleared before any work, so a failure anywhere in the method leaves it False.
            iblnExporta = False

            'Exportar dados
            Dim istrSQLCrt As String = ""
            ' Holds the fixed second argument of every insert. The year and month travel
            ' separately, as the yyyyMM string each insert receives first.
            Dim ilng_ano_mes As Short
            ' Reassigned from refaturado in each row of all three blocks and passed as the third
            ' insert argument.
            Dim irefaturado As Short
            ' Read in every block, but only the group A block uses it, where it chooses the
            ' modality.
            Dim ids_classe As String
            ' Passed to GetSubGrupo in all three blocks and to GetSampClasses in the group B and
            ' group A blocks.
            Dim iord_classe As Short
            ' A Double, so the faixa column or the summed count is converted implicitly on
            ' assignment, whatever numeric type the query returns.
            Dim incons As Double
            ' The _fp members of these pairs are filled only by the group A block. The 945 and
            ' group B blocks reuse iqkwh_fat_p, ivkwh_fat_p and ivkwh_fat_p_bandeira for their
            ' single totals.
            Dim iqkwh_fat_p As Double
            Dim iqkwh_fat_fp As Double
            Dim ivkwh_fat_p As Double
            Dim ivkwh_fat_fp As Double
            Dim ivkwh_fat_p_bandeira As Double
            Dim ivkwh_fat_fp_bandeira As Double
            ' Filled in the 945 and group B blocks only. The group A block reads its revenue into
            ' ivreceita_p and ivreceita_fp instead.
            Dim ireceita_fp As Double
            ' Demand quantities and values, read only in the group A block. There each pair feeds
            ' the DF, RD, UD and RU records, in that order of variables.
            Dim iqkw_fat_p As Double
            Dim iqkw_fat_fp As Double
            Dim ivkw_fat_p As Double
            Dim ivkw_fat_fp As Double
            Dim iqkw_fatu_p As Double
            Dim iqkw_fatu_fp As Double
            Dim ivkw_fatu_p As Double
            Dim ivkw_fatu_fp As Double
            Dim ivconreat_p As Double
            Dim ivconreat_fp As Double
            Dim ivdemreat_p As Double
            Dim ivdemreat_fp As Double
            ' Used only by the group A RC records, and only when chkReceitakWhBan is checked.
            Dim ivreceita_p As Double
            Dim ivreceita_fp As Double
            ' Tax totals reused by all three blocks. Each row overwrites all three before its
            ' records are written, so a row never exports the previous row's taxes.
            Dim iIcms As Double
            Dim iPis As Double
            Dim iCofins As Double
            ' Integer read from grpGD in every block and passed as the last argument of every
            ' insert. Its value also picks which record set the row gets.
            Dim iStypeGrGD As Integer
            ' Filled only in the group B block. The group A block uses the _p and _fp pair below
            ' instead.
            Dim iqkwh_reverso As Double

            Dim iqkwh_reverso_p As Double
            Dim iqkwh_reverso_fp As Double

            ' Filled from consumo_lido in the 945 block and from the summed qkwh_cons in the group
            ' B block. The group A block uses the _p and _fp pair below.
            Dim iqkwh_cons As Double
            Dim iqkwh_cons_p As Double
            Dim iqkwh_cons_fp As Double

            ' The _p member of each pair also carries the single totals of the 945 and group B
            ' blocks. The _fp members are filled only in group A.
            Dim iqkwh_comp_p As Double
            Dim iqkwh_comp_fp As Double
            Dim ivkwh_comp_p As Double
            Dim ivkwh_comp_fp As Double
            Dim ivperc_desc_p As Double
            Dim ivperc_desc_fp As Double

            ' Filled only in the group B block and written only for classes 9 and 10, which split
            ' their records between postos N and R.
            Dim iqkwh_nor_fat As Double
            Dim iqkwh_res_fat As Double
            Dim ivkwh_nor_fat As Double
            Dim ivkwh_res_fat As Double
            Dim ivkwh_nor_fat_bandeira As Double
            Dim ivkwh_res_fat_bandeira As Double

            ' Filled only in the group B block. Written only in its grpGD 0 path, and only for
            ' classes other than 9 and 10.
            Dim iqtarbranca_kwh_ponta As Double
            Dim iqtarbranca_kwh_forap As Double
            Dim iqtarbranca_kwh_inter As Double

            Dim iqtarbranca_kwh_ponta_bandeira As Double
            Dim iqtarbranca_kwh_forap_bandeira As Double
            Dim iqtarbranca_kwh_inter_bandeira As Double

            ' Values and bandeira values per posto P, FP and I. They are written as the RC and RB
            ' records under those same postos.
            Dim ivtarbranca_kwh_ponta As Double
            Dim ivtarbranca_kwh_forap As Double
            Dim ivtarbranca_kwh_inter As Double

            Dim ivtarbranca_kwh_ponta_bandeira As Double
            Dim ivtarbranca_kwh_forap_bandeira As Double
            Dim ivtarbranca_kwh_inter_bandeira As Double

            Dim iTarifaBranca As Boolean
            Dim iZB As Object

            'Grupo B
            Dim mblnExporta As Boolean
            ' The group B block computes the subgroup once per row here and passes it to every
            ' insert. The 945 and group A blocks call GetSubGrupo again at each insert.
            Dim mSubGrupo As Short

            ' Set once before the 945 loop and once per row in the group B and group A blocks.
            Dim iSampClasse As Short
            ' Each block assigns this before its first insert, so no block exports a modality left
            ' by another block.
            Dim iModalidade As Short
            ' Only the 945 block and the group B rows assign this, and both use
            ' GetPostoTarifario("ND").
            Dim iPosTar As Short

            istrSQLCrt = ""
            ' The month's rows are deleted before any insert, keyed by the year-month string:
            ' four-digit year, then zero-padded month. Every insert below receives that same
            ' string. Rerunning the export for a month replaces its rows instead of adding a
            ' second copy.
            istrSQLCrt = "DELETE FROM  `samp_exportacao` WHERE `ano_mes` = " & Format(CDate(dtpMesAno.Value), "yyyyMM")
            ' The delete goes through the Exec repository object. The three reads below use
            ' objAtualizaBancoDados with Consultar. Both take their SQL through QUERY_NAME.
            objExecAtualizaBancoDados.QUERY_NAME = istrSQLCrt
            ' Runs before the first read. If the delete fails, control reaches the Catch before
            ' any insert, and the month's earlier rows stay in place.
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

            '-------------------------------
            'DADOS DA BAIXA RENDA DA TABELA 
            '945
            '-------------------------------
            lblInfoPre.Text = " Buscando Baixa Renda 945, aguarde...."
            ' Refresh repaints the label at once. The queries that follow run inside this same
            ' call, so the form gets no chance to paint between them.
            lblInfoPre.Refresh()

            ' Set once to 1 and never changed. Every insert in all three blocks passes it as
            ' the second argument.
            ilng_ano_mes = 1

            istrSQLCrt = ""
            ' This block reads the istrTab945 rows as they are, without aggregating them. Each
            ' row becomes one set of records, in ord_classe order.
            istrSQLCrt = istrSQLCrt & "SELECT * FROM " & istrTab945 & " ORDER BY `ord_classe` ASC"

            ' The same request object serves all three reads. Only QUERY_NAME changes between
            ' them.
            objAtualizaBancoDados.QUERY_NAME = istrSQLCrt
            ' dt is declared outside this method. It is set to Nothing before the group B query
            ' reuses the pattern with dt1.
            dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

            ' An empty result writes nothing for this block and skips its progress bar. The
            ' later blocks still run.
            If dt.Rows.Count > 0 Then
                BarraProgresso(ProgressBarPre, lblPercPre, lblInfoPre, 0, dt.Rows.Count, " Baixa Renda 945 ")

                ' Class, modality and posto are fixed for the whole block and do not depend on
                ' the row, so they are looked up once before the loop. The class comes from
                ' GetSampClasses(10), the modality from "B" and the posto from "ND".
                iSampClasse = GetSampClasses(10)
                iModalidade = GetModalidade("B")
                iPosTar = GetPostoTarifario("ND")

                ' Rows are handled in the ord_classe order the query sets. Two source rows with
                ' the same class each produce their own record set, with the same class and
                ' subgroup arguments.
                For Each dtr As DataRow In dt.Rows
                    ' IIf evaluates both branches, so the column is read even when it is
                    ' DBNull. That read is harmless, but any expression placed in a branch
                    ' would also run. The Int32 result is then narrowed into a Short. A value
                    ' outside -32768 to 32767 throws, and the export ends in the Catch.
                    irefaturado = Convert.ToInt32(IIf(IsDBNull(dtr!refaturado), 0, dtr!refaturado))
                    ' Read but not used anywhere in this block.
                    ids_classe = IIf(IsDBNull(dtr!ds_classe), "", dtr!ds_classe)
                    ' A null class falls back to 20 here and in the Group B block. The Group A
                    ' block uses 0 instead.
                    iord_classe = IIf(IsDBNull(dtr!ord_classe), 20, dtr!ord_classe)
                    ' In this block the QC record carries the faixa column. In the other two
                    ' blocks the same variable holds the summed ncons count.
                    incons = IIf(IsDBNull(dtr!faixa), 0, dtr!faixa)
                    ' consumo goes to the CF record in the grpGD 0 branch and to the EF record in
                    ' the other branch.
                    iqkwh_fat_p = IIf(IsDBNull(dtr!consumo), 0, dtr!consumo)
                    ivkwh_fat_p = IIf(IsDBNull(dtr!valor), 0, dtr!valor)
                    ivkwh_fat_p_bandeira = IIf(IsDBNull(dtr!bandeira), 0, dtr!bandeira)
                    ' receita goes to the RC record only when chkReceitakWhBan is checked.
                    ' Otherwise RC carries valor.
                    ireceita_fp = IIf(IsDBNull(dtr!receita), 0, dtr!receita)
                    ' A NULL tax reads as 0, so the positive tests below write no record for it.
                    iIcms = IIf(IsDBNull(dtr!icms), 0, dtr!icms)
                    iPis = IIf(IsDBNull(dtr!pis), 0, dtr!pis)
                    iCofins = IIf(IsDBNull(dtr!cofins), 0, dtr!cofins)
                    ' Since grpGD also travels as the last insert argument, the records of both
                    ' branches carry the row's own value.
                    iStypeGrGD = IIf(IsDBNull(dtr!grpGD), 0, dtr!grpGD)
                    ' The compensation columns are read for every row but written only in the
                    ' nonzero grpGD branch.
                    iqkwh_comp_p = IIf(IsDBNull(dtr!qkwhCompensada), 0, dtr!qkwhCompensada)
                    ivkwh_comp_p = IIf(IsDBNull(dtr!vkwhCompensada), 0, dtr!vkwhCompensada)
                    ivperc_desc_p = IIf(IsDBNull(dtr!vDescPercCompensada), 0, dtr!vDescPercCompensada)
                    iqkwh_cons = IIf(IsDBNull(dtr!consumo_lido), 0, dtr!consumo_lido)

                    ' grpGD 0, and a NULL grpGD read as 0, take the first branch. Any nonzero
                    ' value takes the second branch, which writes the EF, EC and compensation
                    ' records.
                    If iStypeGrGD = 0 Then

                        ' Every insert in this block passes 2 as the fourth argument and True
                        ' as the third argument of GetSubGrupo. The Group B and Group A blocks
                        ' pass 1 and a False value.
                        InsertSampExportacao(Format(CDate(dtpMesAno.Value), "yyyyMM"),
                            ilng_ano_mes, irefaturado, 2, iSampClasse, iModalidade, GetSubGrupo("B", iord_classe, True),
                            GetDetalheFornecimento("QC"), iPosTar, incons, iStypeGrGD)

                        ' CF carries the billed quantity under posto ND. This branch has no EF or
                        ' EC record.
                        InsertSampExportacao(Format(CDate(dtpMesAno.Value), "yyyyMM"),
                            ilng_ano_mes, irefaturado, 2, iSampClasse, iModalidade, GetSubGrupo("B", iord_classe, True),
                            GetDetalheFornecimento("CF"), iPosTar, iqkwh_fat_p, iStypeGrGD)

                        ' For example, with valor 500 and receita 540, a checked box exports 540
                        ' and an unchecked box exports 500.
                        InsertSampExportacao(Format(CDate(dtpMesAno.Value), "yyyyMM"),
                            ilng_ano_mes, irefaturado, 2, iSampClasse, iModalidade, GetSubGrupo("B", iord_classe, True),
                            GetDetalheFornecimento("RC"), iPosTar,
                            IIf(chkReceitakWhBan.CheckState = CheckState.Checked,
                            ireceita_fp,
                            ivkwh_fat_p), iStypeGrGD)

                        ' RB takes bandeira whatever the checkbox state. So with the box checked,
                        ' both the receita in RC and the bandeira in RB are exported.
                        InsertSampExportacao(Format(CDate(dtpMesAno.Value), "yyyyMM"),
                            ilng_ano_mes, irefaturado, 2, iSampClasse, iModalidade, GetSubGrupo("B", iord_classe, True),
                            GetDetalheFornecimento("RB"), iPosTar,
                            ivkwh_fat_p_bandeira, iStypeGrGD)

                        ' Taxes are written only when positive. A zero or negative ICMS, PIS
                        ' or COFINS total produces no record for the row.
                        If iIcms > 0 Then
                            InsertSampExportacao(Format(CDate(dtpMesAno.Value), "yyyyMM"),
                            ilng_ano_mes, irefaturado, 2, iSampClasse, iModalidade, GetSubGrupo("B", iord_classe, True),
                            GetDetalheFornecimento("I"), iPosTar,
                            iIcms, iStypeGrGD)
                        End If

                        If iPis > 0 Then
                            InsertSampExportacao(Format(CDate(dtpMesAno.Value), "yyyyMM"),
                            ilng_ano_mes, irefaturado, 2, iSampClasse, iModalidade, GetSubGrupo("B", iord_classe, True),
                            GetDetalheFornecimento("P"), iPosTar,
                            iPis, iStypeGrGD)
                        End If

                        If iCofins > 0 Then
                            InsertSampExportacao(Format(CDate(dtpMesAno.Value), "yyyyMM"),
                            ilng_ano_mes, irefaturado, 2, iSampClasse, iModalidade, GetSubGrupo("B", iord_classe, True),
                            GetDetalheFornecimento("C"), iPosTar,
                            iCofins, iStypeGrGD)
                        End If

                    Else

                        ' This branch has no CF record. The billed quantity goes to EF and
                        ' consumo_lido goes to EC.
                        InsertSampExportacao(Format(CDate(dtpMesAno.Value), "yyyyMM"),
                            ilng_ano_mes, irefaturado, 2, iSampClasse, iModalidade, GetSubGrupo("B", iord_classe, True),
                            GetDetalheFornecimento("EF"), iPosTar, iqkwh_fat_p, iStypeGrGD)

                        ' EC carries consumo_lido, so EF and EC of the same row can differ. A row
                        ' with 300 billed and 420 read exports 300 as EF and 420 as EC.
                        InsertSampExportacao(Format(CDate(dtpMesAno.Value), "yyyyMM"),
                            ilng_ano_mes, irefaturado, 2, iSampClasse, iModalidade, GetSubGrupo("B", iord_classe, True),
                            GetDetalheFornecimento("EC"), iPosTar, iqkwh_cons, iStypeGrGD)

                        ' QC still carries faixa in this branch. It comes after EF and EC here
                        ' instead of first.
                        InsertSampExportacao(Format(CDate(dtpMesAno.Value), "yyyyMM"),
                            ilng_ano_mes, irefaturado, 2, iSampClasse, iModalidade, GetSubGrupo("B", iord_classe, True),
                            GetDetalheFornecimento("QC"), iPosTar, incons, iStypeGrGD)

                        ' Same checkbox choice as in the grpGD 0 branch: receita when checked,
                        ' valor otherwise.
                        InsertSampExportacao(Format(CDate(dtpMesAno.Value), "yyyyMM"),
                            ilng_ano_mes, irefaturado, 2, iSampClasse, iModalidade, GetSubGrupo("B", iord_classe, True),
                            GetDetalheFornecimento("RC"), iPosTar,
                            IIf(chkReceitakWhBan.CheckState = CheckState.Checked,
                            ireceita_fp,
                            ivkwh_fat_p), iStypeGrGD)

                        ' ICMS is the only tax written before the compensation records in this
                        ' branch. PIS and COFINS follow RB.
                        If iIcms > 0 Then
                            InsertSampExportacao(Format(CDate(dtpMesAno.Value), "yyyyMM"),
                            ilng_ano_mes, irefaturado, 2, iSampClasse, iModalidade, GetSubGrupo("B", iord_classe, True),
                            GetDetalheFornecimento("I"), iPosTar,
                            iIcms, iStypeGrGD)
                        End If

                        ' E_COMP carries qkwhCompensada unchanged for every nonzero grpGD,
                        ' including 1.
                        InsertSampExportacao(Format(CDate(dtpMesAno.Value), "yyyyMM"),
                            ilng_ano_mes, irefaturado, 2, iSampClasse, iModalidade, GetSubGrupo("B", iord_classe, True),
                            GetDetalheFornecimento("E_COMP"), iPosTar,
                            iqkwh_comp_p, iStypeGrGD)

                        ' For grpGD 1 the compensated value is forced to 0, and the DESC_COMP
                        ' record below is forced to 100. Any other nonzero grpGD exports the
                        ' row's own figures.
                        InsertSampExportacao(Format(CDate(dtpMesAno.Value), "yyyyMM"),
                            ilng_ano_mes, irefaturado, 2, iSampClasse, iModalidade, GetSubGrupo("B", iord_classe, True),
                            GetDetalheFornecimento("RC_COMP"), iPosTar,
                            IIf(iStypeGrGD = 1, 0, ivkwh_comp_p), iStypeGrGD)

                        ' With grpGD 2 and a vDescPercCompensada of 35, DESC_COMP exports 35. With
                        ' grpGD 1 it exports 100, whatever the column holds.
                        InsertSampExportacao(Format(CDate(dtpMesAno.Value), "yyyyMM"),
                            ilng_ano_mes, irefaturado, 2, iSampClasse, iModalidade, GetSubGrupo("B", iord_classe, True),
                            GetDetalheFornecimento("DESC_COMP"), iPosTar,
                            IIf(iStypeGrGD = 1, 100, ivperc_desc_p), iStypeGrGD)

                        ' RB comes after the compensation records in this branch, still with the
                        ' row's bandeira under ND.
                        InsertSampExportacao(Format(CDate(dtpMesAno.Value), "yyyyMM"),
                            ilng_ano_mes, irefaturado, 2, iSampClasse, iModalidade, GetSubGrupo("B", iord_classe, True),
                            GetDetalheFornecimento("RB"), iPosTar,
                            ivkwh_fat_p_bandeira, iStypeGrGD)

                        If iPis > 0 Then
                            InsertSampExportacao(Format(CDate(dtpMesAno.Value), "yyyyMM"),
                            ilng_ano_mes, irefaturado, 2, iSampClasse, iModalidade, GetSubGrupo("B", iord_classe, True),
                            GetDetalheFornecimento("P"), iPosTar,
                            iPis, iStypeGrGD)
                        End If

                        If iCofins > 0 Then
                            InsertSampExportacao(Format(CDate(dtpMesAno.Value), "yyyyMM"),
                            ilng_ano_mes, irefaturado, 2, iSampClasse, iModalidade, GetSubGrupo("B", iord_classe, True),
                            GetDetalheFornecimento("C"), iPosTar,
                            iCofins, iStypeGrGD)
                        End If
                    End If

                    ' The call before the loop passed 0 and the row count. Each row then calls
                    ' it with 1 and 0.
                    BarraProgresso(ProgressBarPre, lblPercPre, lblInfoPre, 1, 0, " Baixa Renda 945 ")

                Next
            End If

            '-------------------------------
            'DADOS DO GRUPO B DA TABELA DE 
            'EXPORTACAO
            '-------------------------------
            dt = Nothing

            ' This query sums istrTabela by group, so the loop writes one record set per group,
            ' not one per source row.
            istrSQLCrt = ""
            istrSQLCrt = istrSQLCrt & "   SELECT "
            istrSQLCrt = istrSQLCrt & "   `ord_classe`," & vbCrLf
            istrSQLCrt = istrSQLCrt & "   `ds_classe`," & vbCrLf
            istrSQLCrt = istrSQLCrt & "   `refaturado`," & vbCrLf
            istrSQLCrt = istrSQLCrt & "   `tarifa_branca`," & vbCrLf
            istrSQLCrt = istrSQLCrt & "   `irrigacao_aquicultura`," & vbCrLf
            ' Counts the rows whose billed kWh is not negative. A NULL qkwh_fat also counts,
            ' because NULL < 0 is not true inside MySQL's IF. For rows of 120, 0 and -15 kWh,
            ' ncons is 2 while qkwh_fat sums to 105.
            istrSQLCrt = istrSQLCrt & "   SUM(IF(`qkwh_fat` < 0, 0, 1)) `ncons`," & vbCrLf
            ' A group in which every qkwh_fat is NULL sums to NULL, and the loop reads that back
            ' as 0.
            istrSQLCrt = istrSQLCrt & "   SUM(`qkwh_fat`) `qkwh_fat`," & vbCrLf
            ' The loop reads these sums by their aliases. Renaming an alias needs the matching
            ' dtr1 field renamed too.
            istrSQLCrt = istrSQLCrt & "   SUM(`vkwh_fat`) `vkwh_fat`," & vbCrLf
            istrSQLCrt = istrSQLCrt & "   SUM(`vkwh_fat_ban`) `vkwh_fat_ban`," & vbCrLf
            istrSQLCrt = istrSQLCrt & "   SUM(`receita_fp`) `vreceita`, " & vbCrLf
            istrSQLCrt = istrSQLCrt & "   SUM(`qkwh_reverso`) `qkwh_reverso`," & vbCrLf
            istrSQLCrt = istrSQLCrt & "   SUM(`vkwh_reverso`) `vkwh_reverso`," & vbCrLf
            ' These irrigation sums feed only the records of classes 9 and 10. Other classes
            ' ignore them.
            istrSQLCrt = istrSQLCrt & "   SUM(qirr_nor_kwh_fat) `qkwh_n_fat`, " & vbCrLf
            istrSQLCrt = istrSQLCrt & "   SUM(qirr_res_kwh_fat) `qkwh_r_fat`, " & vbCrLf
            istrSQLCrt = istrSQLCrt & "   SUM(virr_nor_kwh_fat) `vkwh_n_fat`, " & vbCrLf
            istrSQLCrt = istrSQLCrt & "   SUM(virr_nor_kwh_fat_ban) `vkwh_n_fat_ban`, " & vbCrLf
            istrSQLCrt = istrSQLCrt & "   SUM(virr_res_kwh_fat) `vkwh_r_fat`, " & vbCrLf
            istrSQLCrt = istrSQLCrt & "   SUM(virr_res_kwh_fat_ban) `vkwh_r_fat_ban`, " & vbCrLf
            ' tarifa_branca is a grouping column, so each group's per-posto sums come only from
            ' rows that share one flag value.
            istrSQLCrt = istrSQLCrt & "   SUM(qtarbranca_kwh_ponta) `qtarbranca_kwh_ponta`, " & vbCrLf
            istrSQLCrt = istrSQLCrt & "   SUM(qtarbranca_kwh_forap) `qtarbranca_kwh_forap`, " & vbCrLf
            istrSQLCrt = istrSQLCrt & "   SUM(qtarbranca_kwh_inter) `qtarbranca_kwh_inter`, " & vbCrLf
            istrSQLCrt = istrSQLCrt & "   SUM(qtarbranca_kwh_ponta_ban) `qtarbranca_kwh_ponta_ban`, " & vbCrLf
            istrSQLCrt = istrSQLCrt & "   SUM(qtarbranca_kwh_forap_ban) `qtarbranca_kwh_forap_ban`, " & vbCrLf
            istrSQLCrt = istrSQLCrt & "   SUM(qtarbranca_kwh_inter_ban) `qtarbranca_kwh_inter_ban`, " & vbCrLf
            istrSQLCrt = istrSQLCrt & "   SUM(vtarbranca_kwh_ponta) `vtarbranca_kwh_ponta`, " & vbCrLf
            istrSQLCrt = istrSQLCrt & "   SUM(vtarbranca_kwh_forap) `vtarbranca_kwh_forap`, " & vbCrLf
            istrSQLCrt = istrSQLCrt & "   SUM(vtarbranca_kwh_inter) `vtarbranca_kwh_inter`, " & vbCrLf
            istrSQLCrt = istrSQLCrt & "   SUM(vtarbranca_kwh_ponta_ban) `vtarbranca_kwh_ponta_ban`, " & vbCrLf
            istrSQLCrt = istrSQLCrt & "   SUM(vtarbranca_kwh_forap_ban) `vtarbranca_kwh_forap_ban`, " & vbCrLf
            istrSQLCrt = istrSQLCrt & "   SUM(vtarbranca_kwh_inter_ban) `vtarbranca_kwh_inter_ban`, " & vbCrLf
            ' qkwh_cons sums the read consumption that the EC records carry in the grpGD branch.
            istrSQLCrt = istrSQLCrt & "   SUM(qkwh_cons) `qkwh_cons`, " & vbCrLf
            istrSQLCrt = istrSQLCrt & "   SUM(qkwhCompensada) `qkwh_comp`, " & vbCrLf
            istrSQLCrt = istrSQLCrt & "   SUM(vkwhCompensada) `vkwh_comp`, " & vbCrLf
            ' vDescPercCompensada sits outside SUM and outside the GROUP BY. Each group therefore
            ' carries a single value of it, not a total. grpGD is a grouping column, so its value
            ' is uniform within the group.
            istrSQLCrt = istrSQLCrt & "   `vDescPercCompensada`, " & vbCrLf
            istrSQLCrt = istrSQLCrt & "   `grpGD`, " & vbCrLf
            istrSQLCrt = istrSQLCrt & "   SUM(`icms`) `icms`," & vbCrLf
            istrSQLCrt = istrSQLCrt & "   SUM(`pis`) `pis`," & vbCrLf
            istrSQLCrt = istrSQLCrt & "   SUM(`cofins`) `cofins`" & vbCrLf
            ' istrTabela is concatenated as it stands, as istrTab945 is above, so it must already
            ' hold a valid table reference.
            istrSQLCrt = istrSQLCrt & "   FROM " & istrTabela & " " & vbCrLf
            ' Only group 'B' rows with usinas = 0 are read by this query.
            istrSQLCrt = istrSQLCrt & "   WHERE `usinas` = 0 " & vbCrLf
            istrSQLCrt = istrSQLCrt & "   AND `grupo` = 'B' " & vbCrLf
            ' The query returns one row per combination of these six columns.
            ' irrigacao_aquicultura is not passed to InsertSampExportacao. So two groups of
            ' the same class, refaturado, tariff flag and grpGD that differ only in that
            ' column produce records with identical arguments.
            istrSQLCrt = istrSQLCrt & "   GROUP BY `ord_classe`, `ds_classe`, `refaturado`, `tarifa_branca`, `irrigacao_aquicultura`, `grpGD` " & vbCrLf
            ' Positional ORDER BY: 1, 2 and 3 mean ord_classe, ds_classe and refaturado only
            ' while those stay the first three columns of the SELECT.
            istrSQLCrt = istrSQLCrt & "   ORDER BY 1 ASC, 2 ASC, 3 ASC  " & vbCrLf

            objAtualizaBancoDados.QUERY_NAME = istrSQLCrt
            ' dt1 is declared outside this method, like dt. It is cleared before the group A query
            ' runs.
            dt1 = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

            ' With no group B rows this block writes nothing, and iPosTar keeps whatever the
            ' 945 block left.
            If dt1.Rows.Count > 0 Then
                BarraProgresso(ProgressBarPre, lblPercPre, lblInfoPre, 0, dt1.Rows.Count, " Grupo B ")

                ' Each group row is handled on its own. Of the values set here, only iPosTar is
                ' later read by another block.
                For Each dtr1 As DataRow In dt1.Rows

                    ' refaturado is a grouping column, so every record of a group carries that
                    ' group's own value.
                    irefaturado = Convert.ToInt32(IIf(IsDBNull(dtr1!refaturado), 0, dtr1!refaturado))
                    ids_classe = IIf(IsDBNull(dtr1!ds_classe), "", dtr1!ds_classe)
                    iord_classe = IIf(IsDBNull(dtr1!ord_classe), 20, dtr1!ord_classe)
                    ' ncons comes back from SUM, so a count is converted here to the Double in
                    ' incons.
                    incons = IIf(IsDBNull(dtr1!ncons), 0, dtr1!ncons)
                    iqkwh_fat_p = IIf(IsDBNull(dtr1!qkwh_fat), 0, dtr1!qkwh_fat)
                    ivkwh_fat_p = IIf(IsDBNull(dtr1!vkwh_fat), 0, dtr1!vkwh_fat)
                    ivkwh_fat_p_bandeira = IIf(IsDBNull(dtr1!vkwh_fat_ban), 0, dtr1!vkwh_fat_ban)
                    ireceita_fp = IIf(IsDBNull(dtr1!vreceita), 0, dtr1!vreceita)
                    iqkwh_nor_fat = IIf(IsDBNull(dtr1!qkwh_n_fat), 0, dtr1!qkwh_n_fat)
                    iqkwh_res_fat = IIf(IsDBNull(dtr1!qkwh_r_fat), 0, dtr1!qkwh_r_fat)
                    ivkwh_nor_fat = IIf(IsDBNull(dtr1!vkwh_n_fat), 0, dtr1!vkwh_n_fat)
                    ivkwh_res_fat = IIf(IsDBNull(dtr1!vkwh_r_fat), 0, dtr1!vkwh_r_fat)
                    ivkwh_nor_fat_bandeira = IIf(IsDBNull(dtr1!vkwh_n_fat_ban), 0, dtr1!vkwh_n_fat_ban)
                    ivkwh_res_fat_bandeira = IIf(IsDBNull(dtr1!vkwh_r_fat_ban), 0, dtr1!vkwh_r_fat_ban)
                    iIcms = IIf(IsDBNull(dtr1!icms), 0, dtr1!icms)
                    iPis = IIf(IsDBNull(dtr1!pis), 0, dtr1!pis)
                    iCofins = IIf(IsDBNull(dtr1!cofins), 0, dtr1!cofins)
                    iqkwh_reverso = IIf(IsDBNull(dtr1!qkwh_reverso), 0, dtr1!qkwh_reverso)
                    iqkwh_cons = IIf(IsDBNull(dtr1!qkwh_cons), 0, dtr1!qkwh_cons)
                    ' In this block the compensation values are written only for rows with a
                    ' nonzero grpGD.
                    iqkwh_comp_p = IIf(IsDBNull(dtr1!qkwh_comp), 0, dtr1!qkwh_comp)
                    ivkwh_comp_p = IIf(IsDBNull(dtr1!vkwh_comp), 0, dtr1!vkwh_comp)
                    ivperc_desc_p = IIf(IsDBNull(dtr1!vDescPercCompensada), 0, dtr1!vDescPercCompensada)
                    ' grpGD is a grouping column here as well, so one group never mixes grpGD 0
                    ' rows with rows of another grpGD.
                    iStypeGrGD = IIf(IsDBNull(dtr1!grpGD), 0, dtr1!grpGD)

                    ' A NULL flag reads as 0 and becomes False. Any nonzero value becomes
                    ' True.
                    iTarifaBranca = IIf(IsDBNull(dtr1!tarifa_branca), 0, dtr1!tarifa_branca)

                    If iTarifaBranca Then
                        iZB = ""
                    End If

                    iqtarbranca_kwh_ponta = IIf(IsDBNull(dtr1!qtarbranca_kwh_ponta), 0, dtr1!qtarbranca_kwh_ponta)
                    iqtarbranca_kwh_forap = IIf(IsDBNull(dtr1!qtarbranca_kwh_forap), 0, dtr1!qtarbranca_kwh_forap)
                    iqtarbranca_kwh_inter = IIf(IsDBNull(dtr1!qtarbranca_kwh_inter), 0, dtr1!qtarbranca_kwh_inter)

                    iqtarbranca_kwh_ponta_bandeira = IIf(IsDBNull(dtr1!qtarbranca_kwh_ponta_ban), 0, dtr1!qtarbranca_kwh_ponta_ban)
                    iqtarbranca_kwh_forap_bandeira = IIf(IsDBNull(dtr1!qtarbranca_kwh_forap_ban), 0, dtr1!qtarbranca_kwh_forap_ban)
                    iqtarbranca_kwh_inter_bandeira = IIf(IsDBNull(dtr1!qtarbranca_kwh_inter_ban), 0, dtr1!qtarbranca_kwh_inter_ban)

                    ivtarbranca_kwh_ponta = IIf(IsDBNull(dtr1!vtarbranca_kwh_ponta), 0, dtr1!vtarbranca_kwh_ponta)
                    ivtarbranca_kwh_forap = IIf(IsDBNull(dtr1!vtarbranca_kwh_forap), 0, dtr1!vtarbranca_kwh_forap)
                    ivtarbranca_kwh_inter = IIf(IsDBNull(dtr1!vtarbranca_kwh_inter), 0, dtr1!vtarbranca_kwh_inter)

                    ivtarbranca_kwh_ponta_bandeira = IIf(IsDBNull(dtr1!vtarbranca_kwh_ponta_ban), 0, dtr1!vtarbranca_kwh_ponta_ban)
                    ivtarbranca_kwh_forap_bandeira = IIf(IsDBNull(dtr1!vtarbranca_kwh_forap_ban), 0, dtr1!vtarbranca_kwh_forap_ban)
                    ivtarbranca_kwh_inter_bandeira = IIf(IsDBNull(dtr1!vtarbranca_kwh_inter_ban), 0, dtr1!vtarbranca_kwh_inter_ban)

                    ' The tariff flag picks modality "BB" instead of "B". The posto for the
                    ' row-level totals is always "ND".
                    iModalidade = GetModalidade(If(iTarifaBranca = False, "B", "BB"))
                    iPosTar = GetPostoTarifario("ND")

                    mblnExporta = True

                    ' Here the class comes from the row's own ord_classe, unlike the fixed
                    ' class of the 945 block.
                    iSampClasse = GetSampClasses(iord_classe)
                    mSubGrupo = GetSubGrupo("B", iord_classe, 0)

                    ' Class 1 rows whose subgroup is in this list are skipped entirely: they
                    ' get no records, only the progress step. Format pads to two digits, so
                    ' subgroup 2 becomes "02" and matches. Every other two-character slice of
                    ' the list contains a comma, so a two-digit value matches only an exact
                    ' entry. A subgroup of 100 or more becomes three digits and never matches.
                    If iSampClasse = 1 And InStr(1, "02,03,41,04,05,06,47", Format(mSubGrupo, "00")) > 0 Then
                        mblnExporta = False
                    Else
                        mblnExporta = True
                    End If

                    ' Everything below runs only for rows that passed the class-1 subgroup test
                    ' above.
                    If mblnExporta Then

                        ' Rows with grpGD 0 get consumption, revenue, tariff-flag and tax
                        ' records. Rows with another grpGD also get the EG, EF, SCEE, EC and
                        ' compensation records.
                        If iStypeGrGD = 0 Then

                            ' QC is the first record of every exported row in this branch. It
                            ' carries the ncons count under ND.
                            InsertSampExportacao(Format(CDate(dtpMesAno.Value), "yyyyMM"),
                            ilng_ano_mes, irefaturado, 1, iSampClasse, iModalidade, mSubGrupo,
                            GetDetalheFornecimento("QC"), iPosTar, incons, iStypeGrGD)

                            ' Classes 9 and 10 split quantity and revenue between postos N and
                            ' R, using the qirr_nor and qirr_res sums. Every other class uses
                            ' the per-posto tarifa_branca columns plus the row totals under
                            ' ND.
                            If iSampClasse = 9 Or iSampClasse = 10 Then

                                ' For a class 9 group with 600 kWh in qirr_nor and 150 kWh in
                                ' qirr_res, the CF records carry 600 under N and 150 under R. No
                                ' CF under ND is written for it.
                                InsertSampExportacao(Format(CDate(dtpMesAno.Value), "yyyyMM"),
                                ilng_ano_mes, irefaturado, 1, iSampClasse, iModalidade, mSubGrupo,
                                GetDetalheFornecimento("CF"), GetPostoTarifario("N"),
                                    iqkwh_nor_fat, iStypeGrGD)

                                ' With the box checked, the bandeira value is added to the
                                ' base value of the same posto. For example, 800 in vkwh_n_fat
                                ' and 50 in vkwh_n_fat_ban give an RC of 850. Unchecked, only
                                ' 800 is exported.
                                InsertSampExportacao(Format(CDate(dtpMesAno.Value), "yyyyMM"),
                                ilng_ano_mes, irefaturado, 1, iSampClasse, iModalidade, mSubGrupo,
                                GetDetalheFornecimento("RC"), GetPostoTarifario("N"),
                                IIf(chkReceitakWhBan.CheckState = CheckState.Checked,
                                ivkwh_nor_fat + ivkwh_nor_fat_bandeira,
                                ivkwh_nor_fat), iStypeGrGD)
                                InsertSampExportacao(Format(CDate(dtpMesAno.Value), "yyyyMM"),
                                ilng_ano_mes, irefaturado, 1, iSampClasse, iModalidade, mSubGrupo,
                                GetDetalheFornecimento("CF"), GetPostoTarifario("R"),
                                    iqkwh_res_fat, iStypeGrGD)

                                ' Same checkbox rule as the N record, using the R sums.
                                InsertSampExportacao(Format(CDate(dtpMesAno.Value), "yyyyMM"),
                                ilng_ano_mes, irefaturado, 1, iSampClasse, iModalidade, mSubGrupo,
                                GetDetalheFornecimento("RC"), GetPostoTarifario("R"),
                                IIf(chkReceitakWhBan.CheckState = CheckState.Checked,
                                ivkwh_res_fat + ivkwh_res_fat_bandeira,
                                ivkwh_res_fat), iStypeGrGD)

                                ' A single RB record under ND carries the bandeira of both
                                ' postos together.
                                InsertSampExportacao(Format(CDate(dtpMesAno.Value), "yyyyMM"),
                                ilng_ano_mes, irefaturado, 1, iSampClasse, iModalidade, mSubGrupo,
                                GetDetalheFornecimento("RB"), iPosTar,
                                    ivkwh_nor_fat_bandeira + ivkwh_res_fat_bandeira, iStypeGrGD)

                            Else

                                InsertSampExportacao(Format(CDate(dtpMesAno.Value), "yyyyMM"),
                                ilng_ano_mes, irefaturado, 1, iSampClasse, iModalidade, mSubGrupo,
                                GetDetalheFornecimento("CF"), GetPostoTarifario("P"),
                                    iqtarbranca_kwh_ponta, iStypeGrGD)

                                ' The per-posto RC values are written as summed. The checkbox
                                ' choice applies only to the RC record under ND below.
                                InsertSampExportacao(Format(CDate(dtpMesAno.Value), "yyyyMM"),
                                ilng_ano_mes, irefaturado, 1, iSampClasse, iModalidade, mSubGrupo,
                                GetDetalheFornecimento("RC"), GetPostoTarifario("P"),
                                    ivtarbranca_kwh_ponta, iStypeGrGD)

                                InsertSampExportacao(Format(CDate(dtpMesAno.Value), "yyyyMM"),
                                ilng_ano_mes, irefaturado, 1, iSampClasse, iModalidade, mSubGrupo,
                                GetDetalheFornecimento("RB"), GetPostoTarifario("P"),
                                    ivtarbranca_kwh_ponta_bandeira, iStypeGrGD)

                                InsertSampExportacao(Format(CDate(dtpMesAno.Value), "yyyyMM"),
                                ilng_ano_mes, irefaturado, 1, iSampClasse, iModalidade, mSubGrupo,
                                GetDetalheFornecimento("CF"), GetPostoTarifario("FP"),
                                    iqtarbranca_kwh_forap, iStypeGrGD)

                                InsertSampExportacao(Format(CDate(dtpMesAno.Value), "yyyyMM"),
                                ilng_ano_mes, irefaturado, 1, iSampClasse, iModalidade, mSubGrupo,
                                GetDetalheFornecimento("RC"), GetPostoTarifario("FP"),
                                    ivtarbranca_kwh_forap, iStypeGrGD)

                                InsertSampExportacao(Format(CDate(dtpMesAno.Value), "yyyyMM"),
                                ilng_ano_mes, irefaturado, 1, iSampClasse, iModalidade, mSubGrupo,
                                GetDetalheFornecimento("RB"), GetPostoTarifario("FP"),
                                    ivtarbranca_kwh_forap_bandeira, iStypeGrGD)

                                InsertSampExportacao(Format(CDate(dtpMesAno.Value), "yyyyMM"),
                                ilng_ano_mes, irefaturado, 1, iSampClasse, iModalidade, mSubGrupo,
                                GetDetalheFornecimento("CF"), GetPostoTarifario("I"),
                                    iqtarbranca_kwh_inter, iStypeGrGD)

                                InsertSampExportacao(Format(CDate(dtpMesAno.Value), "yyyyMM"),
                                ilng_ano_mes, irefaturado, 1, iSampClasse, iModalidade, mSubGrupo,
                                GetDetalheFornecimento("RC"), GetPostoTarifario("I"),
                                    ivtarbranca_kwh_inter, iStypeGrGD)

                                InsertSampExportacao(Format(CDate(dtpMesAno.Value), "yyyyMM"),
                                ilng_ano_mes, irefaturado, 1, iSampClasse, iModalidade, mSubGrupo,
                                GetDetalheFornecimento("RB"), GetPostoTarifario("I"),
                                    ivtarbranca_kwh_inter_bandeira, iStypeGrGD)

                                ' The ND records repeat the group totals, so the CF under ND and
                                ' the per-posto CF records are separate figures for the same
                                ' group.
                                InsertSampExportacao(Format(CDate(dtpMesAno.Value), "yyyyMM"),
                                ilng_ano_mes, irefaturado, 1, iSampClasse, iModalidade, mSubGrupo,
                                GetDetalheFornecimento("CF"), iPosTar,
                                    iqkwh_fat_p, iStypeGrGD)

                                ' Here the checkbox chooses between the summed receita_fp, aliased
                                ' vreceita, and the summed vkwh_fat.
                                InsertSampExportacao(Format(CDate(dtpMesAno.Value), "yyyyMM"),
                                ilng_ano_mes, irefaturado, 1, iSampClasse, iModalidade, mSubGrupo,
                                GetDetalheFornecimento("RC"), iPosTar,
                                IIf(chkReceitakWhBan.CheckState = CheckState.Checked,
                                ireceita_fp,
                                ivkwh_fat_p), iStypeGrGD)

                                ' RB under ND carries vkwh_fat_ban regardless of the checkbox.
                                InsertSampExportacao(Format(CDate(dtpMesAno.Value), "yyyyMM"),
                                ilng_ano_mes, irefaturado, 1, iSampClasse, iModalidade, mSubGrupo,
                                GetDetalheFornecimento("RB"), iPosTar,
                                    ivkwh_fat_p_bandeira, iStypeGrGD)
                            End If

                            ' In this branch ICMS, PIS and COFINS are written even when zero
                            ' or negative. Every other branch writes a tax record only when
                            ' its total is positive.
                            InsertSampExportacao(Format(CDate(dtpMesAno.Value), "yyyyMM"),
                            ilng_ano_mes, irefaturado, 1, iSampClasse, iModalidade, mSubGrupo,
                            GetDetalheFornecimento("I"), iPosTar,
                            iIcms, iStypeGrGD)

                            InsertSampExportacao(Format(CDate(dtpMesAno.Value), "yyyyMM"),
                            ilng_ano_mes, irefaturado, 1, iSampClasse, iModalidade, mSubGrupo,
                            GetDetalheFornecimento("P"), iPosTar,
                            iPis, iStypeGrGD)

                            InsertSampExportacao(Format(CDate(dtpMesAno.Value), "yyyyMM"),
                            ilng_ano_mes, irefaturado, 1, iSampClasse, iModalidade, mSubGrupo,
                            GetDetalheFornecimento("C"), iPosTar,
                            iCofins, iStypeGrGD)
                        Else

                            ' The grpGD branch writes QC first, then revenue, then taxes, then EG,
                            ' EF, SCEE, EC and RB, and finally the compensation records.
                            InsertSampExportacao(Format(CDate(dtpMesAno.Value), "yyyyMM"),
                            ilng_ano_mes, irefaturado, 1, iSampClasse, iModalidade, mSubGrupo,
                            GetDetalheFornecimento("QC"), iPosTar,
                            incons, iStypeGrGD)

                            ' For classes 9 and 10 in the grpGD branch, RC goes out once under
                            ' N and once under R, each with its own posto's values. This
                            ' branch writes no CF record.
                            If iSampClasse = 9 Or iSampClasse = 10 Then

                                InsertSampExportacao(Format(CDate(dtpMesAno.Value), "yyyyMM"),
                                    ilng_ano_mes, irefaturado, 1, iSampClasse, iModalidade, mSubGrupo,
                                    GetDetalheFornecimento("RC"), GetPostoTarifario("N"),
                                    IIf(chkReceitakWhBan.CheckState = CheckState.Checked,
                                        ivkwh_nor_fat + ivkwh_nor_fat_bandeira,
                                        ivkwh_nor_fat), iStypeGrGD)
                                InsertSampExportacao(Format(CDate(dtpMesAno.Value), "yyyyMM"),
                                    ilng_ano_mes, irefaturado, 1, iSampClasse, iModalidade, mSubGrupo,
                                    GetDetalheFornecimento("RC"), GetPostoTarifario("R"),
                                    IIf(chkReceitakWhBan.CheckState = CheckState.Checked,
                                        ivkwh_res_fat + ivkwh_res_fat_bandeira,
                                        ivkwh_res_fat), iStypeGrGD)
                            Else

                                ' Other classes get one RC under ND, with the same checkbox choice
                                ' as the grpGD 0 path.
                                InsertSampExportacao(Format(CDate(dtpMesAno.Value), "yyyyMM"),
                                ilng_ano_mes, irefaturado, 1, iSampClasse, iModalidade, mSubGrupo,
                                GetDetalheFornecimento("RC"), iPosTar,
                                IIf(chkReceitakWhBan.CheckState = CheckState.Checked,
                                ireceita_fp,
                                ivkwh_fat_p), iStypeGrGD)
                            End If

                            ' Back to the positive-only rule for taxes, as in the 945 block.
                            If iIcms > 0 Then
                                InsertSampExportacao(Format(CDate(dtpMesAno.Value), "yyyyMM"),
                                ilng_ano_mes, irefaturado, 1, iSampClasse, iModalidade, mSubGrupo,
                                GetDetalheFornecimento("I"), iPosTar,
                                iIcms, iStypeGrGD)
                            End If

                            If iPis > 0 Then
                                InsertSampExportacao(Format(CDate(dtpMesAno.Value), "yyyyMM"),
                                ilng_ano_mes, irefaturado, 1, iSampClasse, iModalidade, mSubGrupo,
                                GetDetalheFornecimento("P"), iPosTar,
                                iPis, iStypeGrGD)
                            End If

                            If iCofins > 0 Then
                                InsertSampExportacao(Format(CDate(dtpMesAno.Value), "yyyyMM"),
                                ilng_ano_mes, irefaturado, 1, iSampClasse, iModalidade, mSubGrupo,
                                GetDetalheFornecimento("C"), iPosTar,
                                iCofins, iStypeGrGD)
                            End If

                            ' The N and R EG records both carry the whole iqkwh_reverso total.
                            ' The amount is not divided between the two postos, so adding them
                            ' gives twice the total. The E_COMP, RC_COMP and DESC_COMP pairs
                            ' below follow the same rule and repeat the full figure under each
                            ' posto.
                            If iSampClasse = 9 Or iSampClasse = 10 Then

                                InsertSampExportacao(Format(CDate(dtpMesAno.Value), "yyyyMM"),
                                ilng_ano_mes, irefaturado, 1, iSampClasse, iModalidade, mSubGrupo,
                                GetDetalheFornecimento("EG"), GetPostoTarifario("N"), iqkwh_reverso, iStypeGrGD)

                                InsertSampExportacao(Format(CDate(dtpMesAno.Value), "yyyyMM"),
                                ilng_ano_mes, irefaturado, 1, iSampClasse, iModalidade, mSubGrupo,
                                GetDetalheFornecimento("EG"), GetPostoTarifario("R"), iqkwh_reverso, iStypeGrGD)

                            Else

                                ' Other classes get a single EG under ND carrying the group's
                                ' qkwh_reverso.
                                InsertSampExportacao(Format(CDate(dtpMesAno.Value), "yyyyMM"),
                                ilng_ano_mes, irefaturado, 1, iSampClasse, iModalidade, mSubGrupo,
                                GetDetalheFornecimento("EG"), iPosTar, iqkwh_reverso, iStypeGrGD)
                            End If

                            If iSampClasse = 9 Or iSampClasse = 10 Then

                                ' EF under N and R carries the irrigation split, so the two
                                ' records differ. EG above repeats the same total under both
                                ' postos.
                                InsertSampExportacao(Format(CDate(dtpMesAno.Value), "yyyyMM"),
                                ilng_ano_mes, irefaturado, 1, iSampClasse, iModalidade, mSubGrupo,
                                GetDetalheFornecimento("EF"), GetPostoTarifario("N"),
                                    iqkwh_nor_fat, iStypeGrGD)

                                InsertSampExportacao(Format(CDate(dtpMesAno.Value), "yyyyMM"),
                                ilng_ano_mes, irefaturado, 1, iSampClasse, iModalidade, mSubGrupo,
                                GetDetalheFornecimento("EF"), GetPostoTarifario("R"),
                                    iqkwh_res_fat, iStypeGrGD)
                            Else

                                ' EF under ND carries qkwh_fat, the same figure the grpGD 0 path
                                ' writes as CF.
                                InsertSampExportacao(Format(CDate(dtpMesAno.Value), "yyyyMM"),
                                ilng_ano_mes, irefaturado, 1, iSampClasse, iModalidade, mSubGrupo,
                                GetDetalheFornecimento("EF"), iPosTar,
                                iqkwh_fat_p, iStypeGrGD)
                            End If

                            ' Written for every grpGD row with a value of 0.
                            InsertSampExportacao(Format(CDate(dtpMesAno.Value), "yyyyMM"),
                            ilng_ano_mes, irefaturado, 1, iSampClasse, iModalidade, mSubGrupo,
                            GetDetalheFornecimento("ENERG_DEB_SCEE"), iPosTar, 0, iStypeGrGD)

                            ' Classes 9 and 10 get a single EC record, under posto R, carrying
                            ' the whole qkwh_cons total.
                            If iSampClasse = 9 Or iSampClasse = 10 Then
                                InsertSampExportacao(Format(CDate(dtpMesAno.Value), "yyyyMM"),
                                ilng_ano_mes, irefaturado, 1, iSampClasse, iModalidade, mSubGrupo,
                                GetDetalheFornecimento("EC"), GetPostoTarifario("R"), iqkwh_cons, iStypeGrGD)
                            Else

                                InsertSampExportacao(Format(CDate(dtpMesAno.Value), "yyyyMM"),
                                ilng_ano_mes, irefaturado, 1, iSampClasse, iModalidade, mSubGrupo,
                                GetDetalheFornecimento("EC"), iPosTar, iqkwh_cons, iStypeGrGD)
                            End If

                            If iSampClasse = 9 Or iSampClasse = 10 Then

                                InsertSampExportacao(Format(CDate(dtpMesAno.Value), "yyyyMM"),
                                ilng_ano_mes, irefaturado, 1, iSampClasse, iModalidade, mSubGrupo,
                                GetDetalheFornecimento("RB"), iPosTar,
                                ivkwh_fat_p_bandeira, iStypeGrGD)
                            Else

                                InsertSampExportacao(Format(CDate(dtpMesAno.Value), "yyyyMM"),
                                ilng_ano_mes, irefaturado, 1, iSampClasse, iModalidade, mSubGrupo,
                                GetDetalheFornecimento("RB"), iPosTar,
                                ivkwh_fat_p_bandeira, iStypeGrGD)
                            End If

                            If iSampClasse = 9 Or iSampClasse = 10 Then
                                ' A class 9 or 10 group with 400 kWh compensated writes 400 under
                                ' N and 400 under R.
                                InsertSampExportacao(Format(CDate(dtpMesAno.Value), "yyyyMM"),
                                    ilng_ano_mes, irefaturado, 1, iSampClasse, iModalidade, mSubGrupo,
                                    GetDetalheFornecimento("E_COMP"), GetPostoTarifario("N"),
                                    iqkwh_comp_p, iStypeGrGD)
                                InsertSampExportacao(Format(CDate(dtpMesAno.Value), "yyyyMM"),
                                    ilng_ano_mes, irefaturado, 1, iSampClasse, iModalidade, mSubGrupo,
                                    GetDetalheFornecimento("E_COMP"), GetPostoTarifario("R"),
                                    iqkwh_comp_p, iStypeGrGD)
                            Else

                                InsertSampExportacao(Format(CDate(dtpMesAno.Value), "yyyyMM"),
                                ilng_ano_mes, irefaturado, 1, iSampClasse, iModalidade, mSubGrupo,
                                GetDetalheFornecimento("E_COMP"), iPosTar,
                                iqkwh_comp_p, iStypeGrGD)
                            End If

                            ' For classes 9 and 10, RC_COMP is written under both N and R, with
                            ' the same grpGD 1 override to 0.
                            If iSampClasse = 9 Or iSampClasse = 10 Then
                                'CORREÇÃO!!!
                                InsertSampExportacao(Format(CDate(dtpMesAno.Value), "yyyyMM"),
                                    ilng_ano_mes, irefaturado, 1, iSampClasse, iModalidade, mSubGrupo,
                                    GetDetalheFornecimento("RC_COMP"), GetPostoTarifario("N"),
                                    IIf(iStypeGrGD = 1, 0, ivkwh_comp_p), iStypeGrGD)

                                InsertSampExportacao(Format(CDate(dtpMesAno.Value), "yyyyMM"),
                                    ilng_ano_mes, irefaturado, 1, iSampClasse, iModalidade, mSubGrupo,
                                    GetDetalheFornecimento("RC_COMP"), GetPostoTarifario("R"),
                                    IIf(iStypeGrGD = 1, 0, ivkwh_comp_p), iStypeGrGD)
                            Else

                                ' Other classes get one RC_COMP under ND: 0 for grpGD 1, otherwise
                                ' the group's summed vkwhCompensada.
                                InsertSampExportacao(Format(CDate(dtpMesAno.Value), "yyyyMM"),
                                ilng_ano_mes, irefaturado, 1, iSampClasse, iModalidade, mSubGrupo,
                                GetDetalheFornecimento("RC_COMP"), iPosTar,
                                IIf(iStypeGrGD = 1, 0, ivkwh_comp_p), iStypeGrGD)
                            End If

                            ' For grpGD 3 and a vDescPercCompensada of 20, the N and R DESC_COMP
                            ' records each carry 20.
                            If iSampClasse = 9 Or iSampClasse = 10 Then
                                'CORREÇÃO!!!
                                InsertSampExportacao(Format(CDate(dtpMesAno.Value), "yyyyMM"),
                                    ilng_ano_mes, irefaturado, 1, iSampClasse, iModalidade, mSubGrupo,
                                    GetDetalheFornecimento("DESC_COMP"), GetPostoTarifario("N"),
                                    IIf(iStypeGrGD = 1, 100, ivperc_desc_p), iStypeGrGD)

                                InsertSampExportacao(Format(CDate(dtpMesAno.Value), "yyyyMM"),
                                    ilng_ano_mes, irefaturado, 1, iSampClasse, iModalidade, mSubGrupo,
                                    GetDetalheFornecimento("DESC_COMP"), GetPostoTarifario("R"),
                                    IIf(iStypeGrGD = 1, 100, ivperc_desc_p), iStypeGrGD)
                            Else

                                InsertSampExportacao(Format(CDate(dtpMesAno.Value), "yyyyMM"),
                                ilng_ano_mes, irefaturado, 1, iSampClasse, iModalidade, mSubGrupo,
                                GetDetalheFornecimento("DESC_COMP"), iPosTar,
                                IIf(iStypeGrGD = 1, 100, ivperc_desc_p), iStypeGrGD)
                            End If

                        End If
                    End If

                    ' Every group row steps the bar once, whether it was exported or skipped by
                    ' the class-1 test.
                    BarraProgresso(ProgressBarPre, lblPercPre, lblInfoPre, 1, 0, " Grupo B ")

                Next
            End If

            '-------------------------------
            'DADOS DO GRUPO HOROSAZONAL
            '-------------------------------
            dt1 = Nothing

            ' This query groups by class, refaturado and grpGD only. Rows that differ only in
            ' tarifa_branca or irrigacao_aquicultura therefore fall into one group here, unlike in
            ' the group B query.
            istrSQLCrt = ""
            istrSQLCrt = istrSQLCrt & "  Select " & vbCrLf
            istrSQLCrt = istrSQLCrt & "  `ord_classe`,  " & vbCrLf
            istrSQLCrt = istrSQLCrt & "  `ds_classe`, " & vbCrLf
            istrSQLCrt = istrSQLCrt & "  `refaturado`, " & vbCrLf
            ' Counts the rows whose four billed quantities add up to zero or more. If any of
            ' the four is NULL the sum is NULL, and the row still counts. A row with 100 kWh
            ' p, 300 kWh fp and 0 kW on both sides counts; a row summing to -50 does not.
            istrSQLCrt = istrSQLCrt & "   SUM(If((qkwh_fat_p+qkwh_fat_fp+qkw_fat_p+qkw_fat_fp)<0,0,1)) `ncons`, " & vbCrLf
            ' Billed energy, demand and revenue are summed per posto, P and FP, so the loop can
            ' write each posto separately.
            istrSQLCrt = istrSQLCrt & "   SUM(qkwh_fat_p) `qkwh_fat_p`, " & vbCrLf
            istrSQLCrt = istrSQLCrt & "   SUM(qkwh_fat_fp) `qkwh_fat_fp`, " & vbCrLf
            istrSQLCrt = istrSQLCrt & "   SUM(vkwh_fat_p) `vkwh_fat_p`, " & vbCrLf
            istrSQLCrt = istrSQLCrt & "   SUM(vkwh_fat_fp) `vkwh_fat_fp`, " & vbCrLf
            istrSQLCrt = istrSQLCrt & "   SUM(vkwh_fat_p_ban) `vkwh_fat_p_ban`, " & vbCrLf
            istrSQLCrt = istrSQLCrt & "   SUM(vkwh_fat_fp_ban) `vkwh_fat_fp_ban`, " & vbCrLf
            istrSQLCrt = istrSQLCrt & "   SUM(qkw_fat_p) `qkw_fat_p`, " & vbCrLf
            istrSQLCrt = istrSQLCrt & "   SUM(qkw_fat_fp) `qkw_fat_fp`, " & vbCrLf
            istrSQLCrt = istrSQLCrt & "   SUM(vkw_fat_p) `vkw_fat_p`, " & vbCrLf
            istrSQLCrt = istrSQLCrt & "   SUM(vkw_fat_fp) `vkw_fat_fp`, " & vbCrLf
            istrSQLCrt = istrSQLCrt & "   SUM(qkw_fatu_p) `qkw_fatu_p`, " & vbCrLf
            istrSQLCrt = istrSQLCrt & "   SUM(qkw_fatu_fp) `qkw_fatu_fp`, " & vbCrLf
            istrSQLCrt = istrSQLCrt & "   SUM(vkw_fatu_p) `vkw_fatu_p`, " & vbCrLf
            istrSQLCrt = istrSQLCrt & "   SUM(vkw_fatu_fp) `vkw_fatu_fp`, " & vbCrLf
            istrSQLCrt = istrSQLCrt & "   SUM(vconreat_p) `vconreat_p`, " & vbCrLf
            istrSQLCrt = istrSQLCrt & "   SUM(vconreat_fp) `vconreat_fp`, " & vbCrLf
            istrSQLCrt = istrSQLCrt & "   SUM(vdemreat_p) `vdemreat_p`, " & vbCrLf
            istrSQLCrt = istrSQLCrt & "   SUM(vdemreat_fp) `vdemreat_fp`, " & vbCrLf
            ' receita_p and receita_fp are aliased with a v prefix. Those aliases are the names
            ' the loop reads.
            istrSQLCrt = istrSQLCrt & "   SUM(`receita_p`) `vreceita_p`, " & vbCrLf
            istrSQLCrt = istrSQLCrt & "   SUM(`receita_fp`) `vreceita_fp`, " & vbCrLf
            istrSQLCrt = istrSQLCrt & "   SUM(icms) `icms`, " & vbCrLf
            istrSQLCrt = istrSQLCrt & "   SUM(pis) `pis`, " & vbCrLf
            istrSQLCrt = istrSQLCrt & "   SUM(cofins) `cofins`, " & vbCrLf
            istrSQLCrt = istrSQLCrt & "   SUM(qkwh_cons_p) `qkwh_cons_p`, " & vbCrLf
            istrSQLCrt = istrSQLCrt & "   SUM(qkwh_cons_fp) `qkwh_cons_fp`, " & vbCrLf
            istrSQLCrt = istrSQLCrt & "   SUM(`qkwh_reverso_p`) `qkwh_reverso_p`," & vbCrLf
            istrSQLCrt = istrSQLCrt & "   SUM(`qkwh_reverso_fp`) `qkwh_reverso_fp`," & vbCrLf
            ' Compensation sums per posto. The grpGD 0 branch of the loop does not use them.
            istrSQLCrt = istrSQLCrt & "   SUM(qkwhCompensada_p) `qkwh_comp_p`, " & vbCrLf
            istrSQLCrt = istrSQLCrt & "   SUM(qkwhCompensada_fp) `qkwh_comp_fp`, " & vbCrLf
            istrSQLCrt = istrSQLCrt & "   SUM(vkwhCompensada_p) `vkwh_comp_p`, " & vbCrLf
            istrSQLCrt = istrSQLCrt & "   SUM(vkwhCompensada_fp) `vkwh_comp_fp`, " & vbCrLf
            ' The two discount percentages stay outside SUM and outside the GROUP BY. Each group
            ' therefore yields one value per posto, not a total.
            istrSQLCrt = istrSQLCrt & "   `vDescPercCompensada_p`, " & vbCrLf
            istrSQLCrt = istrSQLCrt & "   `vDescPercCompensada_fp`, " & vbCrLf
            istrSQLCrt = istrSQLCrt & "   `grpGD` " & vbCrLf
            istrSQLCrt = istrSQLCrt & "   FROM " & istrTabela & " " & vbCrLf
            ' Only groups AA, AV and AX are read. usinas is not filtered here, unlike the
            ' Group B query.
            istrSQLCrt = istrSQLCrt & "   WHERE `grupo` In( 'AA','AV','AX') " & vbCrLf
            istrSQLCrt = istrSQLCrt & "   GROUP BY `ord_classe`, `ds_classe`, `refaturado`, `grpGD` " & vbCrLf
            istrSQLCrt = istrSQLCrt & "   ORDER BY  `ord_classe` ASC, `ds_classe` ASC, `refaturado` ASC, `tarifa_branca`, `irrigacao_aquicultura`, `grpGD` "

            objAtualizaBancoDados.QUERY_NAME = istrSQLCrt
            ' dt2 is declared outside this method as well. It is cleared after the loop.
            dt2 = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

            ' With no group A rows this block writes nothing. iblnExporta is still set
            ' afterwards.
            If dt2.Rows.Count > 0 Then

                BarraProgresso(ProgressBarPre, lblPercPre, lblInfoPre, 0, dt2.Rows.Count, " Grupo A Horosazonal ")

                ' Rows come in the order set by the ORDER BY above, and each writes its records
                ' before the next row is read.
                For Each dtr2 As DataRow In dt2.Rows

                    irefaturado = Convert.ToInt32(IIf(IsDBNull(dtr2!refaturado), 0, dtr2!refaturado))
                    ids_classe = IIf(IsDBNull(dtr2!ds_classe), "", dtr2!ds_classe)
                    ' A null class falls back to 0 in this block.
                    iord_classe = IIf(IsDBNull(dtr2!ord_classe), 0, dtr2!ord_classe)
                    ' ncons in this block counts rows whose four billed quantities sum to zero or
                    ' more.
                    incons = IIf(IsDBNull(dtr2!ncons), 0, dtr2!ncons)
                    iqkwh_fat_p = IIf(IsDBNull(dtr2!qkwh_fat_p), 0, dtr2!qkwh_fat_p)
                    iqkwh_fat_fp = IIf(IsDBNull(dtr2!qkwh_fat_fp), 0, dtr2!qkwh_fat_fp)
                    ivkwh_fat_p = IIf(IsDBNull(dtr2!vkwh_fat_p), 0, dtr2!vkwh_fat_p)
                    ivkwh_fat_fp = IIf(IsDBNull(dtr2!vkwh_fat_fp), 0, dtr2!vkwh_fat_fp)
                    ' Bandeira values are kept per posto here, unlike the single bandeira total of
                    ' group B.
                    ivkwh_fat_p_bandeira = IIf(IsDBNull(dtr2!vkwh_fat_p_ban), 0, dtr2!vkwh_fat_p_ban)
                    ivkwh_fat_fp_bandeira = IIf(IsDBNull(dtr2!vkwh_fat_fp_ban), 0, dtr2!vkwh_fat_fp_ban)
                    iqkw_fat_p = IIf(IsDBNull(dtr2!qkw_fat_p), 0, dtr2!qkw_fat_p)
                    iqkw_fat_fp = IIf(IsDBNull(dtr2!qkw_fat_fp), 0, dtr2!qkw_fat_fp)
                    ivkw_fat_p = IIf(IsDBNull(dtr2!vkw_fat_p), 0, dtr2!vkw_fat_p)
                    ivkw_fat_fp = IIf(IsDBNull(dtr2!vkw_fat_fp), 0, dtr2!vkw_fat_fp)
                    iqkw_fatu_p = IIf(IsDBNull(dtr2!qkw_fatu_p), 0, dtr2!qkw_fatu_p)
                    iqkw_fatu_fp = IIf(IsDBNull(dtr2!qkw_fatu_fp), 0, dtr2!qkw_fatu_fp)
                    ivkw_fatu_p = IIf(IsDBNull(dtr2!vkw_fatu_p), 0, dtr2!vkw_fatu_p)
                    ivkw_fatu_fp = IIf(IsDBNull(dtr2!vkw_fatu_fp), 0, dtr2!vkw_fatu_fp)
                    ivconreat_p = IIf(IsDBNull(dtr2!vconreat_p), 0, dtr2!vconreat_p)
                    ivconreat_fp = IIf(IsDBNull(dtr2!vconreat_fp), 0, dtr2!vconreat_fp)
                    ivdemreat_p = IIf(IsDBNull(dtr2!vdemreat_p), 0, dtr2!vdemreat_p)
                    ivdemreat_fp = IIf(IsDBNull(dtr2!vdemreat_fp), 0, dtr2!vdemreat_fp)
                    ivreceita_p = IIf(IsDBNull(dtr2!vreceita_p), 0, dtr2!vreceita_p)
                    ivreceita_fp = IIf(IsDBNull(dtr2!vreceita_fp), 0, dtr2!vreceita_fp)
                    iIcms = IIf(IsDBNull(dtr2!icms), 0, dtr2!icms)
                    iPis = IIf(IsDBNull(dtr2!pis), 0, dtr2!pis)
                    iCofins = IIf(IsDBNull(dtr2!cofins), 0, dtr2!cofins)
                    iqkwh_reverso_p = IIf(IsDBNull(dtr2!qkwh_reverso_p), 0, dtr2!qkwh_reverso_p)
                    iqkwh_reverso_fp = IIf(IsDBNull(dtr2!qkwh_reverso_fp), 0, dtr2!qkwh_reverso_fp)
                    iqkwh_cons_p = IIf(IsDBNull(dtr2!qkwh_cons_p), 0, dtr2!qkwh_cons_p)
                    iqkwh_cons_fp = IIf(IsDBNull(dtr2!qkwh_cons_fp), 0, dtr2!qkwh_cons_fp)
                    ' Here the _p and _fp compensation variables hold separate sums. In the other
                    ' blocks only the _p members are filled.
                    iqkwh_comp_p = IIf(IsDBNull(dtr2!qkwh_comp_p), 0, dtr2!qkwh_comp_p)
                    iqkwh_comp_fp = IIf(IsDBNull(dtr2!qkwh_comp_fp), 0, dtr2!qkwh_comp_fp)
                    ivkwh_comp_p = IIf(IsDBNull(dtr2!vkwh_comp_p), 0, dtr2!vkwh_comp_p)
                    ivkwh_comp_fp = IIf(IsDBNull(dtr2!vkwh_comp_fp), 0, dtr2!vkwh_comp_fp)
                    ivperc_desc_p = IIf(IsDBNull(dtr2!vDescPercCompensada_p), 0, dtr2!vDescPercCompensada_p)
                    ivperc_desc_fp = IIf(IsDBNull(dtr2!vDescPercCompensada_fp), 0, dtr2!vDescPercCompensada_fp)
                    iStypeGrGD = IIf(IsDBNull(dtr2!grpGD), 0, dtr2!grpGD)

                    ' String.Contains is case-sensitive, so only an upper-case AZUL in
                    ' ds_classe selects modality "AA". Every other row gets "AV", whatever its
                    ' grupo, including AX rows without that text.
                    If ids_classe.Contains("AZUL") Then
                        iModalidade = GetModalidade("AA")
                    Else
                        iModalidade = GetModalidade("AV")
                    End If

                    ' iSampClasse feeds only the class-9 tests below. The inserts call
                    ' GetSampClasses(iord_classe) again with the same argument.
                    iSampClasse = GetSampClasses(iord_classe)

                    ' grpGD 0 rows write consumption, revenue, bandeira, demand and tax records.
                    ' Other rows replace CF with EF and add EG, SCEE, EC and compensation records.
                    If iStypeGrGD = 0 Then

                        ' QC always goes under ND in this block. It uses a direct
                        ' GetPostoTarifario call rather than iPosTar.
                        InsertSampExportacao(Format(CDate(dtpMesAno.Value), "yyyyMM"),
                            ilng_ano_mes, irefaturado, 1,
                            GetSampClasses(iord_classe), iModalidade, GetSubGrupo("A", iord_classe, False),
                            GetDetalheFornecimento("QC"), GetPostoTarifario("ND"), incons, iStypeGrGD)

                        ' With 1,200 kWh in p and 8,000 kWh in fp, the two CF records carry 1,200
                        ' under P and 8,000 under FP.
                        InsertSampExportacao(Format(CDate(dtpMesAno.Value), "yyyyMM"),
                            ilng_ano_mes, irefaturado, 1,
                            GetSampClasses(iord_classe), iModalidade, GetSubGrupo("A", iord_classe, False),
                            GetDetalheFornecimento("CF"), GetPostoTarifario("P"), iqkwh_fat_p, iStypeGrGD)

                        InsertSampExportacao(Format(CDate(dtpMesAno.Value), "yyyyMM"),
                            ilng_ano_mes, irefaturado, 1,
                            GetSampClasses(iord_classe), iModalidade, GetSubGrupo("A", iord_classe, False),
                            GetDetalheFornecimento("CF"), GetPostoTarifario("FP"), iqkwh_fat_fp, iStypeGrGD)

                        ' For example, a receita_p of 900 and a vkwh_fat_p of 850 export 900 with
                        ' the box checked and 850 with it unchecked. The FP record follows the
                        ' same rule with the fp sums.
                        InsertSampExportacao(Format(CDate(dtpMesAno.Value), "yyyyMM"),
                            ilng_ano_mes, irefaturado, 1,
                            GetSampClasses(iord_classe), iModalidade, GetSubGrupo("A", iord_classe, False),
                            GetDetalheFornecimento("RC"), GetPostoTarifario("P"),
                            IIf(chkReceitakWhBan.CheckState = CheckState.Checked, ivreceita_p, ivkwh_fat_p), iStypeGrGD)

                        InsertSampExportacao(Format(CDate(dtpMesAno.Value), "yyyyMM"),
                            ilng_ano_mes, irefaturado, 1,
                            GetSampClasses(iord_classe), iModalidade, GetSubGrupo("A", iord_classe, False),
                            GetDetalheFornecimento("RC"), GetPostoTarifario("FP"),
                            IIf(chkReceitakWhBan.CheckState = CheckState.Checked, ivreceita_fp, ivkwh_fat_fp), iStypeGrGD)

                        ' RB is written for each posto regardless of the checkbox, even when the
                        ' bandeira sum is 0, because no positive test guards it.
                        InsertSampExportacao(Format(CDate(dtpMesAno.Value), "yyyyMM"),
                            ilng_ano_mes, irefaturado, 1,
                            GetSampClasses(iord_classe), iModalidade, GetSubGrupo("A", iord_classe, False),
                            GetDetalheFornecimento("RB"), GetPostoTarifario("P"),
                            ivkwh_fat_p_bandeira, iStypeGrGD)

                        InsertSampExportacao(Format(CDate(dtpMesAno.Value), "yyyyMM"),
                            ilng_ano_mes, irefaturado, 1,
                            GetSampClasses(iord_classe), iModalidade, GetSubGrupo("A", iord_classe, False),
                            GetDetalheFornecimento("RB"), GetPostoTarifario("FP"),
                            ivkwh_fat_fp_bandeira, iStypeGrGD)

                        ' The DF, RD, UD and RU records are written only for positive totals.
                        ' A zero or negative sum leaves the record out.
                        If iqkw_fat_p > 0 Then
                            InsertSampExportacao(Format(CDate(dtpMesAno.Value), "yyyyMM"),
                                ilng_ano_mes, irefaturado, 1,
                                GetSampClasses(iord_classe), iModalidade, GetSubGrupo("A", iord_classe, False),
                                GetDetalheFornecimento("DF"), GetPostoTarifario("P"),
                            iqkw_fat_p, iStypeGrGD)
                        End If

                        If iqkw_fat_fp > 0 Then
                            ' When GetModalidade returned 5, the fp side of the DF, RD, UD and
                            ' RU records is filed under posto ND instead of FP. The p side
                            ' always uses P.
                            InsertSampExportacao(Format(CDate(dtpMesAno.Value), "yyyyMM"),
                                ilng_ano_mes, irefaturado, 1,
                                GetSampClasses(iord_classe), iModalidade, GetSubGrupo("A", iord_classe, False),
                                GetDetalheFornecimento("DF"), GetPostoTarifario(IIf(iModalidade = 5, "ND", "FP")),
                            iqkw_fat_fp, iStypeGrGD)
                        End If

                        ' A group whose vkw_fat_p sums to 0 gets no RD under P, even when its DF
                        ' under P was written.
                        If ivkw_fat_p > 0 Then
                            InsertSampExportacao(Format(CDate(dtpMesAno.Value), "yyyyMM"),
                                ilng_ano_mes, irefaturado, 1,
                                GetSampClasses(iord_classe), iModalidade, GetSubGrupo("A", iord_classe, False),
                                GetDetalheFornecimento("RD"), GetPostoTarifario("P"),
                            ivkw_fat_p, iStypeGrGD)
                        End If

                        If ivkw_fat_fp > 0 Then
                            InsertSampExportacao(Format(CDate(dtpMesAno.Value), "yyyyMM"),
                                ilng_ano_mes, irefaturado, 1,
                                GetSampClasses(iord_classe), iModalidade, GetSubGrupo("A", iord_classe, False),
                                GetDetalheFornecimento("RD"), GetPostoTarifario(IIf(iModalidade = 5, "ND", "FP")),
                            ivkw_fat_fp, iStypeGrGD)
                        End If

                        ' UD and RU follow the same positive test and the same fp posto switch as
                        ' DF and RD.
                        If iqkw_fatu_p > 0 Then
                            InsertSampExportacao(Format(CDate(dtpMesAno.Value), "yyyyMM"),
                                ilng_ano_mes, irefaturado, 1,
                                GetSampClasses(iord_classe), iModalidade, GetSubGrupo("A", iord_classe, False),
                                GetDetalheFornecimento("UD"), GetPostoTarifario("P"),
                            iqkw_fatu_p, iStypeGrGD)
                        End If

                        If iqkw_fatu_fp > 0 Then
                            InsertSampExportacao(Format(CDate(dtpMesAno.Value), "yyyyMM"),
                                ilng_ano_mes, irefaturado, 1,
                                GetSampClasses(iord_classe), iModalidade, GetSubGrupo("A", iord_classe, False),
                                GetDetalheFornecimento("UD"), GetPostoTarifario(IIf(iModalidade = 5, "ND", "FP")),
                            iqkw_fatu_fp, iStypeGrGD)
                        End If

                        If ivkw_fatu_p > 0 Then
                            InsertSampExportacao(Format(CDate(dtpMesAno.Value), "yyyyMM"),
                                ilng_ano_mes, irefaturado, 1,
                                GetSampClasses(iord_classe), iModalidade, GetSubGrupo("A", iord_classe, False),
                                GetDetalheFornecimento("RU"), GetPostoTarifario("P"),
                            ivkw_fatu_p, iStypeGrGD)
                        End If

                        If ivkw_fatu_fp > 0 Then
                            InsertSampExportacao(Format(CDate(dtpMesAno.Value), "yyyyMM"),
                                ilng_ano_mes, irefaturado, 1,
                                GetSampClasses(iord_classe), iModalidade, GetSubGrupo("A", iord_classe, False),
                                GetDetalheFornecimento("RU"), GetPostoTarifario(IIf(iModalidade = 5, "ND", "FP")),
                            ivkw_fatu_fp, iStypeGrGD)
                        End If

                        ' iPosTar is not assigned anywhere in this block. The I, P and C
                        ' records use the value the earlier blocks left, which is
                        ' GetPostoTarifario("ND"). If neither earlier query returned a row,
                        ' that value is 0.
                        If iIcms > 0 Then
                            InsertSampExportacao(Format(CDate(dtpMesAno.Value), "yyyyMM"),
                            ilng_ano_mes, irefaturado, 1,
                            GetSampClasses(iord_classe), iModalidade, GetSubGrupo("A", iord_classe, False),
                            GetDetalheFornecimento("I"), iPosTar,
                            iIcms, iStypeGrGD)
                        End If

                        If iPis > 0 Then
                            InsertSampExportacao(Format(CDate(dtpMesAno.Value), "yyyyMM"),
                            ilng_ano_mes, irefaturado, 1,
                            GetSampClasses(iord_classe), iModalidade, GetSubGrupo("A", iord_classe, False),
                            GetDetalheFornecimento("P"), iPosTar,
                            iPis, iStypeGrGD)
                        End If

                        If iCofins > 0 Then
                            InsertSampExportacao(Format(CDate(dtpMesAno.Value), "yyyyMM"),
                            ilng_ano_mes, irefaturado, 1,
                            GetSampClasses(iord_classe), iModalidade, GetSubGrupo("A", iord_classe, False),
                            GetDetalheFornecimento("C"), iPosTar,
                            iCofins, iStypeGrGD)
                        End If

                    Else

                        ' The grpGD branch writes each quantity per posto, P and FP, using the
                        ' _p and _fp sums separately.
                        InsertSampExportacao(Format(CDate(dtpMesAno.Value), "yyyyMM"),
                                ilng_ano_mes, irefaturado, 1,
                                GetSampClasses(iord_classe), iModalidade, GetSubGrupo("A", iord_classe, False),
                                GetDetalheFornecimento("EG"), GetPostoTarifario("P"),
                        iqkwh_reverso_p, iStypeGrGD)

                        ' EG under FP carries qkwh_reverso_fp, so the P and FP records together
                        ' give the group's whole reverse quantity.
                        InsertSampExportacao(Format(CDate(dtpMesAno.Value), "yyyyMM"),
                            ilng_ano_mes, irefaturado, 1,
                            GetSampClasses(iord_classe), iModalidade, GetSubGrupo("A", iord_classe, False),
                            GetDetalheFornecimento("EG"), GetPostoTarifario("FP"),
                        iqkwh_reverso_fp, iStypeGrGD)

                        ' Class 9 gets no EF records here. The same test at the RC and RB
                        ' steps drops those records too. Every other class gets all three.
                        If iSampClasse = 9 Then

                        Else

                            ' EF carries the same billed kWh that the grpGD 0 branch writes as CF.
                            InsertSampExportacao(Format(CDate(dtpMesAno.Value), "yyyyMM"),
                                ilng_ano_mes, irefaturado, 1,
                                GetSampClasses(iord_classe), iModalidade, GetSubGrupo("A", iord_classe, False),
                                GetDetalheFornecimento("EF"), GetPostoTarifario("P"),
                            iqkwh_fat_p, iStypeGrGD)

                            InsertSampExportacao(Format(CDate(dtpMesAno.Value), "yyyyMM"),
                                ilng_ano_mes, irefaturado, 1,
                                GetSampClasses(iord_classe), iModalidade, GetSubGrupo("A", iord_classe, False),
                                GetDetalheFornecimento("EF"), GetPostoTarifario("FP"),
                            iqkwh_fat_fp, iStypeGrGD)

                        End If

                        ' Both SCEE records are written with 0 for every grpGD row.
                        InsertSampExportacao(Format(CDate(dtpMesAno.Value), "yyyyMM"),
                            ilng_ano_mes, irefaturado, 1,
                            GetSampClasses(iord_classe), iModalidade, GetSubGrupo("A", iord_classe, False),
                            GetDetalheFornecimento("ENERG_DEB_SCEE"), GetPostoTarifario("P"),
                        0, iStypeGrGD)

                        InsertSampExportacao(Format(CDate(dtpMesAno.Value), "yyyyMM"),
                            ilng_ano_mes, irefaturado, 1,
                            GetSampClasses(iord_classe), iModalidade, GetSubGrupo("A", iord_classe, False),
                            GetDetalheFornecimento("ENERG_DEB_SCEE"), GetPostoTarifario("FP"),
                        0, iStypeGrGD)

                        ' EC carries the summed qkwh_cons_p and qkwh_cons_fp, one under each
                        ' posto.
                        InsertSampExportacao(Format(CDate(dtpMesAno.Value), "yyyyMM"),
                            ilng_ano_mes, irefaturado, 1,
                            GetSampClasses(iord_classe), iModalidade, GetSubGrupo("A", iord_classe, False),
                            GetDetalheFornecimento("EC"), GetPostoTarifario("P"),
                        iqkwh_cons_p, iStypeGrGD)

                        InsertSampExportacao(Format(CDate(dtpMesAno.Value), "yyyyMM"),
                            ilng_ano_mes, irefaturado, 1,
                            GetSampClasses(iord_classe), iModalidade, GetSubGrupo("A", iord_classe, False),
                            GetDetalheFornecimento("EC"), GetPostoTarifario("FP"),
                        iqkwh_cons_fp, iStypeGrGD)

                        ' QC comes after the EC records here, but is still written once under
                        ' ND.
                        InsertSampExportacao(Format(CDate(dtpMesAno.Value), "yyyyMM"),
                            ilng_ano_mes, irefaturado, 1,
                            GetSampClasses(iord_classe), iModalidade, GetSubGrupo("A", iord_classe, False),
                            GetDetalheFornecimento("QC"), GetPostoTarifario("ND"),
                        incons, iStypeGrGD)

                        ' DF, RD, UD and RU keep the same positive-only rule and the same
                        ' modality-5 posto switch as in the grpGD 0 branch.
                        If iqkw_fat_p > 0 Then
                            InsertSampExportacao(Format(CDate(dtpMesAno.Value), "yyyyMM"),
                                ilng_ano_mes, irefaturado, 1,
                                GetSampClasses(iord_classe), iModalidade, GetSubGrupo("A", iord_classe, False),
                                GetDetalheFornecimento("DF"), GetPostoTarifario("P"),
                            iqkw_fat_p, iStypeGrGD)
                        End If

                        If iqkw_fat_fp > 0 Then
                            InsertSampExportacao(Format(CDate(dtpMesAno.Value), "yyyyMM"),
                                ilng_ano_mes, irefaturado, 1,
                                GetSampClasses(iord_classe), iModalidade, GetSubGrupo("A", iord_classe, False),
                                GetDetalheFornecimento("DF"), GetPostoTarifario(IIf(iModalidade = 5, "ND", "FP")),
                            iqkw_fat_fp, iStypeGrGD)
                        End If

                        If ivkw_fat_p > 0 Then
                            InsertSampExportacao(Format(CDate(dtpMesAno.Value), "yyyyMM"),
                                ilng_ano_mes, irefaturado, 1,
                                GetSampClasses(iord_classe), iModalidade, GetSubGrupo("A", iord_classe, False),
                                GetDetalheFornecimento("RD"), GetPostoTarifario("P"),
                            ivkw_fat_p, iStypeGrGD)
                        End If

                        If ivkw_fat_fp > 0 Then
                            InsertSampExportacao(Format(CDate(dtpMesAno.Value), "yyyyMM"),
                                ilng_ano_mes, irefaturado, 1,
                                GetSampClasses(iord_classe), iModalidade, GetSubGrupo("A", iord_classe, False),
                                GetDetalheFornecimento("RD"), GetPostoTarifario(IIf(iModalidade = 5, "ND", "FP")),
                            ivkw_fat_fp, iStypeGrGD)
                        End If

                        ' The demand records above are still written for class 9, even though its
                        ' EF, RC and RB records are dropped.
                        If iSampClasse = 9 Then
                        Else

                            InsertSampExportacao(Format(CDate(dtpMesAno.Value), "yyyyMM"),
                                ilng_ano_mes, irefaturado, 1,
                                GetSampClasses(iord_classe), iModalidade, GetSubGrupo("A", iord_classe, False),
                                GetDetalheFornecimento("RC"), GetPostoTarifario("P"),
                                IIf(chkReceitakWhBan.CheckState = CheckState.Checked, ivreceita_p, ivkwh_fat_p), iStypeGrGD)

                            InsertSampExportacao(Format(CDate(dtpMesAno.Value), "yyyyMM"),
                                ilng_ano_mes, irefaturado, 1,
                                GetSampClasses(iord_classe), iModalidade, GetSubGrupo("A", iord_classe, False),
                                GetDetalheFornecimento("RC"), GetPostoTarifario("FP"),
                                IIf(chkReceitakWhBan.CheckState = CheckState.Checked, ivreceita_fp, ivkwh_fat_fp), iStypeGrGD)
                        End If

                        If iqkw_fatu_p > 0 Then
                            InsertSampExportacao(Format(CDate(dtpMesAno.Value), "yyyyMM"),
                                ilng_ano_mes, irefaturado, 1,
                                GetSampClasses(iord_classe), iModalidade, GetSubGrupo("A", iord_classe, False),
                                GetDetalheFornecimento("UD"), GetPostoTarifario("P"),
                            iqkw_fatu_p, iStypeGrGD)
                        End If

                        If iqkw_fatu_fp > 0 Then
                            InsertSampExportacao(Format(CDate(dtpMesAno.Value), "yyyyMM"),
                                ilng_ano_mes, irefaturado, 1,
                                GetSampClasses(iord_classe), iModalidade, GetSubGrupo("A", iord_classe, False),
                                GetDetalheFornecimento("UD"), GetPostoTarifario(IIf(iModalidade = 5, "ND", "FP")),
                            iqkw_fatu_fp, iStypeGrGD)
                        End If

                        If ivkw_fatu_p > 0 Then
                            InsertSampExportacao(Format(CDate(dtpMesAno.Value), "yyyyMM"),
                                ilng_ano_mes, irefaturado, 1,
                                GetSampClasses(iord_classe), iModalidade, GetSubGrupo("A", iord_classe, False),
                                GetDetalheFornecimento("RU"), GetPostoTarifario("P"),
                            ivkw_fatu_p, iStypeGrGD)
                        End If

                        If ivkw_fatu_fp > 0 Then
                            InsertSampExportacao(Format(CDate(dtpMesAno.Value), "yyyyMM"),
                                ilng_ano_mes, irefaturado, 1,
                                GetSampClasses(iord_classe), iModalidade, GetSubGrupo("A", iord_classe, False),
                                GetDetalheFornecimento("RU"), GetPostoTarifario(IIf(iModalidade = 5, "ND", "FP")),
                            ivkw_fatu_fp, iStypeGrGD)
                        End If

                        ' ICMS comes before the compensation records. PIS and COFINS are written
                        ' after RB, in the same order as the 945 grpGD branch.
                        If iIcms > 0 Then
                            InsertSampExportacao(Format(CDate(dtpMesAno.Value), "yyyyMM"),
                            ilng_ano_mes, irefaturado, 1,
                            GetSampClasses(iord_classe), iModalidade, GetSubGrupo("A", iord_classe, False),
                            GetDetalheFornecimento("I"), iPosTar,
                            iIcms, iStypeGrGD)
                        End If

                        ' Unlike the Group B split, the P and FP compensation records carry
                        ' different sums, _p and _fp, so together they give the group total.
                        InsertSampExportacao(Format(CDate(dtpMesAno.Value), "yyyyMM"),
                            ilng_ano_mes, irefaturado, 1,
                            GetSampClasses(iord_classe), iModalidade, GetSubGrupo("A", iord_classe, False),
                            GetDetalheFornecimento("E_COMP"), GetPostoTarifario("P"),
                            iqkwh_comp_p, iStypeGrGD)

                        InsertSampExportacao(Format(CDate(dtpMesAno.Value), "yyyyMM"),
                            ilng_ano_mes, irefaturado, 1,
                            GetSampClasses(iord_classe), iModalidade, GetSubGrupo("A", iord_classe, False),
                            GetDetalheFornecimento("E_COMP"), GetPostoTarifario("FP"),
                            iqkwh_comp_fp, iStypeGrGD)

                        ' grpGD 1 forces both RC_COMP values to 0 and both DESC_COMP values to
                        ' 100. Other nonzero grpGD values export the summed p and fp figures.
                        InsertSampExportacao(Format(CDate(dtpMesAno.Value), "yyyyMM"),
                            ilng_ano_mes, irefaturado, 1,
                            GetSampClasses(iord_classe), iModalidade, GetSubGrupo("A", iord_classe, False),
                            GetDetalheFornecimento("RC_COMP"), GetPostoTarifario("P"),
                            IIf(iStypeGrGD = 1, 0, ivkwh_comp_p), iStypeGrGD)

                        ' With grpGD 2, a vkwhCompensada_p of 120 and a vkwhCompensada_fp of 480
                        ' give RC_COMP records of 120 under P and 480 under FP.
                        InsertSampExportacao(Format(CDate(dtpMesAno.Value), "yyyyMM"),
                            ilng_ano_mes, irefaturado, 1,
                            GetSampClasses(iord_classe), iModalidade, GetSubGrupo("A", iord_classe, False),
                            GetDetalheFornecimento("RC_COMP"), GetPostoTarifario("FP"),
                            IIf(iStypeGrGD = 1, 0, ivkwh_comp_fp), iStypeGrGD)

                        InsertSampExportacao(Format(CDate(dtpMesAno.Value), "yyyyMM"),
                            ilng_ano_mes, irefaturado, 1,
                            GetSampClasses(iord_classe), iModalidade, GetSubGrupo("A", iord_classe, False),
                            GetDetalheFornecimento("DESC_COMP"), GetPostoTarifario("P"),
                            IIf(iStypeGrGD = 1, 100, ivperc_desc_p), iStypeGrGD)

                        InsertSampExportacao(Format(CDate(dtpMesAno.Value), "yyyyMM"),
                            ilng_ano_mes, irefaturado, 1,
                            GetSampClasses(iord_classe), iModalidade, GetSubGrupo("A", iord_classe, False),
                            GetDetalheFornecimento("DESC_COMP"), GetPostoTarifario("FP"),
                            IIf(iStypeGrGD = 1, 100, ivperc_desc_fp), iStypeGrGD)

                        ' Class 9 rows skip these RB records but still get the DESC_COMP records
                        ' above and the PIS and COFINS records below.
                        If iSampClasse = 9 Then
                        Else

                            InsertSampExportacao(Format(CDate(dtpMesAno.Value), "yyyyMM"),
                                ilng_ano_mes, irefaturado, 1,
                                GetSampClasses(iord_classe), iModalidade, GetSubGrupo("A", iord_classe, False),
                                GetDetalheFornecimento("RB"), GetPostoTarifario("P"),
                                ivkwh_fat_p_bandeira, iStypeGrGD)

                            InsertSampExportacao(Format(CDate(dtpMesAno.Value), "yyyyMM"),
                                ilng_ano_mes, irefaturado, 1,
                                GetSampClasses(iord_classe), iModalidade, GetSubGrupo("A", iord_classe, False),
                                GetDetalheFornecimento("RB"), GetPostoTarifario("FP"),
                                ivkwh_fat_fp_bandeira, iStypeGrGD)

                        End If

                        If iPis > 0 Then
                            InsertSampExportacao(Format(CDate(dtpMesAno.Value), "yyyyMM"),
                                ilng_ano_mes, irefaturado, 1,
                                GetSampClasses(iord_classe), iModalidade, GetSubGrupo("A", iord_classe, False),
                                GetDetalheFornecimento("P"), iPosTar,
                                iPis, iStypeGrGD)
                        End If

                        If iCofins > 0 Then
                            InsertSampExportacao(Format(CDate(dtpMesAno.Value), "yyyyMM"),
                                ilng_ano_mes, irefaturado, 1,
                                GetSampClasses(iord_classe), iModalidade, GetSubGrupo("A", iord_classe, False),
                                GetDetalheFornecimento("C"), iPosTar,
                                iCofins, iStypeGrGD)
                        End If

                    End If

                    ' Advances the progress bar by one row, matching the pre-loop call that
                    ' passed dt2's row count.
                    BarraProgresso(ProgressBarPre, lblPercPre, lblInfoPre, 1, 0, " Grupo A Horosazonal")

                Next

            End If

            ' Clearing dt2 drops the reference to the last result before the success flag is set.
            dt2 = Nothing
            ' Reached only when all three blocks have finished. The Catch skips it, so
            ' iblnExporta stays False after any failure.
            iblnExporta = True

        Catch ex As Exception
            ' The Catch fills Err from the exception, so Err.Description holds its message.
            ' The error is shown and swallowed: the caller gets no exception and has to check
            ' iblnExporta.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: GravaExportacao" & "",
            "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
