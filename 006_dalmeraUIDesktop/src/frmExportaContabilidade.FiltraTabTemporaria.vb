' Turns the rows of the temporary billing table into accounting lines for one consumer group,
' chosen by astrGrupo. The method first builds reusable SQL pieces: a long list of per-column
' sums, a FROM/WHERE prefix that filters the table named by istrTabTemp by group, and a GROUP BY
' suffix that decides how many result rows each query gives. Each block then joins those pieces
' with its own condition, puts the text in the TABLE property of one shared entidadeTempEstatis,
' and runs it through repositorioTempEstatis.Execute_2. It then hands each result row with a
' positive count to Imprime, along with a description, a type code, optional extra text and two
' ledger account codes. The setup section has to stay above the blocks, because strFrom and
' strGroupByOrderBy must be ready before the first query is built. lblInfo serves both as the
' progress display and as the step name shown when an exception stops the run.
Imports dalmera.ENTIDADE
Imports dalmera.BLL.Repositorio

Partial Public Class frmExportaContabilidade
    Inherits Form

    ''' <summary>
    ''' Builds the accounting lines for one group of the temporary billing table. Each block shows
    ''' its step on lblInfo, runs one aggregate query and calls Imprime once for every result row
    ''' whose consumer count is above zero. The blocks run in a fixed order, and that order is the
    ''' order in which Imprime receives the lines. astrCabecTitulo and astrCabecGrupo are passed
    ''' unchanged to every Imprime call. Any exception ends the whole run at the failing block.
    ''' </summary>
    Private Sub sFiltraTabTemporaria_Classes(astrGrupo As String, Optional astrZona As String = "", Optional astrCabecTitulo As String = "", Optional astrCabecGrupo As String = "")
        ' One entity instance serves every query in the method. Each block overwrites its TABLE
        ' property with a full statement just before Execute_2. A block that did not set TABLE
        ' would run the previous block's query again.
        Dim entidadeEstatis As New entidadeTempEstatis
        ' repEstatis is created once and reused by every block. Every block reads the result by
        ' the aliases written in its SELECT text, such as ncons and valorFinal, so the table
        ' Execute_2 returns must carry columns under those names.
        Dim repEstatis As New repositorioTempEstatis
        ' Imprime runs inside this Try as well. An exception raised while a line is being handled
        ' stops the run just as a failed query does, and the later blocks never run.
        Try
            ' dt is reassigned by every block. Each loop finishes with its rows before the next
            ' Execute_2 call replaces the table, so no rows carry over from one block to the next.
            Dim dt As DataTable
            ' strFrom and strGroupByOrderBy are built once and shared. strSelect and strWhere are
            ' rebuilt inside each block. strSelect1 is appended only by the eight customer-class
            ' blocks.
            Dim strQry, strSelect, strSelect1, strFrom, strWhere, strGroupBy, strOrderBy As String
            ' A String local that is never assigned holds Nothing, and the & operator treats
            ' Nothing as empty text. That language rule lets every block append strGroupByOrderBy
            ' even when astrGrupo matched none of the four grouping branches.
            Dim strGroupByOrderBy As String
            Dim treg As Integer
            Dim vmes, vano As String
            Dim loteConsumo As Integer
            Dim labelInfo As String
            ' Every block reads iTipoConsolidado, but nothing in this method gives it a value, so
            ' here it holds the Short default of 0. With 0, each description gets a trailing
            ' single space, and the Industrial block keeps rows whose billed kWh total is zero or
            ' more.
            Dim iTipoExp, iTipoConsolidado As Short
            Dim bResidencial, bIndust, bComer, bRural, bPoderPublico, bIlumPublica, bSvcoPublico, bSvcoPublico_C, bLivre, bProvedor, bConcessionaria As Boolean
            Dim janoini, jmesini, jnconsini As Short

            ' The label text is captured once, before any step changes it. Each step then shows
            ' this base text plus its own suffix, so the suffixes replace each other instead of
            ' piling up.
            labelInfo = lblInfo.Text

            Dim bFaturamento, bArrecadacao As Short

            bFaturamento = 0
            bArrecadacao = 0

            ' llngNconsFimAno is not declared in this method, so this line clears form-level state
            ' before any query runs. Any other code on the form that reads it sees 0 from this
            ' point on.
            llngNconsFimAno = 0
            bResidencial = False

            bIndust = False

            bComer = False

            bRural = False

            bPoderPublico = False

            bIlumPublica = False

            bSvcoPublico = False
            bSvcoPublico_C = False

            bLivre = False

            bProvedor = False

            bConcessionaria = False

            ' Stored on the form before any block runs. Anything that reads istrGrupoG while this
            ' call is running sees the group being exported now.
            istrGrupoG = astrGrupo

            ' The sums used by the customer-class blocks. Each alias equals its source column, so
            ' a sum is read from the result row under the same name as the column it came from.
            ' The taxed-service, refund and ICMS blocks further down do not use this list.
            strSelect1 = ""
            ' SUM gives NULL, not 0, when no matched row has a non-NULL value, so the result row
            ' can hold DBNull in any of these columns. Most entries come in q/v pairs that share a
            ' suffix.
            strSelect1 = strSelect1 & "       SUM(qkwh_cons) qkwh_cons, "
            strSelect1 = strSelect1 & "       SUM(vkwh_cons) vkwh_cons, "

            ' Each of these is an independent SUM. The query does not relate the unsuffixed
            ' qkwh_fat to the _p, _i and _fp sums below, so any relation between them depends on
            ' how the temporary table was filled.
            strSelect1 = strSelect1 & "       SUM(qkwh_fat) qkwh_fat, "
            strSelect1 = strSelect1 & "       SUM(vkwh_fat) vkwh_fat, "

            ' The _ban entries have their own columns. Because each alias matches its column,
            ' reading row("vkwh_fat_ban") returns this sum.
            strSelect1 = strSelect1 & "       SUM(qkwh_fat_ban) qkwh_fat_ban, "
            strSelect1 = strSelect1 & "       SUM(vkwh_fat_ban) vkwh_fat_ban, "

            strSelect1 = strSelect1 & "       SUM(qkw_fat) qkw_fat, "
            strSelect1 = strSelect1 & "       SUM(vkw_fat) vkw_fat, "

            ' vconreat and vdemreat are value-only sums with no q partner in this list. Their _p
            ' and _fp variants appear further down as separate entries.
            strSelect1 = strSelect1 & "       SUM(vconreat) vconreat, "
            strSelect1 = strSelect1 & "       SUM(vdemreat) vdemreat, "

            ' The _p, _i and _fp suffixes come as three pairs here. The _liv pairs below have only
            ' _p and _fp, with no _i entry.
            strSelect1 = strSelect1 & "       SUM(qkwh_fat_p) qkwh_fat_p, "
            strSelect1 = strSelect1 & "       SUM(vkwh_fat_p) vkwh_fat_p, "

            strSelect1 = strSelect1 & "       SUM(qkwh_fat_i) qkwh_fat_i, "
            strSelect1 = strSelect1 & "       SUM(vkwh_fat_i) vkwh_fat_i, "

            strSelect1 = strSelect1 & "       SUM(qkwh_fat_fp) qkwh_fat_fp, "
            strSelect1 = strSelect1 & "       SUM(vkwh_fat_fp) vkwh_fat_fp, "

            strSelect1 = strSelect1 & "       SUM(qkwh_fat_p_ban) qkwh_fat_p_ban, "
            strSelect1 = strSelect1 & "       SUM(vkwh_fat_p_ban) vkwh_fat_p_ban, "

            strSelect1 = strSelect1 & "       SUM(qkwh_fat_i_ban) qkwh_fat_i_ban, "
            strSelect1 = strSelect1 & "       SUM(vkwh_fat_i_ban) vkwh_fat_i_ban, "

            strSelect1 = strSelect1 & "       SUM(qkwh_fat_fp_ban) qkwh_fat_fp_ban, "
            strSelect1 = strSelect1 & "       SUM(vkwh_fat_fp_ban) vkwh_fat_fp_ban, "

            strSelect1 = strSelect1 & "       SUM(qkwh_fat_p_liv) qkwh_fat_p_liv, "
            strSelect1 = strSelect1 & "       SUM(vkwh_fat_p_liv) vkwh_fat_p_liv, "

            strSelect1 = strSelect1 & "       SUM(qkwh_fat_fp_liv) qkwh_fat_fp_liv, "
            strSelect1 = strSelect1 & "       SUM(vkwh_fat_fp_liv) vkwh_fat_fp_liv, "

            ' The _dev and _utr pairs also have only _p and _fp variants, like _liv.
            strSelect1 = strSelect1 & "       SUM(qkwh_dev_p) qkwh_dev_p, "
            strSelect1 = strSelect1 & "       SUM(vkwh_dev_p) vkwh_dev_p, "

            strSelect1 = strSelect1 & "       SUM(qkwh_dev_fp) qkwh_dev_fp, "
            strSelect1 = strSelect1 & "       SUM(vkwh_dev_fp) vkwh_dev_fp, "

            strSelect1 = strSelect1 & "       SUM(qkwh_utr_p) qkwh_utr_p, "
            strSelect1 = strSelect1 & "       SUM(vkwh_utr_p) vkwh_utr_p, "

            strSelect1 = strSelect1 & "       SUM(qkwh_utr_fp) qkwh_utr_fp, "
            strSelect1 = strSelect1 & "       SUM(vkwh_utr_fp) vkwh_utr_fp, "

            ' These four kw pairs mirror the earlier kwh _p/_fp pairs under separate columns, so
            ' both sets reach the result row side by side.
            strSelect1 = strSelect1 & "       SUM(qkw_fat_p) qkw_fat_p, "
            strSelect1 = strSelect1 & "       SUM(vkw_fat_p) vkw_fat_p, "

            strSelect1 = strSelect1 & "       SUM(qkw_fat_fp) qkw_fat_fp, "
            strSelect1 = strSelect1 & "       SUM(vkw_fat_fp) vkw_fat_fp, "

            ' The four dif entries are indented differently inside the string. Extra spaces in SQL
            ' text change nothing in the query.
            strSelect1 = strSelect1 & "     SUM(qkw_dif_fat_p) qkw_dif_fat_p, "
            strSelect1 = strSelect1 & "     SUM(vkw_dif_fat_p) vkw_dif_fat_p, "

            strSelect1 = strSelect1 & "     SUM(qkw_dif_fat_fp) qkw_dif_fat_fp, "
            strSelect1 = strSelect1 & "     SUM(vkw_dif_fat_fp) vkw_dif_fat_fp, "

            strSelect1 = strSelect1 & "       SUM(qkw_fatu_p) qkw_fatu_p, "
            strSelect1 = strSelect1 & "       SUM(vkw_fatu_p) vkw_fatu_p, "

            strSelect1 = strSelect1 & "       SUM(qkw_fatu_fp) qkw_fatu_fp, "
            strSelect1 = strSelect1 & "       SUM(vkw_fatu_fp) vkw_fatu_fp, "

            ' These four kw entries have value sums only. The matching kwh set follows with the
            ' same four suffixes.
            strSelect1 = strSelect1 & "       SUM(vkw_dsc_prov) vkw_dsc_prov, "
            strSelect1 = strSelect1 & "       SUM(vkw_dsc_real) vkw_dsc_real, "
            strSelect1 = strSelect1 & "       SUM(vkw_dev_ccee) vkw_dev_ccee, "
            strSelect1 = strSelect1 & "       SUM(vkw_cob_ccee) vkw_cob_ccee, "

            strSelect1 = strSelect1 & "       SUM(vkwh_dsc_prov) vkwh_dsc_prov, "
            strSelect1 = strSelect1 & "       SUM(vkwh_dsc_real) vkwh_dsc_real, "
            strSelect1 = strSelect1 & "       SUM(vkwh_dev_ccee) vkwh_dev_ccee, "
            strSelect1 = strSelect1 & "       SUM(vkwh_cob_ccee) vkwh_cob_ccee, "

            ' vconreat_p/_fp and vdemreat_p/_fp are summed alongside the unsuffixed vconreat and
            ' vdemreat listed earlier, and both sets reach the result row.
            strSelect1 = strSelect1 & "       SUM(vconreat_p) vconreat_p, "
            strSelect1 = strSelect1 & "       SUM(vconreat_fp) vconreat_fp, "

            strSelect1 = strSelect1 & "       SUM(vdemreat_p) vdemreat_p, "
            strSelect1 = strSelect1 & "       SUM(vdemreat_fp) vdemreat_fp, "

            ' The reverso set lists the three quantity sums before the three value sums. It adds
            ' vkwh_reverso_importe, which has no quantity partner.
            strSelect1 = strSelect1 & "       SUM(qkwh_reversop) qkwh_reversop, "
            strSelect1 = strSelect1 & "       SUM(qkwh_reversoi) qkwh_reversoi, "
            strSelect1 = strSelect1 & "       SUM(qkwh_reversofp) qkwh_reversofp, "

            strSelect1 = strSelect1 & "       SUM(vkwh_reversop) vkwh_reversop, "
            strSelect1 = strSelect1 & "       SUM(vkwh_reversoi) vkwh_reversoi, "
            strSelect1 = strSelect1 & "       SUM(vkwh_reversofp) vkwh_reversofp, "
            strSelect1 = strSelect1 & "       SUM(vkwh_reverso_importe) vkwh_reverso_importe, "

            ' The _sefaz entries mirror the reverso set column for column, except for the importe
            ' value.
            strSelect1 = strSelect1 & "       SUM(qkwh_reversop_sefaz) qkwh_reversop_sefaz, "
            strSelect1 = strSelect1 & "       SUM(qkwh_reversoi_sefaz) qkwh_reversoi_sefaz, "
            strSelect1 = strSelect1 & "       SUM(qkwh_reversofp_sefaz) qkwh_reversofp_sefaz, "

            strSelect1 = strSelect1 & "       SUM(vkwh_reversop_sefaz) vkwh_reversop_sefaz, "
            strSelect1 = strSelect1 & "       SUM(vkwh_reversoi_sefaz) vkwh_reversoi_sefaz, "
            strSelect1 = strSelect1 & "       SUM(vkwh_reversofp_sefaz) vkwh_reversofp_sefaz, "

            ' The tax totals are summed over the same rows as the energy values, so a class line
            ' carries its own ICMS, PIS and COFINS totals.
            strSelect1 = strSelect1 & "       SUM(icms) icms, "
            strSelect1 = strSelect1 & "       SUM(pis) pis, "
            strSelect1 = strSelect1 & "       SUM(cofins) cofins, "

            ' The bases are summed next to the taxes, so each result row holds both the tax totals
            ' and their base totals for the same set of rows.
            strSelect1 = strSelect1 & "       SUM(baseicms) baseicms, "
            strSelect1 = strSelect1 & "       SUM(basepis) basepis, "
            strSelect1 = strSelect1 & "       SUM(basecofins) basecofins, "

            strSelect1 = strSelect1 & "       SUM(icmspiscof) icmspiscof, "
            strSelect1 = strSelect1 & "       SUM(isentoicms) isentoicms, "
            strSelect1 = strSelect1 & "       SUM(diferido) diferido, "

            ' The _st taxes are summed apart from icms, pis and cofins. The ST total block near
            ' the end works from icms_st through its own query, not from this list.
            strSelect1 = strSelect1 & "       SUM(icms_st) icms_st, "
            strSelect1 = strSelect1 & "       SUM(pis_st) pis_st, "
            strSelect1 = strSelect1 & "       SUM(cofins_st) cofins_st, "
            strSelect1 = strSelect1 & "       SUM(tip) tip, "
            strSelect1 = strSelect1 & "       SUM(sld_arred) sld_arred, "
            strSelect1 = strSelect1 & "       SUM(enc_finan) enc_finan, "
            strSelect1 = strSelect1 & "       SUM(dif_eltrbr) dif_eltrbr, "

            strSelect1 = strSelect1 & "       SUM(juros) juros, "
            strSelect1 = strSelect1 & "       SUM(encargo) encargo, "

            strSelect1 = strSelect1 & "       SUM(must) must, "
            strSelect1 = strSelect1 & "       SUM(convenios) convenios, "
            strSelect1 = strSelect1 & "       SUM(descontos) descontos, "
            strSelect1 = strSelect1 & "       SUM(descontos_1) descontos_1, "
            strSelect1 = strSelect1 & "       SUM(retencao) retencao, "
            strSelect1 = strSelect1 & "       SUM(diversos) diversos, "
            strSelect1 = strSelect1 & "       SUM(taxados) taxados, "
            ' total is summed like every other column. The query does not check it against the
            ' parts listed above.
            strSelect1 = strSelect1 & "       SUM(total) total, "

            ' These uppercase columns are the same ones the taxed-service blocks later sum one at
            ' a time under the alias valorFinal. Here they are summed over each customer-class
            ' range instead, so a class line carries its own share of each service charge.
            strSelect1 = strSelect1 & "       SUM(VISTORIA) vistoria, "
            strSelect1 = strSelect1 & "       SUM(VISTORIA_BIF) vistoria_bif, "
            strSelect1 = strSelect1 & "       SUM(VISTORIA_TRIF) vistoria_trif, "
            ' The alias casing varies from entry to entry, for example vistoria in lowercase and
            ' VISTORIA_GRUPOA in uppercase. DataTable column lookup by name falls back to a
            ' case-insensitive match when no two columns differ only by case, so either spelling
            ' reads the same sum.
            strSelect1 = strSelect1 & "       SUM(VISTORIA_GRUPOA) VISTORIA_GRUPOA, "

            ' SERVTAXADO and its _BIF and _TRIF variants each get their own sum. They match the
            ' three aferição blocks that read them separately later.
            strSelect1 = strSelect1 & "       SUM(SERVTAXADO) SERVTAXADO, "
            strSelect1 = strSelect1 & "       SUM(SERVTAXADO_BIF) SERVTAXADO_BIF, "
            strSelect1 = strSelect1 & "       SUM(SERVTAXADO_TRIF) SERVTAXADO_TRIF, "

            strSelect1 = strSelect1 & "       SUM(SERVTAXADO_RN) SERVTAXADO_RN, "
            strSelect1 = strSelect1 & "       SUM(SERVTAXADO_RN_BIF) SERVTAXADO_RN_BIF, "
            strSelect1 = strSelect1 & "       SUM(SERVTAXADO_RN_TRIF) SERVTAXADO_RN_TRIF, "

            strSelect1 = strSelect1 & "       SUM(SERVTAXADO_RN_GA) SERVTAXADO_RN_GA, "

            strSelect1 = strSelect1 & "       SUM(VERIFNIVEL) VERIFNIVEL, "
            strSelect1 = strSelect1 & "       SUM(VERIFNIVEL_BIF) VERIFNIVEL_BIF, "
            strSelect1 = strSelect1 & "       SUM(VERIFNIVEL_TRIF) VERIFNIVEL_TRIF, "

            ' The four EM2 entries match the four Emissão 2ª via blocks: monofásico, bifásico,
            ' trifásico and grupo A4.
            strSelect1 = strSelect1 & "       SUM(SERVTAXADO_EM2) SERVTAXADO_EM2, "
            strSelect1 = strSelect1 & "       SUM(SERVTAXADO_EM2_BIF) SERVTAXADO_EM2_BIF, "
            strSelect1 = strSelect1 & "       SUM(SERVTAXADO_EM2_TRIF) SERVTAXADO_EM2_TRIF, "
            strSelect1 = strSelect1 & "       SUM(SERVTAXADO_EM2_A4) SERVTAXADO_EM2_A4, "

            ' DESLIGPROGRAMADO has no _BIF entry. The three desligamento entries match the three
            ' desligamento blocks further down.
            strSelect1 = strSelect1 & "       SUM(DESLIGPROGRAMADO) DESLIGPROGRAMADO, "
            strSelect1 = strSelect1 & "       SUM(DESLIGPROGRAMADO_TRIF) DESLIGPROGRAMADO_TRIF, "
            strSelect1 = strSelect1 & "       SUM(DESLIGPROGRAMADO_GRUPOA4) DESLIGPROGRAMADO_GRUPOA4, "

            strSelect1 = strSelect1 & "       SUM(RELIGPROGRAMADA) RELIGPROGRAMADA, "
            strSelect1 = strSelect1 & "       SUM(RELIGPROGRAMADA_TRIF) RELIGPROGRAMADA_TRIF, "
            strSelect1 = strSelect1 & "       SUM(RELIGPROGRAMADA_GRUPOA) RELIGPROGRAMADA_GRUPOA, "

            strSelect1 = strSelect1 & "       SUM(FORNECIMENTOPULSO_GRUPOA) FORNECIMENTOPULSO_GRUPOA, "

            strSelect1 = strSelect1 & "       SUM(CUSTOADM) CUSTOADM, "
            strSelect1 = strSelect1 & "       SUM(CUSTOADM_GRUPOA) CUSTOADM_GRUPOA, "

            ' The late-payment charges are summed here per class range. They are summed again
            ' later, each column on its own, across all classes of the group.
            strSelect1 = strSelect1 & "       SUM(ACRESCIMOMULTAATRASO) ACRESCIMOMULTAATRASO, "
            strSelect1 = strSelect1 & "       SUM(JUROSATRASO) JUROSATRASO, "
            strSelect1 = strSelect1 & "       SUM(CORRECAOMONETARIA) CORRECAOMONETARIA, "
            strSelect1 = strSelect1 & "       SUM(SERVICOPRESTADOS) SERVICOPRESTADOS, "

            ' The refund columns are added exactly as stored, with no sign change, so negative
            ' entries reduce the sum.
            strSelect1 = strSelect1 & "       SUM(DEVOLUCAOAMAIOR) DEVOLUCAOAMAIOR, "
            strSelect1 = strSelect1 & "       SUM(DEVOLUCAOCONSUMO) DEVOLUCAOCONSUMO, "
            strSelect1 = strSelect1 & "       SUM(DEVOLUCAOCOBRANCAAMAIOR) DEVOLUCAOCOBRANCAAMAIOR, "
            strSelect1 = strSelect1 & "       SUM(DEVOLUCAOCOBRANCA2VIA) DEVOLUCAOCOBRANCA2VIA, "
            strSelect1 = strSelect1 & "       SUM(DEVOLUCAOAFERICAOMEDIDOR) DEVOLUCAOAFERICAOMEDIDOR, "
            strSelect1 = strSelect1 & "       SUM(DESCONTOIRRIGANTEAQUICULTOR) DESCONTOIRRIGANTEAQUICULTOR, "
            strSelect1 = strSelect1 & "       SUM(DEVOLUCAOCORRECAO) DEVOLUCAOCORRECAO, "

            strSelect1 = strSelect1 & "       SUM(RESSARCIMENTODMIC) RESSARCIMENTODMIC, "
            strSelect1 = strSelect1 & "       SUM(RESSARCIMENTODICFIC) RESSARCIMENTODICFIC, "
            strSelect1 = strSelect1 & "       SUM(RESSARCIMENTONIVELTENSAO) RESSARCIMENTONIVELTENSAO, "
            strSelect1 = strSelect1 & "       SUM(RESSARCIMENTOVIOLACAOPRAZO) RESSARCIMENTOVIOLACAOPRAZO, "
            strSelect1 = strSelect1 & "       SUM(BONUITAIPU) BONUITAIPU, "
            strSelect1 = strSelect1 & "       SUM(BONUITAIPUDEVOLVER) BONUITAIPUDEVOLVER, "
            ' Every class block sums all five micro columns over its own rows, not only the column
            ' whose name matches its class.
            strSelect1 = strSelect1 & "       SUM(MICRORESIDENCIAL) MICRORESIDENCIAL, "
            strSelect1 = strSelect1 & "       SUM(MICROINDUSTRIAL) MICROINDUSTRIAL, "
            strSelect1 = strSelect1 & "       SUM(MICROCOMERCIAL) MICROCOMERCIAL, "
            strSelect1 = strSelect1 & "       SUM(MICRORURAL) MICRORURAL, "
            strSelect1 = strSelect1 & "       SUM(MICROPODERPUBLICO) MICROPODERPUBLICO, "

            strSelect1 = strSelect1 & "       SUM(RECEITASISTEMADISTRIBUICAO) RECEITASISTEMADISTRIBUICAO, "
            strSelect1 = strSelect1 & "       SUM(RECEITASISTEMADISTRIBUICAOTAXA) RECEITASISTEMADISTRIBUICAOTAXA, "
            strSelect1 = strSelect1 & "       SUM(TUSDMUST) TUSDMUST, "
            strSelect1 = strSelect1 & "       SUM(RECEITABANDEIRA) RECEITABANDEIRA, "
            strSelect1 = strSelect1 & "       SUM(DIFERENCA) DIFERENCA, "

            ' Every class block also sums all the per-class ICMS columns over its own class range.
            ' The ICMS blocks near the end read the same columns without any class range.
            strSelect1 = strSelect1 & "       SUM(ICMSRESIDENCIAL) ICMSRESIDENCIAL, "
            strSelect1 = strSelect1 & "       SUM(ICMSINDUSTRIAL) ICMSINDUSTRIAL, "
            strSelect1 = strSelect1 & "       SUM(ICMSCOMERCIAL) ICMSCOMERCIAL, "
            strSelect1 = strSelect1 & "       SUM(ICMSRURAL) ICMSRURAL, "
            strSelect1 = strSelect1 & "       SUM(ICMSPODERPUBLICO) ICMSPODERPUBLICO, "
            strSelect1 = strSelect1 & "       SUM(ICMSILUMINACAOPUBLICA) ICMSILUMINACAOPUBLICA, "
            strSelect1 = strSelect1 & "       SUM(ICMSSERVICOPUBLICO) ICMSSERVICOPUBLICO, "
            strSelect1 = strSelect1 & "       SUM(ICMSCONSUMIDORLIVRE) ICMSCONSUMIDORLIVRE, "
            strSelect1 = strSelect1 & "       SUM(ICMSCONSUMIDORPOTENCIALMENTELIVRE) ICMSCONSUMIDORPOTENCIALMENTELIVRE, "
            strSelect1 = strSelect1 & "       SUM(ICMSIMPCIRMERSERV) ICMSIMPCIRMERSERV, "
            strSelect1 = strSelect1 & "       SUM(ICMSMESPOSTERIORILUM) ICMSMESPOSTERIORILUM, "
            strSelect1 = strSelect1 & "       SUM(ICMSMESPOSTERIORGRUPOA) ICMSMESPOSTERIORGRUPOA, "
            strSelect1 = strSelect1 & "       SUM(ICMSCONSUMIDORLIVREST) ICMSCONSUMIDORLIVREST, "
            strSelect1 = strSelect1 & "       SUM(ICMSCONSUMIDORPOTENCIALMENTELIVREST) ICMSCONSUMIDORPOTENCIALMENTELIVREST, "
            strSelect1 = strSelect1 & "       SUM(ICMSIMPCIRMERSERVST) ICMSIMPCIRMERSERVST, "
            ' Only the last entry has no trailing comma, because strFrom is appended right after
            ' this list. A column added after it must move the comma, or the query breaks before
            ' FROM.
            strSelect1 = strSelect1 & "       SUM(ICMSIMPCIRMERSERVPOSTERIORST) ICMSIMPCIRMERSERVPOSTERIORST "

            If astrGrupo = "AB" Then
                strSelect = ", IF(LEFT(grupot,1)='B','B',grupot) grupot "
            ElseIf astrGrupo = "AL" Then
                strSelect = ", grupo "
            Else
                strSelect = ", IF(LEFT(grupot,1)='B','B',grupo) grupo "
            End If

            ' strFrom always ends in " AND ", so every block must append a non-empty condition.
            ' With astrGrupo "B" this reads " FROM <tab> WHERE 1 = 1 AND LEFT(grupo,1) = 'B' AND
            ' ". A block then adds " classe between 5000 and 5999 ".
            strFrom = " FROM " & istrTabTemp & " WHERE 1 = 1 AND "
            ' "AB" adds no group filter, so every row of the temporary table is read. The rows are
            ' then split by grupot in the GROUP BY below.
            If astrGrupo <> "AB" Then
                ' "AL" gets its own branch because the final else takes only the first letter of
                ' astrGrupo. If "AL" fell through to that branch, it would become LEFT(grupo,1) =
                ' 'A' and pull in every A group.
                If astrGrupo = "AL" Then
                    ' Here astrGrupo is "AL", so this filter becomes LEFT(grupo,2) = 'AL'.
                    strFrom = strFrom & "LEFT(grupo,2) = '" & Microsoft.VisualBasic.Left(astrGrupo, 2) & "' AND "
                Else
                    If astrGrupo = "A" Then
                        ' The "A" filter leaves out groups that start with "AL", so rows exported
                        ' under "AL" are not counted again under "A". A row with grupo 'AL12'
                        ' starts with 'A' but is dropped by the second test.
                        strFrom = strFrom & "LEFT(grupo,1) = '" & Microsoft.VisualBasic.Left(astrGrupo, 1) & "'" & " AND LEFT(grupo,2) <> 'AL' AND "
                    Else
                        ' For every other value only the first letter of astrGrupo is compared.
                        ' "B" gives LEFT(grupo,1) = 'B'.
                        strFrom = strFrom & "LEFT(grupo,1) = '" & Microsoft.VisualBasic.Left(astrGrupo, 1) & "'" & " AND "
                    End If
                End If
            End If

            'completa strGroupBy
            If astrGrupo = "AB" Then
                ' The grouping decides how many rows each query returns, and so how many times
                ' Imprime runs per block. "AB" gives one row per grupot value, "A" one per full
                ' grupo, "B" one row for all of group B, and "AL" one per four-character grupo
                ' prefix. For any other value no grouping text is set. The unset string adds
                ' nothing to the query, and each query then returns a single aggregate row.
                strGroupByOrderBy = "GROUP BY grupot ASC "
            Else
                ' Each branch assigns the whole suffix text, so for a given astrGrupo exactly one
                ' branch sets strGroupByOrderBy, or none does.
                If astrGrupo = "A" Then
                    ' With "A", the filter keeps grupo values that start with "A" but not "AL",
                    ' and each distinct full grupo gives one row. For example, groups 'A3' and
                    ' 'A4' give two rows, so each class block can call Imprime twice with the same
                    ' description.
                    strGroupByOrderBy = "GROUP BY grupo ASC "
                Else
                    If astrGrupo = "B" Then
                        ' Every row that passed the "B" filter starts with 'B', so grouping by the
                        ' first letter collapses the whole group into a single result row per
                        ' query.
                        strGroupByOrderBy = "GROUP BY LEFT(grupo,1) ASC "
                    Else
                        If astrGrupo = "AL" Then
                            ' Grouping on four characters splits AL groups by their prefix. 'AL12'
                            ' and 'AL13' give two rows, while 'AL12X' and 'AL12Y' share one row
                            ' because their first four characters match.
                            strGroupByOrderBy = "GROUP BY LEFT(grupo,4) ASC "
                            ' Only "AL" gets an ORDER BY. It must come after the GROUP BY text,
                            ' and it makes the rows reach Imprime in sequencia order.
                            strGroupByOrderBy = strGroupByOrderBy & "ORDER BY sequencia"
                        End If
                    End If
                End If
            End If

            '========================================== RESIDENCIAL NORMAL(9100)

            lblInfo.Text = labelInfo & " - Residencial "
            ' Refresh repaints the label at once. The export runs on the UI thread without
            ' yielding, so without Refresh the progress text would only show after the method
            ' returns.
            lblInfo.Refresh()

            ' Every block starts strSelect from empty, so no column list from an earlier block
            ' leaks into the next query.
            strSelect = ""
            ' ncons must be in every query under this name, because each block checks row("ncons")
            ' before posting.
            strSelect = strSelect & "SELECT COUNT(*) ncons, "

            ' classe >= 9100 has no upper bound, so every class from 9100 upward is read here. The
            ' other class blocks use closed ranges below 9100, and classes such as 8000 to 9099
            ' fall in none of the ranges, so they appear in no class line.
            strWhere = " classe >= 9100 "
            ' For "B" the full text is "SELECT COUNT(*) ncons, <sums> FROM <tab> WHERE 1 = 1 AND
            ' LEFT(grupo,1) = 'B' AND  classe >= 9100 GROUP BY LEFT(grupo,1) ASC ".
            entidadeEstatis.TABLE = strSelect & strSelect1 & strFrom & strWhere & strGroupByOrderBy

            ' The query reaches Execute_2 inside the entity's TABLE property, not as a separate
            ' argument. That is why every block must set TABLE before this call.
            dt = repEstatis.Execute_2(entidadeEstatis)
            ' Rows.Count is converted to Boolean: 0 is False and any positive count is True.
            If dt.Rows.Count Then
                ' With a grouping suffix the loop can run once per group. Each pass calls Imprime
                ' with identical text arguments, and only the row itself differs.
                For Each row As DataRow In dt.Rows
                    ' An aggregate query without GROUP BY returns one row even when nothing
                    ' matches, with ncons 0 and NULL sums. This test keeps that empty row from
                    ' being posted. With a GROUP BY, groups without rows do not appear at all, so
                    ' the test drops nothing there.
                    If row("ncons") > 0 Then
                        bSvcoPublico = IIf(iTipoConsolidado = 1, True, False)
                        ' When iTipoConsolidado is 1 the description gets the suffix " (C)",
                        ' otherwise a single space. Class lines pass an empty type and an empty
                        ' extra text. The last two arguments are the two ledger accounts of the
                        ' line.
                        Call Imprime(row, "RESIDENCIAL NORMAL (9100)" & IIf(iTipoConsolidado = 1, " (C)", " "), astrGrupo, "", "T", astrGrupo, astrCabecTitulo, astrCabecGrupo, "", "", "1102.1.01.01.00.0.001", "6101.3.01.01.00.1.001")
                    End If
                Next
            End If

            '========================================== INDUSTRIAL(DIREITO/DEBITOS)

            lblInfo.Text = labelInfo & " - Industrial "
            lblInfo.Refresh()

            strSelect = ""
            strSelect = strSelect & "SELECT COUNT(*) ncons, "

            ' Class 0100 is left out here because the Consumidor Livre block posts it under its
            ' own accounts, so those rows are counted once. The sign test splits rows by their
            ' four billed kWh columns added together. With iTipoConsolidado 0 it keeps totals of
            ' zero or more, and with 1 only negative totals. A row with qkwh_fat 100, qkwh_fat_p
            ' 0, qkwh_fat_i 0 and qkwh_fat_fp -150 adds up to -50, so it is left out when
            ' iTipoConsolidado is 0. No other class block has this sign test.
            strWhere = "classe BETWEEN 0 AND 3999 AND classe <> '0100' AND (qkwh_fat+qkwh_fat_p+qkwh_fat_i+qkwh_fat_fp) " & IIf(iTipoConsolidado = 0, ">=", "<") & " 0 "
            ' strWhere here begins without a leading space, but strFrom already ends in " AND ",
            ' so the joined text still reads "AND classe BETWEEN 0 AND 3999". Any new condition
            ' must likewise not start with AND.
            entidadeEstatis.TABLE = strSelect & strSelect1 & strFrom & strWhere & strGroupByOrderBy

            dt = repEstatis.Execute_2(entidadeEstatis)
            If dt.Rows.Count Then
                For Each row As DataRow In dt.Rows
                    ' row("ncons") comes back as an Object. Comparing it with > 0 relies on late
                    ' binding, which converts the boxed count to a number at run time.
                    If row("ncons") > 0 Then
                        bSvcoPublico = (IIf(iTipoConsolidado = 1, True, False))
                        ' Industrial uses the .02 pair. The class lines step that segment from .01
                        ' for Residencial up to .07 for Serviço Público, so a new class line needs
                        ' its own segment value.
                        Call Imprime(row, "INDUSTRIAL" & IIf(iTipoConsolidado = 1, " (C)", " "), astrGrupo, "", "T", astrGrupo, astrCabecTitulo, astrCabecGrupo, "", "", "1102.1.01.02.00.0.001", "6101.3.01.02.00.1.001")
                    End If
                Next
            End If

            '=========================================  COMERCIAL

            lblInfo.Text = labelInfo & " - Com. Serviços e Outras Atividades"
            lblInfo.Refresh()

            strSelect = ""
            strSelect = strSelect & "SELECT COUNT(*) ncons, "

            ' BETWEEN includes both ends, so classes 4000 and 4999 both count as Comercial.
            strWhere = " classe between 4000 and 4999 "
            ' A row with classe 3999 goes to Industrial and one with 4000 goes to Comercial, so no
            ' class value is shared by the two blocks.
            entidadeEstatis.TABLE = strSelect & strSelect1 & strFrom & strWhere & strGroupByOrderBy

            dt = repEstatis.Execute_2(entidadeEstatis)
            If dt.Rows.Count Then
                For Each row As DataRow In dt.Rows
                    If row("ncons") > 0 Then
                        bSvcoPublico = (IIf(iTipoConsolidado = 1, True, False))
                        ' The description passed to Imprime is the same text shown on lblInfo for
                        ' this step. The two strings are typed separately, so changing one does
                        ' not update the other.
                        Call Imprime(row, "Com. Serviços e Outras Atividades" & IIf(iTipoConsolidado = 1, " (C)", " "), astrGrupo, "", "T", astrGrupo, astrCabecTitulo, astrCabecGrupo, "", "", "1102.1.01.03.00.0.001", "6101.3.01.03.00.1.001")
                    End If
                Next
            End If

            '========================================  RURAL(DIREITO)

            lblInfo.Text = labelInfo & " - Rural"
            lblInfo.Refresh()

            strSelect = ""
            strSelect = strSelect & "SELECT COUNT(*) ncons, "

            ' Rural takes classes 5000 to 5999, both ends included, right after the Comercial
            ' range.
            strWhere = " classe between 5000 and 5999 "
            ' Each class block appends the same strSelect1 text, so all eight class queries return
            ' the same set of columns and any class row can be read by the same names.
            entidadeEstatis.TABLE = strSelect & strSelect1 & strFrom & strWhere & strGroupByOrderBy

            dt = repEstatis.Execute_2(entidadeEstatis)
            If dt.Rows.Count Then
                For Each row As DataRow In dt.Rows
                    If row("ncons") > 0 Then
                        bSvcoPublico = (IIf(iTipoConsolidado = 1, True, False))
                        ' Rural's description is mixed case, while RESIDENCIAL NORMAL and
                        ' INDUSTRIAL are upper case. Imprime receives each text exactly as
                        ' written.
                        Call Imprime(row, "Rural" & IIf(iTipoConsolidado = 1, " (C)", " "), astrGrupo, "", "T", astrGrupo, astrCabecTitulo, astrCabecGrupo, "", "", "1102.1.01.04.00.0.001", "6101.3.01.04.00.1.001")
                    End If
                Next
            End If

            '=========================================  ROD. PODER PUBLICO(DIREITO)

            lblInfo.Text = labelInfo & " - Poder Público"
            lblInfo.Refresh()

            strSelect = ""
            strSelect = strSelect & "SELECT COUNT(*) ncons, "

            ' Poder Público takes 6100 to 6199 and Iluminação Pública 6400 to 6499. The ranges do
            ' not overlap, so no row is posted under both.
            strWhere = " classe between 6100 and 6199 "
            ' With astrGrupo "AL" the joined text ends "WHERE 1 = 1 AND LEFT(grupo,2) = 'AL' AND
            ' classe between 6100 and 6199 GROUP BY LEFT(grupo,4) ASC ORDER BY sequencia".
            entidadeEstatis.TABLE = strSelect & strSelect1 & strFrom & strWhere & strGroupByOrderBy

            dt = repEstatis.Execute_2(entidadeEstatis)
            If dt.Rows.Count Then
                For Each row As DataRow In dt.Rows
                    If row("ncons") > 0 Then
                        bSvcoPublico = (IIf(iTipoConsolidado = 1, True, False))
                        ' Poder Público uses the .05 pair and Iluminação Pública the .06 pair in
                        ' the same account sequence.
                        Call Imprime(row, "Poder Público" & IIf(iTipoConsolidado = 1, " (C)", " "), astrGrupo, "", "T", astrGrupo, astrCabecTitulo, astrCabecGrupo, "", "", "1102.1.01.05.00.0.001", "6101.3.01.05.00.1.001")
                    End If
                Next
            End If

            '=========================================  ILUM. PUBLICA(DIREITO)

            lblInfo.Text = labelInfo & " - Iluminação Pública"
            lblInfo.Refresh()

            strSelect = ""
            strSelect = strSelect & "SELECT COUNT(*) ncons, "

            ' A class of 6450 lands in Iluminação Pública and 6150 lands in Poder Público. A class
            ' of 6300 matches neither block.
            strWhere = " classe between 6400 and 6499 "
            ' With "A" the joined text ends "LEFT(grupo,1) = 'A' AND LEFT(grupo,2) <> 'AL' AND
            ' classe between 6400 and 6499 GROUP BY grupo ASC".
            entidadeEstatis.TABLE = strSelect & strSelect1 & strFrom & strWhere & strGroupByOrderBy

            dt = repEstatis.Execute_2(entidadeEstatis)
            If dt.Rows.Count Then
                For Each row As DataRow In dt.Rows
                    If row("ncons") > 0 Then
                        bSvcoPublico = (IIf(iTipoConsolidado = 1, True, False))

                        Call Imprime(row, "Iluminação Pública" & IIf(iTipoConsolidado = 1, " (C)", " "), astrGrupo, "", "T", astrGrupo, astrCabecTitulo, astrCabecGrupo, "", "", "1102.1.01.06.00.0.001", "6101.3.01.06.00.1.001")
                    End If
                Next
            End If

            '------------------------------------

            lblInfo.Text = labelInfo & " - Serviço Público"
            lblInfo.Refresh()

            strSelect = ""
            strSelect = strSelect & "SELECT COUNT(*) ncons, "

            ' Serviço Público takes 7000 to 7999, both ends included.
            strWhere = " classe between 7000 and 7999 "
            ' With "AB" no group condition sits between 1 = 1 and the class range, so the text
            ' reads "WHERE 1 = 1 AND  classe between 7000 and 7999 GROUP BY grupot ASC".
            entidadeEstatis.TABLE = strSelect & strSelect1 & strFrom & strWhere & strGroupByOrderBy

            dt = repEstatis.Execute_2(entidadeEstatis)
            If dt.Rows.Count Then
                For Each row As DataRow In dt.Rows
                    If row("ncons") > 0 Then
                        bSvcoPublico = (IIf(iTipoConsolidado = 1, True, False))
                        ' Serviço Público uses the .07 pair, the last one in the 1102.1.01 /
                        ' 6101.3.01 sequence used by these class lines.
                        Call Imprime(row, "Serviço Público" & IIf(iTipoConsolidado = 1, " (C)", " "), astrGrupo, "", "T", astrGrupo, astrCabecTitulo, astrCabecGrupo, "", "", "1102.1.01.07.00.0.001", "6101.3.01.07.00.1.001")
                    End If
                Next
            End If

            '=========================================  LIVRE

            lblInfo.Text = labelInfo & " - Consumidor Livre"
            lblInfo.Refresh()

            strSelect = ""
            strSelect = strSelect & "SELECT COUNT(*) ncons, "

            ' 0100 without quotes is the number 100. The Industrial block excludes the same class
            ' written as the text '0100'.
            strWhere = " classe = 0100 "
            entidadeEstatis.TABLE = strSelect & strSelect1 & strFrom & strWhere & strGroupByOrderBy

            dt = repEstatis.Execute_2(entidadeEstatis)
            If dt.Rows.Count Then
                For Each row As DataRow In dt.Rows
                    If row("ncons") > 0 Then
                        bSvcoPublico = (IIf(iTipoConsolidado = 1, True, False))
                        ' Consumidor Livre uses the second pair of accounts, unlike the other
                        ' class lines, which follow the 1102.1.01.xx / 6101.3.01.xx pattern.
                        Call Imprime(row, "Consumidor Livre" & IIf(iTipoConsolidado = 1, " (C)", " "), astrGrupo, "", "T", astrGrupo, astrCabecTitulo, astrCabecGrupo, "", "", "1102.1.01.02.00.0.002", "6101.3.05.02.00.0.001")
                    End If
                Next
            End If

            '===============================  Serviços Taxados

            lblInfo.Text = labelInfo & " - Vistorio da Unidade Consumidora – monofásico"
            lblInfo.Refresh()

            strSelect = ""
            ' From here on each block sums a single column into valorFinal and does not append
            ' strSelect1. The row handed to Imprime then has only ncons and valorFinal, plus
            ' nothing from the class sums.
            strSelect = strSelect & "SELECT COUNT(*) ncons, sum(vistoria) as valorFinal "

            ' The <> 0 test makes ncons count only consumers with this charge. Negative amounts
            ' stay in and net against positive ones: rows of 10, 0 and -4 give ncons 2 and
            ' valorFinal 6.
            strWhere = " vistoria <> 0 "
            ' strSelect1 is not appended here, so the text runs straight from "valorFinal " into "
            ' FROM". Adding strSelect1 back would need a comma after valorFinal, because strSelect
            ' ends without one.
            entidadeEstatis.TABLE = strSelect & strFrom & strWhere & strGroupByOrderBy

            dt = repEstatis.Execute_2(entidadeEstatis)
            If dt.Rows.Count Then
                For Each row As DataRow In dt.Rows
                    ' Whether a line is passed on depends only on ncons, never on valorFinal. For
                    ' example, charges of 15 and -15 give ncons 2 and valorFinal 0, and the line
                    ' still reaches Imprime with a zero amount.
                    If row("ncons") > 0 Then

                        bSvcoPublico = (IIf(iTipoConsolidado = 1, True, False))
                        ' Every taxed-service line passes type "B" and pairs a 1102.2.01 account
                        ' with a 6101.3.20.01 account. A new service line should keep that pattern
                        ' so it is posted like its neighbours.
                        Call Imprime(row, "Vistorio da Unidade Consumidora – monofásico" & IIf(iTipoConsolidado = 1, " (C)", " "), astrGrupo, "", "T", astrGrupo, astrCabecTitulo, astrCabecGrupo, "B", "", "1102.2.01.00.00.0.002", "6101.3.20.01.00.1.015")

                    End If
                Next
            End If

            lblInfo.Text = labelInfo & " - Vistorio da Unidade Consumidora – bifásico"
            lblInfo.Refresh()

            strSelect = ""
            ' A row with vistoria 0 and vistoria_bif 30 is counted by this block and skipped by
            ' the monofásico block, because each block filters on its own column.
            strSelect = strSelect & "SELECT COUNT(*) ncons, sum(vistoria_bif) as valorFinal "

            strWhere = " vistoria_bif <> 0 "
            ' Every service block appends the same strFrom and strGroupByOrderBy. With "A", a
            ' vistoria bifásico line is therefore produced for each grupo that has a nonzero
            ' charge.
            entidadeEstatis.TABLE = strSelect & strFrom & strWhere & strGroupByOrderBy

            dt = repEstatis.Execute_2(entidadeEstatis)
            If dt.Rows.Count Then
                For Each row As DataRow In dt.Rows
                    If row("ncons") > 0 Then

                        bSvcoPublico = (IIf(iTipoConsolidado = 1, True, False))
                        ' The bifásico, trifásico and Grupo A variants each read their own column,
                        ' so one consumer charged in two variants is counted in both blocks.
                        Call Imprime(row, "Vistorio da Unidade Consumidora – bifásico" & IIf(iTipoConsolidado = 1, " (C)", " "), astrGrupo, "", "T", astrGrupo, astrCabecTitulo, astrCabecGrupo, "B", "", "1102.2.01.00.00.0.015", "6101.3.20.01.00.1.026")
                    End If
                Next
            End If

            lblInfo.Text = labelInfo & " - Vistorio da Unidade Consumidora – trifásico"
            lblInfo.Refresh()

            strSelect = ""
            strSelect = strSelect & "SELECT COUNT(*) ncons, sum(vistoria_trif) as valorFinal "

            strWhere = " vistoria_trif <> 0 "
            entidadeEstatis.TABLE = strSelect & strFrom & strWhere & strGroupByOrderBy

            dt = repEstatis.Execute_2(entidadeEstatis)
            If dt.Rows.Count Then
                For Each row As DataRow In dt.Rows
                    If row("ncons") > 0 Then

                        bSvcoPublico = (IIf(iTipoConsolidado = 1, True, False))
                        ' The account suffixes do not follow block order: monofásico uses .002,
                        ' trifásico .003 and bifásico .015. Each pair has to be read from its own
                        ' block, not inferred from a neighbour.
                        Call Imprime(row, "Vistorio da Unidade Consumidora – trifásico" & IIf(iTipoConsolidado = 1, " (C)", " "), astrGrupo, "", "T", astrGrupo, astrCabecTitulo, astrCabecGrupo, "B", "", "1102.2.01.00.00.0.003", "6101.3.20.01.00.1.016")

                    End If
                Next
            End If

            lblInfo.Text = labelInfo & " - Vistorio da Unidade Consumidora – Grupo A"
            lblInfo.Refresh()

            strSelect = ""
            strSelect = strSelect & "SELECT COUNT(*) ncons, sum(VISTORIA_GRUPOA) as valorFinal "

            strWhere = " VISTORIA_GRUPOA <> 0 "
            entidadeEstatis.TABLE = strSelect & strFrom & strWhere & strGroupByOrderBy

            dt = repEstatis.Execute_2(entidadeEstatis)
            If dt.Rows.Count Then
                For Each row As DataRow In dt.Rows
                    If row("ncons") > 0 Then

                        bSvcoPublico = (IIf(iTipoConsolidado = 1, True, False))
                        ' Grupo A vistoria pairs .025 with .027. All four vistoria lines take
                        ' their first account from the 1102.2.01.00.00.0 series.
                        Call Imprime(row, "Vistorio da Unidade Consumidora – Grupo A" & IIf(iTipoConsolidado = 1, " (C)", " "), astrGrupo, "", "T", astrGrupo, astrCabecTitulo, astrCabecGrupo, "B", "", "1102.2.01.00.00.0.025", "6101.3.20.01.00.1.027")

                    End If
                Next
            End If

            '-------------------------------------------------------

            lblInfo.Text = labelInfo & " - Serviço Taxado – Aferição medidor – monofásico"
            lblInfo.Refresh()

            strSelect = ""
            strSelect = strSelect & "SELECT COUNT(*) ncons, sum(SERVTAXADO) as valorFinal "

            strWhere = " SERVTAXADO <> 0 "
            ' The aferição, nível de tensão, religação, 2ª via, desligamento and religação
            ' programada blocks below repeat the same query shape. Only the summed column, the
            ' label and the account pair change between them.
            entidadeEstatis.TABLE = strSelect & strFrom & strWhere & strGroupByOrderBy

            dt = repEstatis.Execute_2(entidadeEstatis)
            If dt.Rows.Count Then
                For Each row As DataRow In dt.Rows
                    If row("ncons") > 0 Then

                        bSvcoPublico = (IIf(iTipoConsolidado = 1, True, False))
                        ' The aferição monofásico block reads the plain SERVTAXADO column, while
                        ' the bifásico and trifásico blocks read SERVTAXADO_BIF and
                        ' SERVTAXADO_TRIF.
                        Call Imprime(row, "Serviço Taxado – Aferição medidor – monofásico" & IIf(iTipoConsolidado = 1, " (C)", " "), astrGrupo, "", "T", astrGrupo, astrCabecTitulo, astrCabecGrupo, "B", "", "1102.2.01.00.00.0.009", "6101.3.20.01.00.1.005")

                    End If
                Next
            End If

            '-----------------------------------------------------------------

            lblInfo.Text = labelInfo & " - Serviço Taxado – Aferição medidor – bifásico"
            lblInfo.Refresh()

            strSelect = ""
            strSelect = strSelect & "SELECT COUNT(*) ncons, sum(SERVTAXADO_BIF) as valorFinal "

            strWhere = " SERVTAXADO_BIF <> 0 "
            ' For "B" the full text reads "SELECT COUNT(*) ncons, sum(SERVTAXADO_BIF) as
            ' valorFinal  FROM <tab> WHERE 1 = 1 AND LEFT(grupo,1) = 'B' AND  SERVTAXADO_BIF <> 0
            ' GROUP BY LEFT(grupo,1) ASC ".
            entidadeEstatis.TABLE = strSelect & strFrom & strWhere & strGroupByOrderBy

            dt = repEstatis.Execute_2(entidadeEstatis)
            If dt.Rows.Count Then
                For Each row As DataRow In dt.Rows
                    If row("ncons") > 0 Then

                        bSvcoPublico = (IIf(iTipoConsolidado = 1, True, False))
                        Call Imprime(row, "Serviço Taxado – Aferição medidor – bifásico" & IIf(iTipoConsolidado = 1, " (C)", " "), astrGrupo, "", "T", astrGrupo, astrCabecTitulo, astrCabecGrupo, "B", "", "1102.2.01.00.00.0.022", "6101.3.20.01.00.1.023")

                    End If
                Next
            End If

            '-------------------------------------------------------

            lblInfo.Text = labelInfo & " - Serviço Taxado – Aferição medidor – trifásico"
            lblInfo.Refresh()

            strSelect = ""
            strSelect = strSelect & "SELECT COUNT(*) ncons, sum(SERVTAXADO_TRIF) as valorFinal "

            strWhere = " SERVTAXADO_TRIF <> 0 "
            entidadeEstatis.TABLE = strSelect & strFrom & strWhere & strGroupByOrderBy

            dt = repEstatis.Execute_2(entidadeEstatis)
            If dt.Rows.Count Then
                For Each row As DataRow In dt.Rows
                    If row("ncons") > 0 Then

                        bSvcoPublico = (IIf(iTipoConsolidado = 1, True, False))
                        Call Imprime(row, "Serviço Taxado – Aferição medidor – trifásico" & IIf(iTipoConsolidado = 1, " (C)", " "), astrGrupo, "", "T", astrGrupo, astrCabecTitulo, astrCabecGrupo, "B", "", "1102.2.01.00.00.0.011", "6101.3.20.01.00.1.007")

                    End If
                Next
            End If

            ' -------------
            lblInfo.Text = labelInfo & " - Verificação de Nível de Tensão - monofásico"
            lblInfo.Refresh()

            strSelect = ""
            strSelect = strSelect & "SELECT COUNT(*) ncons, sum(VERIFNIVEL) as valorFinal "

            ' For example, three rows charged 12, 12 and -12 give ncons 3 and valorFinal 12, so
            ' the count passed to Imprime includes the row whose charge was negative.
            strWhere = " VERIFNIVEL <> 0 "
            entidadeEstatis.TABLE = strSelect & strFrom & strWhere & strGroupByOrderBy

            dt = repEstatis.Execute_2(entidadeEstatis)
            If dt.Rows.Count Then
                For Each row As DataRow In dt.Rows
                    If row("ncons") > 0 Then

                        bSvcoPublico = (IIf(iTipoConsolidado = 1, True, False))
                        Call Imprime(row, "Verificação de Nível de Tensão - monofásico" & IIf(iTipoConsolidado = 1, " (C)", " "), astrGrupo, "", "T", astrGrupo, astrCabecTitulo, astrCabecGrupo, "B", "", "1102.2.01.00.00.0.016", "6101.3.20.01.00.1.017")
                    End If
                Next
            End If

            '-------------------------------------------------------

            lblInfo.Text = labelInfo & " - Verificação de Nível de Tensão - bifásico"
            lblInfo.Refresh()

            strSelect = ""
            strSelect = strSelect & "SELECT COUNT(*) ncons, sum(VERIFNIVEL_BIF) as valorFinal "

            strWhere = " VERIFNIVEL_BIF <> 0 "
            entidadeEstatis.TABLE = strSelect & strFrom & strWhere & strGroupByOrderBy

            dt = repEstatis.Execute_2(entidadeEstatis)
            If dt.Rows.Count Then
                For Each row As DataRow In dt.Rows
                    If row("ncons") > 0 Then

                        bSvcoPublico = (IIf(iTipoConsolidado = 1, True, False))
                        Call Imprime(row, "Verificação de Nível de Tensão - bifásico" & IIf(iTipoConsolidado = 1, " (C)", " "), astrGrupo, "", "T", astrGrupo, astrCabecTitulo, astrCabecGrupo, "B", "", "1102.2.01.00.00.0.024", "6101.3.20.01.00.1.025")
                    End If
                Next
            End If

            '-------------------------------------------------------

            lblInfo.Text = labelInfo & " - Verificação de Nível de Tensão - trifásico"
            lblInfo.Refresh()

            strSelect = ""
            strSelect = strSelect & "SELECT COUNT(*) ncons, sum(VERIFNIVEL_TRIF) as valorFinal "

            strWhere = " VERIFNIVEL_TRIF <> 0 "
            entidadeEstatis.TABLE = strSelect & strFrom & strWhere & strGroupByOrderBy

            dt = repEstatis.Execute_2(entidadeEstatis)
            If dt.Rows.Count Then
                For Each row As DataRow In dt.Rows
                    If row("ncons") > 0 Then

                        bSvcoPublico = (IIf(iTipoConsolidado = 1, True, False))
                        Call Imprime(row, "Verificação de Nível de Tensão - trifásico" & IIf(iTipoConsolidado = 1, " (C)", " "), astrGrupo, "", "T", astrGrupo, astrCabecTitulo, astrCabecGrupo, "B", "", "1102.2.01.00.00.0.017", "6101.3.20.01.00.1.018")
                    End If
                Next
            End If

            '-------------------------------------------------------

            lblInfo.Text = labelInfo & " - Serviço Taxado – Religação normal - monofásica"
            lblInfo.Refresh()

            strSelect = ""
            strSelect = strSelect & "SELECT COUNT(*) ncons, sum(SERVTAXADO_RN) as valorFinal "

            ' The religação normal columns carry an _RN infix. SERVTAXADO_RN_GA is a fourth
            ' variant, with its own block after trifásica.
            strWhere = " SERVTAXADO_RN <> 0 "
            entidadeEstatis.TABLE = strSelect & strFrom & strWhere & strGroupByOrderBy

            dt = repEstatis.Execute_2(entidadeEstatis)
            If dt.Rows.Count Then
                For Each row As DataRow In dt.Rows
                    If row("ncons") > 0 Then

                        bSvcoPublico = (IIf(iTipoConsolidado = 1, True, False))
                        Call Imprime(row, "Serviço Taxado – Religação normal - monofásica" & IIf(iTipoConsolidado = 1, " (C)", " "), astrGrupo, "", "T", astrGrupo, astrCabecTitulo, astrCabecGrupo, "B", "", "1102.2.01.00.00.0.004", "6101.3.20.01.00.1.008")

                    End If
                Next
            End If

            '-------------------------------------------------------

            lblInfo.Text = labelInfo & " - Serviço Taxado – Religação normal – Bifásica"
            lblInfo.Refresh()

            strSelect = ""
            strSelect = strSelect & "SELECT COUNT(*) ncons, sum(SERVTAXADO_RN_BIF) as valorFinal "

            strWhere = " SERVTAXADO_RN_BIF <> 0 "
            entidadeEstatis.TABLE = strSelect & strFrom & strWhere & strGroupByOrderBy

            dt = repEstatis.Execute_2(entidadeEstatis)
            If dt.Rows.Count Then
                For Each row As DataRow In dt.Rows
                    If row("ncons") > 0 Then

                        bSvcoPublico = (IIf(iTipoConsolidado = 1, True, False))
                        Call Imprime(row, "Serviço Taxado – Religação normal – Bifásica" & IIf(iTipoConsolidado = 1, " (C)", " "), astrGrupo, "", "T", astrGrupo, astrCabecTitulo, astrCabecGrupo, "B", "", "1102.2.01.00.00.0.012", "6101.3.20.01.00.1.012")

                    End If
                Next
            End If

            '-------------------------------------------------------

            lblInfo.Text = labelInfo & " - Serviço Taxado – Religação normal – trifásica"
            lblInfo.Refresh()

            strSelect = ""
            strSelect = strSelect & "SELECT COUNT(*) ncons, sum(SERVTAXADO_RN_TRIF) as valorFinal "

            strWhere = " SERVTAXADO_RN_TRIF <> 0 "
            entidadeEstatis.TABLE = strSelect & strFrom & strWhere & strGroupByOrderBy

            dt = repEstatis.Execute_2(entidadeEstatis)
            If dt.Rows.Count Then
                For Each row As DataRow In dt.Rows
                    If row("ncons") > 0 Then

                        bSvcoPublico = (IIf(iTipoConsolidado = 1, True, False))
                        Call Imprime(row, "Serviço Taxado – Religação normal – trifásica" & IIf(iTipoConsolidado = 1, " (C)", " "), astrGrupo, "", "T", astrGrupo, astrCabecTitulo, astrCabecGrupo, "B", "", "1102.2.01.00.00.0.005", "6101.3.20.01.00.1.010")

                    End If
                Next
            End If

            '-------------------------------------------------------

            lblInfo.Text = labelInfo & " - Serviço Taxado – Religação Normal GA"
            lblInfo.Refresh()

            strSelect = ""
            strSelect = strSelect & "SELECT COUNT(*) ncons, sum(SERVTAXADO_RN_GA) as valorFinal "

            strWhere = " SERVTAXADO_RN_GA <> 0 "
            ' The "GA" column gets its own line and accounts, apart from the mono-, bi- and
            ' trifásico religação lines.
            entidadeEstatis.TABLE = strSelect & strFrom & strWhere & strGroupByOrderBy

            dt = repEstatis.Execute_2(entidadeEstatis)
            If dt.Rows.Count Then
                For Each row As DataRow In dt.Rows
                    If row("ncons") > 0 Then

                        bSvcoPublico = (IIf(iTipoConsolidado = 1, True, False))
                        ' The GA line pairs .013 with .013, so its first and second accounts share
                        ' the final segment, as the bifásica line's .012 pair does.
                        Call Imprime(row, "Serviço Taxado – Religação Normal GA" & IIf(iTipoConsolidado = 1, " (C)", " "), astrGrupo, "", "T", astrGrupo, astrCabecTitulo, astrCabecGrupo, "B", "", "1102.2.01.00.00.0.013", "6101.3.20.01.00.1.013")

                    End If
                Next
            End If

            '-------------------------------------------------------

            lblInfo.Text = labelInfo & " - Serviço Taxado – Emissão 2ª via -monofásico"
            lblInfo.Refresh()

            strSelect = ""
            strSelect = strSelect & "SELECT COUNT(*) ncons, sum(SERVTAXADO_EM2) as valorFinal "

            ' Emissão 2ª via monofásico reads SERVTAXADO_EM2. Its bifásico, trifásico and A4
            ' variants follow as separate blocks.
            strWhere = " SERVTAXADO_EM2 <> 0 "
            entidadeEstatis.TABLE = strSelect & strFrom & strWhere & strGroupByOrderBy

            dt = repEstatis.Execute_2(entidadeEstatis)
            If dt.Rows.Count Then
                For Each row As DataRow In dt.Rows
                    If row("ncons") > 0 Then

                        bSvcoPublico = (IIf(iTipoConsolidado = 1, True, False))
                        ' The four 2ª via lines use first accounts .006, .007, .008 and .014, and
                        ' second accounts .002, .003, .004 and .014.
                        Call Imprime(row, "Serviço Taxado – Emissão 2ª via -monofásico" & IIf(iTipoConsolidado = 1, " (C)", " "), astrGrupo, "", "T", astrGrupo, astrCabecTitulo, astrCabecGrupo, "B", "", "1102.2.01.00.00.0.006", "6101.3.20.01.00.1.002")

                    End If
                Next
            End If

            '-------------------------------------------------------

            lblInfo.Text = labelInfo & " - Serviço Taxado – Emissão 2ª via – bifásico"
            lblInfo.Refresh()

            strSelect = ""
            strSelect = strSelect & "SELECT COUNT(*) ncons, sum(SERVTAXADO_EM2_BIF) as valorFinal "

            strWhere = " SERVTAXADO_EM2_BIF <> 0 "
            entidadeEstatis.TABLE = strSelect & strFrom & strWhere & strGroupByOrderBy

            dt = repEstatis.Execute_2(entidadeEstatis)
            If dt.Rows.Count Then
                For Each row As DataRow In dt.Rows
                    If row("ncons") > 0 Then

                        bSvcoPublico = (IIf(iTipoConsolidado = 1, True, False))
                        Call Imprime(row, "Serviço Taxado – Emissão 2ª via – bifásico" & IIf(iTipoConsolidado = 1, " (C)", " "), astrGrupo, "", "T", astrGrupo, astrCabecTitulo, astrCabecGrupo, "B", "", "1102.2.01.00.00.0.007", "6101.3.20.01.00.1.003")

                    End If
                Next
            End If

            '-------------------------------------------------------

            lblInfo.Text = labelInfo & " - Serviço Taxado – Emissão 2ª via -trifásico"
            lblInfo.Refresh()

            strSelect = ""
            strSelect = strSelect & "SELECT COUNT(*) ncons, sum(SERVTAXADO_EM2_TRIF) as valorFinal "

            strWhere = " SERVTAXADO_EM2_TRIF <> 0 "
            entidadeEstatis.TABLE = strSelect & strFrom & strWhere & strGroupByOrderBy

            dt = repEstatis.Execute_2(entidadeEstatis)
            If dt.Rows.Count Then
                For Each row As DataRow In dt.Rows
                    If row("ncons") > 0 Then

                        bSvcoPublico = (IIf(iTipoConsolidado = 1, True, False))
                        Call Imprime(row, "Serviço Taxado – Emissão 2ª via -trifásico" & IIf(iTipoConsolidado = 1, " (C)", " "), astrGrupo, "", "T", astrGrupo, astrCabecTitulo, astrCabecGrupo, "B", "", "1102.2.01.00.00.0.008", "6101.3.20.01.00.1.004")

                    End If
                Next
            End If

            '-------------------------------------------------------

            lblInfo.Text = labelInfo & " - Serviço Taxado – Emissão 2ª via - grupo A4"
            lblInfo.Refresh()

            strSelect = ""
            strSelect = strSelect & "SELECT COUNT(*) ncons, sum(SERVTAXADO_EM2_A4) as valorFinal "

            strWhere = " SERVTAXADO_EM2_A4 <> 0 "
            ' The group A4 2ª via column is summed under whatever group filter astrGrupo set, like
            ' every other service block.
            entidadeEstatis.TABLE = strSelect & strFrom & strWhere & strGroupByOrderBy

            dt = repEstatis.Execute_2(entidadeEstatis)
            If dt.Rows.Count Then
                For Each row As DataRow In dt.Rows
                    If row("ncons") > 0 Then

                        bSvcoPublico = (IIf(iTipoConsolidado = 1, True, False))
                        Call Imprime(row, "Serviço Taxado – Emissão 2ª via - grupo A4" & IIf(iTipoConsolidado = 1, " (C)", " "), astrGrupo, "", "T", astrGrupo, astrCabecTitulo, astrCabecGrupo, "B", "", "1102.2.01.00.00.0.014", "6101.3.20.01.00.1.014")

                    End If
                Next
            End If

            '-------------------------------------------------------

            lblInfo.Text = labelInfo & " - Desligamento Programado - monofásico"
            lblInfo.Refresh()

            strSelect = ""
            strSelect = strSelect & "SELECT COUNT(*) ncons, sum(DESLIGPROGRAMADO) as valorFinal "

            ' Desligamento monofásico reads the plain DESLIGPROGRAMADO column. The desligamento
            ' blocks that follow cover only trifásico and Grupo A.
            strWhere = " DESLIGPROGRAMADO <> 0 "
            entidadeEstatis.TABLE = strSelect & strFrom & strWhere & strGroupByOrderBy

            dt = repEstatis.Execute_2(entidadeEstatis)
            If dt.Rows.Count Then
                For Each row As DataRow In dt.Rows
                    If row("ncons") > 0 Then

                        bSvcoPublico = (IIf(iTipoConsolidado = 1, True, False))
                        Call Imprime(row, "Desligamento Programado - monofásico" & IIf(iTipoConsolidado = 1, " (C)", " "), astrGrupo, "", "T", astrGrupo, astrCabecTitulo, astrCabecGrupo, "B", "", "1102.2.01.00.00.0.026", "6101.3.20.01.00.1.028")

                    End If
                Next
            End If

            '-------------------------------------------------------

            lblInfo.Text = labelInfo & " - Desligamento Programado - trifásico"
            lblInfo.Refresh()

            strSelect = ""
            strSelect = strSelect & "SELECT COUNT(*) ncons, sum(DESLIGPROGRAMADO_TRIF) as valorFinal "

            strWhere = " DESLIGPROGRAMADO_TRIF <> 0 "
            entidadeEstatis.TABLE = strSelect & strFrom & strWhere & strGroupByOrderBy

            dt = repEstatis.Execute_2(entidadeEstatis)
            If dt.Rows.Count Then
                For Each row As DataRow In dt.Rows
                    If row("ncons") > 0 Then

                        bSvcoPublico = (IIf(iTipoConsolidado = 1, True, False))
                        Call Imprime(row, "Desligamento Programado - trifásico" & IIf(iTipoConsolidado = 1, " (C)", " "), astrGrupo, "", "T", astrGrupo, astrCabecTitulo, astrCabecGrupo, "B", "", "1102.2.01.00.00.0.018", "6101.3.20.01.00.1.019")

                    End If
                Next
            End If

            '-------------------------------------------------------

            lblInfo.Text = labelInfo & " - Desligamento Programado - Grupo A"
            lblInfo.Refresh()

            strSelect = ""
            strSelect = strSelect & "SELECT COUNT(*) ncons, sum(DESLIGPROGRAMADO_GRUPOA4) as valorFinal "

            strWhere = " DESLIGPROGRAMADO_GRUPOA4 <> 0 "
            ' The column here is DESLIGPROGRAMADO_GRUPOA4, while the label reads "Grupo A".
            entidadeEstatis.TABLE = strSelect & strFrom & strWhere & strGroupByOrderBy

            dt = repEstatis.Execute_2(entidadeEstatis)
            If dt.Rows.Count Then
                For Each row As DataRow In dt.Rows
                    If row("ncons") > 0 Then

                        bSvcoPublico = (IIf(iTipoConsolidado = 1, True, False))
                        Call Imprime(row, "Desligamento Programado - Grupo A" & IIf(iTipoConsolidado = 1, " (C)", " "), astrGrupo, "", "T", astrGrupo, astrCabecTitulo, astrCabecGrupo, "B", "", "1102.2.01.00.00.0.019", "6101.3.20.01.00.1.020")

                    End If
                Next
            End If

            '-------------------------------------------------------
            lblInfo.Text = labelInfo & " - Religação Programada - Grupo A"
            lblInfo.Refresh()

            strSelect = ""
            strSelect = strSelect & "SELECT COUNT(*) ncons, sum(RELIGPROGRAMADA_GRUPOA) as valorFinal "

            strWhere = " RELIGPROGRAMADA_GRUPOA <> 0 "
            ' Religação Programada Grupo A runs before its monofásico and trifásico variants, so
            ' Imprime receives it first of the three.
            entidadeEstatis.TABLE = strSelect & strFrom & strWhere & strGroupByOrderBy

            dt = repEstatis.Execute_2(entidadeEstatis)
            If dt.Rows.Count Then
                For Each row As DataRow In dt.Rows
                    If row("ncons") > 0 Then

                        bSvcoPublico = (IIf(iTipoConsolidado = 1, True, False))
                        Call Imprime(row, "Religação Programada - Grupo A" & IIf(iTipoConsolidado = 1, " (C)", " "), astrGrupo, "", "T", astrGrupo, astrCabecTitulo, astrCabecGrupo, "B", "", "1102.2.01.00.00.0.020", "6101.3.20.01.00.1.021")

                    End If
                Next
            End If

            '-------------------------------------------------------

            lblInfo.Text = labelInfo & " - Religação Programada - monofásico"
            lblInfo.Refresh()

            strSelect = ""
            strSelect = strSelect & "SELECT COUNT(*) ncons, sum(RELIGPROGRAMADA) as valorFinal "

            ' Religação Programada monofásico reads the plain RELIGPROGRAMADA column, which
            ' matches the unsuffixed entry in the class sum list.
            strWhere = " RELIGPROGRAMADA <> 0 "
            entidadeEstatis.TABLE = strSelect & strFrom & strWhere & strGroupByOrderBy

            dt = repEstatis.Execute_2(entidadeEstatis)
            If dt.Rows.Count Then
                For Each row As DataRow In dt.Rows
                    If row("ncons") > 0 Then

                        bSvcoPublico = (IIf(iTipoConsolidado = 1, True, False))
                        Call Imprime(row, "Religação Programada - monofásico" & IIf(iTipoConsolidado = 1, " (C)", " "), astrGrupo, "", "T", astrGrupo, astrCabecTitulo, astrCabecGrupo, "B", "", "1102.2.01.00.00.0.027", "6101.3.20.01.00.1.029")

                    End If
                Next
            End If

            '-------------------------------------------------------

            lblInfo.Text = labelInfo & " - Religação Programada - trifásico"
            lblInfo.Refresh()

            strSelect = ""
            strSelect = strSelect & "SELECT COUNT(*) ncons, sum(RELIGPROGRAMADA_TRIF) as valorFinal "

            strWhere = " RELIGPROGRAMADA_TRIF <> 0 "
            entidadeEstatis.TABLE = strSelect & strFrom & strWhere & strGroupByOrderBy

            dt = repEstatis.Execute_2(entidadeEstatis)
            If dt.Rows.Count Then
                For Each row As DataRow In dt.Rows
                    If row("ncons") > 0 Then

                        bSvcoPublico = (IIf(iTipoConsolidado = 1, True, False))
                        Call Imprime(row, "Religação Programada - trifásico" & IIf(iTipoConsolidado = 1, " (C)", " "), astrGrupo, "", "T", astrGrupo, astrCabecTitulo, astrCabecGrupo, "B", "", "1102.2.01.00.00.0.021", "6101.3.20.01.00.1.022")

                    End If
                Next
            End If

            '-------------------------------------------------------

            lblInfo.Text = labelInfo & " - Fornecimento de pulsos pot. sincronismo Grupo A"
            lblInfo.Refresh()

            strSelect = ""
            strSelect = strSelect & "SELECT COUNT(*) ncons, sum(FORNECIMENTOPULSO_GRUPOA) as valorFinal "

            ' The fornecimento de pulsos column is summed for every group the filter allows, even
            ' though its label names Grupo A. With astrGrupo "B" it is still queried, and the line
            ' is skipped only when no B row has a nonzero value.
            strWhere = " FORNECIMENTOPULSO_GRUPOA <> 0 "
            entidadeEstatis.TABLE = strSelect & strFrom & strWhere & strGroupByOrderBy

            dt = repEstatis.Execute_2(entidadeEstatis)
            If dt.Rows.Count Then
                For Each row As DataRow In dt.Rows
                    If row("ncons") > 0 Then

                        bSvcoPublico = (IIf(iTipoConsolidado = 1, True, False))
                        Call Imprime(row, "Fornecimento de pulsos pot. sincronismo Grupo A" & IIf(iTipoConsolidado = 1, " (C)", " "), astrGrupo, "", "T", astrGrupo, astrCabecTitulo, astrCabecGrupo, "B", "", "1102.2.01.00.00.0.023", "6101.3.20.01.00.1.024")

                    End If
                Next
            End If

            '-------------------------------------------------------

            lblInfo.Text = labelInfo & " - Custo Adm. de inspeção - Monofásico"
            lblInfo.Refresh()

            strSelect = ""
            strSelect = strSelect & "SELECT COUNT(*) ncons, sum(CUSTOADM) as valorFinal "

            strWhere = " CUSTOADM <> 0 "
            entidadeEstatis.TABLE = strSelect & strFrom & strWhere & strGroupByOrderBy

            dt = repEstatis.Execute_2(entidadeEstatis)
            If dt.Rows.Count Then
                For Each row As DataRow In dt.Rows
                    If row("ncons") > 0 Then

                        bSvcoPublico = (IIf(iTipoConsolidado = 1, True, False))
                        ' Custo Adm. monofásico pairs .028 with .030, and the trifásico line after
                        ' it takes .029 and .031.
                        Call Imprime(row, "Custo Adm. de inspeção - Monofásico" & IIf(iTipoConsolidado = 1, " (C)", " "), astrGrupo, "", "T", astrGrupo, astrCabecTitulo, astrCabecGrupo, "B", "", "1102.2.01.00.00.0.028", "6101.3.20.01.00.1.030")

                    End If
                Next
            End If

            '-----------------------------------------------
            lblInfo.Text = labelInfo & " - Custo Adm. de inspeção - Trifásico"
            lblInfo.Refresh()

            strSelect = ""
            strSelect = strSelect & "SELECT COUNT(*) ncons, sum(CUSTOADM_GRUPOA) as valorFinal "

            ' The label says "Trifásico" but the column summed is CUSTOADM_GRUPOA. Label and
            ' column are kept as they stand, because the label is what Imprime receives as the
            ' description.
            strWhere = " CUSTOADM_GRUPOA   <> 0 "
            entidadeEstatis.TABLE = strSelect & strFrom & strWhere & strGroupByOrderBy

            dt = repEstatis.Execute_2(entidadeEstatis)
            If dt.Rows.Count Then
                For Each row As DataRow In dt.Rows
                    If row("ncons") > 0 Then

                        bSvcoPublico = (IIf(iTipoConsolidado = 1, True, False))
                        Call Imprime(row, "Custo Adm. de inspeção - Trifásico" & IIf(iTipoConsolidado = 1, " (C)", " "), astrGrupo, "", "T", astrGrupo, astrCabecTitulo, astrCabecGrupo, "B", "", "1102.2.01.00.00.0.029", "6101.3.20.01.00.1.031")

                    End If
                Next
            End If

            '===============================  Encargos por atraso

            lblInfo.Text = labelInfo & " - Multa s/ atraso"
            lblInfo.Refresh()

            strSelect = ""
            strSelect = strSelect & "SELECT COUNT(*) ncons, sum(ACRESCIMOMULTAATRASO) as valorFinal "

            strWhere = " ACRESCIMOMULTAATRASO   <> 0 "
            ' The late-payment lines keep type "B" but move to 1102.9 and 6301.3.03 accounts.
            entidadeEstatis.TABLE = strSelect & strFrom & strWhere & strGroupByOrderBy

            dt = repEstatis.Execute_2(entidadeEstatis)
            If dt.Rows.Count Then
                For Each row As DataRow In dt.Rows
                    If row("ncons") > 0 Then

                        bSvcoPublico = (IIf(iTipoConsolidado = 1, True, False))
                        ' This is the first block that passes extra text after the type. Blocks
                        ' that pass "" leave that argument empty.
                        Call Imprime(row, "Multa s/ atraso" & IIf(iTipoConsolidado = 1, " (C)", " "), astrGrupo, "", "T", astrGrupo, astrCabecTitulo, astrCabecGrupo, "B", "Acréscimo. Moratório Contas de Energia (Multa)", "1102.9.00.00.00.0.005", "6301.3.03.00.00.0.001")

                    End If
                Next
            End If

            '--------------------------------------------------------

            lblInfo.Text = labelInfo & " - Juros sobre Atraso"
            lblInfo.Refresh()

            strSelect = ""
            strSelect = strSelect & "SELECT COUNT(*) ncons, sum(JUROSATRASO) as valorFinal "

            strWhere = " JUROSATRASO   <> 0 "
            entidadeEstatis.TABLE = strSelect & strFrom & strWhere & strGroupByOrderBy

            dt = repEstatis.Execute_2(entidadeEstatis)
            If dt.Rows.Count Then
                For Each row As DataRow In dt.Rows
                    If row("ncons") > 0 Then

                        bSvcoPublico = (IIf(iTipoConsolidado = 1, True, False))
                        ' Juros passes no extra text, while Multa and Correção Monetária on either
                        ' side pass a fixed description in that argument.
                        Call Imprime(row, "Juros sobre Atraso" & IIf(iTipoConsolidado = 1, " (C)", " "), astrGrupo, "", "T", astrGrupo, astrCabecTitulo, astrCabecGrupo, "B", "", "1102.9.00.00.00.0.006 ", "6301.3.03.00.00.0.002")

                    End If
                Next
            End If

            lblInfo.Text = labelInfo & " - Correção Monetária"
            lblInfo.Refresh()

            strSelect = ""
            strSelect = strSelect & "SELECT COUNT(*) ncons, sum(CORRECAOMONETARIA) as valorFinal "

            strWhere = " CORRECAOMONETARIA   <> 0 "
            entidadeEstatis.TABLE = strSelect & strFrom & strWhere & strGroupByOrderBy

            dt = repEstatis.Execute_2(entidadeEstatis)
            If dt.Rows.Count Then
                For Each row As DataRow In dt.Rows
                    If row("ncons") > 0 Then

                        bSvcoPublico = (IIf(iTipoConsolidado = 1, True, False))
                        ' Correção Monetária passes the same second account as Juros sobre Atraso,
                        ' 6301.3.03.00.00.0.002, so both amounts end up under one code on that
                        ' side.
                        Call Imprime(row, "Correção Monetária" & IIf(iTipoConsolidado = 1, " (C)", " "), astrGrupo, "", "T", astrGrupo, astrCabecTitulo, astrCabecGrupo, "B", "Correção Monetária sobre Atraso", "1102.9.00.00.00.0.007", "6301.3.03.00.00.0.002")

                    End If
                Next
            End If

            '--------------------------------------------------------

            lblInfo.Text = labelInfo & " - Serviços Prestados"
            lblInfo.Refresh()

            strSelect = ""
            strSelect = strSelect & "SELECT COUNT(*) ncons, sum(SERVICOPRESTADOS) as valorFinal "

            strWhere = " SERVICOPRESTADOS  <> 0 "
            entidadeEstatis.TABLE = strSelect & strFrom & strWhere & strGroupByOrderBy

            dt = repEstatis.Execute_2(entidadeEstatis)
            If dt.Rows.Count Then
                For Each row As DataRow In dt.Rows
                    If row("ncons") > 0 Then

                        bSvcoPublico = (IIf(iTipoConsolidado = 1, True, False))
                        ' The extra text passed here is a fixed string. It does not depend on the
                        ' group or the row.
                        Call Imprime(row, "Serviços Prestados" & IIf(iTipoConsolidado = 1, " (C)", " "), astrGrupo, "", "T", astrGrupo, astrCabecTitulo, astrCabecGrupo, "B", "Convênio de Arrecadação-Hospital N.Sra.Conceição (1%)", "1102.9.00.00.00.0.008", "6111.1.20.08.00.0.001")

                    End If
                Next
            End If

            '--------------------------------------------------------

            lblInfo.Text = labelInfo & " - Devolução a maior - consum. a compensar (dup.pgto)"
            lblInfo.Refresh()

            strSelect = ""
            strSelect = strSelect & "SELECT COUNT(*) ncons, sum(DEVOLUCAOAMAIOR) as valorFinal "

            strWhere = " DEVOLUCAOAMAIOR   <> 0 "
            entidadeEstatis.TABLE = strSelect & strFrom & strWhere & strGroupByOrderBy

            dt = repEstatis.Execute_2(entidadeEstatis)
            If dt.Rows.Count Then
                For Each row As DataRow In dt.Rows
                    If row("ncons") > 0 Then

                        bSvcoPublico = (IIf(iTipoConsolidado = 1, True, False))
                        ' Only the first account is given here and the second is left empty. The
                        ' same happens for Devolução de Consumo, Devolução Correção and both Bonus
                        ' Itaipu lines.
                        Call Imprime(row, "Devolução a maior - consum. a compensar (dup.pgto)" & IIf(iTipoConsolidado = 1, " (C)", " "), astrGrupo, "", "T", astrGrupo, astrCabecTitulo, astrCabecGrupo, "B", "", "1119.1.03.00.00.0.006", "")

                    End If
                Next
            End If

            '--------------------------------------------------------

            lblInfo.Text = labelInfo & " - (-) Devolução de Consumo"
            lblInfo.Refresh()

            strSelect = ""
            strSelect = strSelect & "SELECT COUNT(*) ncons, sum(DEVOLUCAOCONSUMO) as valorFinal "

            strWhere = " DEVOLUCAOCONSUMO   <> 0 "
            entidadeEstatis.TABLE = strSelect & strFrom & strWhere & strGroupByOrderBy

            dt = repEstatis.Execute_2(entidadeEstatis)
            If dt.Rows.Count Then
                For Each row As DataRow In dt.Rows
                    If row("ncons") > 0 Then

                        bSvcoPublico = (IIf(iTipoConsolidado = 1, True, False))
                        ' Devolução de Consumo passes a 6101.3.01.01 account first, the prefix
                        ' Residencial uses for its revenue account, with a different final segment
                        ' and no second account.
                        Call Imprime(row, "(-) Devolução de Consumo" & IIf(iTipoConsolidado = 1, " (C)", " "), astrGrupo, "", "T", astrGrupo, astrCabecTitulo, astrCabecGrupo, "B", "", "6101.3.01.01.00.1.003", "")

                    End If
                Next
            End If

            '--------------------------------------------------------
            lblInfo.Text = labelInfo & " - (-) Devolução de cobrança a maior"
            lblInfo.Refresh()

            strSelect = ""
            strSelect = strSelect & "SELECT COUNT(*) ncons, sum(DEVOLUCAOCOBRANCAAMAIOR) as valorFinal "

            strWhere = " DEVOLUCAOCOBRANCAAMAIOR  <> 0 "
            entidadeEstatis.TABLE = strSelect & strFrom & strWhere & strGroupByOrderBy

            dt = repEstatis.Execute_2(entidadeEstatis)
            If dt.Rows.Count Then
                For Each row As DataRow In dt.Rows
                    If row("ncons") > 0 Then

                        bSvcoPublico = (IIf(iTipoConsolidado = 1, True, False))
                        ' From here the refund lines pair a 6101.3.01 account with a 2119.1
                        ' account, with the revenue-side account passed first.
                        Call Imprime(row, "(-) Devolução de cobrança a maior" & IIf(iTipoConsolidado = 1, " (C)", " "), astrGrupo, "", "T", astrGrupo, astrCabecTitulo, astrCabecGrupo, "B", "Devolução de cobrança a maior", "6101.3.01.01.00.1.004", "2119.1.00.00.00.0.018")

                    End If
                Next
            End If

            '------------------------------------------

            lblInfo.Text = labelInfo & " - (-) Devolução de cobrança segunda via"
            lblInfo.Refresh()

            strSelect = ""
            strSelect = strSelect & "SELECT COUNT(*) ncons, sum(DEVOLUCAOCOBRANCA2VIA) as valorFinal "

            strWhere = " DEVOLUCAOCOBRANCA2VIA   <> 0 "
            entidadeEstatis.TABLE = strSelect & strFrom & strWhere & strGroupByOrderBy

            dt = repEstatis.Execute_2(entidadeEstatis)
            If dt.Rows.Count Then
                For Each row As DataRow In dt.Rows
                    If row("ncons") > 0 Then

                        bSvcoPublico = (IIf(iTipoConsolidado = 1, True, False))
                        Call Imprime(row, "(-) Devolução de cobrança segunda via" & IIf(iTipoConsolidado = 1, " (C)", " "), astrGrupo, "", "T", astrGrupo, astrCabecTitulo, astrCabecGrupo, "B", "Devolução de cobrança segunda via", "6101.3.01.01.00.1.005", "2119.1.00.00.00.0.031")

                    End If
                Next
            End If

            '-----------------------------

            lblInfo.Text = labelInfo & " - (-) Devolução - Aferição de medidor"
            lblInfo.Refresh()

            strSelect = ""
            strSelect = strSelect & "SELECT COUNT(*) ncons, sum(DEVOLUCAOAFERICAOMEDIDOR) as valorFinal "

            strWhere = " DEVOLUCAOAFERICAOMEDIDOR  <> 0 "
            entidadeEstatis.TABLE = strSelect & strFrom & strWhere & strGroupByOrderBy

            dt = repEstatis.Execute_2(entidadeEstatis)
            If dt.Rows.Count Then
                For Each row As DataRow In dt.Rows
                    If row("ncons") > 0 Then

                        bSvcoPublico = (IIf(iTipoConsolidado = 1, True, False))
                        ' This line passes no extra text, unlike the two devolução de cobrança
                        ' lines just before it, which pass their own description in that argument.
                        Call Imprime(row, "(-) Devolução - Aferição de medidor" & IIf(iTipoConsolidado = 1, " (C)", " "), astrGrupo, "", "T", astrGrupo, astrCabecTitulo, astrCabecGrupo, "B", "", "6101.3.01.01.00.1.006", "2119.1.00.00.00.0.036")

                    End If
                Next
            End If

            '------------------------------

            lblInfo.Text = labelInfo & " - (-) Desconto - Irrigante/Aquicultor"
            lblInfo.Refresh()

            strSelect = ""
            strSelect = strSelect & "SELECT COUNT(*) ncons, sum(DESCONTOIRRIGANTEAQUICULTOR) as valorFinal "

            strWhere = " DESCONTOIRRIGANTEAQUICULTOR  <> 0 "
            entidadeEstatis.TABLE = strSelect & strFrom & strWhere & strGroupByOrderBy

            dt = repEstatis.Execute_2(entidadeEstatis)
            If dt.Rows.Count Then
                For Each row As DataRow In dt.Rows
                    If row("ncons") > 0 Then

                        bSvcoPublico = (IIf(iTipoConsolidado = 1, True, False))
                        ' Irrigante/Aquicultor uses a 6101.3.01.04 account, the same prefix as the
                        ' Rural revenue account, and pairs it with a 2119.1 account.
                        Call Imprime(row, "(-) Desconto - Irrigante/Aquicultor" & IIf(iTipoConsolidado = 1, " (C)", " "), astrGrupo, "", "T", astrGrupo, astrCabecTitulo, astrCabecGrupo, "B", "Desconto - Irrigante/Aquicultor", "6101.3.01.04.00.1.002", "2119.1.00.00.00.0.021")

                    End If
                Next
            End If

            '-------------------------------------------------------------------------------------------------------------------------

            lblInfo.Text = labelInfo & " - Devolução Correção Ressarcimento Indicadores"
            lblInfo.Refresh()

            strSelect = ""
            strSelect = strSelect & "SELECT COUNT(*) ncons, sum(DEVOLUCAOCORRECAO) as valorFinal "

            strWhere = " DEVOLUCAOCORRECAO  <> 0 "
            entidadeEstatis.TABLE = strSelect & strFrom & strWhere & strGroupByOrderBy

            dt = repEstatis.Execute_2(entidadeEstatis)
            If dt.Rows.Count Then
                For Each row As DataRow In dt.Rows
                    If row("ncons") > 0 Then

                        bSvcoPublico = (IIf(iTipoConsolidado = 1, True, False))
                        ' Like Devolução a maior, this line gives only the first account.
                        Call Imprime(row, "Devolução Correção Ressarcimento Indicadores" & IIf(iTipoConsolidado = 1, " (C)", " "), astrGrupo, "", "T", astrGrupo, astrCabecTitulo, astrCabecGrupo, "B", "", "6305.3.99.00.00.1.009", "")

                    End If
                Next
            End If

            ' vbCrLf adds a line break after the step text, so the label shows an extra empty line
            ' while this query runs. The next block rebuilds the text from labelInfo, which
            ' removes the break. An exception raised during this step would carry the break into
            ' the error message.
            lblInfo.Text = labelInfo & " - Ressarcimento DMIC" & vbCrLf
            lblInfo.Refresh()

            strSelect = ""
            strSelect = strSelect & "SELECT COUNT(*) ncons, sum(RESSARCIMENTODMIC) as valorFinal "

            strWhere = " RESSARCIMENTODMIC  <> 0 "
            entidadeEstatis.TABLE = strSelect & strFrom & strWhere & strGroupByOrderBy

            dt = repEstatis.Execute_2(entidadeEstatis)
            If dt.Rows.Count Then
                For Each row As DataRow In dt.Rows
                    If row("ncons") > 0 Then

                        bSvcoPublico = (IIf(iTipoConsolidado = 1, True, False))
                        ' The ressarcimento lines pair 6105 or 6305 accounts with 2119.1 accounts.
                        ' Each indicator has its own column and its own account pair.
                        Call Imprime(row, "Ressarcimento DMIC" & IIf(iTipoConsolidado = 1, " (C)", " "), astrGrupo, "", "T", astrGrupo, astrCabecTitulo, astrCabecGrupo, "B", "", "6105.3.19.06.00.0.001", "2119.1.00.00.00.0.015")

                    End If
                Next
            End If

            '-------------------------------------------------------------------------------------------------------------------------

            lblInfo.Text = labelInfo & " - Ressarcimento DIC/FIC"
            lblInfo.Refresh()

            strSelect = ""
            strSelect = strSelect & "SELECT COUNT(*) ncons, sum(RESSARCIMENTODICFIC) as valorFinal "

            strWhere = " RESSARCIMENTODICFIC  <> 0 "
            entidadeEstatis.TABLE = strSelect & strFrom & strWhere & strGroupByOrderBy

            dt = repEstatis.Execute_2(entidadeEstatis)
            If dt.Rows.Count Then
                For Each row As DataRow In dt.Rows
                    If row("ncons") > 0 Then

                        bSvcoPublico = (IIf(iTipoConsolidado = 1, True, False))
                        ' DIC/FIC pairs a 6305.3.99 account with its 2119.1 account, while DMIC,
                        ' Nível de Tensão and Violação de Prazo use 6105.3.19.06 accounts.
                        Call Imprime(row, "Ressarcimento DIC/FIC" & IIf(iTipoConsolidado = 1, " (C)", " "), astrGrupo, "", "T", astrGrupo, astrCabecTitulo, astrCabecGrupo, "B", "", "6305.3.99.00.00.1.011", "2119.1.00.00.00.0.014")

                    End If
                Next
            End If

            '--------------------------

            lblInfo.Text = labelInfo & " - Ressarcimento Nível de Tensão"
            lblInfo.Refresh()

            strSelect = ""
            strSelect = strSelect & "SELECT COUNT(*) ncons, sum(RESSARCIMENTONIVELTENSAO) as valorFinal "

            strWhere = " RESSARCIMENTONIVELTENSAO  <> 0 "
            entidadeEstatis.TABLE = strSelect & strFrom & strWhere & strGroupByOrderBy

            dt = repEstatis.Execute_2(entidadeEstatis)
            If dt.Rows.Count Then
                For Each row As DataRow In dt.Rows
                    If row("ncons") > 0 Then

                        bSvcoPublico = (IIf(iTipoConsolidado = 1, True, False))
                        ' Nível de Tensão uses 6105.3.19.06.00.0.003, which falls between DMIC's
                        ' .001 and Violação de Prazo's .004.
                        Call Imprime(row, "Ressarcimento Nível de Tensão" & IIf(iTipoConsolidado = 1, " (C)", " "), astrGrupo, "", "T", astrGrupo, astrCabecTitulo, astrCabecGrupo, "B", "", "6105.3.19.06.00.0.003", "2119.1.00.00.00.0.012")

                    End If
                Next
            End If

            '-------

            lblInfo.Text = labelInfo & " - Ressarcimento Violação de Prazo"
            lblInfo.Refresh()

            strSelect = ""
            strSelect = strSelect & "SELECT COUNT(*) ncons, sum(RESSARCIMENTOVIOLACAOPRAZO) as valorFinal "

            strWhere = " RESSARCIMENTOVIOLACAOPRAZO  <> 0 "
            entidadeEstatis.TABLE = strSelect & strFrom & strWhere & strGroupByOrderBy

            dt = repEstatis.Execute_2(entidadeEstatis)
            If dt.Rows.Count Then
                For Each row As DataRow In dt.Rows
                    If row("ncons") > 0 Then

                        bSvcoPublico = (IIf(iTipoConsolidado = 1, True, False))
                        Call Imprime(row, "Ressarcimento Violação de Prazo" & IIf(iTipoConsolidado = 1, " (C)", " "), astrGrupo, "", "T", astrGrupo, astrCabecTitulo, astrCabecGrupo, "B", "", "6105.3.19.06.00.0.004", "2119.1.00.00.00.0.011")

                    End If
                Next
            End If

            '-----------------------------

            lblInfo.Text = labelInfo & " - Bonus Itaipu (9.11)"
            lblInfo.Refresh()

            strSelect = ""
            strSelect = strSelect & "SELECT COUNT(*) ncons, sum(BONUITAIPU) as valorFinal "

            strWhere = " BONUITAIPU  <> 0 "
            entidadeEstatis.TABLE = strSelect & strFrom & strWhere & strGroupByOrderBy

            dt = repEstatis.Execute_2(entidadeEstatis)
            If dt.Rows.Count Then
                For Each row As DataRow In dt.Rows
                    If row("ncons") > 0 Then

                        bSvcoPublico = (IIf(iTipoConsolidado = 1, True, False))
                        ' Both Bonus Itaipu lines give only the first account, and both use a
                        ' 2119.1 account.
                        Call Imprime(row, "Bonus Itaipu (9.11)" & IIf(iTipoConsolidado = 1, " (C)", " "), astrGrupo, "", "T", astrGrupo, astrCabecTitulo, astrCabecGrupo, "B", "", "2119.1.00.00.00.0.004", "")

                    End If
                Next
            End If

            '-----------------------------

            lblInfo.Text = labelInfo & " - Bonus Itaipu a devolver (9.11)"
            lblInfo.Refresh()

            strSelect = ""
            strSelect = strSelect & "SELECT COUNT(*) ncons, sum(BONUITAIPUDEVOLVER) as valorFinal "

            strWhere = " BONUITAIPUDEVOLVER  <> 0 "
            ' Bonus Itaipu and Bonus Itaipu a devolver read separate columns, so a row with both
            ' values nonzero is counted once in each of the two lines.
            entidadeEstatis.TABLE = strSelect & strFrom & strWhere & strGroupByOrderBy

            dt = repEstatis.Execute_2(entidadeEstatis)
            If dt.Rows.Count Then
                For Each row As DataRow In dt.Rows
                    If row("ncons") > 0 Then

                        bSvcoPublico = (IIf(iTipoConsolidado = 1, True, False))
                        Call Imprime(row, "Bonus Itaipu a devolver (9.11)" & IIf(iTipoConsolidado = 1, " (C)", " "), astrGrupo, "", "T", astrGrupo, astrCabecTitulo, astrCabecGrupo, "B", "", "2119.1.00.00.00.0.009", "")

                    End If
                Next
            End If

            '-----------------------------

            lblInfo.Text = labelInfo & " - Micro residencial"
            lblInfo.Refresh()

            strSelect = ""
            strSelect = strSelect & "SELECT COUNT(*) ncons, sum(MICRORESIDENCIAL) as valorFinal "

            strWhere = " MICRORESIDENCIAL  <> 0 "
            entidadeEstatis.TABLE = strSelect & strFrom & strWhere & strGroupByOrderBy

            dt = repEstatis.Execute_2(entidadeEstatis)
            If dt.Rows.Count Then
                For Each row As DataRow In dt.Rows
                    If row("ncons") > 0 Then

                        bSvcoPublico = (IIf(iTipoConsolidado = 1, True, False))
                        ' The five micro lines use consecutive 6105.3.01.01.13.1 accounts, one per
                        ' class, each paired with its own 2119.1 account.
                        Call Imprime(row, "Micro residencial" & IIf(iTipoConsolidado = 1, " (C)", " "), astrGrupo, "", "T", astrGrupo, astrCabecTitulo, astrCabecGrupo, "B", "", "6105.3.01.01.13.1.002", "2119.1.00.00.00.0.019")

                    End If
                Next
            End If

            '-----------------------------

            lblInfo.Text = labelInfo & " - Micro Industrial"
            lblInfo.Refresh()

            strSelect = ""
            strSelect = strSelect & "SELECT COUNT(*) ncons, sum(MICROINDUSTRIAL) as valorFinal "

            strWhere = " MICROINDUSTRIAL  <> 0 "
            entidadeEstatis.TABLE = strSelect & strFrom & strWhere & strGroupByOrderBy

            dt = repEstatis.Execute_2(entidadeEstatis)
            If dt.Rows.Count Then
                For Each row As DataRow In dt.Rows
                    If row("ncons") > 0 Then

                        bSvcoPublico = (IIf(iTipoConsolidado = 1, True, False))
                        ' The micro account suffixes do not follow block order: residencial .002,
                        ' industrial .005, comercial .004, rural .003 and poder público .001.
                        Call Imprime(row, "Micro Industrial" & IIf(iTipoConsolidado = 1, " (C)", " "), astrGrupo, "", "T", astrGrupo, astrCabecTitulo, astrCabecGrupo, "B", "", "6105.3.01.01.13.1.005", "2119.1.00.00.00.0.035")

                    End If
                Next
            End If

            '-----------------------------

            lblInfo.Text = labelInfo & " - Micro Comercial"
            lblInfo.Refresh()

            strSelect = ""
            strSelect = strSelect & "SELECT COUNT(*) ncons, sum(MICROCOMERCIAL) as valorFinal "

            strWhere = " MICROCOMERCIAL  <> 0 "
            entidadeEstatis.TABLE = strSelect & strFrom & strWhere & strGroupByOrderBy

            dt = repEstatis.Execute_2(entidadeEstatis)
            If dt.Rows.Count Then
                For Each row As DataRow In dt.Rows
                    If row("ncons") > 0 Then

                        bSvcoPublico = (IIf(iTipoConsolidado = 1, True, False))
                        Call Imprime(row, "Micro Comercial" & IIf(iTipoConsolidado = 1, " (C)", " "), astrGrupo, "", "T", astrGrupo, astrCabecTitulo, astrCabecGrupo, "B", "", "6105.3.01.01.13.1.004", "2119.1.00.00.00.0.034")

                    End If
                Next
            End If

            '-----------------------------

            lblInfo.Text = labelInfo & " - Micro Rural"
            lblInfo.Refresh()

            strSelect = ""
            strSelect = strSelect & "SELECT COUNT(*) ncons, sum(MICRORURAL) as valorFinal "

            strWhere = " MICRORURAL  <> 0 "
            entidadeEstatis.TABLE = strSelect & strFrom & strWhere & strGroupByOrderBy

            dt = repEstatis.Execute_2(entidadeEstatis)
            If dt.Rows.Count Then
                For Each row As DataRow In dt.Rows
                    If row("ncons") > 0 Then

                        bSvcoPublico = (IIf(iTipoConsolidado = 1, True, False))
                        Call Imprime(row, "Micro Rural" & IIf(iTipoConsolidado = 1, " (C)", " "), astrGrupo, "", "T", astrGrupo, astrCabecTitulo, astrCabecGrupo, "B", "", "6105.3.01.01.13.1.003", "2119.1.00.00.00.0.024")

                    End If
                Next
            End If

            '-----------------------------

            lblInfo.Text = labelInfo & " - Micro Poder Público"
            lblInfo.Refresh()

            strSelect = ""
            strSelect = strSelect & "SELECT COUNT(*) ncons, sum(MICROPODERPUBLICO) as valorFinal "

            strWhere = " MICROPODERPUBLICO  <> 0 "
            entidadeEstatis.TABLE = strSelect & strFrom & strWhere & strGroupByOrderBy

            dt = repEstatis.Execute_2(entidadeEstatis)
            If dt.Rows.Count Then
                For Each row As DataRow In dt.Rows
                    If row("ncons") > 0 Then

                        bSvcoPublico = (IIf(iTipoConsolidado = 1, True, False))
                        Call Imprime(row, "Micro Poder Público" & IIf(iTipoConsolidado = 1, " (C)", " "), astrGrupo, "", "T", astrGrupo, astrCabecTitulo, astrCabecGrupo, "B", "", "6105.3.01.01.13.1.001", "2119.1.00.00.00.0.016")

                    End If
                Next
            End If

            '-----------------------------

            lblInfo.Text = labelInfo & " - Receita Uso Sistema de Distribuição (MUST)"
            lblInfo.Refresh()

            strSelect = ""
            strSelect = strSelect & "SELECT COUNT(*) ncons, sum(RECEITASISTEMADISTRIBUICAO) as valorFinal "

            strWhere = " RECEITASISTEMADISTRIBUICAO  <> 0 "
            entidadeEstatis.TABLE = strSelect & strFrom & strWhere & strGroupByOrderBy

            dt = repEstatis.Execute_2(entidadeEstatis)

            If dt.Rows.Count Then
                For Each row As DataRow In dt.Rows
                    If row("ncons") > 0 Then

                        bSvcoPublico = (IIf(iTipoConsolidado = 1, True, False))
                        ' The two distribution-system revenue lines read separate columns, so MUST
                        ' and the connection fee are posted apart even for the same consumer.
                        Call Imprime(row, "Receita Uso Sistema de Distribuição (MUST)" & IIf(iTipoConsolidado = 1, " (C)", " "), astrGrupo, "", "T", astrGrupo, astrCabecTitulo, astrCabecGrupo, "B", "", "1102.1.01.02.00.0.006", "6101.3.05.03.00.0.001")

                    End If
                Next
            End If

            '-----------------------------

            lblInfo.Text = labelInfo & " - Receita Uso Sistema de Distribuição (Taxa de Conexão)"
            lblInfo.Refresh()

            strSelect = ""
            strSelect = strSelect & "SELECT COUNT(*) ncons, sum(RECEITASISTEMADISTRIBUICAOTAXA) as valorFinal "

            strWhere = " RECEITASISTEMADISTRIBUICAOTAXA  <> 0 "
            entidadeEstatis.TABLE = strSelect & strFrom & strWhere & strGroupByOrderBy

            dt = repEstatis.Execute_2(entidadeEstatis)

            If dt.Rows.Count Then
                For Each row As DataRow In dt.Rows
                    If row("ncons") > 0 Then

                        bSvcoPublico = (IIf(iTipoConsolidado = 1, True, False))
                        ' The Taxa de Conexão line uses 1102.1.01.02.00.0.007 and a 6101.3.06
                        ' account. The MUST line above uses .006 and a 6101.3.05 account.
                        Call Imprime(row, "Receita Uso Sistema de Distribuição (Taxa de Conexão)" & IIf(iTipoConsolidado = 1, " (C)", " "), astrGrupo, "", "T", astrGrupo, astrCabecTitulo, astrCabecGrupo, "B", "", "1102.1.01.02.00.0.007", "6101.3.06.02.00.1.003")

                    End If
                Next
            End If

            '-----------------------------

            lblInfo.Text = labelInfo & " - TUSD / MUST"
            lblInfo.Refresh()

            strSelect = ""
            strSelect = strSelect & "SELECT COUNT(*) ncons, sum(TUSDMUST) as valorFinal "

            strWhere = " TUSDMUST  <> 0 "
            entidadeEstatis.TABLE = strSelect & strFrom & strWhere & strGroupByOrderBy

            dt = repEstatis.Execute_2(entidadeEstatis)
            If dt.Rows.Count Then
                For Each row As DataRow In dt.Rows
                    If row("ncons") > 0 Then

                        bSvcoPublico = (IIf(iTipoConsolidado = 1, True, False))
                        ' TUSD/MUST carries extra text and a 1119.1.09 account, unlike the two
                        ' revenue lines above it.
                        Call Imprime(row, "TUSD / MUST" & IIf(iTipoConsolidado = 1, " (C)", " "), astrGrupo, "", "T", astrGrupo, astrCabecTitulo, astrCabecGrupo, "B", "TUSD / MUST - Formação", "1119.1.09.01.00.8.002", "6101.3.21.02.00.0.001")

                    End If
                Next
            End If

            '-----------------------------

            lblInfo.Text = labelInfo & " - Receita Bandeira"
            lblInfo.Refresh()

            strSelect = ""
            strSelect = strSelect & "SELECT COUNT(*) ncons, sum(RECEITABANDEIRA) as valorFinal "

            strWhere = " RECEITABANDEIRA  <> 0 "
            entidadeEstatis.TABLE = strSelect & strFrom & strWhere & strGroupByOrderBy

            dt = repEstatis.Execute_2(entidadeEstatis)
            If dt.Rows.Count Then
                For Each row As DataRow In dt.Rows
                    If row("ncons") > 0 Then

                        bSvcoPublico = (IIf(iTipoConsolidado = 1, True, False))
                        ' Receita Bandeira passes a 6101.3.09 account first and a 2111.2.07
                        ' account second.
                        Call Imprime(row, "Receita Bandeira" & IIf(iTipoConsolidado = 1, " (C)", " "), astrGrupo, "", "T", astrGrupo, astrCabecTitulo, astrCabecGrupo, "B", "", "6101.3.09.01.00.2.001", "2111.2.07.00.00.0.001")

                    End If
                Next
            End If

            lblInfo.Text = labelInfo & " - ICMS - Residencial"
            lblInfo.Refresh()

            strSelect = ""
            strSelect = strSelect & "SELECT COUNT(*) ncons, sum(ICMSRESIDENCIAL) as valorFinal "

            strWhere = " ICMSRESIDENCIAL  <> 0 "
            ' Each ICMS class line sums a column already split by class in the temporary table.
            ' The class ranges used by the energy blocks are not applied here.
            entidadeEstatis.TABLE = strSelect & strFrom & strWhere & strGroupByOrderBy

            dt = repEstatis.Execute_2(entidadeEstatis)
            If dt.Rows.Count Then
                For Each row As DataRow In dt.Rows
                    If row("ncons") > 0 Then

                        bSvcoPublico = (IIf(iTipoConsolidado = 1, True, False))
                        ' Every per-class ICMS line passes type "D" and only the first account, a
                        ' 6101.3.30.04 account. The ICMS totals further down pass type "C" and
                        ' only the second account.
                        Call Imprime(row, "ICMS - Residencial" & IIf(iTipoConsolidado = 1, " (C)", " "), astrGrupo, "", "T", astrGrupo, astrCabecTitulo, astrCabecGrupo, "D", "", "6101.3.30.04.00.1.006", "")

                    End If
                Next
            End If

            lblInfo.Text = labelInfo & " - ICMS - Industrial"
            lblInfo.Refresh()

            strSelect = ""
            strSelect = strSelect & "SELECT COUNT(*) ncons, sum(ICMSINDUSTRIAL) as valorFinal "

            strWhere = " ICMSINDUSTRIAL  <> 0 "
            entidadeEstatis.TABLE = strSelect & strFrom & strWhere & strGroupByOrderBy

            dt = repEstatis.Execute_2(entidadeEstatis)
            If dt.Rows.Count Then
                For Each row As DataRow In dt.Rows
                    If row("ncons") > 0 Then

                        bSvcoPublico = (IIf(iTipoConsolidado = 1, True, False))
                        ' Industrial ICMS uses .007, one step after Residencial's .006. The
                        ' per-class ICMS accounts keep rising by one up to Serviço Público at
                        ' .012.
                        Call Imprime(row, "ICMS - Industrial" & IIf(iTipoConsolidado = 1, " (C)", " "), astrGrupo, "", "T", astrGrupo, astrCabecTitulo, astrCabecGrupo, "D", "", "6101.3.30.04.00.1.007", "")

                    End If
                Next
            End If

            lblInfo.Text = labelInfo & " - ICMS - Com, Serviços e Outras Atividades"
            lblInfo.Refresh()

            strSelect = ""
            strSelect = strSelect & "SELECT COUNT(*) ncons, sum(ICMSCOMERCIAL) as valorFinal "

            strWhere = " ICMSCOMERCIAL  <> 0 "
            entidadeEstatis.TABLE = strSelect & strFrom & strWhere & strGroupByOrderBy

            dt = repEstatis.Execute_2(entidadeEstatis)
            If dt.Rows.Count Then
                For Each row As DataRow In dt.Rows
                    If row("ncons") > 0 Then

                        bSvcoPublico = (IIf(iTipoConsolidado = 1, True, False))
                        Call Imprime(row, "ICMS - Com, Serviços e Outras Atividades" & IIf(iTipoConsolidado = 1, " (C)", " "), astrGrupo, "", "T", astrGrupo, astrCabecTitulo, astrCabecGrupo, "D", "", "6101.3.30.04.00.1.008", "")

                    End If
                Next
            End If

            lblInfo.Text = labelInfo & " - ICMS - Rural"
            lblInfo.Refresh()

            strSelect = ""
            strSelect = strSelect & "SELECT COUNT(*) ncons, sum(ICMSRURAL) as valorFinal "

            strWhere = " ICMSRURAL  <> 0 "
            entidadeEstatis.TABLE = strSelect & strFrom & strWhere & strGroupByOrderBy

            dt = repEstatis.Execute_2(entidadeEstatis)
            If dt.Rows.Count Then
                For Each row As DataRow In dt.Rows
                    If row("ncons") > 0 Then

                        bSvcoPublico = (IIf(iTipoConsolidado = 1, True, False))
                        Call Imprime(row, "ICMS - Rural" & IIf(iTipoConsolidado = 1, " (C)", " "), astrGrupo, "", "T", astrGrupo, astrCabecTitulo, astrCabecGrupo, "D", "", "6101.3.30.04.00.1.009", "")

                    End If
                Next
            End If

            lblInfo.Text = labelInfo & " - ICMS - Poder Público"
            lblInfo.Refresh()

            strSelect = ""
            strSelect = strSelect & "SELECT COUNT(*) ncons, sum(ICMSPODERPUBLICO) as valorFinal "

            strWhere = " ICMSPODERPUBLICO  <> 0 "
            entidadeEstatis.TABLE = strSelect & strFrom & strWhere & strGroupByOrderBy

            dt = repEstatis.Execute_2(entidadeEstatis)
            If dt.Rows.Count Then
                For Each row As DataRow In dt.Rows
                    If row("ncons") > 0 Then

                        bSvcoPublico = (IIf(iTipoConsolidado = 1, True, False))
                        Call Imprime(row, "ICMS - Poder Público" & IIf(iTipoConsolidado = 1, " (C)", " "), astrGrupo, "", "T", astrGrupo, astrCabecTitulo, astrCabecGrupo, "D", "", "6101.3.30.04.00.1.010", "")

                    End If
                Next
            End If

            lblInfo.Text = labelInfo & " - ICMS - iluminação Pública"
            lblInfo.Refresh()

            strSelect = ""
            strSelect = strSelect & "SELECT COUNT(*) ncons, sum(ICMSILUMINACAOPUBLICA) as valorFinal "

            strWhere = " ICMSILUMINACAOPUBLICA  <> 0 "
            entidadeEstatis.TABLE = strSelect & strFrom & strWhere & strGroupByOrderBy

            dt = repEstatis.Execute_2(entidadeEstatis)
            If dt.Rows.Count Then
                For Each row As DataRow In dt.Rows
                    If row("ncons") > 0 Then

                        bSvcoPublico = (IIf(iTipoConsolidado = 1, True, False))
                        Call Imprime(row, "ICMS - iluminação Pública" & IIf(iTipoConsolidado = 1, " (C)", " "), astrGrupo, "", "T", astrGrupo, astrCabecTitulo, astrCabecGrupo, "D", "", "6101.3.30.04.00.1.011", "")

                    End If
                Next
            End If

            lblInfo.Text = labelInfo & " - ICMS - Serviço Público"
            lblInfo.Refresh()

            strSelect = ""
            strSelect = strSelect & "SELECT COUNT(*) ncons, sum(ICMSSERVICOPUBLICO) as valorFinal "

            strWhere = " ICMSSERVICOPUBLICO  <> 0 "
            entidadeEstatis.TABLE = strSelect & strFrom & strWhere & strGroupByOrderBy

            dt = repEstatis.Execute_2(entidadeEstatis)
            If dt.Rows.Count Then
                For Each row As DataRow In dt.Rows
                    If row("ncons") > 0 Then

                        bSvcoPublico = (IIf(iTipoConsolidado = 1, True, False))
                        Call Imprime(row, "ICMS - Serviço Público" & IIf(iTipoConsolidado = 1, " (C)", " "), astrGrupo, "", "T", astrGrupo, astrCabecTitulo, astrCabecGrupo, "D", "", "6101.3.30.04.00.1.012", "")

                    End If
                Next
            End If

            lblInfo.Text = labelInfo & " - ICMS - Consumidor Livre"
            lblInfo.Refresh()

            strSelect = ""
            strSelect = strSelect & "SELECT COUNT(*) ncons, sum(ICMSCONSUMIDORLIVRE) as valorFinal "

            strWhere = " ICMSCONSUMIDORLIVRE  <> 0 "
            entidadeEstatis.TABLE = strSelect & strFrom & strWhere & strGroupByOrderBy

            dt = repEstatis.Execute_2(entidadeEstatis)
            If dt.Rows.Count Then
                For Each row As DataRow In dt.Rows
                    If row("ncons") > 0 Then

                        ' Consumidor Livre and Potencialmente Livre use 6101.3.30.04.00.0 and .2
                        ' accounts, unlike the .1 accounts of the classes above.
                        bSvcoPublico = (IIf(iTipoConsolidado = 1, True, False))
                        Call Imprime(row, "ICMS - Consumidor Livre" & IIf(iTipoConsolidado = 1, " (C)", " "), astrGrupo, "", "T", astrGrupo, astrCabecTitulo, astrCabecGrupo, "D", "", "6101.3.30.04.00.0.001", "")

                    End If
                Next
            End If

            lblInfo.Text = labelInfo & " - ICMS - Consumidor Potencialmente Livre"
            lblInfo.Refresh()

            strSelect = ""
            strSelect = strSelect & "SELECT COUNT(*) ncons, sum(ICMSCONSUMIDORPOTENCIALMENTELIVRE) as valorFinal "

            strWhere = " ICMSCONSUMIDORPOTENCIALMENTELIVRE  <> 0 "
            entidadeEstatis.TABLE = strSelect & strFrom & strWhere & strGroupByOrderBy

            dt = repEstatis.Execute_2(entidadeEstatis)
            If dt.Rows.Count Then
                For Each row As DataRow In dt.Rows
                    If row("ncons") > 0 Then

                        bSvcoPublico = (IIf(iTipoConsolidado = 1, True, False))
                        Call Imprime(row, "ICMS - Consumidor Potencialmente Livre" & IIf(iTipoConsolidado = 1, " (C)", " "), astrGrupo, "", "T", astrGrupo, astrCabecTitulo, astrCabecGrupo, "D", "", "6101.3.30.04.00.2.001", "")

                    End If
                Next
            End If

            lblInfo.Text = labelInfo & " - ICMS - Imp. s/ Circulação de Merc. e Serviços"
            lblInfo.Refresh()

            strSelect = ""
            ' valorFinal is SUM(icms) minus the absolute value of SUM(ICMSIMPCIRMERSERV). With
            ' icms 1000 and ICMSIMPCIRMERSERV -150 the result is 850, and it is also 850 when the
            ' second sum is +150. The joined text reads "...SUM(ICMSIMPCIRMERSERV)END)". The
            ' closing parenthesis keeps END a separate token, so any change that ends this part
            ' without ")" needs a space before END.
            strSelect = strSelect & "SELECT COUNT(*) ncons, " & "(SUM(icms) - CASE WHEN SUM(ICMSIMPCIRMERSERV) < 0 THEN SUM(ICMSIMPCIRMERSERV) * -1 ELSE SUM(ICMSIMPCIRMERSERV)" &
                                                               "END) AS valorFinal  "

            ' Rows with icms of zero or less are left out of both sums, including their
            ' ICMSIMPCIRMERSERV amounts.
            strWhere = " icms > 0 "
            ' Under "AB" this total is produced once per grupot value, and each one is reduced by
            ' that group's own ICMSIMPCIRMERSERV sum. With "B" there is a single total for the
            ' whole group.
            entidadeEstatis.TABLE = strSelect & strFrom & strWhere & strGroupByOrderBy

            dt = repEstatis.Execute_2(entidadeEstatis)
            If dt.Rows.Count Then
                For Each row As DataRow In dt.Rows
                    If row("ncons") > 0 Then

                        bSvcoPublico = (IIf(iTipoConsolidado = 1, True, False))
                        ' The total line passes type "C", an empty first account and only the
                        ' second account, a 2105.2.01 account.
                        Call Imprime(row, "ICMS - Imp. s/ Circulação de Merc. e Serviços" & IIf(iTipoConsolidado = 1, " (C)", " "), astrGrupo, "", "T", astrGrupo, astrCabecTitulo, astrCabecGrupo, "C", "", "", "2105.2.01.00.00.0.001")

                    End If
                Next
            End If

            lblInfo.Text = labelInfo & " - ICMS - Mês posterior - ILUM.PUBLICA GRUPO B"
            lblInfo.Refresh()

            strSelect = ""
            ' ICMSMESPOSTERIORILUM is summed under the astrGrupo filter like the blocks before it,
            ' even though its label names group B. With "A" it sums the A rows.
            strSelect = strSelect & "SELECT COUNT(*) ncons, sum(ICMSMESPOSTERIORILUM) as valorFinal "

            strWhere = " ICMSMESPOSTERIORILUM  <> 0 "
            entidadeEstatis.TABLE = strSelect & strFrom & strWhere & strGroupByOrderBy

            dt = repEstatis.Execute_2(entidadeEstatis)
            If dt.Rows.Count Then
                For Each row As DataRow In dt.Rows
                    If row("ncons") > 0 Then
                        bSvcoPublico = (IIf(iTipoConsolidado = 1, True, False))
                        ' Mês posterior Ilum. Pública and Mês posterior Grupo A both post to
                        ' 2105.2.01.00.00.0.004.
                        Call Imprime(row, "ICMS - Mês posterior - ILUM.PUBLICA GRUPO B" & IIf(iTipoConsolidado = 1, " (C)", " "), astrGrupo, "", "T", astrGrupo, astrCabecTitulo, astrCabecGrupo, "C", "", "", "2105.2.01.00.00.0.004")

                    End If
                Next
            End If

            lblInfo.Text = labelInfo & " - ICMS - Mês posterior - GRUPO A"
            lblInfo.Refresh()

            strSelect = ""
            ' This query is complete in itself. It does not use strFrom, strWhere or
            ' strGroupByOrderBy, and it names its table directly. The filter and grouping chosen
            ' by astrGrupo do not narrow it, so it returns the group A ICMS total on every call.
            strSelect = strSelect & "SELECT COUNT(*) ncons, sum(icms) as valorFinal " & "FROM temp_estatis where LEFT(grupo,1) = 'A' GROUP BY LEFT(grupo,1)  ASC"

            ' TABLE gets the query text alone here, with nothing appended.
            entidadeEstatis.TABLE = strSelect

            ' The statement carries its own GROUP BY on the first letter, so it returns at most
            ' one row, holding the count and icms total of every group A row in temp_estatis. With
            ' no group A rows it returns no row at all.
            dt = repEstatis.Execute_2(entidadeEstatis)
            If dt.Rows.Count Then
                For Each row As DataRow In dt.Rows
                    If row("ncons") > 0 Then
                        bSvcoPublico = (IIf(iTipoConsolidado = 1, True, False))
                        Call Imprime(row, "ICMS - Mês posterior - GRUPO A" & IIf(iTipoConsolidado = 1, " (C)", " "), astrGrupo, "", "T", astrGrupo, astrCabecTitulo, astrCabecGrupo, "C", "", "", "2105.2.01.00.00.0.004")

                    End If
                Next
            End If

            '----------------------------------------------------------------------------ST COMERCIAL

            lblInfo.Text = labelInfo & " - ICMS - Consumidor Livre - ST"
            lblInfo.Refresh()

            strSelect = ""
            strSelect = strSelect & "SELECT COUNT(*) ncons, sum(ICMSCONSUMIDORLIVREST) as valorFinal "

            strWhere = " ICMSCONSUMIDORLIVREST  <> 0 "
            entidadeEstatis.TABLE = strSelect & strFrom & strWhere & strGroupByOrderBy

            dt = repEstatis.Execute_2(entidadeEstatis)
            If dt.Rows.Count Then
                For Each row As DataRow In dt.Rows
                    If row("ncons") > 0 Then

                        bSvcoPublico = (IIf(iTipoConsolidado = 1, True, False))
                        ' The two ST consumer lines use 6101.3.30.04.00.0.004 and .2.002. They
                        ' follow the segment pattern of the non-ST Livre and Potencialmente Livre
                        ' lines, with different final numbers.
                        Call Imprime(row, "ICMS - Consumidor Livre - ST" & IIf(iTipoConsolidado = 1, " (C)", " "), astrGrupo, "", "T", astrGrupo, astrCabecTitulo, astrCabecGrupo, "D", "", "6101.3.30.04.00.0.004", "")

                    End If
                Next
            End If

            lblInfo.Text = labelInfo & " - ICMS - Consumidor Potencialmente Livre - ST"
            lblInfo.Refresh()

            strSelect = ""
            strSelect = strSelect & "SELECT COUNT(*) ncons, sum(ICMSCONSUMIDORPOTENCIALMENTELIVREST) as valorFinal "

            strWhere = " ICMSCONSUMIDORPOTENCIALMENTELIVREST  <> 0 "
            entidadeEstatis.TABLE = strSelect & strFrom & strWhere & strGroupByOrderBy

            dt = repEstatis.Execute_2(entidadeEstatis)
            If dt.Rows.Count Then
                For Each row As DataRow In dt.Rows
                    If row("ncons") > 0 Then

                        bSvcoPublico = (IIf(iTipoConsolidado = 1, True, False))
                        Call Imprime(row, "ICMS - Consumidor Potencialmente Livre - ST" & IIf(iTipoConsolidado = 1, " (C)", " "), astrGrupo, "", "T", astrGrupo, astrCabecTitulo, astrCabecGrupo, "D", "", "6101.3.30.04.00.2.002", "")

                    End If
                Next
            End If

            lblInfo.Text = labelInfo & " - ICMS - Imp.s/Circulação de Merc. e Serviços - ST"
            lblInfo.Refresh()

            strSelect = ""
            ' This is the same formula as the non-ST total, using icms_st and ICMSIMPCIRMERSERVST:
            ' SUM(icms_st) 1000 and an ST sum of -200 or +200 both give 800. This total sums the
            ' icms_st column.
            strSelect = strSelect & "SELECT COUNT(*) ncons, " & "(SUM(icms_st) - CASE WHEN SUM(ICMSIMPCIRMERSERVST) < 0 THEN SUM(ICMSIMPCIRMERSERVST) * -1 ELSE SUM(ICMSIMPCIRMERSERVST)" &
                                                               "END) AS valorFinal  "

            ' Rows with icms_st of zero or less are left out of both sums.
            strWhere = " icms_st > 0 "
            entidadeEstatis.TABLE = strSelect & strFrom & strWhere & strGroupByOrderBy

            dt = repEstatis.Execute_2(entidadeEstatis)
            If dt.Rows.Count Then
                For Each row As DataRow In dt.Rows
                    If row("ncons") > 0 Then

                        bSvcoPublico = (IIf(iTipoConsolidado = 1, True, False))
                        ' The ST total posts to 2105.2.01.00.00.0.003, and the ST mês posterior
                        ' line below posts to .005.
                        Call Imprime(row, "ICMS - Imp.s/Circulação de Merc. e Serviços - ST" & IIf(iTipoConsolidado = 1, " (C)", " "), astrGrupo, "", "T", astrGrupo, astrCabecTitulo, astrCabecGrupo, "C", "", "", "2105.2.01.00.00.0.003")

                    End If
                Next
            End If

            lblInfo.Text = labelInfo & " - ICMS - Imp.s/Circul. de Merc. e Serv. - ST - Mês posterior"
            lblInfo.Refresh()

            strSelect = ""
            ' The ST mês posterior column is summed directly, without the icms_st > 0 filter the
            ' ST total uses. A row counts here whenever this column is nonzero, whatever its
            ' icms_st value.
            strSelect = strSelect & "SELECT COUNT(*) ncons, sum(ICMSIMPCIRMERSERVPOSTERIORST) as valorFinal "

            strWhere = " ICMSIMPCIRMERSERVPOSTERIORST  <> 0 "
            entidadeEstatis.TABLE = strSelect & strFrom & strWhere & strGroupByOrderBy

            dt = repEstatis.Execute_2(entidadeEstatis)
            If dt.Rows.Count Then
                For Each row As DataRow In dt.Rows
                    If row("ncons") > 0 Then

                        bSvcoPublico = (IIf(iTipoConsolidado = 1, True, False))
                        ' This is the last block, so it is the final line Imprime receives from
                        ' this method. No step after it resets lblInfo, so the label keeps this
                        ' step's text when the run ends.
                        Call Imprime(row, "ICMS - Imp.s/Circul. de Merc. e Serv. - ST - Mês posterior" & IIf(iTipoConsolidado = 1, " (C)", " "), astrGrupo, "", "T", astrGrupo, astrCabecTitulo, astrCabecGrupo, "C", "", "", "2105.2.01.00.00.0.005")

                    End If
                Next
            End If

        Catch ex As Exception
            ' Err.Description holds the caught exception's message. lblInfo.Text is set just
            ' before each query, so appending it names the step that failed. Imprime calls made by
            ' earlier blocks are not undone here.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: sFiltraTabTemporaria_classe" & lblInfo.Text, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub


End Class
