' Exports one billing month of invoices to a semicolon-separated text file at the path typed in
' txtArquivo. A single SQL script first rebuilds a session temporary table of proportional tariffs
' for each distinct reading period, group and tariff. The same script then selects the month's
' invoices joined to unit, consumer, benefit and that tariff table. Each returned row becomes 130
' fields: classification codes derived from codclas, ta, grupo and flags, formatted dates,
' identity data, and amounts read from the invoice's itensserv text through BuscaValorItem.
' LigDes(False) and the wait cursor are set before the query, and both are restored after success
' and in the Catch block.
Imports dalmera.BLL
Imports dalmera.ENTIDADE
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class frmGerarDadosSiase
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds a per-session tariff table, reads the month's invoices joined to unit, consumer,
    ''' benefit and tariff data, and writes one line of 130 semicolon-separated fields per invoice.
    ''' Any exception stops the export and shows its description.
    ''' </summary>
    Private Sub ProcessaNovo()
        ' These per-invoice locals are assigned from the current DataRow inside the loop. The
        ' declarations only fix their types, so a Date local that receives the string default
        ' 1900-01-01 is converted on assignment.
        Dim cFlgMedFat, cFlgStatus, sCodClas As String
        ' These flags are read as Short from the row, and every later test compares them with 1,
        ' so any other non-null value behaves like 0.
        Dim iTipoRegistro, iFlgMicroGeracao, iFlgMicroGeracaoDistribuida, iFlgFatParcialmenteCativo, iFlgTarifaBranca, iLivre_Verde, iUsina As Short
        ' dVlrItens holds the amount of item 030201009 and is used only to choose the supply
        ' voltage group for Group B.
        Dim dVlrItens As Double
        Dim sFase, sTarifaAplicada, sGrupo, sTipoFase, sItens As String
        ' dDataLig and dDataLigAnt take the current and previous reading dates (dataleit and
        ' dataleitant), and fields 10 and 11 output them.
        Dim dDataEmissao, dDataVenc, dDataLig, dDataLigAnt As Date
        Dim sTipoFat As String
        ' dMesAno keeps anomes_fat as a yyyyMM number. Field 13 compares it with a formatted
        ' disconnection date, and field 100 compares it with numeric month bounds.
        Dim dMesAno, dNumNota As Double
        ' Zone, book and account are joined without a separator into field 18, and the zone alone
        ' is the key of the IBGE lookup for field 26.
        Dim sZona, sLivro, sConta, sNDoCl As String
        Dim iConsReg, iUnidId As Integer
        Dim sNumMedidor As String
        Dim dTotalFatura, dValorLiq As Double
        Dim sUCRegiao As String
        ' The unit's connection date always goes to field 12, while the disconnection date appears
        ' in field 13 only in its own billing month.
        Dim dUCDataLig, dUCDataDesl As Date
        Dim sUCSitDMI, sUCNome, sUCCpfCnpj As String
        Dim iUCConsId As Integer
        Dim sUCEndRua, sUEndNumero, sUEndBairro, sUEndCep, sUEndCod, sUCMedidor, sUCCNAE, sDestNome, sDestCpfCnpj, sDestBacen, sDestCnae As String
        ' Benefit dates come from the ranked nis row, which is joined only for class 9105. Every
        ' other invoice gets NULL here, hence the 1900-01-01 default, which fields 14 and 15 print
        ' as empty.
        Dim dDtCadBeneficio, dDtAltBeneficio As Date
        Dim sCodFamiliar, sNumBpc, sFlgBpc, sFlgQuilombola, sFlgIndigena, sFlgMultifamilia As String
        ' Fields are stored in indexes 1-130; index 0 is never written.
        Dim werArq(130) As String
        ' iPos walks field indexes 1 to 130 while the output line is assembled.
        Dim iPos As Short
        Dim WerLinha As String
        ' iFicha receives the number from FreeFile just before the file is opened and stays 0
        ' until then, which the Catch block checks before closing.
        Dim iFicha As Short
        ' Str accumulates the whole multi-statement SQL script, which goes out in a single call.
        Dim Str As String

        ' Tariffs for the current invoice, copied from the joined nftarifas_siase columns. Each
        ' one is 0 when the invoice's class or group does not read it.
        Dim dTarifaBaixaRenda As Decimal = 0
        Dim dTarifaResid As Decimal = 0
        Dim dTarifaRural As Decimal = 0
        Dim dTarifaAPontaTu As Decimal = 0
        Dim dTarifaAPontaTe As Decimal = 0
        Dim dTarifaAForaPontaTu As Decimal = 0
        Dim dTarifaAForaPontaTe As Decimal = 0
        ' These consumption amounts come from itensserv per invoice. They are kept in variables
        ' because the value fields multiply them by the tariffs (fields 106, 107, 108, 112, 113
        ' and 114).
        Dim dConsPontaTu As Decimal = 0
        Dim dConsPontaTe As Decimal = 0
        Dim dConsForaPontaTu As Decimal = 0
        Dim dConsForaPontaTe As Decimal = 0
        Dim dConsGeral As Decimal = 0
        Dim dConsIrrigacao As Decimal = 0
        ' The cancellation and rebilling flags come from the SQL columns cancelada and
        ' refaturamento and choose the value of field 1.
        Dim bFatCancelada As Boolean = False
        Dim bFatRefaturamento As Boolean = False
        ' These classification outputs feed fields 2 to 7.
        Dim sTipoConsumidor As String = ""
        Dim sSubClasse As String = ""
        Dim sModalTarifaria As String = ""
        Dim sTipoClasse As String = ""
        Dim sClassMGr As String = ""
        Dim sIdGrupoTensao As String = ""
        Dim iDaysInMonth As Integer
        ' Declared without a type, so it is an Object holding the String from ToString, and it is
        ' concatenated into the SQL text as it stands.
        Dim dUltimoDiaAnterior
        Dim sMedidor3Canais As String

        ' DaysInMonth gives the last day of the chosen month, so dUltimoDiaAnterior becomes that
        ' day as a yyyy-MM-dd string; for February in a leap year the day is 29.
        iDaysInMonth = DateTime.DaysInMonth(dtpMesAno.Value.Year, dtpMesAno.Value.Month)
        dUltimoDiaAnterior = New DateTime(dtpMesAno.Value.Year, dtpMesAno.Value.Month, iDaysInMonth).ToString("yyyy-MM-dd")

        ' Read once per export. The irrigation splits in fields 43, 50, 87 and 108 compare this
        ' value with "S" for every invoice.
        sMedidor3Canais = GetConfig("fatura.Calculo.GD.Irrigante.Medidor3Canais", "S", Nothing, "")

        Dim _P_economia As Boolean = False
        ' All the work runs inside one Try. A failure in the query, the file or any conversion
        ' therefore ends in the Catch, which closes an opened file and restores the form.
        Try

            ' Returns before LigDes(False) and the wait cursor, so there is nothing to restore.
            If Trim(txtArquivo.Text) = "" Then
                MsgBox("Você deve selecionar o local de gravação", MsgBoxStyle.Information, "Mensagem do Sistema")
                Return
            End If

            ' The label is refreshed at once because the query runs on the UI thread, and the
            ' label would not repaint until the call returns.
            lblInfo.Text = " Buscando as faturas, aguarde..."
            lblInfo.Refresh()
            Me.Cursor = Cursors.WaitCursor

            ' LigDes(False) is paired with a LigDes(True) on the success path and another in the
            ' Catch.
            LigDes(False)

            '/* Tabela auxiliar para armazenar as faixas de tarifações. */
            Str = ""
            ' The temporary table lives only in the current connection's session. Dropping it
            ' first lets a second export on the same connection run the CREATE again.
            Str = Str & " DROP TEMPORARY TABLE IF EXISTS `nftarifas_siase`;" & VBCrLf & VBCrLf
            ' CREATE ... AS SELECT takes its column types from the query. The table therefore
            ' holds the seven grouped columns of aux plus the seven tariff columns computed here.
            Str = Str & " CREATE TEMPORARY TABLE `nftarifas_siase` AS" & VBCrLf
            Str = Str & " SELECT `aux`.*, " & VBCrLf
            ' Group A rows get four proportional tariffs over the reading period. Each code is
            ' str_tarifa with a four-character suffix appended, and Group B rows get 0.00 in these
            ' columns.
            Str = Str & "        IF(`grupo` = 'A', `fn_tarifa_proporcional`(`dataleitant`, `dataleit`, CONCAT(`str_tarifa`, '1301'), `GrupoA_ou_IP`), 0.00) AS `tarifa_a_ponta_te`,    " & VBCrLf
            Str = Str & "        IF(`grupo` = 'A', `fn_tarifa_proporcional`(`dataleitant`, `dataleit`, CONCAT(`str_tarifa`, '1201'), `GrupoA_ou_IP`), 0.00) AS `tarifa_a_ponta_tu`,  " & VBCrLf
            Str = Str & "        IF(`grupo` = 'A', `fn_tarifa_proporcional`(`dataleitant`, `dataleit`, CONCAT(`str_tarifa`, '1302'), `GrupoA_ou_IP`), 0.00) AS `tarifa_a_fpont_te`,   " & VBCrLf
            Str = Str & "        IF(`grupo` = 'A', `fn_tarifa_proporcional`(`dataleitant`, `dataleit`, CONCAT(`str_tarifa`, '1202'), `GrupoA_ou_IP`), 0.00) AS `tarifa_a_fpont_tu`, " & VBCrLf
            ' Group B rows use three fixed ten-character tariff codes instead of str_tarifa. Their
            ' values therefore depend only on the reading period and the GrupoA_ou_IP flag, and
            ' Group A rows get 0.00.
            Str = Str & "        IF(`grupo` = 'B', `fn_tarifa_proporcional`(`dataleitant`, `dataleit`,                 '01B1011101', `GrupoA_ou_IP`), 0.00) AS `tarifa_resid`,   " & VBCrLf
            Str = Str & "        IF(`grupo` = 'B', `fn_tarifa_proporcional`(`dataleitant`, `dataleit`,                 '01B2011101', `GrupoA_ou_IP`), 0.00) AS `tarifa_rural`,         " & VBCrLf
            Str = Str & "        IF(`grupo` = 'B', `fn_tarifa_proporcional`(`dataleitant`, `dataleit`,                 '01B1021104', `GrupoA_ou_IP`), 0.00) AS `tarifa_bxren`    " & VBCrLf
            Str = Str & " FROM ( SELECT `nf`.`dataleitant`, " & VBCrLf
            Str = Str & "               `nf`.`dataleit`, " & VBCrLf
            Str = Str & "               `nf`.`grupo`, " & VBCrLf
            Str = Str & "               `nf`.`ta`, " & VBCrLf
            Str = Str & "               `nf`.`livre_verde`," & VBCrLf
            ' GrupoA_ou_IP is a boolean expression stored as a column: true for Group A or class
            ' 6401. It is passed to fn_tarifa_proporcional, and the final join must rebuild it the
            ' same way to find the matching row.
            Str = Str & "               `nf`.`grupo` = 'A' OR `nf`.`codclas` = '6401' AS `GrupoA_ou_IP`, " & VBCrLf
            ' Builds '01' + modality + '01'. AL and A3 become 'AV' when livre_verde is set;
            ' otherwise A3 stays 'A3' and AL becomes 'AA'. Every other ta uses its own characters
            ' 3-4. For example, ta '01A4' gives '01A401', and the ponta TE band code is then
            ' '01A4011301'.
            Str = Str & "               CONCAT('01', IF(MID(`ta`, 3, 2) IN ('AL', 'A3'), IF(`livre_verde`, 'AV', IF(MID(`nf`.`ta`, 3, 2) = 'A3', 'A3', 'AA')), MID(`nf`.`ta`, 3, 2)), '01') AS `str_tarifa` " & VBCrLf
            Str = Str & "        FROM `nf` " & VBCrLf

            If _P_economia Then
                Str = Str & " WHERE `anomes_fat` = 202509 " & "   and (nf.tarifa_branca = 1 OR nf.irrigacao_aquicultura = 1) " & VBCrLf
            Else
                ' Takes invoices billed in the chosen month that are not cancelled or were
                ' cancelled in a later month. It also takes invoices billed in an earlier month
                ' and cancelled in this one. The month is written as yyyyMM, for example 202402.
                Str = Str & String.Format("        WHERE ((`nf`.`anomes_fat` = '{0}' AND (`nf`.`flgst` <> 'C' OR (`nf`.`flgst` = 'C' AND `nf`.`anomes_cancelamento` > '{1}'))) ", VB6.Format(dtpMesAno.Value, "yyyyMM"), VB6.Format(dtpMesAno.Value, "yyyyMM")) & VBCrLf
                Str = Str & String.Format("           OR (`nf`.`anomes_cancelamento` = '{0}' AND (`nf`.`anomes_fat` <> `nf`.`anomes_cancelamento`))) ", VB6.Format(dtpMesAno.Value, "yyyyMM")) & VBCrLf
                ' Only Group A, classes starting with 5 and class 9105 get tariff rows. Every
                ' other invoice gets NULL tariff columns from the LEFT JOIN, which are read as 0
                ' further down.
                Str = Str & "          AND (`grupo` = 'A' OR LEFT(`codclas`, 1) = 5 OR `codclas` = 9105) " & VBCrLf
            End If

            ' Grouping by all seven columns evaluates fn_tarifa_proporcional once per distinct
            ' reading period, group and tariff, not once per invoice. It also makes each join key
            ' unique in the temp table.
            Str = Str & "        GROUP BY 1, 2, 3, 4, 5, 6, 7) `aux`;" & VBCrLf & VBCrLf

            ' The final SELECT returns every nf column plus derived and joined columns. The loop
            ' below reads these aliases by name, so renaming one here breaks the matching dtr.Item
            ' call.
            Str = Str & " SELECT `nf`.* , " & VBCrLf
            ' mesano_aux turns anomes_fat into MM/yyyy by appending day 01 and parsing the result,
            ' so 202402 becomes 02/2024. It is written to field 17.
            Str = Str & "        DATE_FORMAT(STR_TO_DATE(CONCAT(`nf`.`anomes_fat`, '01'), '%Y%m%d'), '%m/%Y') AS `mesano_aux`, " & VBCrLf
            ' Cancelled means cancelled in the chosen month and billed in a different month.
            ' IFNULL turns the NULL from a missing cancellation month into False.
            Str = Str & String.Format("        IFNULL((`nf`.`anomes_cancelamento` = '{0}' AND (`nf`.`anomes_fat` <> `nf`.`anomes_cancelamento`)), False) AS `cancelada`, ", VB6.Format(dtpMesAno.Value, "yyyyMM")) & VBCrLf
            ' Rebilling requires flgmedfat 'S' and a billing month different from the cancellation
            ' month. A NULL cancellation month yields NULL, which IFNULL turns into False.
            Str = Str & "        IFNULL((`nf`.`flgmedfat` = 'S' AND (`nf`.`anomes_fat` <> `nf`.`anomes_cancelamento`)), False) AS `refaturamento`, " & VBCrLf
            ' Unit columns get a uc_ prefix so they do not clash with nf columns of the same name
            ' in nf.*, such as cpf_cnpj.
            Str = Str & "        `uc_faturamento`.`regiao`                    AS `uc_regiao`, " & VBCrLf
            Str = Str & "        `uc_faturamento`.`data_ligacao`              AS `uc_data_ligacao`, " & VBCrLf
            Str = Str & "        `uc_faturamento`.`data_desligamento`         AS `uc_data_desligamento`, " & VBCrLf
            Str = Str & "        `uc_faturamento`.`situacao`                  AS `uc_situacao`, " & VBCrLf
            Str = Str & "        `uc_faturamento`.`nome`                      AS `uc_nome`, " & VBCrLf
            Str = Str & "        `uc_faturamento`.`cpf_cnpj`                  AS `uc_cpf_cnpj`, " & VBCrLf
            Str = Str & "        `uc_faturamento`.`cons_id`                   AS `uc_cons_id`, " & VBCrLf
            ' Semicolons in these address parts become spaces so they cannot split a field of the
            ' semicolon-separated output.
            Str = Str & "        REPLACE(`uc_faturamento`.`end`, ';', ' ')    AS `uc_endrua`, " & VBCrLf
            Str = Str & "        REPLACE(`uc_faturamento`.`numero`, ';', ' ') AS `uc_endnumero`, " & VBCrLf
            Str = Str & "        REPLACE(`uc_faturamento`.`bairro`, ';', ' ') AS `uc_endbairro`, " & VBCrLf
            Str = Str & "        REPLACE(`uc_faturamento`.`cep`, ';', ' ')    AS `uc_endcep`, " & VBCrLf
            Str = Str & "        `uc_faturamento`.`codend`                    AS `uc_endcod`, " & VBCrLf
            Str = Str & "        `uc_faturamento`.`num`                       AS `uc_medidor`, " & VBCrLf
            Str = Str & "        `uc_faturamento`.`cnae`                      AS `uc_cnae`, " & VBCrLf
            ' When no consum row matches, the consumer name, document and registration become
            ' empty strings instead of NULL.
            Str = Str & "        IFNULL(`consum`.`nome`,'')                   AS `c_nome`, " & VBCrLf
            Str = Str & "        IFNULL(`consum`.`cgc`,'')                    AS `c_cpf_cnpj`, " & VBCrLf
            Str = Str & "        IFNULL(`consum`.`matricula`,'')              AS `c_matricula`, " & VBCrLf
            Str = Str & "        `nftarifas_siase`.`tarifa_a_ponta_te`, " & VBCrLf
            Str = Str & "        `nftarifas_siase`.`tarifa_a_ponta_tu`, " & VBCrLf
            Str = Str & "        `nftarifas_siase`.`tarifa_a_fpont_te`, " & VBCrLf
            Str = Str & "        `nftarifas_siase`.`tarifa_a_fpont_tu`, " & VBCrLf
            Str = Str & "        `nftarifas_siase`.`tarifa_resid`, " & VBCrLf
            Str = Str & "        `nftarifas_siase`.`tarifa_rural`, " & VBCrLf
            Str = Str & "        `nftarifas_siase`.`tarifa_bxren`, " & VBCrLf
            Str = Str & "        `nis`.`data_cadastro` AS `dt_cad_beneficio`, " & VBCrLf
            Str = Str & "        `nis`.`cod_familiar_fam`, " & VBCrLf
            Str = Str & "        `nis`.`numero_beneficio_bpc`, " & VBCrLf
            Str = Str & "        `nis`.`bpc`, " & VBCrLf
            Str = Str & "        `nis`.`indigena`, " & VBCrLf
            Str = Str & "        `nis`.`quilombola`, " & VBCrLf
            Str = Str & "        `nis`.`multifamiliar`, " & VBCrLf
            Str = Str & "        `nis`.`data_alteracao` AS `dt_alt_beneficio` " & VBCrLf
            ' nf drives the query. Every join is a LEFT JOIN, so an invoice stays in the result
            ' even when its unit, consumer, benefit or tariff row is missing.
            Str = Str & " FROM `nf` " & VBCrLf
            Str = Str & " LEFT JOIN `uc_faturamento` ON `uc_faturamento`.`id` = `nf`.`unid_id` " & VBCrLf
            Str = Str & " LEFT JOIN `consum` ON `consum`.`consreg` = `nf`.`cons_id` " & VBCrLf
            ' The innermost query ranks the records and keeps their ids; the outer query then
            ' reads the full nis rows for those ids.
            Str = Str & " LEFT JOIN ( SELECT *" & VBCrLf
            Str = Str & "             FROM `nis` " & VBCrLf
            Str = Str & "             WHERE `id` IN ( SELECT `id` " & VBCrLf
            Str = Str & "                             FROM ( SELECT `id`, " & VBCrLf
            ' Ranks benefit records per unit and consumer: ativo is 1 or 0, so an active record
            ' gets 1,000,000,000 added to its timestamp and outranks any inactive one registered
            ' up to about 31 years later. For example, active at 1.6e9 scores 2.6e9, which beats
            ' inactive at 1.7e9. Within the same state, the newest data_cadastro comes first.
            Str = Str & "                                           ROW_NUMBER() OVER (PARTITION BY `unid_id`, `cons_id` ORDER BY (`ativo` * 1000000000 + UNIX_TIMESTAMP(`data_cadastro`)) DESC) AS `rn` " & VBCrLf
            Str = Str & "                                    FROM `nis` " & VBCrLf
            ' A record counts for the month if it was active and registered before the month's
            ' last day, or was deactivated on or after that day. The comparison is against the
            ' date string at midnight, so a record registered during the last day itself is not
            ' counted.
            Str = Str & "                                    WHERE ((`ativo` = TRUE AND `data_cadastro` < '" & dUltimoDiaAnterior & "') OR (`ativo` = FALSE AND `data_desativacao` >= '" & dUltimoDiaAnterior & "'))        " & VBCrLf
            ' The ORDER BY inside the derived table does not decide which row gets rn = 1; the
            ' ROW_NUMBER ordering does.
            Str = Str & "                                    ORDER BY `unid_id`, `cons_id`, `rn`, `id` ) `prioridade` " & VBCrLf
            ' Keeping only rn = 1 leaves at most one benefit row per unit and consumer, so the
            ' join below cannot duplicate an invoice line.
            Str = Str & "                                    WHERE `rn` = 1)" & VBCrLf
            ' The benefit join also requires class 9105, so benefit columns are filled only for
            ' those invoices and are NULL for all others.
            Str = Str & " 			) AS `nis` ON `nf`.`unid_id` = `nis`.`unid_id` AND `nf`.`cons_id` = `nis`.`cons_id` AND `nf`.`codclas` = 9105    " & VBCrLf
            ' The join repeats six key columns of the temp table and recomputes GrupoA_ou_IP from
            ' nf. str_tarifa needs no condition because it is derived from ta and livre_verde. A
            ' NULL in any key column makes the equality unknown, so that invoice gets NULL
            ' tariffs, which are read as 0.
            Str = Str & " LEFT JOIN `nftarifas_siase` ON  `nf`.`dataleitant` = `nftarifas_siase`.`dataleitant` AND `nf`.`dataleit` = `nftarifas_siase`.`dataleit` AND `nf`.`grupo` = `nftarifas_siase`.`grupo` AND `nf`.`ta` = `nftarifas_siase`.`ta` AND `nf`.`livre_verde` = `nftarifas_siase`.`livre_verde` AND (`nf`.`grupo` = 'A' OR `nf`.`codclas` = '6401') = `nftarifas_siase`.`GrupoA_ou_IP` " & VBCrLf

            If _P_economia Then
                Str = Str & " WHERE `anomes_fat` = 202509 " & "   and (nf.tarifa_branca = 1 OR nf.irrigacao_aquicultura = 1) " & VBCrLf
                Str = Str & " ORDER BY `nf`.`zona`, `nf`.`livro`, `nf`.`conta`, `nf`.`anomes_fat` " & VBCrLf
            Else
                ' This filter repeats the month selection used for the temp table but drops the
                ' group and class restriction. Every selected invoice is exported, whether or not
                ' it has a tariff row.
                Str = Str & String.Format(" WHERE ((`nf`.`anomes_fat` = '{0}' AND (`nf`.`flgst` <> 'C' OR (`nf`.`flgst` = 'C' AND `nf`.`anomes_cancelamento` > '{1}'))) ", VB6.Format(dtpMesAno.Value, "yyyyMM"), VB6.Format(dtpMesAno.Value, "yyyyMM")) & VBCrLf
                Str = Str & String.Format("    OR (`nf`.`anomes_cancelamento` = '{0}' AND (`nf`.`anomes_fat` <> `nf`.`anomes_cancelamento`))) ", VB6.Format(dtpMesAno.Value, "yyyyMM")) & VBCrLf
            End If

            ' The DROP, the CREATE and the final SELECT go out as one script in a single call,
            ' because the temporary table would not be visible from another connection.
            objAtualizaBancoDados.QUERY_NAME = Str
            ' dt is not declared in this method; the loop below reads the rows it holds after this
            ' call.
            dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

            ' The file is opened only when rows exist. With no rows, no file is created or
            ' overwritten, but the success message still appears.
            If dt.Rows.Count > 0 Then
                ' FreeFile supplies an unused file number. OpenMode.Output creates the file, or
                ' replaces its contents if it already exists.
                iFicha = FreeFile()
                FileOpen(iFicha, txtArquivo.Text, OpenMode.Output)
                Dim iCont

                BarraProgresso(Me.ProgressBar, Me.lblPerc, Me.lblInfo, 0, dt.Rows.Count, "")
                ' The header line is written only when chkCabecalho is unchecked.
                If chkCabecalho.CheckState = CheckState.Unchecked Then
                    ' MontaCabecalhoCSV builds the header text, which is printed before the first
                    ' invoice line.
                    WerLinha = MontaCabecalhoCSV()
                    PrintLine(iFicha, WerLinha)
                End If

                iCont = 1
                ' Each DataRow produces exactly one output line; the loop has no filter and never
                ' skips a row.
                For Each dtr As DataRow In dt.Rows
                    iCont = iCont + 1
                    ' IIf evaluates both branches, which works here because reading a DBNull
                    ' column only returns DBNull.Value, and the IsDBNull test then picks the
                    ' default.
                    sTipoFat = IIf(IsDBNull(dtr.Item("mesano_aux")), "", dtr!mesano_aux)
                    ' numnf is kept as a Double and written to field 27 with ToString.
                    dNumNota = IIf(IsDBNull(dtr.Item("numnf")), 0, dtr!numnf)
                    dMesAno = IIf(IsDBNull(dtr.Item("anomes_fat")), 0, dtr!anomes_fat)
                    ' NULL defaults: group "B", class "9101", phase "M". These steer the
                    ' classification below toward the Group B residential branches.
                    sGrupo = IIf(IsDBNull(dtr.Item("grupo")), "B", dtr!grupo)
                    cFlgMedFat = IIf(IsDBNull(dtr.Item("flgmedfat")), "N", dtr!flgmedfat)
                    cFlgStatus = IIf(IsDBNull(dtr.Item("flgst")), "", dtr!flgst)
                    sCodClas = IIf(IsDBNull(dtr.Item("codclas")), "9101", dtr!codclas)
                    sTipoFase = IIf(IsDBNull(dtr.Item("fase")), "M", dtr!fase)

                    ' sFase is characters 3-4 of ta, the same slice the SQL uses. A NULL ta gives
                    ' "B1". sFase is separate from sTipoFase, which comes from the fase column.
                    sFase = Mid(IIf(IsDBNull(dtr.Item("ta")), "01B1", dtr!ta), 3, 2)
                    sTarifaAplicada = IIf(IsDBNull(dtr.Item("ta")), "01B1", dtr!ta)
                    ' sItens is the raw itensserv text searched by every BuscaValorItem and
                    ' Contains call in this iteration; a NULL becomes an empty string.
                    sItens = IIf(IsDBNull(dtr.Item("itensserv")), "", dtr!itensserv)

                    ' iTipoRegistro holds irrigacao_aquicultura and selects the irrigation splits
                    ' in fields 43, 46, 50, 53, 87, 90, 101, 108 and 112.
                    iTipoRegistro = IIf(IsDBNull(dtr.Item("irrigacao_aquicultura")), 0, dtr!irrigacao_aquicultura)
                    iFlgMicroGeracao = IIf(IsDBNull(dtr.Item("micro_geracao")), 0, dtr!micro_geracao)
                    iFlgMicroGeracaoDistribuida = IIf(IsDBNull(dtr.Item("micro_geracao_distribuida")), 0, dtr!micro_geracao_distribuida)
                    iFlgFatParcialmenteCativo = IIf(IsDBNull(dtr.Item("parcialmente_cativo")), 0, dtr!parcialmente_cativo)
                    iFlgTarifaBranca = IIf(IsDBNull(dtr.Item("tarifa_branca")), 0, dtr!tarifa_branca)
                    iLivre_Verde = IIf(IsDBNull(dtr.Item("livre_verde")), 0, dtr!livre_verde)
                    iUsina = IIf(IsDBNull(dtr.Item("usina")), 0, dtr!usina)

                    ' Read once here so the voltage-group test below compares a number; the field
                    ' formulas call BuscaValorItem again for the same item.
                    dVlrItens = BuscaValorItem(sItens, "030201009", "")

                    ' A NULL date becomes 1900-01-01 when the string is converted to Date on
                    ' assignment.
                    dDataEmissao = IIf(IsDBNull(dtr.Item("dataem")), "1900-01-01", dtr!dataem)
                    dDataVenc = IIf(IsDBNull(dtr.Item("datavenc")), "1900-01-01", dtr!datavenc)
                    dDataLig = IIf(IsDBNull(dtr.Item("dataleit")), "1900-01-01", dtr!dataleit)
                    dDataLigAnt = IIf(IsDBNull(dtr.Item("dataleitant")), "1900-01-01", dtr!dataleitant)

                    sZona = IIf(IsDBNull(dtr.Item("zona")), "", dtr!zona)
                    sLivro = IIf(IsDBNull(dtr.Item("livro")), "", dtr!livro)
                    sConta = IIf(IsDBNull(dtr.Item("conta")), "", dtr!conta)
                    sNDoCl = IIf(IsDBNull(dtr.Item("cpf_cnpj")), "", dtr!cpf_cnpj)
                    iConsReg = IIf(IsDBNull(dtr.Item("cons_id")), 0, dtr!cons_id)
                    iUnidId = IIf(IsDBNull(dtr.Item("unid_id")), 0, dtr!unid_id)
                    ' When num_med is not blank, field 33 uses it in place of the unit's meter
                    ' number.
                    sNumMedidor = IIf(IsDBNull(dtr.Item("num_med")), "", dtr!num_med)

                    dTotalFatura = IIf(IsDBNull(dtr.Item("valortot")), 0, dtr!valortot)
                    dValorLiq = IIf(IsDBNull(dtr.Item("valorliq")), 0, dtr!valorliq)

                    ' A NULL region defaults to "U". Only "R" drives the rural subclass 3.16 and
                    ' the value 2 in field 25.
                    sUCRegiao = IIf(IsDBNull(dtr.Item("uc_regiao")), "U", dtr!uc_regiao)
                    dUCDataLig = IIf(IsDBNull(dtr.Item("uc_data_ligacao")), "1900-01-01", dtr!uc_data_ligacao)
                    dUCDataDesl = IIf(IsDBNull(dtr.Item("uc_data_desligamento")), "1900-01-01", dtr!uc_data_desligamento)
                    sUCSitDMI = IIf(IsDBNull(dtr.Item("uc_situacao")), "", dtr!uc_situacao)

                    sUCNome = IIf(IsDBNull(dtr.Item("uc_nome")), "", dtr!uc_nome)
                    sUCCpfCnpj = IIf(IsDBNull(dtr.Item("uc_cpf_cnpj")), "", dtr!uc_cpf_cnpj)
                    iUCConsId = IIf(IsDBNull(dtr.Item("uc_cons_id")), 0, dtr!uc_cons_id)
                    ' The address parts arrive with semicolons already replaced in SQL. They form
                    ' field 23, and the postcode goes to field 24.
                    sUCEndRua = IIf(IsDBNull(dtr.Item("uc_endrua")), "", dtr!uc_endrua)
                    sUEndNumero = IIf(IsDBNull(dtr.Item("uc_endnumero")), "", dtr!uc_endnumero)
                    sUEndBairro = IIf(IsDBNull(dtr.Item("uc_endbairro")), "", dtr!uc_endbairro)
                    sUEndCep = IIf(IsDBNull(dtr.Item("uc_endcep")), "", dtr!uc_endcep)
                    sUEndCod = IIf(IsDBNull(dtr.Item("uc_endcod")), "", dtr!uc_endcod)
                    sUCMedidor = IIf(IsDBNull(dtr.Item("uc_medidor")), "", dtr!uc_medidor)
                    sUCCNAE = IIf(IsDBNull(dtr.Item("uc_cnae")), "", dtr!uc_cnae)

                    sDestNome = IIf(IsDBNull(dtr.Item("c_nome")), "", dtr!c_nome)
                    sDestCpfCnpj = IIf(IsDBNull(dtr.Item("c_cpf_cnpj")), "", dtr!c_cpf_cnpj)
                    ' Only the comparison of matricula with "0" reaches the output, as field 31.
                    sDestBacen = IIf(IsDBNull(dtr.Item("matricula")), "0", dtr!matricula)
                    sDestCnae = "0"

                    dDtCadBeneficio = IIf(IsDBNull(dtr.Item("dt_cad_beneficio")), "1900-01-01", dtr!dt_cad_beneficio)
                    dDtAltBeneficio = IIf(IsDBNull(dtr.Item("dt_alt_beneficio")), "1900-01-01", dtr!dt_alt_beneficio)

                    ' The family code and benefit number go to fields 30 and 32. They show "0"
                    ' whenever no benefit row was joined, which includes every invoice outside
                    ' class 9105.
                    sCodFamiliar = IIf(IsDBNull(dtr.Item("cod_familiar_fam")), "0", dtr!cod_familiar_fam)
                    sNumBpc = IIf(IsDBNull(dtr.Item("numero_beneficio_bpc")), "0", dtr!numero_beneficio_bpc)

                    sFlgBpc = IIf(IsDBNull(dtr.Item("bpc")), "N", dtr!bpc)
                    sFlgQuilombola = IIf(IsDBNull(dtr.Item("quilombola")), "N", dtr!quilombola)
                    sFlgIndigena = IIf(IsDBNull(dtr.Item("indigena")), "N", dtr!indigena)
                    sFlgMultifamilia = IIf(IsDBNull(dtr.Item("multifamiliar")), "N", dtr!multifamiliar)

                    Dim dVlrItem91, dVlrItem92, dVlrItem91Ant, dVlrItem92Ant, sVazio

                    If sCodClas = "9105" Then sVazio = ""

                    'TARIFAS GD
                    dTarifaBaixaRenda = If(sCodClas = Trim("       9105"), IIf(IsDBNull(dtr!tarifa_bxren), "0", dtr!tarifa_bxren), 0)
                    ' Substring(0, 1) throws on an empty codclas. NULL cannot reach it because
                    ' NULL already defaults to "9101".
                    dTarifaResid = If(sCodClas.Substring(0, 1) = "5", IIf(IsDBNull(dtr!tarifa_resid), "0", dtr!tarifa_resid), 0)
                    dTarifaRural = If(sCodClas.Substring(0, 1) = "5", IIf(IsDBNull(dtr!tarifa_rural), "0", dtr!tarifa_rural), 0)

                    'TARIFAS GRUPO A
                    dTarifaAPontaTe = If(sGrupo = "A", IIf(IsDBNull(dtr!tarifa_a_ponta_te), "0", dtr!tarifa_a_ponta_te), 0)
                    dTarifaAPontaTu = If(sGrupo = "A", IIf(IsDBNull(dtr!tarifa_a_ponta_tu), "0", dtr!tarifa_a_ponta_tu), 0)
                    dTarifaAForaPontaTe = If(sGrupo = "A", IIf(IsDBNull(dtr!tarifa_a_fpont_te), "0", dtr!tarifa_a_fpont_te), 0)
                    dTarifaAForaPontaTu = If(sGrupo = "A", IIf(IsDBNull(dtr!tarifa_a_fpont_tu), "0", dtr!tarifa_a_fpont_tu), 0)

                    'CANCELADA E REFATURAMENTO
                    bFatCancelada = IIf(IsDBNull(dtr.Item("cancelada")), False, dtr.Item("cancelada"))
                    bFatRefaturamento = IIf(IsDBNull(dtr.Item("refaturamento")), False, dtr.Item("refaturamento"))

                    ' Reset for every invoice because class 7 with a prefix other than 71 or 72
                    ' sets no subclass. Without the reset, the previous invoice's value would be
                    ' carried over.
                    sTipoConsumidor = ""
                    sSubClasse = ""

                    'Tipo de consumidor e subclasse
                    Select Case Strings.Left(sCodClas, 1)
                        Case 9
                            sTipoConsumidor = "1"
                            ' The last digit decides the subclass: 9101 gives 3.1, while 9105 or
                            ' any other ending gives 3.2.
                            If Strings.Right(sCodClas, 1) = 1 Then
                                sSubClasse = "3.1"
                            Else
                                sSubClasse = "3.2"
                            End If
                        ' First digits 0 to 3 all give type 2 and subclass 3.31.
                        Case Is <= 3
                            sTipoConsumidor = "2"
                            sSubClasse = "3.31"
                        Case 4
                            sTipoConsumidor = "3"
                            ' The second digit refines class 4. For example, 4301 gives 3.9, while
                            ' 4101 falls to Case Else and gets 3.7.
                            Select Case Strings.Left(sCodClas, 2)
                                Case 42
                                    sSubClasse = "3.8"
                                Case 43
                                    sSubClasse = "3.9"
                                Case Else
                                    sSubClasse = "3.7"
                            End Select
                        Case 5
                            sTipoConsumidor = "4"
                            ' For example, 5301 gives 3.20 and 5701 gives 3.23, while 5501 and
                            ' 5101 reach Case Else.
                            Select Case Strings.Left(sCodClas, 2)
                                Case 52
                                    sSubClasse = "3.19"
                                Case 53
                                    sSubClasse = "3.20"
                                Case 54
                                    sSubClasse = "3.21"
                                Case 56
                                    sSubClasse = "3.22"
                                Case 57
                                    sSubClasse = "3.23"
                                Case Else
                                    ' Inside class 5, 5501 wins over the region test. Among the
                                    ' remaining codes, only region "R" gives 3.16; everything
                                    ' else, including the "U" default, gives 3.17.
                                    If sCodClas = 5501 Then
                                        sSubClasse = "3.18"
                                    Else
                                        If sUCRegiao = "R" Then
                                            sSubClasse = "3.16"
                                        Else
                                            sSubClasse = "3.17"
                                        End If
                                    End If
                            End Select
                        Case 7
                            sTipoConsumidor = "5"
                            Select Case Strings.Left(sCodClas, 2)
                                Case 71
                                    sSubClasse = "3.27"
                                Case 72
                                    sSubClasse = "3.28"
                            End Select
                        ' Class 6 prefixes 61, 62 and 63 give type 6. Any other class-6 code,
                        ' including 64xx, gives type 7 and subclass 3.32.
                        Case 6
                            Select Case Strings.Left(sCodClas, 2)
                                Case 61
                                    sTipoConsumidor = "6"
                                    sSubClasse = "3.26"
                                Case 62
                                    sTipoConsumidor = "6"
                                    sSubClasse = "3.25"
                                Case 63
                                    sTipoConsumidor = "6"
                                    sSubClasse = "3.24"
                                Case Else
                                    sTipoConsumidor = "7"
                                    sSubClasse = "3.32"
                            End Select
                        Case 8
                            sTipoConsumidor = "8"
                            sSubClasse = "3.30"
                        Case Else
                            sTipoConsumidor = "9"
                            sSubClasse = "3.33"
                    End Select

                    'Modalidade tarifaria
                    If iFlgFatParcialmenteCativo = 1 Then
                        sModalTarifaria = "3"
                    ElseIf sFase = "AL" Or sFase = "A3" Then
                        sModalTarifaria = "2"
                    ElseIf sFase = "AS" Or sFase = "AX" Then
                        sModalTarifaria = "7"
                    Else
                        sModalTarifaria = "1"
                    End If

                    ' Group B derives the class type from codclas prefixes, and Group A from ta.
                    ' For example, Group B 9101 gives 11, 6402 gives 15, 6401 gives 14 and 4101
                    ' gives 13; Group A with ta A3 gives 4, and any other ta gives 6.
                    If sGrupo = "B" Then
                        If CShort(Strings.Left(sCodClas, 1)) = 9 Then
                            sTipoClasse = "11"
                        ElseIf CShort(Strings.Left(sCodClas, 1)) = 5 Then
                            sTipoClasse = "12"
                        ElseIf CShort(Strings.Left(sCodClas, 2)) = 64 Then
                            If CShort(Strings.Left(sCodClas, 4)) = 6402 Then
                                sTipoClasse = "15"
                            Else
                                sTipoClasse = "14"
                            End If
                        Else
                            sTipoClasse = "13"
                        End If
                    Else
                        If sFase = "A3" Then
                            sTipoClasse = "4"
                        Else
                            sTipoClasse = "6"
                        End If
                    End If

                    'Id Classificacao Micro Geracao
                    If iFlgTarifaBranca = 1 Then
                        sClassMGr = "7"
                    ElseIf iUsina = 1 Then
                        sClassMGr = "9"
                    Else
                        If sGrupo = "A" Then
                            If sFase = "A4" Then
                                sClassMGr = "2"
                            ElseIf sFase = "AV" Or iLivre_Verde = 1 Then
                                ' Tests whether either code appears anywhere in the raw itensserv
                                ' text. That decides 6 versus 5 here and 4 versus 3 below.
                                If sItens.Contains("0302020068") Or sItens.Contains("0302020069") Then
                                    sClassMGr = "6"
                                Else
                                    sClassMGr = "5"
                                End If
                            Else
                                If sItens.Contains("0302020068") Or sItens.Contains("0302020069") Then
                                    sClassMGr = "4"
                                Else
                                    sClassMGr = "3"
                                End If
                            End If
                        Else
                            sClassMGr = "1"
                        End If
                    End If

                    'id tensao fornecimento
                    If sGrupo = "B" Then
                        If sTipoFase = "M" Then
                            ' Only the exact values 30, 50 and 100 for phases M, B and T give
                            ' groups 2, 3 and 4; any other value gives 1.
                            If dVlrItens = 30 Then
                                ' The numeric value is stored in a String variable, so field 7
                                ' holds text such as "2".
                                sIdGrupoTensao = 2
                            Else
                                sIdGrupoTensao = 1
                            End If
                        ElseIf sTipoFase = "B" Then
                            If dVlrItens = 50 Then
                                sIdGrupoTensao = 3
                            Else
                                sIdGrupoTensao = 1
                            End If
                        ElseIf sTipoFase = "T" Then
                            If dVlrItens = 100 Then
                                sIdGrupoTensao = 4
                            Else
                                sIdGrupoTensao = 1
                            End If
                        End If
                    Else
                        ' Every invoice outside Group B gets voltage group 1.
                        sIdGrupoTensao = 1
                    End If

                    ' Cancellation takes precedence over rebilling: 2 for cancelled, 3 for
                    ' rebilling, otherwise 1.
                    werArq(1) = If(bFatCancelada, "2", If(bFatRefaturamento, "3", "1"))
                    werArq(2) = sTipoConsumidor
                    werArq(3) = sSubClasse
                    werArq(4) = sModalTarifaria
                    werArq(5) = sTipoClasse
                    werArq(6) = sClassMGr
                    werArq(7) = sIdGrupoTensao
                    ' Dates use dd/MM/yyyy, so a NULL date prints as 01/01/1900 in fields 8 to 12.
                    werArq(8) = dDataEmissao.ToString("dd/MM/yyyy")
                    werArq(9) = dDataVenc.ToString("dd/MM/yyyy")
                    werArq(10) = dDataLig.ToString("dd/MM/yyyy")
                    werArq(11) = dDataLigAnt.ToString("dd/MM/yyyy")
                    werArq(12) = dUCDataLig.ToString("dd/MM/yyyy")
                    ' The disconnection date is output only when it falls in the billed month. For
                    ' example, yyyyMM "202402" equals anomes_fat 202402.
                    werArq(13) = If(dUCDataDesl.ToString("yyyyMM") = dMesAno, dUCDataDesl.ToString("dd/MM/yyyy"), "")
                    ' The comparison with "01/01/1900" converts the string to a Date, so only the
                    ' NULL default produces an empty field.
                    werArq(14) = If(dDtCadBeneficio = "01/01/1900", "", dDtCadBeneficio.ToString("dd/MM/yyyy"))
                    werArq(15) = If(dDtAltBeneficio = "01/01/1900", "", dDtAltBeneficio.ToString("dd/MM/yyyy"))
                    ' Fields 16 and 22 are always written empty.
                    werArq(16) = ""
                    werArq(17) = sTipoFat
                    ' For example, zone "01", book "002" and account "345" give "01002345".
                    werArq(18) = sZona & sLivro & sConta
                    werArq(19) = sDestNome
                    ' Runs one lookup per invoice against the consumidor table in
                    ' gstrBDCMelreLia. Type "J" gives 2; anything else, including no match,
                    ' gives 1.
                    werArq(20) = If(GetValorTabela(String.Format("{0}`.`consumidor", gstrBDCMelreLia), "tipo", String.Format("consreg_fatwin = '{0}' ", iConsReg), "", "", "") = "J", 2, 1)
                    werArq(21) = sDestCpfCnpj
                    werArq(22) = ""
                    ' The joined address is cut to 255 characters.
                    werArq(23) = Strings.Left(sUCEndRua & " " & sUEndNumero & " " & sUEndBairro, 255)
                    werArq(24) = sUEndCep
                    werArq(25) = IIf(sUCRegiao = "R", 2, 1)
                    ' Backslashes and quotes in the zone are escaped, because the zone is embedded
                    ' in a quoted SQL filter.
                    werArq(26) = GetValorTabela("munic", "ibge", String.Format("zona = '{0}' ", sZona.Replace("\", "\\").Replace("'", "''")), "", "", "")
                    werArq(27) = dNumNota.ToString()
                    werArq(28) = sUCCNAE
                    werArq(29) = "0"
                    werArq(30) = sCodFamiliar
                    ' A matricula of "0", which is also the NULL default, gives 2.
                    werArq(31) = If(sDestBacen = "0", "2", "1")
                    werArq(32) = sNumBpc
                    werArq(33) = If(Trim(sNumMedidor) <> "", sNumMedidor, sUCMedidor)
                    ' Group A without the green modality (sFase not AV and livre_verde not 1)
                    ' fills one set of columns, and the green case fills the paired columns.
                    werArq(34) = If(sGrupo = "A", If(sFase <> "AV" And Not iLivre_Verde = 1, BuscaValorItem(sItens, "0302010020", "") + BuscaValorItem(sItens, "0000000000", ""), BuscaValorItem(sItens, "0000000000", "") + BuscaValorItem(sItens, "0000000000", "")), BuscaValorItem(sItens, "0000000000", ""))
                    werArq(35) = If(sGrupo = "A", If(sFase <> "AV" And Not iLivre_Verde = 1, BuscaValorItem(sItens, "0302010024", "") + BuscaValorItem(sItens, "0000000000", ""), BuscaValorItem(sItens, "0000000000", "") + BuscaValorItem(sItens, "0000000000", "")), BuscaValorItem(sItens, "0000000000", ""))
                    werArq(36) = If(sGrupo = "A", If(sFase <> "AV" And Not iLivre_Verde = 1, BuscaValorItem(sItens, "0000000000", "") + BuscaValorItem(sItens, "0000000000", ""), BuscaValorItem(sItens, "0302010024", "") + BuscaValorItem(sItens, "0000000000", "")), BuscaValorItem(sItens, "0000000000", ""))
                    ' Fields 37 and 38 each add a second item to the first for non-green Group A
                    ' invoices. Field 39 is the green counterpart of field 38 and reads the same
                    ' two items.
                    werArq(37) = If(sGrupo = "A", If(sFase <> "AV" And Not iLivre_Verde = 1, BuscaValorItem(sItens, "0302010019", "") + BuscaValorItem(sItens, "0302010121", ""), BuscaValorItem(sItens, "0000000000", "") + BuscaValorItem(sItens, "0000000000", "")), BuscaValorItem(sItens, "0000000000", ""))
                    werArq(38) = If(sGrupo = "A", If(sFase <> "AV" And Not iLivre_Verde = 1, BuscaValorItem(sItens, "0302010023", "") + BuscaValorItem(sItens, "0302010123", ""), BuscaValorItem(sItens, "0000000000", "") + BuscaValorItem(sItens, "0000000000", "")), BuscaValorItem(sItens, "0000000000", ""))
                    werArq(39) = If(sGrupo = "A", If(sFase <> "AV" And Not iLivre_Verde = 1, BuscaValorItem(sItens, "0000000000", "") + BuscaValorItem(sItens, "0000000000", ""), BuscaValorItem(sItens, "0302010023", "") + BuscaValorItem(sItens, "0302010123", "")), BuscaValorItem(sItens, "0000000000", ""))
                    ' Group A with AA, AX or AV nets one item against another. A partially captive
                    ' invoice nets against a different item. Group B fills this only under tarifa
                    ' branca.
                    dConsPontaTe = If(sGrupo = "A", If(sFase = "AA" Or sFase = "AX" Or sFase = "AV", BuscaValorItem(sItens, "0302010010", "") - BuscaValorItem(sItens, "0302012010", ""), If(iFlgFatParcialmenteCativo = 1, BuscaValorItem(sItens, "0302010010", "") - BuscaValorItem(sItens, "0302010060", ""), BuscaValorItem(sItens, "0000000000", ""))), If(iFlgTarifaBranca = 1, BuscaValorItem(sItens, "0302010190", ""), BuscaValorItem(sItens, "000000000", "")))
                    dConsForaPontaTe = If(sGrupo = "A", If(sFase = "AA" Or sFase = "AX" Or sFase = "AV", BuscaValorItem(sItens, "0302010011", "") - BuscaValorItem(sItens, "0302012011", ""), If(iFlgFatParcialmenteCativo = 1, BuscaValorItem(sItens, "0302010011", "") - BuscaValorItem(sItens, "0302010061", ""), BuscaValorItem(sItens, "0000000000", ""))), If(iFlgTarifaBranca = 1, BuscaValorItem(sItens, "0302010390", ""), BuscaValorItem(sItens, "000000000", "")))
                    ' These two values are also reused in fields 113 and 114, which multiply them
                    ' by the TE tariffs.
                    werArq(40) = dConsPontaTe
                    werArq(41) = dConsForaPontaTe
                    werArq(42) = If(sGrupo = "A", If(sFase = "AA" Or sFase = "AX" Or sFase = "AV", BuscaValorItem(sItens, "0000000000", "") - BuscaValorItem(sItens, "0000000000", ""), If(iFlgFatParcialmenteCativo = 1, BuscaValorItem(sItens, "0000000000", "") - BuscaValorItem(sItens, "0000000000", ""), BuscaValorItem(sItens, "0000000000", ""))), If(iFlgTarifaBranca = 1, BuscaValorItem(sItens, "0302010290", ""), BuscaValorItem(sItens, "000000000", "")))
                    ' When the invoice has the irrigation flag and Medidor3Canais is "S", item
                    ' 0302990054 is subtracted here and reported on its own in fields 46 and 53.
                    ' For example, with 030201009 = 500 and 0302990054 = 200, the general field
                    ' gets 300 and the irrigation field gets 200.
                    werArq(43) = If(sGrupo = "A", If(sFase = "AA" Or sFase = "AX" Or sFase = "AV", BuscaValorItem(sItens, "0000000000", "") - BuscaValorItem(sItens, "0000000000", ""), If(iFlgFatParcialmenteCativo = 1, BuscaValorItem(sItens, "0000000000", "") - BuscaValorItem(sItens, "0000000000", ""), BuscaValorItem(sItens, "0000000000", ""))), If(iFlgTarifaBranca = 1, BuscaValorItem(sItens, "0000000000", ""), If(iTipoRegistro = 1 And sMedidor3Canais = "S", BuscaValorItem(sItens, "030201009", "") - BuscaValorItem(sItens, "0302990054", ""), BuscaValorItem(sItens, "030201009", ""))))
                    werArq(44) = "0,00"
                    werArq(45) = "0,00"
                    werArq(46) = If(sGrupo = "A", If(sFase = "AA" Or sFase = "AX" Or sFase = "AV", BuscaValorItem(sItens, "0000000000", "") - BuscaValorItem(sItens, "0000000000", ""), If(iFlgFatParcialmenteCativo = 1, BuscaValorItem(sItens, "0000000000", "") - BuscaValorItem(sItens, "0000000000", ""), BuscaValorItem(sItens, "0000000000", ""))), If(iFlgTarifaBranca = 1, BuscaValorItem(sItens, "0000000000", ""), If(iTipoRegistro = 1, BuscaValorItem(sItens, "0302990054", ""), BuscaValorItem(sItens, "000000000", ""))))
                    ' Outside AA, AX and AV, the TUSD amount is item 0302010010 with nothing
                    ' subtracted, whether or not the invoice is partially captive. For example,
                    ' 300 and 50 give 250 in field 40 but 300 here.
                    dConsPontaTu = If(sGrupo = "A", If(sFase = "AA" Or sFase = "AX" Or sFase = "AV", BuscaValorItem(sItens, "0302010010", "") - BuscaValorItem(sItens, "0302012010", ""), If(iFlgFatParcialmenteCativo = 1, BuscaValorItem(sItens, "0302010010", ""), BuscaValorItem(sItens, "0302010010", ""))), If(iFlgTarifaBranca = 1, BuscaValorItem(sItens, "0302010190", ""), BuscaValorItem(sItens, "000000000", "")))
                    dConsForaPontaTu = If(sGrupo = "A", If(sFase = "AA" Or sFase = "AX" Or sFase = "AV", BuscaValorItem(sItens, "0302010011", "") - BuscaValorItem(sItens, "0302012011", ""), If(iFlgFatParcialmenteCativo = 1, BuscaValorItem(sItens, "0302010011", ""), BuscaValorItem(sItens, "0302010011", ""))), If(iFlgTarifaBranca = 1, BuscaValorItem(sItens, "0302010390", ""), BuscaValorItem(sItens, "000000000", "")))
                    ' dConsGeral and dConsIrrigacao follow the Group B branches of fields 43 and
                    ' 46. They are written to fields 50 and 53, and the irrigation amount is also
                    ' priced in fields 108 and 112.
                    dConsGeral = If(sGrupo = "A", If(sFase = "AA" Or sFase = "AX" Or sFase = "AV", BuscaValorItem(sItens, "0000000000", "") - BuscaValorItem(sItens, "0000000000", ""), If(iFlgFatParcialmenteCativo = 1, BuscaValorItem(sItens, "0000000000", ""), BuscaValorItem(sItens, "0000000000", ""))), If(iFlgTarifaBranca = 1, BuscaValorItem(sItens, "0000000000", ""), If(iTipoRegistro = 1 And sMedidor3Canais = "S", BuscaValorItem(sItens, "030201009", "") - BuscaValorItem(sItens, "0302990054", ""), BuscaValorItem(sItens, "030201009", ""))))
                    dConsIrrigacao = If(sGrupo = "A", If(sFase = "AA" Or sFase = "AX" Or sFase = "AV", BuscaValorItem(sItens, "0000000000", "") - BuscaValorItem(sItens, "0000000000", ""), If(iFlgFatParcialmenteCativo = 1, BuscaValorItem(sItens, "0000000000", ""), BuscaValorItem(sItens, "0000000000", ""))), If(iFlgTarifaBranca = 1, BuscaValorItem(sItens, "0000000000", ""), If(iTipoRegistro = 1, BuscaValorItem(sItens, "0302990054", ""), BuscaValorItem(sItens, "000000000", ""))))
                    werArq(47) = dConsPontaTu
                    werArq(48) = dConsForaPontaTu
                    werArq(49) = If(sGrupo = "A", If(sFase = "AA" Or sFase = "AX" Or sFase = "AV", BuscaValorItem(sItens, "0000000000", "") - BuscaValorItem(sItens, "0000000000", ""), If(iFlgFatParcialmenteCativo = 1, BuscaValorItem(sItens, "0000000000", ""), BuscaValorItem(sItens, "0000000000", ""))), If(iFlgTarifaBranca = 1, BuscaValorItem(sItens, "0302010290", ""), BuscaValorItem(sItens, "000000000", "")))
                    werArq(50) = dConsGeral
                    werArq(51) = "0,00"
                    werArq(52) = "0,00"
                    werArq(53) = dConsIrrigacao
                    ' Field 54 is 1 for micro generation, 3 for distributed micro generation and
                    ' empty otherwise. Micro generation wins when both flags are 1.
                    werArq(54) = If(iFlgMicroGeracao = 1, 1, If(iFlgMicroGeracaoDistribuida = 1, 3, ""))
                    werArq(55) = BuscaValorItem(sItens, "0302020997", "")
                    werArq(56) = "0,00"
                    werArq(57) = BuscaValorItem(sItens, "0302020990", "")
                    ' Reports the difference only when 0302020992 is larger; otherwise it reports
                    ' 0302020992 in full. For example, 120 and 80 give 40, while 80 and 120 give
                    ' 80.
                    werArq(58) = If(BuscaValorItem(sItens, "0302020992", "") > BuscaValorItem(sItens, "0302020996", ""), BuscaValorItem(sItens, "0302020992", "") - BuscaValorItem(sItens, "0302020996", ""), BuscaValorItem(sItens, "0302020992", ""))
                    werArq(59) = BuscaValorItem(sItens, "9080000061", "")
                    werArq(60) = BuscaValorItem(sItens, "9080000066", "")
                    werArq(61) = BuscaValorItem(sItens, "9080000098", "")
                    ' Field 62 sums ten item values whose codes run from 9070000031 to 9070000041,
                    ' skipping 9070000039.
                    werArq(62) = BuscaValorItem(sItens, "9070000031", "") + BuscaValorItem(sItens, "9070000032", "") + BuscaValorItem(sItens, "9070000033", "") + BuscaValorItem(sItens, "9070000034", "") + BuscaValorItem(sItens, "9070000035", "") + BuscaValorItem(sItens, "9070000036", "") + BuscaValorItem(sItens, "9070000037", "") + BuscaValorItem(sItens, "9070000038", "") + BuscaValorItem(sItens, "9070000040", "") + BuscaValorItem(sItens, "9070000041", "")
                    werArq(63) = "0,00"
                    ' Field 64 uses BuscaVlrItem, a different lookup from the other fields, with a
                    ' seven-character code.
                    werArq(64) = BuscaVlrItem(sItens, "9040000")
                    werArq(65) = dValorLiq
                    werArq(66) = BuscaValorItem(sItens, "0302030009", "") + BuscaValorItem(sItens, "0302062009", "") + BuscaValorItem(sItens, "0302030010", "") + BuscaValorItem(sItens, "0302063001", "") + BuscaValorItem(sItens, "0602020001", "") + BuscaValorItem(sItens, "0604020001", "")
                    ' Group A adds a second item to fields 67 and 68; Group B reports the first
                    ' item alone.
                    werArq(67) = If(sGrupo = "A", BuscaValorItem(sItens, "0302020029", "") + BuscaValorItem(sItens, "0302062029", ""), BuscaValorItem(sItens, "0302020029", ""))
                    werArq(68) = If(sGrupo = "A", BuscaValorItem(sItens, "0302020030", "") + BuscaValorItem(sItens, "0302062030", ""), BuscaValorItem(sItens, "0302020030", ""))
                    werArq(69) = BuscaValorItem(sItens, "0302030001", "") + BuscaValorItem(sItens, "0302030003", "") + BuscaValorItem(sItens, "0602010001", "")
                    werArq(70) = BuscaValorItem(sItens, "0302020033", "")
                    werArq(71) = BuscaValorItem(sItens, "0301000003", "")
                    werArq(72) = If(sGrupo = "A", If(sFase <> "AV" And Not iLivre_Verde = 1, BuscaValorItem(sItens, "0302010019", ""), BuscaValorItem(sItens, "0000000000", "")), BuscaValorItem(sItens, "0000000000", ""))
                    werArq(73) = If(sGrupo = "A", If(sFase <> "AV" And Not iLivre_Verde = 1, BuscaValorItem(sItens, "0302010023", ""), BuscaValorItem(sItens, "0000000000", "")), BuscaValorItem(sItens, "0000000000", ""))
                    werArq(74) = If(sGrupo = "A", If(sFase <> "AV" And Not iLivre_Verde = 1, BuscaValorItem(sItens, "0000000000", ""), BuscaValorItem(sItens, "0302010023", "")), BuscaValorItem(sItens, "0000000000", ""))
                    werArq(75) = If(sGrupo = "A", If(sFase <> "AV" And Not iLivre_Verde = 1, BuscaValorItem(sItens, "0302010022", ""), BuscaValorItem(sItens, "0000000000", "")), BuscaValorItem(sItens, "0000000000", ""))
                    werArq(76) = If(sGrupo = "A", If(sFase <> "AV" And Not iLivre_Verde = 1, BuscaValorItem(sItens, "0302010026", ""), BuscaValorItem(sItens, "0000000000", "")), BuscaValorItem(sItens, "0000000000", ""))
                    werArq(77) = If(sGrupo = "A", If(sFase <> "AV" And Not iLivre_Verde = 1, BuscaValorItem(sItens, "0000000000", ""), BuscaValorItem(sItens, "0302010026", "")), BuscaValorItem(sItens, "0000000000", ""))
                    werArq(78) = "0,00"
                    werArq(79) = "0,00"
                    werArq(80) = "0,00"
                    werArq(81) = "0,00"
                    werArq(82) = "0,00"
                    werArq(83) = "0,00"
                    werArq(84) = If(sGrupo = "A", If(sFase = "AA" Or sFase = "AX" Or sFase = "AV", BuscaValorItem(sItens, "0302010010", ""), If(iFlgFatParcialmenteCativo = 1, BuscaValorItem(sItens, "0302010010", "") - BuscaValorItem(sItens, "0302010060", ""), BuscaValorItem(sItens, "0000000000", ""))), If(iFlgTarifaBranca = 1, BuscaValorItem(sItens, If(sItens.Contains("0302010180"), "0302010180", "0302010190"), ""), BuscaValorItem(sItens, "000000000", "")))
                    werArq(85) = If(sGrupo = "A", If(sFase = "AA" Or sFase = "AX" Or sFase = "AV", BuscaValorItem(sItens, "0302010011", ""), If(iFlgFatParcialmenteCativo = 1, BuscaValorItem(sItens, "0302010011", "") - BuscaValorItem(sItens, "0302010061", ""), BuscaValorItem(sItens, "0000000000", ""))), If(iFlgTarifaBranca = 1, BuscaValorItem(sItens, If(sItens.Contains("0302010380"), "0302010380", "0302010390"), ""), BuscaValorItem(sItens, "000000000", "")))
                    werArq(86) = If(sGrupo = "A", If(sFase = "AA" Or sFase = "AX" Or sFase = "AV", BuscaValorItem(sItens, "0000000000", ""), If(iFlgFatParcialmenteCativo = 1, BuscaValorItem(sItens, "0000000000", "") - BuscaValorItem(sItens, "0000000000", ""), BuscaValorItem(sItens, "0000000000", ""))), If(iFlgTarifaBranca = 1, BuscaValorItem(sItens, If(sItens.Contains("0302010280"), "0302010280", "0302010290"), ""), BuscaValorItem(sItens, "000000000", "")))
                    werArq(87) = If(sGrupo = "A", If(sFase = "AA" Or sFase = "AX" Or sFase = "AV", BuscaValorItem(sItens, "0000000000", ""), If(iFlgFatParcialmenteCativo = 1, BuscaValorItem(sItens, "0000000000", "") - BuscaValorItem(sItens, "0000000000", ""), BuscaValorItem(sItens, "0000000000", ""))), If(iFlgTarifaBranca = 1, BuscaValorItem(sItens, "0000000000", ""), If(iTipoRegistro = 1 And sMedidor3Canais = "S", BuscaValorItem(sItens, "030201008", "") - BuscaValorItem(sItens, "0302990053", ""), BuscaValorItem(sItens, "030201008", ""))))
                    werArq(88) = "0,00"
                    werArq(89) = "0,00"
                    werArq(90) = If(sGrupo = "A", If(sFase = "AA" Or sFase = "AX" Or sFase = "AV", BuscaValorItem(sItens, "0000000000", "") - BuscaValorItem(sItens, "0000000000", ""), If(iFlgFatParcialmenteCativo = 1, BuscaValorItem(sItens, "0000000000", "") - BuscaValorItem(sItens, "0000000000", ""), BuscaValorItem(sItens, "0000000000", ""))), If(iFlgTarifaBranca = 1, BuscaValorItem(sItens, "0000000000", ""), If(iTipoRegistro = 1, BuscaValorItem(sItens, "0302990053", ""), BuscaValorItem(sItens, "000000000", ""))))
                    werArq(91) = BuscaValorItem(sItens, "0302012010", "")
                    werArq(92) = BuscaValorItem(sItens, "0302012011", "")
                    werArq(93) = "0,00"
                    werArq(94) = "0,00"
                    werArq(95) = BuscaValorItem(sItens, "0302020996", "")
                    werArq(96) = BuscaValorItem(sItens, "0302020051", "") + BuscaValorItem(sItens, "0302020053", "") - BuscaValorItem(sItens, "0302020054", "") + (BuscaValorItem(sItens, "0302020055", "") + BuscaValorItem(sItens, "0302020057", "") - BuscaValorItem(sItens, "0302020058", ""))
                    werArq(97) = If(iUsina = 1, BuscaValorItem(sItens, "9070000087", "") + BuscaValorItem(sItens, "9070000091", ""), BuscaValorItem(sItens, "0000000000", ""))
                    werArq(98) = "0,00"
                    werArq(99) = BuscaValorItem(sItens, "9070000001", "")
                    ' Field 100 is filled only for Group B codes starting with 5. Group A and
                    ' every other class get "0,00".
                    If sCodClas.Substring(0, 1) = 5 Then
                        If sGrupo = "A" Then
                            werArq(100) = "0,00"
                        Else
                            ' Both bounds are exclusive and compare yyyyMM as numbers. The rural
                            ' difference is only filled in for these two siglas inside their
                            ' windows; in every other case it is zero.
                            If gstrEmpresa_Sigla = "PRITAVEX" And (dMesAno > 201907 And dMesAno < 202308) Then
                                ' Applies only in the open month window (201908 to 202307
                                ' inclusive). For example, (500 - 100) x (0.80 - 0.56) = 96.
                                werArq(100) = (BuscaValorItem(sItens, "030201009", "") - BuscaValorItem(sItens, "0302020992", "")) * (dTarifaResid - dTarifaRural)
                            ElseIf gstrEmpresa_Sigla = "ALNETO" And (dMesAno > 201903 And dMesAno < 202304) Then
                                ' This window multiplies the whole item 030201009 without
                                ' subtracting 0302020992. For example, 500 x (0.80 - 0.56) = 120.
                                werArq(100) = BuscaValorItem(sItens, "030201009", "") * (dTarifaResid - dTarifaRural)
                            Else
                                werArq(100) = "0,00"
                            End If
                        End If
                    Else
                        werArq(100) = "0,00"
                    End If
                    werArq(101) = If(iTipoRegistro = 1, BuscaValorItem(sItens, "9070000009", ""), BuscaValorItem(sItens, "0000000000", ""))
                    ' Class 9105 subsidy equals consumption times the low-income tariff, minus the
                    ' billed value. For example, 100 x 0.75 - 45 = 30.
                    werArq(102) = If(sCodClas = "9105", BuscaValorItem(sItens, "030201009", "") * dTarifaBaixaRenda - BuscaValorItem(sItens, "030202009", ""), 0)
                    werArq(103) = If(sGrupo = "A", If(sFase <> "AV" And Not iLivre_Verde = 1, BuscaValorItem(sItens, "0302020021", "") + BuscaValorItem(sItens, "0302020121", ""), BuscaValorItem(sItens, "0000000000", "") + BuscaValorItem(sItens, "0000000000", "")), BuscaValorItem(sItens, "0000000000", ""))
                    werArq(104) = If(sGrupo = "A", If(sFase <> "AV" And Not iLivre_Verde = 1, BuscaValorItem(sItens, "0302020023", "") + BuscaValorItem(sItens, "0302020123", ""), BuscaValorItem(sItens, "0000000000", "") + BuscaValorItem(sItens, "0000000000", "")), BuscaValorItem(sItens, "0000000000", ""))
                    werArq(105) = If(sGrupo = "A", If(sFase <> "AV" And Not iLivre_Verde = 1, BuscaValorItem(sItens, "0000000000", "") + BuscaValorItem(sItens, "0000000000", ""), BuscaValorItem(sItens, "0302020023", "") + BuscaValorItem(sItens, "0302020123", "")), BuscaValorItem(sItens, "0000000000", ""))
                    dVlrItem91 = If(sItens.Contains("0303020091"), BuscaValorItem(sItens, "0303020091", ""), 0)
                    dVlrItem92 = If(sItens.Contains("0303020092"), BuscaValorItem(sItens, "0303020092", ""), 0)
                    ' Group A TUSD values are computed as consumption times the proportional
                    ' tariff, not read from an item.
                    werArq(106) = If(sGrupo = "A", dConsPontaTu * dTarifaAPontaTu, If(iFlgTarifaBranca = 1, BuscaValorItem(sItens, "0302020190", ""), BuscaValorItem(sItens, "000000000", "")))
                    werArq(107) = If(sGrupo = "A", dConsForaPontaTu * dTarifaAForaPontaTu, If(iFlgTarifaBranca = 1, BuscaValorItem(sItens, "0302020390", ""), BuscaValorItem(sItens, "000000000", "")))
                    ' Under the same condition, the irrigation consumption priced at the rural
                    ' tariff is taken out of the billed value; field 112 reports that part.
                    werArq(108) = If(sGrupo = "A", 0, If(iFlgTarifaBranca = 1, BuscaValorItem(sItens, "0000000000", ""), If(iTipoRegistro = 1 And sMedidor3Canais = "S", BuscaValorItem(sItens, "030202009", "") - dConsIrrigacao * dTarifaRural, BuscaValorItem(sItens, "030202009", ""))))
                    werArq(109) = If(sGrupo = "A", 0, If(iFlgTarifaBranca = 1, BuscaValorItem(sItens, "0302020290", ""), BuscaValorItem(sItens, "000000000", "")))
                    werArq(110) = "0,00"
                    werArq(111) = "0,00"
                    ' For example, 200 irrigation units at a rural tariff of 0.56 give 112 here.
                    ' When Medidor3Canais is "S", field 108 is the billed value minus that 112.
                    werArq(112) = If(sGrupo = "A", 0, If(iFlgTarifaBranca = 1, BuscaValorItem(sItens, "0000000000", ""), If(iTipoRegistro = 1, dConsIrrigacao * dTarifaRural, BuscaValorItem(sItens, "000000000", ""))))
                    dVlrItem91Ant = If(sItens.Contains("0304020091"), BuscaValorItem(sItens, "0303020091", ""), 0)
                    dVlrItem92Ant = If(sItens.Contains("0304020092"), BuscaValorItem(sItens, "0303020092", ""), 0)
                    ' Field 113 is the TE consumption priced at the peak tariff. For example, 250
                    ' units at 0.30 give 75.
                    werArq(113) = dConsPontaTe * dTarifaAPontaTe
                    werArq(114) = dConsForaPontaTe * dTarifaAForaPontaTe
                    werArq(115) = "0,00"
                    werArq(116) = "0,00"
                    werArq(117) = "0,00"
                    werArq(118) = "0,00"
                    werArq(119) = "0,00"
                    ' Field 120 has three cases: Group A sums two items, tarifa branca sums three,
                    ' and any other invoice takes one item minus 9070000008.
                    werArq(120) = If(sGrupo = "A", BuscaValorItem(sItens, "0302120010", "") + BuscaValorItem(sItens, "0302120011", ""), If(iFlgTarifaBranca = 1, BuscaValorItem(sItens, "0302120190", "") + BuscaValorItem(sItens, "0302120290", "") + BuscaValorItem(sItens, "0302120390", ""), BuscaValorItem(sItens, "030212009", "") - BuscaValorItem(sItens, "9070000008", "")))
                    werArq(121) = If(sGrupo = "A", BuscaValorItem(sItens, "0302020022", "") + BuscaValorItem(sItens, "0302020026", ""), BuscaValorItem(sItens, "0000000000", ""))
                    werArq(122) = If(sGrupo = "A", BuscaValorItem(sItens, "0302020013", "") + BuscaValorItem(sItens, "0302020014", ""), BuscaValorItem(sItens, "0000000000", ""))
                    werArq(123) = If(sGrupo = "A", BuscaValorItem(sItens, "0302020027", "") + BuscaValorItem(sItens, "0302020028", ""), BuscaValorItem(sItens, "0000000000", ""))
                    werArq(124) = If(sGrupo = "A", BuscaValorItem(sItens, "0302010013", ""), BuscaValorItem(sItens, "0000000000", ""))
                    werArq(125) = If(sGrupo = "A", BuscaValorItem(sItens, "0302010014", ""), BuscaValorItem(sItens, "0000000000", ""))
                    werArq(126) = "0,00"
                    werArq(127) = "0,00"
                    ' Fields 128 to 130 follow the same green split as fields 72 to 77. Fields 129
                    ' and 130 read the same item, one for non-green and the other for green
                    ' invoices.
                    werArq(128) = If(sGrupo = "A", If(sFase <> "AV" And Not iLivre_Verde = 1, BuscaValorItem(sItens, "0302010027", ""), BuscaValorItem(sItens, "0000000000", "")), BuscaValorItem(sItens, "0000000000", ""))
                    werArq(129) = If(sGrupo = "A", If(sFase <> "AV" And Not iLivre_Verde = 1, BuscaValorItem(sItens, "0302010028", ""), BuscaValorItem(sItens, "0000000000", "")), BuscaValorItem(sItens, "0000000000", ""))
                    werArq(130) = If(sGrupo = "A", If(sFase <> "AV" And Not iLivre_Verde = 1, BuscaValorItem(sItens, "0000000000", ""), BuscaValorItem(sItens, "0302010028", "")), BuscaValorItem(sItens, "0000000000", ""))

                    'Monta a linha do arquivo
                    WerLinha = ""
                    For iPos = 1 To 130
                        ' Fields 34-53 and 55-130 are forced to numbers rounded to 2 places. Field
                        ' 54 is left out because it can be "". ToString uses the current culture's
                        ' decimal separator, and a comma there cannot collide with the semicolon
                        ' field separator.
                        If (iPos >= 34 And iPos <= 53) Or (iPos >= 55 And iPos <= 130) Then werArq(iPos) = Math.Round(CDbl(werArq(iPos)), 2).ToString()
                        ' Field 1 is always "1", "2" or "3", so each line gets exactly 129
                        ' semicolons between its 130 fields, even when later fields are empty.
                        WerLinha = WerLinha & IIf(Len(WerLinha) > 0, ";", "") & werArq(iPos)
                    Next

                    ' PrintLine writes the record followed by a line terminator.
                    PrintLine(iFicha, WerLinha)
                    ' Advances the progress bar by one for each invoice written.
                    BarraProgresso(Me.ProgressBar, Me.lblPerc, Me.lblInfo, 1, 0, "")
                Next

                ' FileClose runs after the last row. The Catch block repeats it when an exception
                ' leaves the file open.
                FileClose(iFicha)
            End If

            LigDes(True)
            Me.Cursor = Cursors.Default

            MsgBox("Arquivo gerado com sucesso!", MsgBoxStyle.Information, "Mensagem do Sistema")

        Catch ex As Exception
            ' iFicha is still 0 when the failure happens before FreeFile, and in that case no
            ' close is attempted.
            If iFicha <> 0 Then FileClose(iFicha)
            LigDes(True)
            Me.Cursor = Cursors.Default
            ' In a Visual Basic Catch block the Err object is set from the caught exception, so
            ' Err.Description carries its message.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: Processa" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
