' Builds two report tables for the month chosen in dtpMesAno from the invoices in the nf table.
' MontaTabela queries that month's invoices and keeps cancelled ones only under the date rules in
' its WHERE clause. It then walks every row: it classifies the consumer class and tariff code,
' reads amounts with BuscaVlrItem from the row's itensserv text, and flips their sign for
' cancellations. Each invoice adds one VALUES tuple to a batched INSERT into istrTabela.
' Low-income invoices also feed 2×4 arrays indexed by the flgmedfat flag and a consumption band,
' and after the loop those arrays become summary rows in istrTab945.
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Class frmRelSampNovo
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True only when the month has invoices and every detail and summary insert has run.
    ''' It returns False when the query finds nothing. When an exception is raised it also returns
    ''' False, because the function value is never assigned on that path. It relies on the
    ''' form-level dt, istrTabela, istrTab945 and the query/execute objects. The progress labels and
    ''' bars it clears at the start are redrawn as it goes.
    ''' </summary>
    Private Function MontaTabela() As Boolean

        ' Decides both the function result and whether the band-summary pass after the loop runs
        ' at all.
        Dim vRetorno As Boolean
        Dim vmesano_ref As Integer
        Dim vfase, vgrupo As String
        Dim vdssexo As Short
        Dim vclasseCon, valor5, valor24, vcodigoTarifacao, vtensao As String
        Dim vunid_id As Integer
        ' These flags come from Short database columns with 0 for null. Later code only ever
        ' compares them with 1, so any other value behaves as "off".
        Dim vlivre_especial, vparcialmente_cativo, vlivre_verde, vmicro_geracao, virrigacao_aquicultura, vtarifa_branca As Short
        Dim vflgst As String
        Dim vdatast As Date
        Dim vflgmedfat As String
        ' vativapass is the sign (1 or -1) applied to almost every amount, vqde is 0 or 1 from
        ' flgmedfat, and vid_c is the low-income band index 0 to 3.
        Dim vativapass, vqde, vid_c As Short

        ' Every (1, 3) array has two rows, indexed by vqde, and four columns, indexed by band. vc,
        ' vk, vq, vv, br, rt, tp and tn keep accumulating across the whole loop and are never
        ' cleared per invoice. Because they are local to this function, each call starts them at
        ' zero.
        Dim vc(1, 3) As String
        Dim vk(1, 3) As Short
        Dim ICMS(1, 3) As Double
        Dim PIS(1, 3) As Double
        Dim COF(1, 3) As Double
        Dim ICMSST(1, 3) As Double
        Dim vq(1, 3) As Double
        Dim vv(1, 3) As Double
        Dim br(1, 3) As Double
        Dim rt(1, 3) As Double
        Dim tp(1, 3) As Double
        Dim tn(1, 3) As Double
        ' The compensated-energy arrays are reset for the current vqde row at the top of each
        ' invoice. The summary therefore sees whatever values the last invoice with that vqde left
        ' in them, not a running total.
        Dim vqkwhCompensada(1, 3) As Double
        Dim vvkwCompensada(1, 3) As Double
        Dim vDescPercCompensada(1, 3) As Double
        Dim vgrpGD(1, 3) As String

        Dim vqkwh_cons, vqkwh_fat, vqkwh_fat_ban, valor3, valor4, vvkwh_perda, vqkwh_reverso, valor13, vvkwh_cons, vvkwh_fat, vvkwh_fat_ban As Double
        Dim vvkw_fatu, vvkw_perda, vvkw_d_perda, vvkwh_reverso, valor16 As Double
        Dim vqkwh_fat_p, vqkwh_fat_fp, vqkwh_fat_p_ban, vqkwh_fat_fp_ban, vqkwh_fat_p_liv, vqkwh_fat_fp_liv As Double
        Dim vqkwh_dev_p, vqkwh_dev_fp, vqkwh_utr_p, vqkwh_utr_fp, vqkw_fat_p, vqkw_fat_fp, vqkw_fatu_p, vqkw_fatu_fp As Double
        Dim vvkwh_fat_p, vvkwh_fat_fp, vvkwh_fat_p_ban, vvkwh_fat_fp_ban, vvkwh_fat_p_liv, vvkwh_fat_fp_liv As Double
        Dim vvkwh_dev_p, vvkwh_dev_fp, vvkwh_utr_p, vvkwh_utr_fp, vvkw_fat_p, vvkw_fat_fp, vvkw_fatu_p, vvkw_fatu_fp As Double
        Dim vvkw_dsc_prov, vvkw_dsc_real, vvkw_dev_ccee, vvkw_cob_ccee, vvkwh_dsc_prov, vvkwh_dsc_real, vvkwh_dev_ccee, vvkwh_cob_ccee As Double
        Dim vreceita_p, vreceita_i, vreceita_fp As Double
        Dim vvkwh_tx, vvkwh_encar_fin, vvkwh_enc_div_disp, vvkw_enc_conexao, vvkw_enc_energia, vvkwh_enc_energia As Double
        Dim valor6, valor10, valor11, vvkw_iee, vided_rat_disp_vlr, vided_rat_disp_qde, vjuro, multa, valor32, valor33 As Double
        Dim vconreat_p, vconreat_fp, vdemreat_p, vdemreat_fp As Double
        Dim vqkwh_red_fp, vqkwh_red_fp_nm, vvkwh_red_p, vvkwh_red_fp, vqkwh_red_fp_ur, vvkwh_red_fp_ur As Double
        Dim vqkwh_c_p, vqkwh_c_fp, vvkwh_redutor_p, vvkwh_redutor_fp As Double
        Dim vqtarbranca_kwh_ponta, vqtarbranca_kwh_ponta_ban, vqtarbranca_kwh_inter, vqtarbranca_kwh_inter_ban, vqtarbranca_kwh_forap, vqtarbranca_kwh_forap_ban As Double
        Dim vvtarbranca_kwh_ponta, vvtarbranca_kwh_ponta_ban, vvtarbranca_kwh_inter, vvtarbranca_kwh_inter_ban, vvtarbranca_kwh_forap, vvtarbranca_kwh_forap_ban As Double
        Dim vtx_perda, vqkwh_reverso_p, vqkwh_reverso_fp, vqkwh_cons_p, vqkwh_cons_fp As Double
        Dim vqkwhCompensada_p, vvkwhCompensada_p, vDescPercCompensada_p, vqkwhCompensada_fp, vvkwhCompensada_fp, vDescPercCompensada_fp As Double
        Dim vqkwhCompensada_i, vvkwhCompensada_i, vDescPercCompensada_i, vqkwhCompensada_i_sc, vvkwhCompensada_i_sc, vDescPercCompensada_i_sc As Double
        Dim vgrupoTarifario As String

        ' Any exception from the query, a conversion or an insert jumps to the Catch, which shows
        ' the message. The batches already executed stay in the tables.
        Try

            Me.Cursor = Cursors.WaitCursor

            ' Controls are disabled for the run. The no-invoice branch below calls LigDes(True)
            ' again before showing its message.
            Call LigDes(False)

            Me.lblInfo.Text = " Buscando faturas aguarde..."
            Me.lblInfo.Refresh()

            Me.lblPerc.Text = ""
            Me.lblPerc.Refresh()

            Me.lblInfoArq.Text = ""
            Me.lblInfoArq.Refresh()

            Me.lblPercArq.Text = ""
            Me.lblPercArq.Refresh()

            Me.lblInfoPre.Text = ""
            Me.lblInfoPre.Refresh()

            Me.lblPercPre.Text = ""
            Me.lblPercPre.Refresh()

            Me.ProgressBar.Value = 0
            Me.ProgressBarArq.Value = 0
            Me.ProgressBarPre.Value = 0

            ' Lets the cleared labels and zeroed progress bars repaint before the query, which can
            ' take a while.
            Application.DoEvents()


            ' The last day of the month is built as text, the day from UltimoDiaMes followed by
            ' "/MM/yyyy", and then implicitly converted to Date. The conversion uses the current
            ' culture, so it assumes a day-first short date format. The result is the cancellation
            ' cutoff used both in the SQL and in the vativapass rule.
            Dim dataorig As Date = UltimoDiaMes(Month(Me.dtpMesAno.Value), Year(Me.dtpMesAno.Value)) & "/" & VB6.Format(Me.dtpMesAno.Value, "MM/yyyy")
            ' First day of the same month, built and converted the same way. It is only used as
            ' the lower bound of the BETWEEN test below.
            Dim datainic As Date = "01/" & VB6.Format(dataorig, "MM/yyyy")

            ' MySQL-style SELECT (backtick-quoted names) over nf for the chosen month. The month
            ' must match both as the integer anomes_fat in yyyyMM form and as the text mesano in
            ' MM/yyyy form.
            Dim criaa As String
            criaa = ""
            criaa = criaa & " SELECT * " & vbCrLf
            criaa = criaa & "  FROM `nf` " & vbCrLf
            criaa = criaa & " WHERE ((`anomes_fat` = " & CInt(VB6.Format(Me.dtpMesAno.Value, "yyyyMM")) & " " & vbCrLf
            criaa = criaa & "   AND `mesano` = '" & VB6.Format(Me.dtpMesAno.Value, "MM/yyyy") & "') " & vbCrLf
            ' Invoices not flagged 'C' are always kept. A cancelled invoice is kept in either of
            ' two cases described below, and each case gets a different sign later in the loop.
            criaa = criaa & "   AND (`flgst` <> 'C' OR " & vbCrLf
            ' The first case is an invoice cancelled after the month's last day. Its datast is
            ' later than dataorig, so vativapass stays 1 and it counts as a normal invoice for
            ' this month.
            criaa = criaa & "        ( (`flgst` = 'C' AND `datast` > '" & VB6.Format(dataorig, "yyyy-MM-dd") & "') OR " & vbCrLf
            ' The second case is an invoice cancelled inside the month whose mesano_ref differs
            ' from the cancellation's own year-month. REPLACE(LEFT(datast, 7), '-', '') turns the
            ' yyyy-MM-dd text into yyyyMM for that comparison. These rows get vativapass -1 and
            ' subtract from the totals.
            criaa = criaa & "          (`flgst` = 'C' AND `mesano_ref` <> REPLACE(LEFT(`datast`, 7),'-','') AND `datast` BETWEEN '" & VB6.Format(datainic, "yyyy-MM-dd") & "' AND '" & VB6.Format(dataorig, "yyyy-MM-dd") & "')" & vbCrLf
            criaa = criaa & "         )" & vbCrLf
            criaa = criaa & "       ))" & vbCrLf
            ' QUERY_NAME carries the raw SQL text, and Consultar fills the form-level dt that the
            ' loop reads.
            objAtualizaBancoDados.QUERY_NAME = criaa
            dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

            ' An empty result skips straight to the else branch: a message and a False result.
            If dt.Rows.Count > 0 Then
                ' The first BarraProgresso call passes the total row count. Each processed row
                ' then calls it again with a step of 1.
                Call BarraProgresso(Me.ProgressBar, Me.lblPerc, Me.lblInfo, 0, dt.Rows.Count, " Faturas ")

                Dim sqlInicial As String
                ' Column list shared by every batched INSERT. The values appended to sql_insert
                ' are matched purely by position, so every column added, removed or moved here
                ' needs the same change in the append order below.
                sqlInicial = "INSERT INTO " & istrTabela
                sqlInicial = sqlInicial & " (refaturado, grupo, classe, ds_classe, com_classe, ord_classe, parc_cativo, usinas, micro_geracao, irrigacao_aquicultura, tarifa_branca, "
                sqlInicial = sqlInicial & "qkwh_cons, qkwh_fat, qkwh_fat_ban, qkw_fat, "
                sqlInicial = sqlInicial & "vkwh_cons, vkwh_fat, vkwh_fat_ban, vkw_fat, vconreat, vdemreat, "
                sqlInicial = sqlInicial & "qkwh_cons_p,     qkwh_cons_fp, "
                sqlInicial = sqlInicial & "qkwh_fat_p,      qkwh_fat_fp,    qkwh_fat_p_ban,     qkwh_fat_fp_ban,    qkwh_fat_p_liv,     qkwh_fat_fp_liv, "
                sqlInicial = sqlInicial & "qkwh_dev_p,      qkwh_dev_fp,    qkwh_utr_p,         qkwh_utr_fp, "
                sqlInicial = sqlInicial & "qkw_fat_p,       qkw_fat_fp,     qkw_fatu_p,         qkw_fatu_fp, "
                sqlInicial = sqlInicial & "vkwh_fat_p,      vkwh_fat_fp,    vkwh_fat_p_ban,     vkwh_fat_fp_ban,    vkwh_fat_p_liv,     vkwh_fat_fp_liv, "
                sqlInicial = sqlInicial & "vkwh_dev_p,      vkwh_dev_fp,    vkwh_utr_p,         vkwh_utr_fp,        vkw_fat_p,          vkw_fat_fp,         vkw_fatu_p,         vkw_fatu_fp, "
                sqlInicial = sqlInicial & "vkw_dsc_prov,    vkw_dsc_real,   vkw_dev_ccee,       vkw_cob_ccee,       vkwh_dsc_prov,      vkwh_dsc_real,      vkwh_dev_ccee,      vkwh_cob_ccee, "
                sqlInicial = sqlInicial & "vconreat_p,      vconreat_fp,    vdemreat_p,         vdemreat_fp, "
                sqlInicial = sqlInicial & "receita_p,       receita_i,      receita_fp, "
                sqlInicial = sqlInicial & "qkwh_reverso,    vkwh_reverso,   qkwh_reverso_p,     qkwh_reverso_fp,"
                sqlInicial = sqlInicial & "qirr_nor_kwh_fat, qirr_nor_kwh_fat_ban, qirr_res_kwh_fat, qirr_res_kwh_fat_ban, "
                sqlInicial = sqlInicial & "virr_nor_kwh_fat, virr_nor_kwh_fat_ban, virr_res_kwh_fat, virr_res_kwh_fat_ban, "
                sqlInicial = sqlInicial & "qtarbranca_kwh_ponta, qtarbranca_kwh_ponta_ban, qtarbranca_kwh_inter, qtarbranca_kwh_inter_ban, qtarbranca_kwh_forap, qtarbranca_kwh_forap_ban, "
                sqlInicial = sqlInicial & "vtarbranca_kwh_ponta, vtarbranca_kwh_ponta_ban, vtarbranca_kwh_inter, vtarbranca_kwh_inter_ban, vtarbranca_kwh_forap, vtarbranca_kwh_forap_ban, "
                ' The twelve compensated columns take, in order, the twelve compensated values
                ' appended further down. Any change to one group shifts the columns of every later
                ' value.
                sqlInicial = sqlInicial & "qkwhCompensada, "
                sqlInicial = sqlInicial & "vkwhCompensada, "
                sqlInicial = sqlInicial & "vDescPercCompensada, "
                sqlInicial = sqlInicial & "qkwhCompensada_p, "
                sqlInicial = sqlInicial & "vkwhCompensada_p, "
                sqlInicial = sqlInicial & "vDescPercCompensada_p, "
                sqlInicial = sqlInicial & "qkwhCompensada_fp, "
                sqlInicial = sqlInicial & "vkwhCompensada_fp, "
                sqlInicial = sqlInicial & "vDescPercCompensada_fp, "
                sqlInicial = sqlInicial & "qkwhCompensada_i, "
                sqlInicial = sqlInicial & "vkwhCompensada_i, "
                sqlInicial = sqlInicial & "vDescPercCompensada_i, "
                sqlInicial = sqlInicial & "grpGD, "
                ' By position, icms, pis and cofins receive vvkwh_tx, vvkwh_encar_fin and
                ' vvkwh_enc_div_disp. icms_st, pis_st and cofins_st receive the three connection
                ' and energy charges, and the base and must columns receive valor6, valor10,
                ' valor11, vvkw_iee, the two vided values, multa and vjuro.
                sqlInicial = sqlInicial & "icms, pis, cofins, "
                sqlInicial = sqlInicial & "icms_st, pis_st, cofins_st, "
                sqlInicial = sqlInicial & "baseicms, basepis, basecofins, icmspiscof, "
                sqlInicial = sqlInicial & "must_qtd, must_vlr, must_des, must_enc) VALUES "

                ' Accumulates "(…), " tuples for up to 300 invoices before they are sent as one
                ' multi-row INSERT.
                Dim sql_insert As String = ""
                ' Starts at 1 and is incremented after each tuple, so the "> 300" test fires right
                ' after the 300th tuple of a batch.
                Dim vregins As Short = 1

                Dim row As System.Data.DataRow
                For Each row In dt.Rows

                    ' Read with a 0 default for null.
                    vmesano_ref = IIf(IsDBNull(row("mesano_ref")), 0, row("mesano_ref"))

                    ' A null or blank flgmedfat counts as "N". Only "S" makes vqde 1, and that
                    ' value becomes the refaturado column and the first index into the band
                    ' arrays.
                    vflgmedfat = Trim(IIf(IsDBNull(row("flgmedfat")), "N", row("flgmedfat")))
                    If vflgmedfat = "" Then vflgmedfat = "N"
                    If vflgmedfat = "S" Then
                        vqde = 1
                    Else
                        vqde = 0
                    End If
                    ' The itensserv text is the source for every BuscaVlrItem and BuscaValorItem
                    ' lookup for this invoice.
                    vgrupo = IIf(IsDBNull(row("itensserv")), "", row("itensserv"))
                    ' A null codclas becomes "0000". Its first character "0" then falls into the
                    ' industrial case of the Select below.
                    vclasseCon = IIf(IsDBNull(row("codclas")), "0000", row("codclas"))
                    ' The tariff code is the third and fourth characters of ta. A null ta gives an
                    ' empty code, and so does a ta shorter than three characters. An empty code
                    ' matches neither tariff branch, so only the shared charges below are read.
                    vcodigoTarifacao = Mid(IIf(IsDBNull(row("ta")), "", row("ta")), 3, 2)
                    vfase = IIf(IsDBNull(row("fase")), "M", row("fase"))
                    ' Low-voltage (B) codes map phase "M" and phase "B" to "220" and phase "T" to
                    ' "380".
                    If Mid(vcodigoTarifacao, 1, 1) = "B" Then
                        If vfase = "M" Then
                            vtensao = "220"
                        ElseIf vfase = "B" Then
                            vtensao = "220"
                        ElseIf vfase = "T" Then
                            vtensao = "380"
                        End If
                    ElseIf Mid(vcodigoTarifacao, 1, 1) = "A" Then
                        ' High-voltage (A) codes take tensao from the row, with "380" for null.
                        ' vtensao is only read later by the commercial sub-band check in the B
                        ' branch.
                        vtensao = IIf(IsDBNull(row("tensao")), "380", row("tensao"))
                    End If

                    vunid_id = IIf(IsDBNull(row("unid_id")), 0, row("unid_id"))

                    ' Each flag defaults to 0 when null and acts only when it equals 1.
                    vlivre_especial = IIf(IsDBNull(row("livreespecial")), 0, row("livreespecial"))
                    vparcialmente_cativo = IIf(IsDBNull(row("parcialmente_cativo")), 0, row("parcialmente_cativo"))
                    vlivre_verde = IIf(IsDBNull(row("livre_verde")), 0, row("livre_verde"))
                    vmicro_geracao = IIf(IsDBNull(row("micro_geracao")), 0, row("micro_geracao"))
                    virrigacao_aquicultura = IIf(IsDBNull(row("irrigacao_aquicultura")), 0, row("irrigacao_aquicultura"))
                    vtarifa_branca = IIf(IsDBNull(row("tarifa_branca")), 0, row("tarifa_branca"))

                    vflgst = Trim(IIf(IsDBNull(row("flgst")), "", row("flgst")))
                    ' A null datast becomes the text "1900-01-01" converted to Date. That is
                    ' earlier than any month cutoff, so a cancelled row with no date gets the -1
                    ' sign.
                    vdatast = IIf(IsDBNull(row("datast")), "1900-01-01", row("datast"))

                    ' Only cancellations dated on or before the month's last day count negatively.
                    ' For example, an invoice cancelled inside the month with vvkwh_fat read as
                    ' 100 is stored as -100. One cancelled after the month end is stored as +100,
                    ' since the SQL let it through as an active invoice.
                    If vflgst = "C" Then
                        If vdatast <= dataorig Then
                            vativapass = -1
                        Else
                            vativapass = 1
                        End If
                    Else
                        vativapass = 1
                    End If

                    ' All per-invoice amounts are declared outside the loop and each branch fills
                    ' only its own subset. Without this reset, a column the current branch never
                    ' touches would carry the previous invoice's value into this tuple.
                    vqkwh_cons = 0 : vqkwh_fat = 0 : vqkwh_fat_ban = 0
                    vvkwh_fat_ban = 0
                    valor3 = 0 : valor4 = 0 : vvkwh_perda = 0
                    vqkwh_reverso = 0
                    valor13 = 0
                    vvkwh_cons = 0 : vvkwh_fat = 0 : vvkwh_fat_ban = 0
                    vvkw_fatu = 0 : vvkw_perda = 0 : vvkw_d_perda = 0
                    vvkwh_reverso = 0
                    valor16 = 0

                    vqkwh_fat_p = 0 : vqkwh_fat_fp = 0
                    vqkwh_fat_p_ban = 0 : vqkwh_fat_fp_ban = 0
                    vqkwh_fat_p_liv = 0 : vqkwh_fat_fp_liv = 0
                    vqkwh_dev_p = 0 : vqkwh_dev_fp = 0
                    vqkwh_utr_p = 0 : vqkwh_utr_fp = 0
                    vqkw_fat_p = 0 : vqkw_fat_fp = 0
                    vqkw_fatu_p = 0 : vqkw_fatu_fp = 0

                    vvkwh_fat_p = 0 : vvkwh_fat_fp = 0
                    vvkwh_fat_p_ban = 0 : vvkwh_fat_fp_ban = 0
                    vvkwh_fat_p_liv = 0 : vvkwh_fat_fp_liv = 0
                    vvkwh_dev_p = 0 : vvkwh_dev_fp = 0
                    vvkwh_utr_p = 0 : vvkwh_utr_fp = 0
                    vvkw_fat_p = 0 : vvkw_fat_fp = 0
                    vvkw_fatu_p = 0 : vvkw_fatu_fp = 0

                    vvkw_dsc_prov = 0
                    vvkw_dsc_real = 0
                    vvkw_dev_ccee = 0
                    vvkw_cob_ccee = 0
                    vvkwh_dsc_prov = 0
                    vvkwh_dsc_real = 0
                    vvkwh_dev_ccee = 0
                    vvkwh_cob_ccee = 0

                    vreceita_p = 0
                    vreceita_i = 0
                    vreceita_fp = 0

                    vvkwh_tx = 0
                    vvkwh_encar_fin = 0
                    vvkwh_enc_div_disp = 0
                    vvkw_enc_conexao = 0
                    vvkw_enc_energia = 0
                    vvkwh_enc_energia = 0

                    valor6 = 0
                    valor10 = 0
                    valor11 = 0
                    vvkw_iee = 0
                    vided_rat_disp_vlr = 0
                    vided_rat_disp_qde = 0
                    vjuro = 0
                    multa = 0
                    valor32 = 0
                    valor33 = 0

                    vconreat_p = 0 : vconreat_fp = 0
                    vdemreat_p = 0 : vdemreat_fp = 0

                    vqkwh_red_fp = 0 : vqkwh_red_fp_nm = 0
                    vvkwh_red_p = 0 : vvkwh_red_fp = 0
                    vqkwh_red_fp_ur = 0 : vvkwh_red_fp_ur = 0
                    vqkwh_c_p = 0 : vqkwh_c_fp = 0
                    vvkwh_redutor_p = 0 : vvkwh_redutor_fp = 0

                    vqtarbranca_kwh_ponta = 0
                    vqtarbranca_kwh_ponta_ban = 0
                    vqtarbranca_kwh_inter = 0
                    vqtarbranca_kwh_inter_ban = 0
                    vqtarbranca_kwh_forap = 0
                    vqtarbranca_kwh_forap_ban = 0

                    vvtarbranca_kwh_ponta = 0
                    vvtarbranca_kwh_ponta_ban = 0
                    vvtarbranca_kwh_inter = 0
                    vvtarbranca_kwh_inter_ban = 0
                    vvtarbranca_kwh_forap = 0
                    vvtarbranca_kwh_forap_ban = 0

                    vqkwh_cons_p = 0 : vqkwh_cons_fp = 0
                    vqkwh_reverso_p = 0 : vqkwh_reverso_fp = 0

                    ' Only the slots of the current vqde row are cleared. The other row keeps the
                    ' last values stored for it, and the summary later writes those.
                    vqkwhCompensada(vqde, 0) = 0
                    vqkwhCompensada(vqde, 1) = 0
                    vqkwhCompensada(vqde, 2) = 0
                    vqkwhCompensada(vqde, 3) = 0
                    vvkwCompensada(vqde, 0) = 0
                    vvkwCompensada(vqde, 1) = 0
                    vvkwCompensada(vqde, 2) = 0
                    vvkwCompensada(vqde, 3) = 0
                    vDescPercCompensada(vqde, 0) = 0
                    vDescPercCompensada(vqde, 1) = 0
                    vDescPercCompensada(vqde, 2) = 0
                    vDescPercCompensada(vqde, 3) = 0

                    vqkwhCompensada_p = 0
                    vvkwhCompensada_p = 0
                    vDescPercCompensada_p = 0
                    vqkwhCompensada_fp = 0
                    vvkwhCompensada_fp = 0
                    vDescPercCompensada_fp = 0
                    vqkwhCompensada_i = 0
                    vvkwhCompensada_i = 0
                    vDescPercCompensada_i = 0
                    vqkwhCompensada_i_sc = 0
                    vvkwhCompensada_i_sc = 0
                    vDescPercCompensada_i_sc = 0

                    vtx_perda = 0

                    ' Stored as text. The later comparisons with "0" decide whether any
                    ' compensated-energy items are read.
                    vgrupoTarifario = BuscaVlrItem(vgrupo, "0315010090")

                    ' valor6 adds two items before applying the sign. Together with valor10 and
                    ' valor11 it fills the base columns of the detail row.
                    valor6 = (BuscaVlrItem(vgrupo, "0302030001") + BuscaVlrItem(vgrupo, "0302030003")) * vativapass
                    valor10 = BuscaVlrItem(vgrupo, "0302020033") * vativapass
                    valor11 = BuscaVlrItem(vgrupo, "302020034") * vativapass

                    ' The first character of the class is compared with the numeric Case values,
                    ' so it is converted to a number. A non-digit first character raises a
                    ' conversion error that ends the run in the Catch. Cases are tested in order,
                    ' so "Is < 4" only catches 0 to 3, and any other digit not listed falls to
                    ' "Indefinido".
                    Select Case Strings.Left(vclasseCon, 1)
                        Case 9 'RESIDENCIAL
                            ' A residential class ending in "1" is "Residencial Normal" with 10.
                            ' Any other ending is "Bx.Renda" with 20, and only that label enables
                            ' the low-income banding in the B branch.
                            If Strings.Right(vclasseCon, 1) <> "1" Then
                                valor5 = "Bx.Renda"
                                vdssexo = 20
                            Else
                                valor5 = "Residencial Normal"
                                vdssexo = 10
                            End If
                        Case 4 'COMERCIAL
                            valor5 = "Comercial"
                            vdssexo = 40
                        Case 5 'RURAL
                            valor5 = "Rural"
                            vdssexo = 50
                            ' The irrigation and aquaculture subclasses 55 and 57 also need the
                            ' irrigacao_aquicultura flag. Subclasses 52 and 54 are chosen on the
                            ' class prefix alone. Any other rural prefix stays "Rural" with 50.
                            If Strings.Left(vclasseCon, 2) = "55" And virrigacao_aquicultura = 1 Then
                                valor5 = "Rural Irrigante"
                                vdssexo = 55
                            ElseIf Strings.Left(vclasseCon, 2) = "57" And virrigacao_aquicultura = 1 Then
                                valor5 = "Rural Aquicultor"
                                vdssexo = 57
                            ElseIf Strings.Left(vclasseCon, 2) = "52" Then
                                valor5 = "Rural Coop. Eletrif. Rural"
                                vdssexo = 52
                            ElseIf Strings.Left(vclasseCon, 2) = "54" Then
                                valor5 = "Rural Serv. Púb. Irrigação"
                                vdssexo = 54
                            End If
                        Case 7 'SERVICO PUBLICO
                            valor5 = "Serviço Público"
                            vdssexo = 70
                            ' Prefixes 71 and 73 refine the public-service label. Anything else
                            ' under 7 keeps 70.
                            If Strings.Left(vclasseCon, 2) = "71" Then
                                valor5 = "Serviço Público (tração elétrica)"
                                vdssexo = 71
                            ElseIf Strings.Left(vclasseCon, 2) = "73" Then
                                valor5 = "Serviço Público de Irrigação"
                                vdssexo = 73
                            End If
                        Case 8 'CONSUMO PROPRIO
                            valor5 = "Consumo Próprio"
                            vdssexo = 80
                        Case Is < 4 'INDUSTRIAL
                            valor5 = "Industrial"
                            vdssexo = 30
                        Case 6 'ILUM PUBLICA
                            ' Class 6 is split on the first four characters. Only 6401 and 6402
                            ' are public lighting, and every other class 6 is labelled "Poder
                            ' Público" with 60.
                            If Strings.Left(vclasseCon, 4) = "6401" Then
                                valor5 = "Ilum.Púb.(Rede)"
                                vdssexo = 61
                            ElseIf Strings.Left(vclasseCon, 4) = "6402" Then
                                valor5 = "Ilum.Púb.(Bulbo)"
                                vdssexo = 62
                            Else
                                valor5 = "Poder Público"
                                vdssexo = 60
                            End If
                        Case Else
                            valor5 = "Indefinido"
                            vdssexo = 90
                    End Select

                    ' This branch covers AS, A4 and every code starting with B. Horo-seasonal A
                    ' codes go to the ElseIf further down, and any other code reads only the
                    ' shared charges after the If.
                    If vcodigoTarifacao = "AS" Or vcodigoTarifacao = "A4" Or Strings.Left(vcodigoTarifacao, 1) = "B" Then

                        ' AS and A4 read consumption, billing and flag items with 10-character
                        ' item codes. Their receita_fp is just billed energy plus the flag amount,
                        ' and AS also renames the class to "Suprimento".
                        If Strings.Left(vcodigoTarifacao, 1) <> "B" Then

                            vqkwh_cons = BuscaVlrItem(vgrupo, "030201008") * vativapass
                            vqkwh_fat = BuscaVlrItem(vgrupo, "030201009") * vativapass
                            vqkwh_fat_ban = BuscaVlrItem(vgrupo, "0302110009") * vativapass

                            vvkwh_cons = BuscaVlrItem(vgrupo, "0302020008") * vativapass
                            vvkwh_fat = BuscaVlrItem(vgrupo, "0302020009") * vativapass
                            vvkwh_fat_ban = BuscaVlrItem(vgrupo, "0302120009") * vativapass

                            vreceita_fp = vreceita_fp + vvkwh_fat + vvkwh_fat_ban

                            If vcodigoTarifacao = "AS" Then
                                valor5 = "Suprimento"
                            End If

                        Else

                            ' B codes read the same quantities with partly different item codes
                            ' than the A4/AS path. Keep the two sets separate when changing either
                            ' one.
                            vqkwh_cons = BuscaVlrItem(vgrupo, "030201008") * vativapass
                            vqkwh_fat = BuscaVlrItem(vgrupo, "030201009") * vativapass
                            vqkwh_fat_ban = BuscaVlrItem(vgrupo, "030211009") * vativapass

                            vvkwh_cons = BuscaVlrItem(vgrupo, "030202008") * vativapass
                            vvkwh_fat = BuscaVlrItem(vgrupo, "030202009") * vativapass
                            vvkwh_fat_ban = BuscaVlrItem(vgrupo, "030212009") * vativapass

                            ' For irrigation or aquaculture invoices, the two per-kWh factors are
                            ' read without the cancellation sign. The off-peak factor falls back
                            ' through two further item codes in order, stopping at the first
                            ' non-zero value.
                            If virrigacao_aquicultura = 1 Then
                                vqkwh_c_p = BuscaVlrItem(vgrupo, "01B2011101")
                                vqkwh_c_fp = BuscaVlrItem(vgrupo, "10B2011101")

                                If vqkwh_c_fp = 0 Then vqkwh_c_fp = BuscaVlrItem(vgrupo, "20B2011101")
                                If vqkwh_c_fp = 0 Then vqkwh_c_fp = BuscaVlrItem(vgrupo, "30B2011101")

                                vvkwh_redutor_p = BuscaVlrItem(vgrupo, "9070000009") * -1 * vativapass
                                vvkwh_redutor_fp = BuscaVlrItem(vgrupo, "9070000008") * -1 * vativapass

                                'calculo reduzido
                                vqkwh_red_fp_nm = BuscaVlrItem(vgrupo, "0302990054") * vativapass
                                ' The reduced quantity is billed kWh minus the part read from the
                                ' 0302990054 item. Both are already signed, so the difference
                                ' keeps the invoice's sign. Example: 500 − 200 = 300, and a factor
                                ' of 0.5 gives Truncate(150, 2) for vvkwh_red_p.
                                vqkwh_red_fp = vqkwh_fat - vqkwh_red_fp_nm
                                vvkwh_red_p = Truncate((vqkwh_red_fp * vqkwh_c_p), 2)
                                vvkwh_red_fp = Truncate((vqkwh_red_fp * vqkwh_c_fp), 2)

                                ' The nm quantity is multiplied by both factors as well. The
                                ' results fill the last two irrigation columns of the detail row.
                                vqkwh_red_fp_ur = Truncate((vqkwh_red_fp_nm * vqkwh_c_p), 2)
                                vvkwh_red_fp_ur = Truncate((vqkwh_red_fp_nm * vqkwh_c_fp), 2)
                            End If

                            ' White-tariff invoices read quantities and values for peak,
                            ' intermediate and off-peak, each with and without flag, through
                            ' BuscaValorItem with an empty third argument. Each period's two
                            ' values go into its own receita total.
                            If vtarifa_branca = 1 Then
                                vqtarbranca_kwh_ponta = BuscaValorItem(vgrupo, "0302010190", "") * vativapass
                                vqtarbranca_kwh_ponta_ban = BuscaValorItem(vgrupo, "0302110190", "") * vativapass
                                vqtarbranca_kwh_inter = BuscaValorItem(vgrupo, "0302010290", "") * vativapass
                                vqtarbranca_kwh_inter_ban = BuscaValorItem(vgrupo, "0302110290", "") * vativapass
                                vqtarbranca_kwh_forap = BuscaValorItem(vgrupo, "0302010390", "") * vativapass
                                vqtarbranca_kwh_forap_ban = BuscaValorItem(vgrupo, "0302110390", "") * vativapass

                                vvtarbranca_kwh_ponta = BuscaValorItem(vgrupo, "0302020190", "") * vativapass
                                vvtarbranca_kwh_ponta_ban = BuscaValorItem(vgrupo, "0302120190", "") * vativapass

                                vvtarbranca_kwh_inter = BuscaValorItem(vgrupo, "0302020290", "") * vativapass
                                vvtarbranca_kwh_inter_ban = BuscaValorItem(vgrupo, "0302120290", "") * vativapass

                                vvtarbranca_kwh_forap = BuscaValorItem(vgrupo, "0302020390", "") * vativapass
                                vvtarbranca_kwh_forap_ban = BuscaValorItem(vgrupo, "0302120390", "") * vativapass

                                vreceita_p = vreceita_p + vvtarbranca_kwh_ponta + vvtarbranca_kwh_ponta_ban
                                vreceita_i = vreceita_i + vvtarbranca_kwh_inter + vvtarbranca_kwh_inter_ban
                                vreceita_fp = vreceita_fp + vvtarbranca_kwh_forap + vvtarbranca_kwh_forap_ban

                            End If
                            ' The conventional billed energy and flag value are added to the
                            ' off-peak revenue for every B invoice, on top of any white-tariff
                            ' off-peak amounts already added.
                            vreceita_fp = vreceita_fp + vvkwh_fat + vvkwh_fat_ban

                            ' Loss amounts and surplus items read here feed the reverse-energy
                            ' fallback just below.
                            valor3 = BuscaVlrItem(vgrupo, "0303010090") * vativapass
                            valor4 = BuscaVlrItem(vgrupo, "0304010090") * vativapass
                            vvkwh_perda = BuscaVlrItem(vgrupo, "030411009") * vativapass

                            vvkw_fatu = BuscaVlrItem(vgrupo, "030302009") * vativapass
                            vvkw_perda = BuscaVlrItem(vgrupo, "030402009") * vativapass
                            vvkw_d_perda = BuscaVlrItem(vgrupo, "030412009") * vativapass

                            vqkwh_reverso = BuscaVlrItem(vgrupo, "0302020996") * vativapass
                            vvkwh_reverso = BuscaVlrItem(vgrupo, "0302020994") * vativapass

                            ' The per-kWh value used for reverse energy depends on the exact B
                            ' subtype. Any B code other than B1, B2 or B3 leaves it at 0.
                            If vcodigoTarifacao = "B1" Then
                                vtx_perda = BuscaVlrItem(vgrupo, "01B1011101") * vativapass
                            ElseIf vcodigoTarifacao = "B2" Then
                                vtx_perda = BuscaVlrItem(vgrupo, "01B2011101") * vativapass
                            ElseIf vcodigoTarifacao = "B3" Then
                                vtx_perda = BuscaVlrItem(vgrupo, "01B3301101") * vativapass
                            End If
                            ' When no reverse value is itemised but vvkw_fatu + vvkw_perda is
                            ' positive, the value is derived from billed energy minus those two.
                            ' Example with sign 1: 500 − (300 + 100) = 100. Since that difference
                            ' is positive, the flag difference 50 − 20 is added, giving 130.
                            If vvkwh_reverso = 0 Then
                                If (vvkw_fatu + vvkw_perda) > 0 Then
                                    vvkwh_reverso = (vvkwh_fat - (vvkw_fatu + vvkw_perda)) * vativapass
                                    If vvkwh_fat - (vvkw_fatu + vvkw_perda) > 0 Then
                                        vvkwh_reverso = vvkwh_reverso + (vvkwh_fat_ban - vvkw_d_perda)
                                    End If
                                End If
                            End If

                            ' A positive reverse quantity with no value yet is priced as quantity
                            ' times vtx_perda, for example 40 × 0.5 = 20 through Truncate. A
                            ' negative value is made positive.
                            If vqkwh_reverso > 0 Then
                                If vvkwh_reverso = 0 Then vvkwh_reverso = Truncate((vqkwh_reverso * vtx_perda), 2)
                                If vvkwh_reverso < 0 Then vvkwh_reverso = vvkwh_reverso * -1
                            End If

                            ' Commercial B invoices are split by billed value and voltage. At 220
                            ' a value up to 180.4 gives 41 and up to 315.92 gives 42. At 380 the
                            ' limits are 311.6 and 545.68. Example: 220 and 200.00 give 42, and
                            ' anything above the upper limit keeps 40.
                            If Strings.Left(vclasseCon, 1) = "4" Then
                                If (vtensao = "220" And vvkwh_fat <= 180.4) Or (vtensao = "380" And vvkwh_fat <= 311.6) Then
                                    vdssexo = 41
                                ElseIf (vtensao = "220" And vvkwh_fat <= 315.92) Or (vtensao = "380" And vvkwh_fat <= 545.68) Then
                                    vdssexo = 42
                                End If
                            End If

                            ' Derived again from vflgmedfat, which has not changed since the top
                            ' of the loop, so vqde keeps the same value here.
                            If vflgmedfat = "S" Then
                                vqde = 1
                            Else
                                vqde = 0
                            End If

                            ' At this point only the residential label "Bx.Renda" contains this
                            ' text. Each tax array takes four item values, one per band slot,
                            ' already signed.
                            If InStr(1, valor5, "Bx.Renda") > 0 Then
                                ICMS(vqde, 0) = BuscaVlrItem(vgrupo, "0302010080") * vativapass
                                ICMS(vqde, 1) = BuscaVlrItem(vgrupo, "0302010081") * vativapass
                                ICMS(vqde, 2) = BuscaVlrItem(vgrupo, "0302010082") * vativapass
                                ICMS(vqde, 3) = BuscaVlrItem(vgrupo, "0302010083") * vativapass

                                PIS(vqde, 0) = BuscaVlrItem(vgrupo, "0302010090") * vativapass
                                PIS(vqde, 1) = BuscaVlrItem(vgrupo, "0302010091") * vativapass
                                PIS(vqde, 2) = BuscaVlrItem(vgrupo, "0302010092") * vativapass
                                PIS(vqde, 3) = BuscaVlrItem(vgrupo, "0302010093") * vativapass

                                COF(vqde, 0) = BuscaVlrItem(vgrupo, "0302020090") * vativapass
                                COF(vqde, 1) = BuscaVlrItem(vgrupo, "0302020091") * vativapass
                                COF(vqde, 2) = BuscaVlrItem(vgrupo, "0302020092") * vativapass
                                COF(vqde, 3) = BuscaVlrItem(vgrupo, "0302020093") * vativapass

                                ICMSST(vqde, 0) = BuscaVlrItem(vgrupo, "0302120090") * vativapass
                                ICMSST(vqde, 1) = BuscaVlrItem(vgrupo, "0302120091") * vativapass
                                ICMSST(vqde, 2) = BuscaVlrItem(vgrupo, "0302120092") * vativapass
                                ICMSST(vqde, 3) = BuscaVlrItem(vgrupo, "0302120093") * vativapass

                                ' Compensated energy is read only when there is a tariff group
                                ' other than "0". PRITAVEX uses the 0303 item codes and other
                                ' companies use the 0313 codes. The same value is copied into all
                                ' four band slots.
                                If vgrupoTarifario <> "0" Then
                                    If gstrEmpresa_Sigla = "PRITAVEX" Then

                                        vqkwhCompensada(vqde, 0) = BuscaVlrItem(vgrupo, "0303010090")
                                        vqkwhCompensada(vqde, 1) = BuscaVlrItem(vgrupo, "0303010090")
                                        vqkwhCompensada(vqde, 2) = BuscaVlrItem(vgrupo, "0303010090")
                                        vqkwhCompensada(vqde, 3) = BuscaVlrItem(vgrupo, "0303010090")

                                        vvkwCompensada(vqde, 0) = (BuscaVlrItem(vgrupo, "0303020090") + BuscaVlrItem(vgrupo, "0304020090")) * vativapass
                                        vvkwCompensada(vqde, 1) = (BuscaVlrItem(vgrupo, "0303020090") + BuscaVlrItem(vgrupo, "0304020090")) * vativapass
                                        vvkwCompensada(vqde, 2) = (BuscaVlrItem(vgrupo, "0303020090") + BuscaVlrItem(vgrupo, "0304020090")) * vativapass
                                        vvkwCompensada(vqde, 3) = (BuscaVlrItem(vgrupo, "0303020090") + BuscaVlrItem(vgrupo, "0304020090")) * vativapass

                                        vDescPercCompensada(vqde, 0) = BuscaVlrItem(vgrupo, "0303030090")
                                        vDescPercCompensada(vqde, 1) = BuscaVlrItem(vgrupo, "0303030090")
                                        vDescPercCompensada(vqde, 2) = BuscaVlrItem(vgrupo, "0303030090")
                                        vDescPercCompensada(vqde, 3) = BuscaVlrItem(vgrupo, "0303030090")
                                    Else
                                        vqkwhCompensada(vqde, 0) = BuscaVlrItem(vgrupo, "0313010090")
                                        vqkwhCompensada(vqde, 1) = BuscaVlrItem(vgrupo, "0313010090")
                                        vqkwhCompensada(vqde, 2) = BuscaVlrItem(vgrupo, "0313010090")
                                        vqkwhCompensada(vqde, 3) = BuscaVlrItem(vgrupo, "0313010090")

                                        vvkwCompensada(vqde, 0) = (BuscaVlrItem(vgrupo, "0313020090") + BuscaVlrItem(vgrupo, "0314020090")) * vativapass
                                        vvkwCompensada(vqde, 1) = (BuscaVlrItem(vgrupo, "0313020090") + BuscaVlrItem(vgrupo, "0314020090")) * vativapass
                                        vvkwCompensada(vqde, 2) = (BuscaVlrItem(vgrupo, "0313020090") + BuscaVlrItem(vgrupo, "0314020090")) * vativapass
                                        vvkwCompensada(vqde, 3) = (BuscaVlrItem(vgrupo, "0313020090") + BuscaVlrItem(vgrupo, "0314020090")) * vativapass

                                        vDescPercCompensada(vqde, 0) = BuscaVlrItem(vgrupo, "0313030090")
                                        vDescPercCompensada(vqde, 1) = BuscaVlrItem(vgrupo, "0313030090")
                                        vDescPercCompensada(vqde, 2) = BuscaVlrItem(vgrupo, "0313030090")
                                        vDescPercCompensada(vqde, 3) = BuscaVlrItem(vgrupo, "0313030090")
                                    End If
                                End If

                                ' The group text is copied to all four slots even when it is "0".
                                ' The summary writes it into grpGD unquoted.
                                vgrpGD(vqde, 0) = vgrupoTarifario
                                vgrpGD(vqde, 1) = vgrupoTarifario
                                vgrpGD(vqde, 2) = vgrupoTarifario
                                vgrpGD(vqde, 3) = vgrupoTarifario

                                ' Low-income band by billed kWh without the cancellation sign, so a
                                ' cancellation takes the band of the invoice it cancels: up to 30 is
                                ' band 0, 31-100 band 1, 101-220 band 2, above 220 band 3. vc keeps
                                ' the label for each band and vk nets invoices per band and per
                                ' refaturado value (a cancellation counts -1). Both bandings read
                                ' vqkwh_fat_faixa, the billed kWh with the sign taken off again.
                                Dim vqkwh_fat_faixa As Double = vqkwh_fat * vativapass
                                If vqkwh_fat_faixa <= 30 Then
                                    vdssexo = 21
                                    vid_c = 0
                                    vc(vqde, vid_c) = valor5 & " 0 até 30"
                                ElseIf vqkwh_fat_faixa > 30 And vqkwh_fat_faixa <= 100 Then
                                    vdssexo = 22
                                    vid_c = 1
                                    vc(vqde, vid_c) = valor5 & " 31 até 100"
                                ElseIf vqkwh_fat_faixa > 100 And vqkwh_fat_faixa <= 220 Then
                                    vdssexo = 23
                                    vid_c = 2
                                    vc(vqde, vid_c) = valor5 & " 101 até 220"
                                ElseIf vqkwh_fat_faixa > 220 Then
                                    vdssexo = 24
                                    vid_c = 3
                                    vc(vqde, vid_c) = valor5 & " acima de 220"
                                End If
                                ' Counts the invoice in its band and vqde row, with cancellations
                                ' subtracting one. Only slots whose net count ends above 0 get a
                                ' summary row.
                                vk(vqde, vid_c) = vk(vqde, vid_c) + vativapass
                                ' The vq, vv and br slots are cumulative. An invoice in band vid_c
                                ' adds its k-th PIS, COF and ICMSST item to slot k for every k up
                                ' to vid_c. Example: vid_c = 2 adds to slots 0, 1 and 2, while rt,
                                ' tp and tn change only in slot 2.
                                If vid_c >= 0 And vid_c <= 3 Then
                                    vq(vqde, 0) = vq(vqde, 0) + PIS(vqde, 0)
                                    vv(vqde, 0) = vv(vqde, 0) + COF(vqde, 0)
                                    br(vqde, 0) = br(vqde, 0) + ICMSST(vqde, 0)
                                    If vid_c = 0 Then
                                        ' rt sums the same two item codes as vvkwh_tx, while tp
                                        ' and tn read the same items as vvkwh_encar_fin and
                                        ' vvkwh_enc_div_disp. They are tallied per band only for
                                        ' the invoice's exact band.
                                        rt(vqde, 0) = rt(vqde, 0) + (BuscaVlrItem(vgrupo, "0302030009") + BuscaVlrItem(vgrupo, "0302030010")) * vativapass
                                        tp(vqde, 0) = tp(vqde, 0) + BuscaVlrItem(vgrupo, "0302020029") * vativapass
                                        tn(vqde, 0) = tn(vqde, 0) + BuscaVlrItem(vgrupo, "0302020030") * vativapass
                                    End If
                                End If

                                If vid_c >= 1 And vid_c <= 3 Then
                                    vq(vqde, 1) = vq(vqde, 1) + PIS(vqde, 1)
                                    vv(vqde, 1) = vv(vqde, 1) + COF(vqde, 1)
                                    br(vqde, 1) = br(vqde, 1) + ICMSST(vqde, 1)
                                    If vid_c = 1 Then
                                        rt(vqde, 1) = rt(vqde, 1) + (BuscaVlrItem(vgrupo, "0302030009") + BuscaVlrItem(vgrupo, "0302030010")) * vativapass
                                        tp(vqde, 1) = tp(vqde, 1) + BuscaVlrItem(vgrupo, "0302020029") * vativapass
                                        tn(vqde, 1) = tn(vqde, 1) + BuscaVlrItem(vgrupo, "0302020030") * vativapass
                                    End If
                                End If

                                If vid_c >= 2 And vid_c <= 3 Then
                                    vq(vqde, 2) = vq(vqde, 2) + PIS(vqde, 2)
                                    vv(vqde, 2) = vv(vqde, 2) + COF(vqde, 2)
                                    br(vqde, 2) = br(vqde, 2) + ICMSST(vqde, 2)
                                    If vid_c = 2 Then
                                        rt(vqde, 2) = rt(vqde, 2) + (BuscaVlrItem(vgrupo, "0302030009") + BuscaVlrItem(vgrupo, "0302030010")) * vativapass
                                        tp(vqde, 2) = tp(vqde, 2) + BuscaVlrItem(vgrupo, "0302020029") * vativapass
                                        tn(vqde, 2) = tn(vqde, 2) + BuscaVlrItem(vgrupo, "0302020030") * vativapass
                                    End If
                                End If

                                ' Slot 3 receives amounts only from invoices in the top band.
                                If vid_c = 3 Then
                                    vq(vqde, 3) = vq(vqde, 3) + PIS(vqde, 3)
                                    vv(vqde, 3) = vv(vqde, 3) + COF(vqde, 3)
                                    br(vqde, 3) = br(vqde, 3) + ICMSST(vqde, 3)
                                    If vid_c = 3 Then
                                        rt(vqde, 3) = rt(vqde, 3) + (BuscaVlrItem(vgrupo, "0302030009") + BuscaVlrItem(vgrupo, "0302030010")) * vativapass
                                        tp(vqde, 3) = tp(vqde, 3) + BuscaVlrItem(vgrupo, "0302020029") * vativapass
                                        tn(vqde, 3) = tn(vqde, 3) + BuscaVlrItem(vgrupo, "0302020030") * vativapass
                                    End If
                                End If

                                ' The second banding only replaces valor5 and vdssexo, which
                                ' become ds_classe and ord_classe in the detail row. The band
                                ' label in vc stays as set above. A value between two ranges, such
                                ' as 100.5, matches no branch here and keeps "Bx.Renda" with the
                                ' 23 from the first banding.
                                If vqkwh_fat_faixa <= 30 Then
                                    valor5 = valor5 & " 0 até 30"
                                    vdssexo = 11
                                ElseIf vqkwh_fat_faixa > 30 And vqkwh_fat_faixa < 80 Then
                                    valor5 = valor5 & " 31 até 79"
                                    vdssexo = 12
                                ElseIf vqkwh_fat_faixa >= 80 And vqkwh_fat_faixa <= 100 Then
                                    valor5 = valor5 & " 80 até 100"
                                    vdssexo = 13
                                ElseIf vqkwh_fat_faixa >= 101 And vqkwh_fat_faixa <= 140 Then
                                    ' From 101 kWh up the labels are written in full rather than
                                    ' appended to valor5. This gives the same text here, since
                                    ' valor5 is "Bx.Renda" inside this block.
                                    valor5 = "Bx.Renda 101 até 140"
                                    vdssexo = 15
                                ElseIf vqkwh_fat_faixa >= 141 And vqkwh_fat_faixa <= 150 Then
                                    valor5 = "Bx.Renda 141 até 150"
                                    vdssexo = 16
                                ElseIf vqkwh_fat_faixa >= 151 And vqkwh_fat_faixa <= 160 Then
                                    valor5 = "Bx.Renda 151 até 160"
                                    vdssexo = 17
                                ElseIf vqkwh_fat_faixa > 160 Then
                                    valor5 = "Bx.Renda acima de 160"
                                    vdssexo = 23
                                End If
                            End If

                        End If

                        ' These six items are read for every AS, A4 and B invoice. By position
                        ' they become qkw_fat, vkw_fat, qkw_fatu_fp, vkw_fatu_fp, vconreat and
                        ' vdemreat.
                        valor13 = BuscaVlrItem(vgrupo, "0302010017") * vativapass
                        valor16 = BuscaVlrItem(vgrupo, "0302020015") * vativapass
                        vqkw_fatu_fp = BuscaVlrItem(vgrupo, "0302010018") * vativapass
                        vvkw_fatu_fp = BuscaVlrItem(vgrupo, "0302020018") * vativapass

                        valor32 = BuscaVlrItem(vgrupo, "0302020012") * vativapass
                        valor33 = BuscaVlrItem(vgrupo, "0302020031") * vativapass
                    ElseIf vcodigoTarifacao = "AA" Or vcodigoTarifacao = "AV" Or vcodigoTarifacao = "AL" Or vcodigoTarifacao = "AP" Or vcodigoTarifacao = "AX" Then
                        ' Zeroing these first makes the two "= 0" tests below true for every
                        ' invoice in this branch.
                        vqkwh_fat_p = 0 : vqkwh_fat_fp = 0 : vqkwh_fat_p_liv = 0 : vqkwh_fat_fp_liv = 0

                        ' Quantities with dev and utr in their names are read per period and
                        ' signed. Their values, read further down, are added to revenue.
                        vqkwh_dev_p = BuscaVlrItem(vgrupo, "0302010041") * vativapass
                        vqkwh_dev_fp = BuscaVlrItem(vgrupo, "0302010042") * vativapass
                        vqkwh_utr_p = BuscaVlrItem(vgrupo, "0302010043") * vativapass
                        vqkwh_utr_fp = BuscaVlrItem(vgrupo, "0302010044") * vativapass

                        '---------------ULTIMA--------------
                        vqkwh_reverso_p = BuscaVlrItem(vgrupo, "0302012010") * vativapass
                        ' The reverse quantities per period are stored as read and also subtracted
                        ' from consumption to get billed kWh.
                        vqkwh_reverso_fp = BuscaVlrItem(vgrupo, "0302012011") * vativapass

                        ' Consumption per period as read, written to the qkwh_cons_p and
                        ' qkwh_cons_fp columns.
                        vqkwh_cons_p = BuscaVlrItem(vgrupo, "0302010010") * vativapass
                        vqkwh_cons_fp = BuscaVlrItem(vgrupo, "0302010011") * vativapass


                        ' Peak billed kWh is peak consumption minus the peak reverse item, for
                        ' example (1000 − 50) × 1 = 950.
                        If vqkwh_fat_p = 0 Then
                            'P
                            vqkwh_fat_p = (BuscaVlrItem(vgrupo, "0302010010") - BuscaVlrItem(vgrupo, "0302012010")) * vativapass

                            vqkwh_fat_p_ban = BuscaVlrItem(vgrupo, "0302110010") * vativapass

                            ' A partially captive AL invoice moves only the free-market portion
                            ' out of billed kWh. A fully free AL invoice treats all peak
                            ' consumption as free, so billed kWh becomes minus the reverse
                            ' quantity (950 − 1000 = −50) and the flag quantity is cleared.
                            If vcodigoTarifacao = "AL" Then
                                If vparcialmente_cativo = 1 Then
                                    vqkwh_fat_p_liv = BuscaVlrItem(vgrupo, "0302010060") * vativapass
                                    vqkwh_fat_p = vqkwh_fat_p - vqkwh_fat_p_liv
                                Else
                                    vqkwh_fat_p_liv = BuscaVlrItem(vgrupo, "0302010010") * vativapass
                                    vqkwh_fat_p = vqkwh_fat_p - vqkwh_fat_p_liv
                                    vqkwh_fat_p_ban = 0
                                End If
                            End If
                        End If

                        ' Off-peak billed kWh follows the same rule with the off-peak consumption
                        ' and reverse items.
                        If vqkwh_fat_fp = 0 Then
                            'FP
                            vqkwh_fat_fp = (BuscaVlrItem(vgrupo, "0302010011") - BuscaVlrItem(vgrupo, "0302012011")) * vativapass

                            vqkwh_fat_fp_ban = BuscaVlrItem(vgrupo, "0302110011") * vativapass

                            ' The AL split for off-peak mirrors the peak case, using the off-peak
                            ' free-market item when the invoice is partially captive.
                            If vcodigoTarifacao = "AL" Then
                                If vparcialmente_cativo = 1 Then
                                    vqkwh_fat_fp_liv = BuscaVlrItem(vgrupo, "0302010061") * vativapass
                                    vqkwh_fat_fp = vqkwh_fat_fp - vqkwh_fat_fp_liv
                                Else
                                    vqkwh_fat_fp_liv = BuscaVlrItem(vgrupo, "0302010011") * vativapass
                                    vqkwh_fat_fp = vqkwh_fat_fp - vqkwh_fat_fp_liv
                                    vqkwh_fat_fp_ban = 0
                                End If
                            End If
                        End If

                        ' Billed and invoiced demand per period, signed.
                        vqkw_fat_p = BuscaVlrItem(vgrupo, "0302010021") * vativapass
                        vqkw_fat_fp = BuscaVlrItem(vgrupo, "0302010025") * vativapass

                        ' Total consumption is the sum of both period consumption items, without
                        ' subtracting reverse energy.
                        vqkwh_cons = (BuscaVlrItem(vgrupo, "0302010010") + BuscaVlrItem(vgrupo, "0302010011")) * vativapass

                        vqkw_fatu_p = BuscaVlrItem(vgrupo, "0302010022") * vativapass
                        vqkw_fatu_fp = BuscaVlrItem(vgrupo, "0302010026") * vativapass

                        vvkwh_fat_p = 0
                        vvkwh_fat_fp = 0
                        vvkwh_fat_p_liv = 0
                        vvkwh_fat_fp_liv = 0

                        ' The peak value and peak flag value are read before any AL adjustment.
                        vvkwh_fat_p = BuscaVlrItem(vgrupo, "0302020010") * vativapass
                        vvkwh_fat_p_ban = BuscaVlrItem(vgrupo, "0302120010") * vativapass

                        ' Only partially captive AL invoices and non-AL invoices add peak energy
                        ' and flag to revenue. For a fully free AL invoice the value is reduced by
                        ' the free part and the flag value is cleared, so nothing is added.
                        If vcodigoTarifacao = "AL" Then
                            If vparcialmente_cativo = 1 Then
                                vvkwh_fat_p_liv = BuscaVlrItem(vgrupo, "0302020060") * vativapass
                                vreceita_p = vreceita_p + vvkwh_fat_p + vvkwh_fat_p_ban
                            Else
                                vvkwh_fat_p_liv = BuscaVlrItem(vgrupo, "0302020010") * vativapass
                                vvkwh_fat_p = vvkwh_fat_p - vvkwh_fat_p_liv
                                vvkwh_fat_p_ban = 0
                            End If
                        Else
                            vreceita_p = vreceita_p + vvkwh_fat_p + vvkwh_fat_p_ban
                        End If

                        ' Off-peak energy values follow the same AL rules as peak.
                        vvkwh_fat_fp = BuscaVlrItem(vgrupo, "0302020011") * vativapass
                        vvkwh_fat_fp_ban = BuscaVlrItem(vgrupo, "0302120011") * vativapass

                        If vcodigoTarifacao = "AL" Then
                            If vparcialmente_cativo = 1 Then
                                vvkwh_fat_fp_liv = BuscaVlrItem(vgrupo, "0302020061") * vativapass
                                vreceita_fp = vreceita_fp + vvkwh_fat_fp + vvkwh_fat_fp_ban
                            Else
                                vvkwh_fat_fp_liv = BuscaVlrItem(vgrupo, "0302020011") * vativapass
                                vvkwh_fat_fp = vvkwh_fat_fp - vvkwh_fat_fp_liv
                                vvkwh_fat_fp_ban = 0
                            End If
                        Else
                            vreceita_fp = vreceita_fp + vvkwh_fat_fp + vvkwh_fat_fp_ban
                        End If

                        vvkwh_dev_p = BuscaVlrItem(vgrupo, "0302020041") * vativapass
                        vvkwh_dev_fp = BuscaVlrItem(vgrupo, "0302020042") * vativapass
                        vvkwh_utr_p = BuscaVlrItem(vgrupo, "0302020043") * vativapass
                        vvkwh_utr_fp = BuscaVlrItem(vgrupo, "0302020044") * vativapass

                        ' AV invoices add one more item to the off-peak dev value before revenue
                        ' is summed.
                        If vcodigoTarifacao = "AV" Then
                            vvkwh_dev_fp = vvkwh_dev_fp + BuscaVlrItem(vgrupo, "0302060023") * vativapass
                        End If

                        ' The dev and utr values are added to revenue for every horo-seasonal
                        ' invoice, AL included.
                        vreceita_p = vreceita_p + vvkwh_dev_p + vvkwh_utr_p
                        vreceita_fp = vreceita_fp + vvkwh_dev_fp + vvkwh_utr_fp

                        ' The total energy value is the sum of the two period values after any AL
                        ' reduction.
                        vvkwh_cons = vvkwh_fat_p + vvkwh_fat_fp

                        vvkw_fat_p = BuscaVlrItem(vgrupo, "0302020021") * vativapass
                        ' The off-peak demand value sums two items. AL adds one more item to each
                        ' period, plus the provisional and real discount and CCEE items that only
                        ' AL fills.
                        vvkw_fat_fp = (BuscaVlrItem(vgrupo, "0302020023") + BuscaVlrItem(vgrupo, "0302020072")) * vativapass

                        If vcodigoTarifacao = "AL" Then
                            vvkw_fat_p = vvkw_fat_p + BuscaVlrItem(vgrupo, "0302060021") * vativapass
                            vvkw_fat_fp = vvkw_fat_fp + BuscaVlrItem(vgrupo, "0302060025") * vativapass
                            vvkw_dsc_prov = BuscaVlrItem(vgrupo, "0302020051") * vativapass
                            vvkw_dsc_real = BuscaVlrItem(vgrupo, "0302020052") * vativapass
                            vvkw_dev_ccee = BuscaVlrItem(vgrupo, "0302020053") * vativapass
                            vvkw_cob_ccee = BuscaVlrItem(vgrupo, "0302020054") * vativapass

                            vvkwh_dsc_prov = BuscaVlrItem(vgrupo, "0302020055") * vativapass
                            vvkwh_dsc_real = BuscaVlrItem(vgrupo, "0302020056") * vativapass
                            vvkwh_dev_ccee = BuscaVlrItem(vgrupo, "0302020057") * vativapass
                            vvkwh_cob_ccee = BuscaVlrItem(vgrupo, "0302020058") * vativapass
                        End If

                        vvkw_fatu_p = BuscaVlrItem(vgrupo, "0302020022") * vativapass
                        vvkw_fatu_fp = BuscaVlrItem(vgrupo, "0302020026") * vativapass

                        ' The off-peak reactive energy value sums two items.
                        vconreat_p = BuscaVlrItem(vgrupo, "0302020013") * vativapass
                        vconreat_fp = (BuscaVlrItem(vgrupo, "0302020014") + BuscaVlrItem(vgrupo, "0302990044")) * vativapass

                        vdemreat_p = BuscaVlrItem(vgrupo, "0302020027") * vativapass
                        vdemreat_fp = BuscaVlrItem(vgrupo, "0302020028") * vativapass

                        ' AA and AV append a colour to the class label, and AL replaces the label
                        ' entirely. For AL, partial captivity takes precedence over livre_verde,
                        ' which takes precedence over livre_especial. AX replaces the label and
                        ' forces 99.
                        If vcodigoTarifacao = "AA" Then
                            valor5 = valor5 & " Azul"
                        ElseIf vcodigoTarifacao = "AV" Then
                            valor5 = valor5 & " Verde"
                        ElseIf vcodigoTarifacao = "AL" Then
                            If vparcialmente_cativo = 1 Then
                                valor5 = "Livre Parc.Cat."
                            Else
                                If vlivre_verde = 1 Then
                                    valor5 = "Livre Verde"
                                Else
                                    If vlivre_especial = 1 Then
                                        valor5 = "Livre Especial"
                                    Else
                                        valor5 = "Livre"
                                    End If
                                End If
                            End If
                        ElseIf vcodigoTarifacao = "AX" Then
                            valor5 = "Suprimento Horo"
                            vdssexo = 99
                        End If

                    End If
                    ' These charges are read for every invoice whatever its tariff code, including
                    ' codes outside both branches above. vvkwh_tx sums two items.
                    vvkwh_tx = BuscaVlrItem(vgrupo, "0302030009") * vativapass
                    vvkwh_tx = vvkwh_tx + BuscaVlrItem(vgrupo, "0302030010") * vativapass
                    vvkwh_encar_fin = BuscaVlrItem(vgrupo, "0302020029") * vativapass
                    vvkwh_enc_div_disp = BuscaVlrItem(vgrupo, "0302020030") * vativapass
                    vvkw_enc_conexao = BuscaVlrItem(vgrupo, "0602020001") * vativapass
                    vvkw_enc_energia = BuscaVlrItem(vgrupo, "0602020002") * vativapass
                    vvkwh_enc_energia = BuscaVlrItem(vgrupo, "0602020003") * vativapass

                    vvkw_iee = BuscaVlrItem(vgrupo, "0302030012") * vativapass
                    ' A positive vided_rat_disp_qde marks the invoice in the usinas column and
                    ' triggers the BuscaComplemento lookup for com_classe.
                    vided_rat_disp_vlr = BuscaVlrItem(vgrupo, "0302010032") * vativapass
                    vided_rat_disp_qde = BuscaVlrItem(vgrupo, "0302020032") * vativapass

                    ' The interest item and the sum of two fine items, both signed.
                    vjuro = BuscaVlrItem(vgrupo, "9080000098") * vativapass
                    multa = (BuscaVlrItem(vgrupo, "9070000087") + BuscaVlrItem(vgrupo, "9070000091")) * vativapass
                    ' Looked up by the invoice's unid_id only when that quantity is positive.
                    ' Otherwise com_classe is written as an empty string.
                    If vided_rat_disp_qde > 0 Then
                        valor24 = BuscaComplemento(vunid_id)
                    Else
                        valor24 = ""
                    End If

                    ' Compensated energy per period: PRITAVEX fills only the peak figures, and other
                    ' companies fill peak, off-peak, intermediate and the _i_sc set.
                    If vgrupoTarifario <> "0" Then
                        ' When the company code tested in gstrEmpresa_Sigla matches, only the peak
                        ' set is read, from the 0303/0304 items. Every other company reads four
                        ' sets from the 0313/0314 items with suffixes 0090 to 0093. In both cases
                        ' the percentage is stored without the cancellation sign.
                        If gstrEmpresa_Sigla = "PRITAVEX" Then
                            vqkwhCompensada_p = BuscaVlrItem(vgrupo, "0303010090") * vativapass
                            vvkwhCompensada_p = (BuscaVlrItem(vgrupo, "0303020090") + BuscaVlrItem(vgrupo, "0304020090")) * vativapass
                            vDescPercCompensada_p = BuscaVlrItem(vgrupo, "0303030090")
                        Else
                            vqkwhCompensada_p = BuscaVlrItem(vgrupo, "0313010090") * vativapass
                            vvkwhCompensada_p = (BuscaVlrItem(vgrupo, "0313020090") + BuscaVlrItem(vgrupo, "0314020090")) * vativapass
                            vDescPercCompensada_p = BuscaVlrItem(vgrupo, "0313030090")

                            vqkwhCompensada_fp = BuscaVlrItem(vgrupo, "0313010091") * vativapass
                            vvkwhCompensada_fp = (BuscaVlrItem(vgrupo, "0313020091") + BuscaVlrItem(vgrupo, "0314020091")) * vativapass
                            vDescPercCompensada_fp = BuscaVlrItem(vgrupo, "0313030091")

                            vqkwhCompensada_i = BuscaVlrItem(vgrupo, "0313010092") * vativapass
                            vvkwhCompensada_i = (BuscaVlrItem(vgrupo, "0313020092") + BuscaVlrItem(vgrupo, "0314020092")) * vativapass
                            vDescPercCompensada_i = BuscaVlrItem(vgrupo, "0313030092")


                            vqkwhCompensada_i_sc = BuscaVlrItem(vgrupo, "0313010093") * vativapass
                            vvkwhCompensada_i_sc = (BuscaVlrItem(vgrupo, "0313020093") + BuscaVlrItem(vgrupo, "0314020093")) * vativapass
                            vDescPercCompensada_i_sc = BuscaVlrItem(vgrupo, "0313030093")

                        End If
                    End If

                    ' Each tuple starts with vqde as refaturado. The values must follow exactly
                    ' the column order of sqlInicial.
                    sql_insert = sql_insert & "("
                    sql_insert = sql_insert & " " & CStr(vqde) & ", "
                    ' The grupo column stores the full two-character code for A tariffs and only
                    ' the first letter for the rest, so "B3" becomes "B". AL adds V, P or S, with
                    ' livre_verde tested first. Example: AL with livre_verde = 1 and
                    ' parcialmente_cativo = 1 gives "ALV".
                    sql_insert = sql_insert & "'" & IIf(Strings.Left(vcodigoTarifacao, 1) = "A", vcodigoTarifacao, Strings.Left(vcodigoTarifacao, 1)) & IIf(vcodigoTarifacao = "AL", IIf(vlivre_verde = 1, "V", IIf(vparcialmente_cativo = 1, "P", IIf(vlivre_especial = 1, "S", ""))), "") & "',"

                    ' Single quotes inside the class code are doubled so the literal stays valid
                    ' SQL.
                    sql_insert = sql_insert & "'" & Replace(vclasseCon, "'", "''") & "', "
                    sql_insert = sql_insert & "'" & valor5 & "', "
                    ' The BuscaComplemento text is escaped the same way before it is quoted.
                    sql_insert = sql_insert & "'" & Replace(valor24, "'", "''") & "', "
                    sql_insert = sql_insert & " " & CStr(vdssexo) & ", "
                    sql_insert = sql_insert & " " & CStr(vparcialmente_cativo) & ", "


                    ' The usinas column is 1 when vided_rat_disp_qde is positive, else 0.
                    sql_insert = sql_insert & " " & IIf(vided_rat_disp_qde > 0, 1, 0) & ", "

                    sql_insert = sql_insert & " " & CStr(vmicro_geracao) & ", "
                    sql_insert = sql_insert & " " & CStr(virrigacao_aquicultura) & ", "
                    sql_insert = sql_insert & " " & CStr(vtarifa_branca) & ", "

                    ' Each Double becomes text in the current culture, and a decimal comma is
                    ' turned into a point. For example 1234,56 is written as '1234.56'. The
                    ' numbers are sent as quoted strings.
                    sql_insert = sql_insert & "'" & Replace(vqkwh_cons, ",", ".") & "', "
                    sql_insert = sql_insert & "'" & Replace(vqkwh_fat, ",", ".") & "', "
                    sql_insert = sql_insert & "'" & Replace(vqkwh_fat_ban, ",", ".") & "', "
                    sql_insert = sql_insert & "'" & Replace(valor13, ",", ".") & "', "
                    sql_insert = sql_insert & "'" & Replace(vvkwh_cons, ",", ".") & "', "
                    If vvkw_fatu + vvkw_perda > 0 Then
                        sql_insert = sql_insert & "'" & Replace(vvkwh_fat, ",", ".") & "', "
                        sql_insert = sql_insert & "'" & Replace(vvkwh_fat_ban, ",", ".") & "', "
                    Else
                        sql_insert = sql_insert & "'" & Replace(vvkwh_fat, ",", ".") & "', "
                        sql_insert = sql_insert & "'" & Replace(vvkwh_fat_ban, ",", ".") & "', "
                    End If
                    sql_insert = sql_insert & "'" & Replace(valor16, ",", ".") & "', "
                    sql_insert = sql_insert & "'" & Replace(valor32, ",", ".") & "', "
                    sql_insert = sql_insert & "'" & Replace(valor33, ",", ".") & "', "

                    sql_insert = sql_insert & "'" & Replace(vqkwh_cons_p, ",", ".") & "', "
                    sql_insert = sql_insert & "'" & Replace(vqkwh_cons_fp, ",", ".") & "', "
                    sql_insert = sql_insert & "'" & Replace(vqkwh_fat_p, ",", ".") & "', "
                    sql_insert = sql_insert & "'" & Replace(vqkwh_fat_fp, ",", ".") & "', "
                    sql_insert = sql_insert & "'" & Replace(vqkwh_fat_p_ban, ",", ".") & "', "
                    sql_insert = sql_insert & "'" & Replace(vqkwh_fat_fp_ban, ",", ".") & "', "
                    sql_insert = sql_insert & "'" & Replace(vqkwh_fat_p_liv, ",", ".") & "', "
                    sql_insert = sql_insert & "'" & Replace(vqkwh_fat_fp_liv, ",", ".") & "', "
                    sql_insert = sql_insert & "'" & Replace(vqkwh_dev_p, ",", ".") & "', "
                    sql_insert = sql_insert & "'" & Replace(vqkwh_dev_fp, ",", ".") & "', "
                    sql_insert = sql_insert & "'" & Replace(vqkwh_utr_p, ",", ".") & "', "
                    sql_insert = sql_insert & "'" & Replace(vqkwh_utr_fp, ",", ".") & "', "
                    sql_insert = sql_insert & "'" & Replace(vqkw_fat_p, ",", ".") & "', "
                    sql_insert = sql_insert & "'" & Replace(vqkw_fat_fp, ",", ".") & "', "
                    sql_insert = sql_insert & "'" & Replace(vqkw_fatu_p, ",", ".") & "', "
                    sql_insert = sql_insert & "'" & Replace(vqkw_fatu_fp, ",", ".") & "', "
                    sql_insert = sql_insert & "'" & Replace(vvkwh_fat_p, ",", ".") & "', "
                    sql_insert = sql_insert & "'" & Replace(vvkwh_fat_fp, ",", ".") & "', "
                    sql_insert = sql_insert & "'" & Replace(vvkwh_fat_p_ban, ",", ".") & "', "
                    sql_insert = sql_insert & "'" & Replace(vvkwh_fat_fp_ban, ",", ".") & "', "
                    sql_insert = sql_insert & "'" & Replace(vvkwh_fat_p_liv, ",", ".") & "', "
                    sql_insert = sql_insert & "'" & Replace(vvkwh_fat_fp_liv, ",", ".") & "', "
                    sql_insert = sql_insert & "'" & Replace(vvkwh_dev_p, ",", ".") & "', "
                    sql_insert = sql_insert & "'" & Replace(vvkwh_dev_fp, ",", ".") & "', "
                    sql_insert = sql_insert & "'" & Replace(vvkwh_utr_p, ",", ".") & "', "
                    sql_insert = sql_insert & "'" & Replace(vvkwh_utr_fp, ",", ".") & "', "
                    sql_insert = sql_insert & "'" & Replace(vvkw_fat_p, ",", ".") & "', "
                    sql_insert = sql_insert & "'" & Replace(vvkw_fat_fp, ",", ".") & "', "
                    sql_insert = sql_insert & "'" & Replace(vvkw_fatu_p, ",", ".") & "', "
                    sql_insert = sql_insert & "'" & Replace(vvkw_fatu_fp, ",", ".") & "', "
                    sql_insert = sql_insert & "'" & Replace(vvkw_dsc_prov, ",", ".") & "', "
                    sql_insert = sql_insert & "'" & Replace(vvkw_dsc_real, ",", ".") & "', "
                    sql_insert = sql_insert & "'" & Replace(vvkw_dev_ccee, ",", ".") & "', "
                    sql_insert = sql_insert & "'" & Replace(vvkw_cob_ccee, ",", ".") & "', "
                    sql_insert = sql_insert & "'" & Replace(vvkwh_dsc_prov, ",", ".") & "', "
                    sql_insert = sql_insert & "'" & Replace(vvkwh_dsc_real, ",", ".") & "', "
                    sql_insert = sql_insert & "'" & Replace(vvkwh_dev_ccee, ",", ".") & "', "
                    sql_insert = sql_insert & "'" & Replace(vvkwh_cob_ccee, ",", ".") & "', "
                    sql_insert = sql_insert & "'" & Replace(vconreat_p, ",", ".") & "', "
                    sql_insert = sql_insert & "'" & Replace(vconreat_fp, ",", ".") & "', "
                    sql_insert = sql_insert & "'" & Replace(vdemreat_p, ",", ".") & "', "
                    sql_insert = sql_insert & "'" & Replace(vdemreat_fp, ",", ".") & "', "
                    sql_insert = sql_insert & "'" & Replace(vreceita_p, ",", ".") & "', "
                    sql_insert = sql_insert & "'" & Replace(vreceita_i, ",", ".") & "', "
                    sql_insert = sql_insert & "'" & Replace(vreceita_fp, ",", ".") & "', "
                    sql_insert = sql_insert & "'" & Replace(vqkwh_reverso, ",", ".") & "', "
                    sql_insert = sql_insert & "'" & Replace(vvkwh_reverso, ",", ".") & "', "
                    sql_insert = sql_insert & "'" & Replace(vqkwh_reverso_p, ",", ".") & "', "
                    sql_insert = sql_insert & "'" & Replace(vqkwh_reverso_fp, ",", ".") & "', "
                    ' The four irrigation quantity columns receive the reduced quantity twice and
                    ' then the nm quantity twice. The four irrigation value columns receive the
                    ' two reduced values and then the two ur results.
                    sql_insert = sql_insert & "'" & Replace(vqkwh_red_fp, ",", ".") & "', "
                    sql_insert = sql_insert & "'" & Replace(vqkwh_red_fp, ",", ".") & "', "
                    sql_insert = sql_insert & "'" & Replace(vqkwh_red_fp_nm, ",", ".") & "', "
                    sql_insert = sql_insert & "'" & Replace(vqkwh_red_fp_nm, ",", ".") & "', "
                    sql_insert = sql_insert & "'" & Replace(vvkwh_red_p, ",", ".") & "', "
                    sql_insert = sql_insert & "'" & Replace(vvkwh_red_fp, ",", ".") & "', "
                    sql_insert = sql_insert & "'" & Replace(vqkwh_red_fp_ur, ",", ".") & "', "
                    sql_insert = sql_insert & "'" & Replace(vvkwh_red_fp_ur, ",", ".") & "', "
                    sql_insert = sql_insert & "'" & Replace(vqtarbranca_kwh_ponta, ",", ".") & "', "
                    sql_insert = sql_insert & "'" & Replace(vqtarbranca_kwh_ponta_ban, ",", ".") & "', "
                    sql_insert = sql_insert & "'" & Replace(vqtarbranca_kwh_inter, ",", ".") & "', "
                    sql_insert = sql_insert & "'" & Replace(vqtarbranca_kwh_inter_ban, ",", ".") & "', "
                    sql_insert = sql_insert & "'" & Replace(vqtarbranca_kwh_forap, ",", ".") & "', "
                    sql_insert = sql_insert & "'" & Replace(vqtarbranca_kwh_forap_ban, ",", ".") & "', "
                    sql_insert = sql_insert & "'" & Replace(vvtarbranca_kwh_ponta, ",", ".") & "', "
                    sql_insert = sql_insert & "'" & Replace(vvtarbranca_kwh_ponta_ban, ",", ".") & "', "
                    sql_insert = sql_insert & "'" & Replace(vvtarbranca_kwh_inter, ",", ".") & "', "
                    sql_insert = sql_insert & "'" & Replace(vvtarbranca_kwh_inter_ban, ",", ".") & "', "
                    sql_insert = sql_insert & "'" & Replace(vvtarbranca_kwh_forap, ",", ".") & "', "
                    sql_insert = sql_insert & "'" & Replace(vvtarbranca_kwh_forap_ban, ",", ".") & "', "

                    ' The four compensated groups appended below are peak, off-peak, intermediate
                    ' and _i_sc. Company-specific reads leave the unread groups at 0.
                    sql_insert = sql_insert & "'" & Replace(vqkwhCompensada_p, ",", ".") & "', "
                    sql_insert = sql_insert & "'" & Replace(vvkwhCompensada_p, ",", ".") & "', "
                    sql_insert = sql_insert & "'" & Replace(vDescPercCompensada_p, ",", ".") & "', "

                    sql_insert = sql_insert & "'" & Replace(vqkwhCompensada_fp, ",", ".") & "', "
                    sql_insert = sql_insert & "'" & Replace(vvkwhCompensada_fp, ",", ".") & "', "
                    sql_insert = sql_insert & "'" & Replace(vDescPercCompensada_fp, ",", ".") & "', "

                    sql_insert = sql_insert & "'" & Replace(vqkwhCompensada_i, ",", ".") & "', "
                    sql_insert = sql_insert & "'" & Replace(vvkwhCompensada_i, ",", ".") & "', "
                    sql_insert = sql_insert & "'" & Replace(vDescPercCompensada_i, ",", ".") & "', "

                    sql_insert = sql_insert & "'" & Replace(vqkwhCompensada_i_sc, ",", ".") & "', "
                    sql_insert = sql_insert & "'" & Replace(vvkwhCompensada_i_sc, ",", ".") & "', "
                    sql_insert = sql_insert & "'" & Replace(vDescPercCompensada_i_sc, ",", ".") & "', "

                    ' The group text goes through the same comma-to-point replacement as the
                    ' numbers.
                    sql_insert = sql_insert & "'" & Replace(vgrupoTarifario, ",", ".") & "', "

                    sql_insert = sql_insert & "'" & Replace(vvkwh_tx, ",", ".") & "', "
                    sql_insert = sql_insert & "'" & Replace(vvkwh_encar_fin, ",", ".") & "', "
                    sql_insert = sql_insert & "'" & Replace(vvkwh_enc_div_disp, ",", ".") & "', "
                    sql_insert = sql_insert & "'" & Replace(vvkw_enc_conexao, ",", ".") & "', "
                    sql_insert = sql_insert & "'" & Replace(vvkw_enc_energia, ",", ".") & "', "
                    sql_insert = sql_insert & "'" & Replace(vvkwh_enc_energia, ",", ".") & "', "

                    sql_insert = sql_insert & "'" & Replace(valor6, ",", ".") & "', "
                    sql_insert = sql_insert & "'" & Replace(valor10, ",", ".") & "', "
                    sql_insert = sql_insert & "'" & Replace(valor11, ",", ".") & "', "
                    sql_insert = sql_insert & "'" & Replace(vvkw_iee, ",", ".") & "', "
                    sql_insert = sql_insert & "'" & Replace(vided_rat_disp_vlr, ",", ".") & "', "
                    sql_insert = sql_insert & "'" & Replace(vided_rat_disp_qde, ",", ".") & "', "
                    ' By position, multa fills must_des and vjuro fills must_enc. The last value
                    ' has no trailing comma because ") , " closes the tuple.
                    sql_insert = sql_insert & "'" & Replace(multa, ",", ".") & "', "
                    sql_insert = sql_insert & "'" & Replace(vjuro, ",", ".") & "' "
                    ' Every tuple ends with "), ", and the final two characters are cut off before
                    ' a batch is executed.
                    sql_insert = sql_insert & "), "
                    vregins = vregins + 1

                    ' After 300 tuples, vregins reaches 301. The batch is then sent as one INSERT
                    ' with its trailing ", " removed, and the buffer and counter start over.
                    If vregins > 300 Then
                        objExecAtualizaBancoDados.QUERY_NAME = sqlInicial & Strings.Left(sql_insert, Len(sql_insert) - 2)
                        repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

                        sql_insert = ""
                        vregins = 1
                    End If

                    ' Advances the progress display by one invoice. DoEvents keeps the form
                    ' repainting during the loop.
                    Call BarraProgresso(Me.ProgressBar, Me.lblPerc, Me.lblInfo, 1, 0, " Faturas ")
                    Application.DoEvents()
                Next
                ' Sends the remaining tuples of a partial batch. The length check avoids running
                ' the bare column list when the row count was an exact multiple of 300.
                If vregins > 0 And Len(Trim(sql_insert)) > 0 Then
                    objExecAtualizaBancoDados.QUERY_NAME = sqlInicial & Strings.Left(sql_insert, Len(sql_insert) - 2)
                    repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)
                End If
                ' All detail rows were written, so the band summary runs next.
                vRetorno = True
            Else
                ' With no invoices, the controls and cursor are restored here before the message,
                ' and the summary pass is skipped.
                Call LigDes(True)
                Me.Cursor = Cursors.Default
                MsgBox("Não existem faturas no período selecionado!", MsgBoxStyle.Exclamation, "Mensagem do Sistema")
                vRetorno = False
            End If

            ' Releases the form-level result table once the loop no longer needs it.
            dt = Nothing

            ' Band summary: one row per refaturado value and band whose low-income invoice count, net
            ' of cancellations, is above 0. ord_classe is 20 plus the band and receita is valor plus
            ' bandeira. Example: 100.5 and 20 give 120.5.
            If vRetorno Then
                ' Every vqde value is combined with every band, giving up to eight summary rows.
                For vptarif As Short = 0 To 1

                    For vfaixa As Short = 0 To 3

                        ' Skips slots that no low-income invoice reached and slots whose
                        ' cancellations cancel out their invoices, leaving a net count of 0 or
                        ' less.
                        If vk(vptarif, vfaixa) > 0 Then
                            criaa = ""
                            ' MySQL's INSERT … SET form writes one summary row per execution.
                            criaa = criaa & "INSERT INTO " & istrTab945 & " SET " & vbCrLf
                            criaa = criaa & "refaturado             = " & CStr(vptarif) & ", " & vbCrLf
                            ' The label comes from the first banding, such as "Bx.Renda 31 até
                            ' 100". It is stored without quote escaping.
                            criaa = criaa & "ds_classe              = '" & vc(vptarif, vfaixa) & "', " & vbCrLf
                            ' Bands 0 to 3 are written as ord_classe 20 to 23.
                            criaa = criaa & "ord_classe             =  " & vfaixa + 20 & ", " & vbCrLf
                            criaa = criaa & "faixa                  = " & vk(vptarif, vfaixa) & ", " & vbCrLf
                            ' consumo, valor and bandeira take the cumulative PIS, COF and ICMSST
                            ' sums in vq, vv and br. faixa takes the net invoice count.
                            criaa = criaa & "consumo                = " & Replace(vq(vptarif, vfaixa), ",", ".") & ", " & vbCrLf
                            criaa = criaa & "valor                  = " & Replace(vv(vptarif, vfaixa), ",", ".") & ", " & vbCrLf
                            criaa = criaa & "bandeira               = " & Replace(br(vptarif, vfaixa), ",", ".") & ", " & vbCrLf
                            criaa = criaa & "receita                = " & Replace(vv(vptarif, vfaixa) + br(vptarif, vfaixa), ",", ".") & ", " & vbCrLf
                            ' icms, pis and cofins take the rt, tp and tn totals, which hold only
                            ' invoices from this exact band.
                            criaa = criaa & "icms                   = " & Replace(rt(vptarif, vfaixa), ",", ".") & ", " & vbCrLf
                            criaa = criaa & "pis                    = " & Replace(tp(vptarif, vfaixa), ",", ".") & ", " & vbCrLf
                            criaa = criaa & "cofins                 = " & Replace(tn(vptarif, vfaixa), ",", ".") & ", " & vbCrLf
                            ' consumo_lido takes the ICMS slot as the loop left it. That is the
                            ' value of the last low-income invoice with this vqde, not a sum.
                            criaa = criaa & "consumo_lido           = " & Replace(ICMS(vptarif, vfaixa), ",", ".") & ", " & vbCrLf

                            ' The compensated slots likewise hold the last values stored for this
                            ' vqde row.
                            criaa = criaa & "qkwhCompensada         = " & Replace(vqkwhCompensada(vptarif, vfaixa), ",", ".") & ", " & vbCrLf
                            criaa = criaa & "vkwhCompensada         = " & Replace(vvkwCompensada(vptarif, vfaixa), ",", ".") & ", " & vbCrLf
                            criaa = criaa & "vDescPercCompensada    = " & Replace(vDescPercCompensada(vptarif, vfaixa), ",", ".") & ", " & vbCrLf

                            ' The group text is written without quotes, and the statement ends
                            ' with a semicolon.
                            criaa = criaa & "grpGD    = " & vgrpGD(vptarif, vfaixa) & "; " & vbCrLf

                            objExecAtualizaBancoDados.QUERY_NAME = criaa
                            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)
                        End If

                    Next
                Next
                ' Appends the completion marker to the status text that BarraProgresso has been
                ' updating.
                Me.lblInfo.Text = Me.lblInfo.Text & " *** Finalizado *** "
                Me.lblInfo.Refresh()
            End If

            ' True after the detail and summary inserts, False when the month had no invoices.
            MontaTabela = vRetorno

        Catch ex As Exception
            ' Err.Description holds the caught exception's message. The function value is never
            ' assigned on this path, so callers get False, and the cursor and controls are left as
            ' they were.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: MontaTabela" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)


        End Try

    End Function


End Class
