' Exports the invoices of one month as a semicolon-separated text file. Processa takes the month
' from dtpMesAno and the target path from txtArquivo. It runs one query that joins each invoice
' with its unit, its consumer and day-weighted averages of the tariff columns. For each returned
' row it fills a 130-slot FATUR array from row columns and from item values that BuscaValorItem
' reads out of the invoice's itensserv string, then writes the array as one line. The form's
' controls are switched off with LigDes(False) before the work and back on afterwards, on both the
' success path and the error path.
Imports Microsoft.VisualBasic.Compatibility
Imports dalmera.UI.Desktop.moduleGlobal

Partial Friend Class frmGerarDadosSiase
    Inherits Form

    ''' <summary>
    ''' Exports every invoice billed or cancelled in the month picked in dtpMesAno as one line of
    ''' 130 semicolon-separated fields. FATUR(1) to FATUR(130) are joined in index order, so the
    ''' position of each field is the column in the output file.
    ''' </summary>
    Private Sub Processa()

        ' strStatus holds flgmedfat ("N" when NULL), UCS_STATUS holds flgst and Tarifa holds
        ' codclas ("9101" when NULL). All three are reassigned at the top of each row and decide
        ' the codes in fields 1 to 7.
        Dim strStatus, UCS_STATUS, Tarifa As String
        ' Each flag comes from an nf column, with 0 standing in for NULL, and is later compared
        ' with 0 or 1. The names do not follow the columns: intEmpresa holds micro_geracao and
        ' intTA_AGUA holds micro_geracao_distribuida.
        Dim intIRRI, intEmpresa, intTA_AGUA, intPARCIAL, intBRANCA, intLVERDE, intUSINA As Short
        ' In this routine Modalidade holds the grupo column (the A/B group, "B" when NULL) and
        ' Grupo holds the fase column ("M" when NULL). strTipoServidor holds itensserv, the string
        ' that every BuscaValorItem call in the row loop is given.
        Dim c_tabela_tarifa_tabela_aplicacao, IneTensao, Modalidade, Grupo, strTipoServidor As String
        ' Missing dates become 1900-01-01. They are formatted as dd/MM/yyyy, so a missing
        ' emission, due, reading or connection date is written as 01/01/1900.
        Dim dtmEmissao, dtmVencimento, dataleit, dtmleitant As Date
        Dim strReferencia As String
        ' numnf, anomes_fat and anomes_cancelamento are kept as Double so that yyyyMM values can
        ' be compared numerically, for example against the selected month or the cut-off months of
        ' the company-code branches.
        Dim nNF, anomesCancelamento, lngNota As Double
        ' Zone, book and account feed field 18, the meter placeholder in field 33 and, for zone
        ' only, the municipality lookup in field 26.
        Dim rdZona, rdLivro, rdConta, StrCPF As String
        ' ConsID and unidID come from the invoice and filter the NIS lookup. ConsID is also
        ' compared with the unit's registered consumer to choose the name and document.
        Dim ConsID, unidID As Integer
        Dim NumeroMedidor As String
        ' Only dblValorPagamento, the valorliq column, is written, as field 65.
        Dim dblValorTot, dblValorPagamento As Double
        Dim valorAdiantado, valorBaixoPadrao, valorPDQ, valorPDD, valorPDT As Double
        ' valorServicoMens is reset to zero for each row, receives the service items of whichever
        ' group branch runs, and ends up in field 120.
        Dim valorServicoMens As Double
        Dim regiao As String
        Dim dataativacao, datadesligamento As Date
        ' CpfFin holds uc_nome, the name on the unit record, not a document number. strUC_CPF_CNPJ
        ' holds the unit's document.
        Dim situacaoCad, CpfFin, strUC_CPF_CNPJ As String
        ' MORADOR_UC_CONSUM is the unit's cons_id, 0 when the unit is missing. Equality with
        ' ConsID is the test that lets unit data stand in for the invoice's consumer in fields 19
        ' to 21.
        Dim MORADOR_UC_CONSUM As Integer
        Dim endRua, endNumero, endBairro, endCep, endCod, medidorNumero As String
        Dim strCNAE, strConsNOME, strConsCPF_CNPJ, strConsMatricula As String
        ' Going by the code, matriculaAparelho holds the nis column and c_MesAno holds
        ' cod_familiar_fam from the nis table. Both are set to "" for each row before the lookup.
        Dim matriculaAparelho, strCpfNis, c_MesAno As String
        ' cpfNaposse holds the bpc column, "N" by default. It decides whether the NIS value goes
        ' to field 29 or field 32.
        Dim cpfNaposse As String
        ' Registration date and change date of the chosen NIS record, written to fields 14 and 15.
        Dim pdqCriacao, pdqAtencao As Date
        Dim valorAdiantadoEnergiaIrigante, valorEnergiaBaixoPadrao As Double

        ' FATUR is shared by all rows and never cleared between invoices. Every field from 1 to
        ' 130 must be assigned on every branch, or the previous invoice's value is written into
        ' this line.
        Dim FATUR(130) As String
        ' strMESANO first carries the header text and is then reused as the buffer in which each
        ' data line is joined. It is cleared before each row's join loop.
        Dim strMESANO As String
        ' hArq stays 0 until FreeFile assigns it, and the Catch closes the file only when it is
        ' nonzero. An error before the file is opened therefore closes nothing.
        Dim hArq As Short
        ' The same variable holds the main query and then each per-row NIS query. Each is rebuilt
        ' from "" before it is handed to QUERY_NAME.
        Dim strConsultaSql As String

        ' These two accumulators hold the peak and off-peak totals of the Tarifa 9105 loop. The
        ' Group A branch also uses them as plain temporaries and overwrites them by assignment.
        Dim SERV_PRESTADO_UTB_FP As Double = 0
        Dim SERV_PRESTADO_UTB As Double = 0

        Dim intDiasMes As Integer
        ' dataLimite is an Object that holds the yyyy-MM-dd text. It is spliced directly into the
        ' SQL strings as a quoted literal.
        Dim dataLimite As Object
        ' cep is the company's postal code with "." and "-" removed. It is the fallback for field
        ' 24 when the unit's own code is unusable.
        Dim cep As Object

        Dim dataPeriodo As DateTime

        ' dataLimite is the last day of the selected month. For February 2024 this is 29 days,
        ' giving "2024-02-29". It is the cut-off for counting cancellations and NIS enrolments.
        intDiasMes = System.DateTime.DaysInMonth(dtpMesAno.Value.Year, dtpMesAno.Value.Month)

        ' Day intDiasMes of the picked month is its last day, so dataPeriodo is that date at
        ' midnight. Any time of day held by dtpMesAno is dropped.
        dataPeriodo = New DateTime(dtpMesAno.Value.Year, dtpMesAno.Value.Month, intDiasMes)

        ' In the yyyy-MM-dd form the text compares as a date inside the SQL. It is the bound for
        ' "cancelled after the month" in the tariff subquery and for the NIS validity filter.
        dataLimite = dataPeriodo.ToString("yyyy-MM-dd")

        ' Captura de cep
        cep = GetValorTabela("empresa", "cep", "", "", "", "").Replace(".", "").Replace("-", "")

        ' The Try covers everything up to the final message. Any exception, including one raised
        ' by a single bad row, ends the whole export and leaves whatever lines were already
        ' written.
        Try

            ' Nothing runs until an output path is given.
            If Trim(txtArquivo.Text) <> "" Then

                ' The label is updated before the query runs, because the query and the row loop
                ' both run on the UI thread.
                lblInfo.Text = " Buscando as faturas, aguarde..."

                ' Refresh repaints the label at once. Without it the text could stay unpainted
                ' while the long query blocks the thread.
                Call lblInfo.Refresh()

                ' The wait cursor is put back to Default on the success path and in the Catch.
                Me.Cursor = Cursors.WaitCursor

                ' This call is paired with LigDes(True) after the export.
                Call LigDes(False)


                ' The main query returns one row per matching nf row: all nf columns, unit columns
                ' prefixed uc_, consumer columns prefixed c_ and the averaged tariff columns. The
                ' prefixes keep names such as cpf_cnpj and cons_id apart from nf's own columns of
                ' the same name.
                strConsultaSql = ""
                strConsultaSql &= " SELECT `nf`.* , " & vbCrLf
                strConsultaSql &= "        `uc_faturamento`.`regiao`                    AS `uc_regiao`, " & vbCrLf
                strConsultaSql &= "        `uc_faturamento`.`data_ligacao`              AS `uc_data_ligacao`, " & vbCrLf
                strConsultaSql &= "        `uc_faturamento`.`data_desligamento`         AS `uc_data_desligamento`, " & vbCrLf
                strConsultaSql &= "        `uc_faturamento`.`situacao`                  AS `uc_situacao`, " & vbCrLf
                strConsultaSql &= "        `uc_faturamento`.`nome`                      AS `uc_nome`, " & vbCrLf
                strConsultaSql &= "        `uc_faturamento`.`cpf_cnpj`                  AS `uc_cpf_cnpj`, " & vbCrLf
                strConsultaSql &= "        `uc_faturamento`.`cons_id`                   AS `uc_cons_id`, " & vbCrLf
                ' Semicolons are replaced because the output file uses ";" as its field separator.
                strConsultaSql &= "        REPLACE(`uc_faturamento`.`end`, ';', ' ')    AS `uc_endrua`, " & vbCrLf
                strConsultaSql &= "        REPLACE(`uc_faturamento`.`numero`, ';', ' ') AS `uc_endnumero`, " & vbCrLf
                strConsultaSql &= "        REPLACE(`uc_faturamento`.`bairro`, ';', ' ') AS `uc_endbairro`, " & vbCrLf
                strConsultaSql &= "        REPLACE(`uc_faturamento`.`cep`, ';', ' ')    AS `uc_endcep`, " & vbCrLf
                strConsultaSql &= "        `uc_faturamento`.`codend`                    AS `uc_endcod`, " & vbCrLf
                strConsultaSql &= "        `uc_faturamento`.`num`                       AS `uc_medidor`, " & vbCrLf
                strConsultaSql &= "        `uc_faturamento`.`cnae`                      AS `uc_cnae`, " & vbCrLf
                ' IFNULL turns a missing consumer match into "". The row code therefore sees empty
                ' strings rather than NULL for c_nome, c_cpf_cnpj and c_matricula.
                strConsultaSql &= "        IFNULL(`consum`.`nome`,'')                   AS `c_nome`, " & vbCrLf
                strConsultaSql &= "        IFNULL(`consum`.`cgc`,'')                    AS `c_cpf_cnpj`, " & vbCrLf
                strConsultaSql &= "        IFNULL(`consum`.`matricula`,'')              AS `c_matricula`, " & vbCrLf
                ' tarifa_faturas.* supplies one column per tariff code, named by that code, which
                ' the row loop reads by name. Any column name built later must be one of those
                ' listed in the subquery.
                strConsultaSql &= "        `tarifa_faturas`.* " & vbCrLf
                strConsultaSql &= " FROM `nf` " & vbCrLf
                ' A LEFT JOIN keeps invoices without a unit record. Their uc_ columns are NULL and
                ' the row code falls back to defaults such as "U" for the region and 0 for the
                ' registered consumer.
                strConsultaSql &= " LEFT JOIN `uc_faturamento` ON `uc_faturamento`.`id` = `nf`.`unid_id` " & vbCrLf
                ' The consumer is matched through consreg = nf.cons_id, independently of the unit
                ' join.
                strConsultaSql &= " LEFT JOIN `consum` ON `consum`.`consreg` = `nf`.`cons_id` " & vbCrLf
                ' This derived table produces, per invoice number and billing month, the
                ' day-weighted mean of each tariff column over the tariffs that overlap the
                ' reading interval.
                strConsultaSql &= " LEFT JOIN (SELECT `numnf`, " & vbCrLf
                strConsultaSql &= "                   `anomes_fat`, " & vbCrLf

                'Lista apenas colunas das tarifas aplicadas
                strConsultaSql &= "                   (SUM(`tarifas`.`01B1011101` * `tarifas`.`dias_periodo`) / SUM(`tarifas`.`dias_periodo`)) / 1000 AS `01B1011101`, (SUM(`01B2011101` * `tarifas`.`dias_periodo`) / SUM(`tarifas`.`dias_periodo`)) / 1000 AS `01B2011101`, (SUM(`01B1021104` * `tarifas`.`dias_periodo`) / SUM(`tarifas`.`dias_periodo`)) / 1000 AS `01B1021104`, " & vbCrLf
                ' Each column here and in the neighbouring lines is SUM(tariff × days) / SUM(days)
                ' / 1000. For two tariffs of 0.8 and 0.9 over 15 days each, the mean is 0.85 and
                ' the column holds 0.00085.
                strConsultaSql &= "                   (SUM(`tarifas`.`01B1011201` * `tarifas`.`dias_periodo`) / SUM(`tarifas`.`dias_periodo`)) / 1000 AS `01B1011201`, (SUM(`01B1011301` * `tarifas`.`dias_periodo`) / SUM(`tarifas`.`dias_periodo`)) / 1000 AS `01B1011301`, " & vbCrLf
                strConsultaSql &= "                   (SUM(`tarifas`.`01B2011201` * `tarifas`.`dias_periodo`) / SUM(`tarifas`.`dias_periodo`)) / 1000 AS `01B2011201`, (SUM(`01B2011301` * `tarifas`.`dias_periodo`) / SUM(`tarifas`.`dias_periodo`)) / 1000 AS `01B2011301`, " & vbCrLf
                strConsultaSql &= "                   (SUM(`tarifas`.`01B4011201` * `tarifas`.`dias_periodo`) / SUM(`tarifas`.`dias_periodo`)) / 1000 AS `01B4011201`, (SUM(`01B4011301` * `tarifas`.`dias_periodo`) / SUM(`tarifas`.`dias_periodo`)) / 1000 AS `01B4011301`, " & vbCrLf
                ' The 91120x and 91130x columns exist here only for tables B1, B2 and B3. They
                ' feed the intkwh_*_UTB values of white-tariff invoices, whose column names are
                ' built from the invoice's table code.
                strConsultaSql &= "                   (SUM(`tarifas`.`01B1911201` * `tarifas`.`dias_periodo`) / SUM(`tarifas`.`dias_periodo`)) / 1000 AS `01B1911201`, (SUM(`01B1911301` * `tarifas`.`dias_periodo`) / SUM(`tarifas`.`dias_periodo`)) / 1000 AS `01B1911301`, " & vbCrLf
                strConsultaSql &= "                   (SUM(`tarifas`.`01B1911202` * `tarifas`.`dias_periodo`) / SUM(`tarifas`.`dias_periodo`)) / 1000 AS `01B1911202`, (SUM(`01B1911302` * `tarifas`.`dias_periodo`) / SUM(`tarifas`.`dias_periodo`)) / 1000 AS `01B1911302`, " & vbCrLf
                strConsultaSql &= "                   (SUM(`tarifas`.`01B1911203` * `tarifas`.`dias_periodo`) / SUM(`tarifas`.`dias_periodo`)) / 1000 AS `01B1911203`, (SUM(`01B1911303` * `tarifas`.`dias_periodo`) / SUM(`tarifas`.`dias_periodo`)) / 1000 AS `01B1911303`, " & vbCrLf
                strConsultaSql &= "                   (SUM(`tarifas`.`01B2911201` * `tarifas`.`dias_periodo`) / SUM(`tarifas`.`dias_periodo`)) / 1000 AS `01B2911201`, (SUM(`01B2911301` * `tarifas`.`dias_periodo`) / SUM(`tarifas`.`dias_periodo`)) / 1000 AS `01B2911301`, " & vbCrLf
                strConsultaSql &= "                   (SUM(`tarifas`.`01B2911202` * `tarifas`.`dias_periodo`) / SUM(`tarifas`.`dias_periodo`)) / 1000 AS `01B2911202`, (SUM(`01B2911302` * `tarifas`.`dias_periodo`) / SUM(`tarifas`.`dias_periodo`)) / 1000 AS `01B2911302`, " & vbCrLf
                strConsultaSql &= "                   (SUM(`tarifas`.`01B2911203` * `tarifas`.`dias_periodo`) / SUM(`tarifas`.`dias_periodo`)) / 1000 AS `01B2911203`, (SUM(`01B2911303` * `tarifas`.`dias_periodo`) / SUM(`tarifas`.`dias_periodo`)) / 1000 AS `01B2911303`, " & vbCrLf
                strConsultaSql &= "                   (SUM(`tarifas`.`01B3911201` * `tarifas`.`dias_periodo`) / SUM(`tarifas`.`dias_periodo`)) / 1000 AS `01B3911201`, (SUM(`01B3911301` * `tarifas`.`dias_periodo`) / SUM(`tarifas`.`dias_periodo`)) / 1000 AS `01B3911301`, " & vbCrLf
                strConsultaSql &= "                   (SUM(`tarifas`.`01B3911202` * `tarifas`.`dias_periodo`) / SUM(`tarifas`.`dias_periodo`)) / 1000 AS `01B3911202`, (SUM(`01B3911302` * `tarifas`.`dias_periodo`) / SUM(`tarifas`.`dias_periodo`)) / 1000 AS `01B3911302`, " & vbCrLf
                strConsultaSql &= "                   (SUM(`tarifas`.`01B3911203` * `tarifas`.`dias_periodo`) / SUM(`tarifas`.`dias_periodo`)) / 1000 AS `01B3911203`, (SUM(`01B3911303` * `tarifas`.`dias_periodo`) / SUM(`tarifas`.`dias_periodo`)) / 1000 AS `01B3911303`, " & vbCrLf
                ' The 01B102120x and 01B102130x columns, x from 1 to 4, are read by the Tarifa
                ' 9105 loop, which builds each name from its loop index.
                strConsultaSql &= "                   (SUM(`tarifas`.`01B1021201` * `tarifas`.`dias_periodo`) / SUM(`tarifas`.`dias_periodo`)) / 1000 AS `01B1021201`, (SUM(`01B1021301` * `tarifas`.`dias_periodo`) / SUM(`tarifas`.`dias_periodo`)) / 1000 AS `01B1021301`, " & vbCrLf
                strConsultaSql &= "                   (SUM(`tarifas`.`01B1021202` * `tarifas`.`dias_periodo`) / SUM(`tarifas`.`dias_periodo`)) / 1000 AS `01B1021202`, (SUM(`01B1021302` * `tarifas`.`dias_periodo`) / SUM(`tarifas`.`dias_periodo`)) / 1000 AS `01B1021302`, " & vbCrLf
                strConsultaSql &= "                   (SUM(`tarifas`.`01B1021203` * `tarifas`.`dias_periodo`) / SUM(`tarifas`.`dias_periodo`)) / 1000 AS `01B1021203`, (SUM(`01B1021303` * `tarifas`.`dias_periodo`) / SUM(`tarifas`.`dias_periodo`)) / 1000 AS `01B1021303`, " & vbCrLf
                ' This is the last averaged column, so it has no trailing comma before the FROM
                ' that follows.
                strConsultaSql &= "                   (SUM(`tarifas`.`01B1021204` * `tarifas`.`dias_periodo`) / SUM(`tarifas`.`dias_periodo`)) / 1000 AS `01B1021204`, (SUM(`01B1021304` * `tarifas`.`dias_periodo`) / SUM(`tarifas`.`dias_periodo`)) / 1000 AS `01B1021304` " & vbCrLf

                ' The innermost query pairs every tariff start from vw_tarifas with every invoice
                ' of the month and works out when that tariff's validity ends.
                strConsultaSql &= "            FROM ( SELECT `tarifa_inicio`.*, " & vbCrLf
                strConsultaSql &= "                          `nf`.`dataleit`, " & vbCrLf
                strConsultaSql &= "                          `nf`.`dataleitant`, " & vbCrLf
                strConsultaSql &= "                          `nf`.`numnf`, " & vbCrLf
                ' The invoice's reading dates are carried along so that the HAVING clause and
                ' dias_periodo can clip each tariff to the reading interval.
                strConsultaSql &= "                          `nf`.`anomes_fat`, " & vbCrLf
                ' A tariff is valid until the next later referencia, or for one year when no later
                ' one exists. MIN over the self-join picks the nearest later start.
                strConsultaSql &= "                          IFNULL(MIN(`tarifa_fim`.`referencia`), DATE_ADD(`tarifa_inicio`.`referencia`, INTERVAL 1 YEAR)) AS `data_fim`, " & vbCrLf
                ' dias_periodo is the number of days of the reading interval that fall inside this
                ' tariff's validity. For a reading from 2024-01-10 to 2024-02-09 and a tariff
                ' change on 2024-01-25, the two tariffs get 15 and 15 days.
                strConsultaSql &= "                          DATEDIFF(LEAST(IFNULL(MIN(`tarifa_fim`.`referencia`), DATE_ADD(`tarifa_inicio`.`referencia`, INTERVAL 1 YEAR)), `nf`.`dataleit`), GREATEST(`tarifa_inicio`.`referencia`, `nf`.`dataleitant`)) AS `dias_periodo` " & vbCrLf
                ' tarifa_inicio is the tariff whose period is being measured.
                strConsultaSql &= "                   FROM `vw_tarifas` AS `tarifa_inicio` " & vbCrLf
                ' tarifa_fim joins every later tariff. MIN over these rows then yields the start
                ' of the next tariff.
                strConsultaSql &= "                   LEFT JOIN `vw_tarifas` AS `tarifa_fim` ON `tarifa_inicio`.`referencia` < `tarifa_fim`.`referencia` " & vbCrLf
                ' The tariff subquery only covers invoices of the selected mesano that are not
                ' cancelled or were cancelled after the month's last day. Invoices cancelled on or
                ' before dataLimite get NULL tariff columns, so their kWh-based values below read
                ' as 0.
                strConsultaSql &= "                   LEFT JOIN `nf` ON `nf`.`mesano` = '" & VB6.Format(dtpMesAno.Value, "MM/yyyy") & "' AND (`nf`.`flgst` <> 'C' OR (`nf`.`flgst` = 'C' AND `nf`.`datast` > '" & dataLimite & "')) " & vbCrLf
                ' Grouping by tariff start and invoice number collapses the self-join to one row
                ' per tariff and invoice. This row is what MIN and the HAVING test work on.
                strConsultaSql &= "                   GROUP BY `tarifa_inicio`.`referencia`, `numnf` " & vbCrLf
                ' Only tariffs whose validity overlaps the invoice's reading interval, from
                ' dataleitant to dataleit, enter the average.
                strConsultaSql &= "                   HAVING `tarifa_inicio`.`referencia` <= `nf`.`dataleit` AND IFNULL(MIN(`tarifa_fim`.`referencia`), DATE_ADD(`tarifa_inicio`.`referencia`, INTERVAL 1 YEAR)) >= `nf`.`dataleitant` " & vbCrLf
                ' The alias tarifas is the name the averaged SUM expressions refer to.
                strConsultaSql &= "                   ORDER BY `tarifa_inicio`.`referencia`) `tarifas`" & vbCrLf
                ' The outer GROUP BY numnf merges every overlapping tariff period of one invoice
                ' into a single row. The join back to nf requires both numnf and anomes_fat to
                ' match.
                strConsultaSql &= "            GROUP BY `numnf`) AS `tarifa_faturas` ON `tarifa_faturas`.`numnf` = `nf`.`numnf` AND `tarifa_faturas`.`anomes_fat` = `nf`.`anomes_fat`" & vbCrLf

                ' An invoice appears when it was billed in the selected month or cancelled in it.
                ' Both sides compare against the yyyyMM form, for example "202402".
                strConsultaSql &= $" WHERE (`nf`.`anomes_fat` = '{VB6.Format(dtpMesAno.Value, "yyyyMM")}' OR `nf`.`anomes_cancelamento` = '{VB6.Format(dtpMesAno.Value, "yyyyMM")}') " & vbCrLf

                ' Invoices billed and cancelled in the same month are left out. A NULL
                ' anomes_cancelamento becomes 0, so invoices never cancelled still pass.
                strConsultaSql &= "   AND IFNULL(`nf`.`anomes_cancelamento`, 000000) <> `nf`.`anomes_fat` " & vbCrLf

                ' The same objAtualizaBancoDados object carries the main query here and each
                ' per-row NIS query later. Every assignment to QUERY_NAME replaces the previous
                ' text.
                objAtualizaBancoDados.QUERY_NAME = strConsultaSql

                ' The row loop reads everything from dt. The per-row NIS results go into the
                ' separate dt2, so dt is not replaced during the loop.
                dt = repositorioAtualizaBancoDados.Consultar2(objAtualizaBancoDados)

                ' With no matching invoices no file is created or overwritten. The controls are
                ' re-enabled and the message below is shown all the same.
                If dt.Rows.Count > 0 Then

                    ' FreeFile returns an unused file number. FileOpen in Output mode then creates
                    ' the file, or empties it when it already exists.
                    hArq = FreeFile()

                    '-------------------------------------------------------------------------

                    'ABERTURA DO ARQUIVO ONDE SERÁ GRAVADO OS DADOS
                    FileOpen(hArq, txtArquivo.Text, OpenMode.Output)

                    '-------------------------------------------------------------------------

                    Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, dt.Rows.Count, "")

                    '-------------------------------------------------------------------------

                    If chkCabecalho.CheckState = CheckState.Unchecked Then
                        'ESCRITA DO HEADER DO DOCUMENTO
                        strMESANO = MontaCabecalhoCSV()
                        ' The header is written only when the box is unchecked, and it always
                        ' comes before the first data line.
                        PrintLine(hArq, strMESANO)
                    End If

                    '-------------------------------------------------------------------------

                    For Each Row As DataRow In dt.Rows

                        '------------------------------------------------------------------------------------------------------
                        ' nf
                        strReferencia = CStr(IIf(IsDBNull(Row.Item("mesano")), "", Row.Item("mesano")))

                        ' numnf and anomes_fat are kept as Double. The yyyyMM value is compared
                        ' numerically below, for example nNF < 202402.
                        lngNota = CDbl(IIf(IsDBNull(Row.Item("numnf")), 0, Row.Item("numnf"))) 'Nota
                        ' A NULL anomes_fat becomes 0. Field 17 later parses this number as
                        ' yyyyMM, so the invoice needs a valid anomes_fat.
                        nNF = CDbl(IIf(IsDBNull(Row.Item("anomes_fat")), 0, Row.Item("anomes_fat"))) 'nNF
                        ' A NULL cancellation month becomes 0. That never equals the selected
                        ' yyyyMM, so an invoice with no cancellation month can never get code 2 in
                        ' field 1.
                        anomesCancelamento = CDbl(IIf(IsDBNull(Row.Item("anomes_cancelamento")), 0, Row.Item("anomes_cancelamento")))

                        ' Because a NULL grupo defaults to "B", an invoice with no group follows
                        ' every Group B branch below.
                        Modalidade = CStr(IIf(IsDBNull(Row.Item("grupo")), "B", Row.Item("grupo")))
                        ' Only the exact value "S" matters. Any other flgmedfat value is treated
                        ' like the "N" default.
                        strStatus = CStr(IIf(IsDBNull(Row.Item("flgmedfat")), "N", Row.Item("flgmedfat"))) 'medfat

                        ' flgst is tested only for "C", and only together with the cancellation
                        ' month.
                        UCS_STATUS = CStr(IIf(IsDBNull(Row.Item("flgst")), "", Row.Item("flgst")))

                        'mudado em 15/01/2018
                        Tarifa = CStr(IIf(IsDBNull(Row.Item("codclas")), "9101", Row.Item("codclas")))

                        ' Grupo, the phase, only matters for field 7 of non-plant Group B
                        ' invoices.
                        Grupo = CStr(IIf(IsDBNull(Row.Item("fase")), "M", Row.Item("fase")))

                        ' Characters 3 and 4 of ta give the tariff table code, for example "01B1"
                        ' gives "B1". IneTensao keeps the full code, and its first three
                        ' characters form item prefixes below.
                        c_tabela_tarifa_tabela_aplicacao = Mid(CStr(IIf(IsDBNull(Row.Item("ta")), "01B1", Row.Item("ta"))), 3, 2)
                        IneTensao = CStr(IIf(IsDBNull(Row.Item("ta")), "01B1", Row.Item("ta")))

                        ' When itensserv is NULL the string is "". Every item lookup in the row is
                        ' then made against an empty string.
                        strTipoServidor = CStr(IIf(IsDBNull(Row.Item("itensserv")), "", Row.Item("itensserv")))
                        intIRRI = CShort(IIf(IsDBNull(Row.Item("irrigacao_aquicultura")), 0, Row.Item("irrigacao_aquicultura")))
                        intEmpresa = CShort(IIf(IsDBNull(Row.Item("micro_geracao")), 0, Row.Item("micro_geracao")))
                        intTA_AGUA = CShort(IIf(IsDBNull(Row.Item("micro_geracao_distribuida")), 0, Row.Item("micro_geracao_distribuida")))
                        intPARCIAL = CShort(IIf(IsDBNull(Row.Item("parcialmente_cativo")), 0, Row.Item("parcialmente_cativo")))
                        intBRANCA = CShort(IIf(IsDBNull(Row.Item("tarifa_branca")), 0, Row.Item("tarifa_branca")))
                        intLVERDE = CShort(IIf(IsDBNull(Row.Item("livre_verde")), 0, Row.Item("livre_verde")))
                        ' A plant flag moves the invoice into the Group A branches for fields 5,
                        ' 7, 34 to 39, 72 to 80 and 103 to 105. Fields 40 to 43 and 47 to 50 still
                        ' split on Modalidade alone.
                        intUSINA = CShort(IIf(IsDBNull(Row.Item("usina")), 0, Row.Item("usina")))

                        'parcial demanda
                        Dim valor_parcialDemanda_ServPrestado As Double = BuscaValorItem(strTipoServidor, "030201009", "")

                        dtmEmissao = CDate(IIf(IsDBNull(Row.Item("dataem")), "1900-01-01", Row.Item("dataem")))
                        dtmVencimento = CDate(IIf(IsDBNull(Row.Item("datavenc")), "1900-01-01", Row.Item("datavenc")))

                        ' The reading dates are written in fields 10 and 11. The tariff averaging
                        ' already used the database values inside the query.
                        dataleit = CDate(IIf(IsDBNull(Row.Item("dataleit")), "1900-01-01", Row.Item("dataleit")))
                        dtmleitant = CDate(IIf(IsDBNull(Row.Item("dataleitant")), "1900-01-01", Row.Item("dataleitant")))

                        rdZona = CStr(IIf(IsDBNull(Row.Item("zona")), "", Row.Item("zona")))
                        rdLivro = CStr(IIf(IsDBNull(Row.Item("livro")), "", Row.Item("livro")))
                        rdConta = CStr(IIf(IsDBNull(Row.Item("conta")), "", Row.Item("conta")))
                        ' The invoice's own document is the first choice for fields 20 and 21.
                        StrCPF = CStr(IIf(IsDBNull(Row.Item("cpf_cnpj")), "", Row.Item("cpf_cnpj")))

                        ConsID = CInt(IIf(IsDBNull(Row.Item("cons_id")), 0, Row.Item("cons_id")))
                        unidID = CInt(IIf(IsDBNull(Row.Item("unid_id")), 0, Row.Item("unid_id")))

                        ' The invoice's meter number takes priority over the unit's in field 33.
                        NumeroMedidor = CStr(IIf(IsDBNull(Row.Item("num_med")), "", Row.Item("num_med")))

                        dblValorTot = CDbl(IIf(IsDBNull(Row.Item("valortot")), 0, Row.Item("valortot")))
                        dblValorPagamento = CDbl(IIf(IsDBNull(Row.Item("valorliq")), 0, Row.Item("valorliq")))

                        '--------------------------------------------

                        regiao = CStr(IIf(IsDBNull(Row.Item("uc_regiao")), "U", Row.Item("uc_regiao")))
                        ' uc_faturamento
                        dataativacao = CDate(IIf(IsDBNull(Row.Item("uc_data_ligacao")), "1900-01-01", Row.Item("uc_data_ligacao")))
                        ' A missing disconnection date becomes 1900-01-01. The month test for
                        ' field 13 then never matches it.
                        datadesligamento = CDate(IIf(IsDBNull(Row.Item("uc_data_desligamento")), "1900-01-01", Row.Item("uc_data_desligamento")))
                        situacaoCad = CStr(IIf(IsDBNull(Row.Item("uc_situacao")), "", Row.Item("uc_situacao")))
                        CpfFin = CStr(IIf(IsDBNull(Row.Item("uc_nome")), "", Row.Item("uc_nome")))
                        strUC_CPF_CNPJ = CStr(IIf(IsDBNull(Row.Item("uc_cpf_cnpj")), "", Row.Item("uc_cpf_cnpj")))
                        MORADOR_UC_CONSUM = CInt(IIf(IsDBNull(Row.Item("uc_cons_id")), 0, Row.Item("uc_cons_id")))
                        endRua = CStr(IIf(IsDBNull(Row.Item("uc_endrua")), "", Row.Item("uc_endrua")))
                        endNumero = CStr(IIf(IsDBNull(Row.Item("uc_endnumero")), "", Row.Item("uc_endnumero")))
                        endBairro = CStr(IIf(IsDBNull(Row.Item("uc_endbairro")), "", Row.Item("uc_endbairro")))
                        endCep = CStr(IIf(IsDBNull(Row.Item("uc_endcep")), "", Row.Item("uc_endcep")))
                        endCod = CStr(IIf(IsDBNull(Row.Item("uc_endcod")), "", Row.Item("uc_endcod")))
                        ' medidorNumero is the unit's meter number and is used only when the
                        ' invoice has none.
                        medidorNumero = CStr(IIf(IsDBNull(Row.Item("uc_medidor")), "", Row.Item("uc_medidor")))

                        '----------------------------- 07/10/2021 inclusao do cnae para gravar -------------
                        strCNAE = CStr(IIf(IsDBNull(Row.Item("uc_cnae")), "", Row.Item("uc_cnae")))

                        '--------------------------------------------
                        ' consum
                        strConsNOME = CStr(IIf(IsDBNull(Row.Item("c_nome")), "", Row.Item("c_nome")))
                        strConsCPF_CNPJ = CStr(IIf(IsDBNull(Row.Item("c_cpf_cnpj")), "", Row.Item("c_cpf_cnpj")))
                        strConsMatricula = CStr(IIf(IsDBNull(Row.Item("c_matricula")), "0", Row.Item("c_matricula")))

                        ' Both accumulators must start at zero for each invoice. The Tarifa 9105
                        ' loop adds to them with +=, and FATUR(102) subtracts their total.
                        SERV_PRESTADO_UTB = 0
                        ' See the note on the declaration: both accumulators are reset here for
                        ' each invoice.
                        SERV_PRESTADO_UTB_FP = 0

                        'kWh usado na busca valor bandeira
                        'Rural Irrigante
                        Dim intkwh_BP1 As Double = If(Tarifa = "9105", IIf(IsDBNull(Row.Item("01B1021104")), "0", Row.Item("01B1021104")), 0)
                        ' Substring(0, 1) needs codclas to have at least one character. An empty,
                        ' non-NULL codclas raises, and the Catch ends the export.
                        Dim intkwh_BT As Double = If(Tarifa.Substring(0, 1) = "5", IIf(IsDBNull(Row.Item("01B1011101")), "0", Row.Item("01B1011101")), 0)
                        ' intkwh_BT and intkwh_BT_Posse are nonzero only for commercial codes,
                        ' those starting with 5. Their difference is used in field 100.
                        Dim intkwh_BT_Posse As Double = If(Tarifa.Substring(0, 1) = "5", IIf(IsDBNull(Row.Item("01B2011101")), "0", Row.Item("01B2011101")), 0)
                        ' The column name is built from the tariff table code. For example "B1"
                        ' gives 01B1011201. B3 is read from the B2 column because the query
                        ' selects this column only for B1, B2 and B4. The name must be one the
                        ' query selected, or Row.Item raises.
                        Dim intkwh_BT_Branca_P As Double = If(intBRANCA = 0 And Modalidade = "B", IIf(IsDBNull(Row.Item("01" & If(c_tabela_tarifa_tabela_aplicacao = "B3", "B2", c_tabela_tarifa_tabela_aplicacao) & "011201")), "0", Row.Item("01" & If(c_tabela_tarifa_tabela_aplicacao = "B3", "B2", c_tabela_tarifa_tabela_aplicacao) & "011201")), 0)
                        ' The If operator evaluates only the chosen branch. Group A and
                        ' white-tariff rows therefore never look up these built column names,
                        ' which exist only for B tables.
                        Dim intkwh_BT_Branca_FP As Double = If(intBRANCA = 0 And Modalidade = "B", IIf(IsDBNull(Row.Item("01" & If(c_tabela_tarifa_tabela_aplicacao = "B3", "B2", c_tabela_tarifa_tabela_aplicacao) & "011301")), "0", Row.Item("01" & If(c_tabela_tarifa_tabela_aplicacao = "B3", "B2", c_tabela_tarifa_tabela_aplicacao) & "011301")), 0)
                        'Usuario tarifa branca
                        Dim intkwh_BT_Branca_P_UTB As Double = If(intBRANCA = 1 And Modalidade = "B", IIf(IsDBNull(Row.Item("01" & c_tabela_tarifa_tabela_aplicacao & "911201")), "0", Row.Item("01" & c_tabela_tarifa_tabela_aplicacao & "911201")), 0)
                        ' The six UTB values are read only for white-tariff Group B rows, from the
                        ' 9112xx and 9113xx columns of the invoice's table. They feed fields 106,
                        ' 107, 113, 114 and 116.
                        Dim intkwh_BT_Branca_FP_UTB As Double = If(intBRANCA = 1 And Modalidade = "B", IIf(IsDBNull(Row.Item("01" & c_tabela_tarifa_tabela_aplicacao & "911301")), "0", Row.Item("01" & c_tabela_tarifa_tabela_aplicacao & "911301")), 0)
                        Dim intkwh_BTCF_P_UTB As Double = If(intBRANCA = 1 And Modalidade = "B", IIf(IsDBNull(Row.Item("01" & c_tabela_tarifa_tabela_aplicacao & "911202")), "0", Row.Item("01" & c_tabela_tarifa_tabela_aplicacao & "911202")), 0)
                        Dim intkwh_BTCF_FP_UTB As Double = If(intBRANCA = 1 And Modalidade = "B", IIf(IsDBNull(Row.Item("01" & c_tabela_tarifa_tabela_aplicacao & "911302")), "0", Row.Item("01" & c_tabela_tarifa_tabela_aplicacao & "911302")), 0)
                        Dim intkwh_BTSF_P_UTB As Double = If(intBRANCA = 1 And Modalidade = "B", IIf(IsDBNull(Row.Item("01" & c_tabela_tarifa_tabela_aplicacao & "911203")), "0", Row.Item("01" & c_tabela_tarifa_tabela_aplicacao & "911203")), 0)
                        Dim intkwh_BTSF_FP_UTB As Double = If(intBRANCA = 1 And Modalidade = "B", IIf(IsDBNull(Row.Item("01" & c_tabela_tarifa_tabela_aplicacao & "911303")), "0", Row.Item("01" & c_tabela_tarifa_tabela_aplicacao & "911303")), 0)

                        '-------------------------------------------Codigo - Grupo B
                        If strStatus = "S" Then
                            ' A value of "S" in flgmedfat takes precedence over cancellation. Code
                            ' 2 is only given when the invoice is cancelled in the selected month,
                            ' for example anomes_cancelamento 202402 against February 2024. Code 2
                            ' turns on the negative output at the end.
                            FATUR(1) = 3
                        Else
                            ' The selected month is formatted as yyyyMM and converted to Double so
                            ' that it compares numerically with anomesCancelamento. For example
                            ' 202402 equals 202402.
                            If UCS_STATUS = "C" And anomesCancelamento = CDbl(VB6.Format(dtpMesAno.Value, "yyyyMM")) Then
                                FATUR(1) = 2
                            Else
                                ' FATUR is a String array, so these integers are stored as "1",
                                ' "2" or "3". The output loop later tests FATUR(1) = "2".
                                FATUR(1) = 1
                            End If
                        End If

                        ' The first character of codclas chooses the class, and "9" is tested as
                        ' text before any numeric conversion. Codclas must start with a digit, or
                        ' CShort raises. When NULL it defaults to "9101".
                        If Strings.Left(Tarifa, 1) = "9" Then
                            ' Class 9 is tested on the text first, so it never reaches CShort.
                            FATUR(2) = "1"
                            ' Within class 9 only a last character of 5 gives 3.2. For example
                            ' 9105 gives 3.2 and 9101 gives 3.1.
                            If Strings.Right(Tarifa, 1) = "5" Then
                                FATUR(3) = "3.2"
                            Else
                                FATUR(3) = "3.1"
                            End If
                        ElseIf CShort(Strings.Left(Tarifa, 1)) <= 3 Then
                            ' This branch takes first digits 0 to 3, because 9 has already been
                            ' handled as text.
                            FATUR(2) = "2"
                            FATUR(3) = "3.31"
                        ElseIf CShort(Strings.Left(Tarifa, 1)) = 4 Then
                            FATUR(2) = "3"
                            ' The order matters. 42 and 43 are checked first, then the exact 4410,
                            ' then any other 44. So 4410 gives 3.10, 4411 gives 3.15 and 4101
                            ' gives 3.7.
                            If CShort(Strings.Left(Tarifa, 2)) = 42 Then
                                FATUR(3) = "3.8"
                            ElseIf CShort(Strings.Left(Tarifa, 2)) = 43 Then
                                FATUR(3) = "3.9"
                            ElseIf CShort(Strings.Left(Tarifa, 4)) = 4410 Then
                                FATUR(3) = "3.10"
                            ElseIf CShort(Strings.Left(Tarifa, 2)) = 44 Then
                                FATUR(3) = "3.15"
                            Else
                                FATUR(3) = "3.7"
                            End If
                        ElseIf CShort(Strings.Left(Tarifa, 1)) = 5 Then
                            FATUR(2) = "4" ' COMERCIAL-----------------------------------------
                            ' Commercial codes check 52, 53 and 54, then the exact 5501, then 56
                            ' and 57. Any other 5 code, such as 5101 or 5502, is split by region:
                            ' "R" gives 3.16, anything else 3.17.
                            If CShort(Strings.Left(Tarifa, 2)) = 52 Then
                                FATUR(3) = "3.19"
                            ElseIf CShort(Strings.Left(Tarifa, 2)) = 53 Then
                                FATUR(3) = "3.20"
                            ElseIf CShort(Strings.Left(Tarifa, 2)) = 54 Then
                                FATUR(3) = "3.21"
                            ElseIf CShort(Strings.Left(Tarifa, 4)) = 5501 Then
                                FATUR(3) = "3.18"
                            ElseIf CShort(Strings.Left(Tarifa, 2)) = 56 Then
                                FATUR(3) = "3.22"
                            ElseIf CShort(Strings.Left(Tarifa, 2)) = 57 Then
                                FATUR(3) = "3.23"
                            Else
                                If regiao = "R" Then
                                    FATUR(3) = "3.16"
                                Else
                                    FATUR(3) = "3.17"
                                End If
                            End If
                        ElseIf CShort(Strings.Left(Tarifa, 1)) = 7 Then
                            ' Every code starting with 7 gets the same pair of values.
                            FATUR(2) = "5"
                            FATUR(3) = "3.28"
                        ElseIf CShort(Strings.Left(Tarifa, 2)) >= 61 And CShort(Strings.Left(Tarifa, 2)) <= 63 Then
                            ' Class 6 applies only to prefixes 61 to 63, so the inner chain always
                            ' finds a match.
                            FATUR(2) = "6"
                            If CShort(Strings.Left(Tarifa, 2)) = 61 Then
                                FATUR(3) = "3.26"
                            ElseIf CShort(Strings.Left(Tarifa, 2)) = 62 Then
                                FATUR(3) = "3.25"
                            ElseIf CShort(Strings.Left(Tarifa, 2)) = 63 Then
                                FATUR(3) = "3.24"
                            End If
                        ElseIf CShort(Strings.Left(Tarifa, 2)) = 64 Then
                            FATUR(2) = "7"
                            FATUR(3) = "3.32"
                        ElseIf CShort(Strings.Left(Tarifa, 1)) = 8 Then
                            ' A first digit of 8 always gives class 8.
                            FATUR(2) = "8"
                            FATUR(3) = "3.29"
                        Else
                            ' Only a first digit of 6 with a prefix outside 61 to 64, such as 60
                            ' or 65, lands here, since every other digit is matched above.
                            FATUR(2) = "9"
                            FATUR(3) = "3.33"
                        End If

                        ' Partially captive consumers get 3 whatever their tariff table. Otherwise
                        ' AL and A3 give 2, AS and AX give 7, and everything else gives 1.
                        If intPARCIAL = 1 Then
                            ' The partially captive flag is checked before the table code, so it
                            ' overrides AL, A3, AS and AX.
                            FATUR(4) = "3"
                        Else
                            If c_tabela_tarifa_tabela_aplicacao = "AL" Or c_tabela_tarifa_tabela_aplicacao = "A3" Then '-------------------------------------------Codigo - Grupo A
                                FATUR(4) = "2"
                            Else
                                If c_tabela_tarifa_tabela_aplicacao = "AS" Or c_tabela_tarifa_tabela_aplicacao = "AX" Then
                                    FATUR(4) = "7"
                                Else
                                    FATUR(4) = "1"
                                End If
                            End If
                        End If

                        ' Plants (usina) are treated like Group A here. Only non-plant Group B
                        ' gets the 11 to 15 range.
                        If Modalidade = "B" And intUSINA = 0 Then
                            ' For non-plant Group B, the first digit decides for 9 and 5. Among
                            ' other codes, 6402 gives 15, any other 64 code gives 14, and
                            ' everything else gives 13.
                            If CShort(Strings.Left(Tarifa, 1)) = 9 Then
                                FATUR(5) = 11
                            ElseIf CShort(Strings.Left(Tarifa, 1)) = 5 Then
                                FATUR(5) = 12
                            ElseIf CShort(Strings.Left(Tarifa, 2)) = 64 Then
                                If CShort(Strings.Left(Tarifa, 4)) = 6402 Then
                                    FATUR(5) = 15
                                Else
                                    FATUR(5) = 14
                                End If
                            Else
                                FATUR(5) = 13
                            End If
                        Else
                            ' Group A and plants get 4 only for table A3 and 6 for every other
                            ' table.
                            If c_tabela_tarifa_tabela_aplicacao = "A3" Then
                                FATUR(5) = 4
                            Else
                                FATUR(5) = 6
                            End If
                        End If

                        ' White tariff takes precedence, then plant. Only Group A looks at items
                        ' 0302010068 and 0302010069, whose sum above zero selects 6 or 4 instead
                        ' of 5 or 3.
                        If intBRANCA = 1 Then
                            FATUR(6) = 7
                        Else
                            If intUSINA = 1 Then
                                FATUR(6) = 9
                            Else
                                If Modalidade = "A" Then
                                    ' A4 is checked before the green test, so a green-flagged A4
                                    ' invoice still gets 2.
                                    If c_tabela_tarifa_tabela_aplicacao = "A4" Then
                                        FATUR(6) = 2
                                    ElseIf c_tabela_tarifa_tabela_aplicacao = "AV" Or intLVERDE = 1 Then
                                        ' intLVERDE = 1 sends any Group A table other than A4 into
                                        ' the green branch, even when ta is not AV.
                                        If BuscaValorItem(strTipoServidor, "0302010068", "") + BuscaValorItem(strTipoServidor, "0302010069", "") > 0 Then
                                            FATUR(6) = 6
                                        Else
                                            FATUR(6) = 5
                                        End If
                                    Else
                                        If BuscaValorItem(strTipoServidor, "0302010068", "") + BuscaValorItem(strTipoServidor, "0302010069", "") > 0 Then
                                            FATUR(6) = 4
                                        Else
                                            FATUR(6) = 3
                                        End If
                                    End If
                                Else
                                    FATUR(6) = 1
                                End If
                            End If
                        End If

                        ' Phase M, B or T gets its special code only when item 030201009 equals
                        ' exactly 30, 50 or 100, paired with that phase. Any other phase leaves
                        ' FATUR(7) unassigned.
                        If Modalidade = "B" And intUSINA = 0 Then
                            If Grupo = "M" Then
                                ' For example an item value of 30 gives 2 on single phase M, but
                                ' the same 30 on phase T gives 1.
                                If valor_parcialDemanda_ServPrestado = 30 Then
                                    FATUR(7) = 2
                                Else
                                    FATUR(7) = 1
                                End If
                            ElseIf Grupo = "B" Then
                                If valor_parcialDemanda_ServPrestado = 50 Then
                                    FATUR(7) = 3
                                Else
                                    FATUR(7) = 1
                                End If
                            ElseIf Grupo = "T" Then
                                If valor_parcialDemanda_ServPrestado = 100 Then
                                    FATUR(7) = 4
                                Else
                                    FATUR(7) = 1
                                End If
                            End If
                        Else
                            FATUR(7) = 1
                        End If

                        '-------------------------------------------Data Emissão da Nota
                        FATUR(8) = VB6.Format(dtmEmissao, "dd/MM/yyyy")

                        '-------------------------------------------Data Vencimento da Nota
                        FATUR(9) = VB6.Format(dtmVencimento, "dd/MM/yyyy")

                        '-------------------------------------------Data Leitura Atual
                        FATUR(10) = VB6.Format(dataleit, "dd/MM/yyyy")

                        '-------------------------------------------Data Leitura Anterior
                        FATUR(11) = VB6.Format(dtmleitant, "dd/MM/yyyy")

                        ' Unlike the disconnection date, the connection date is written with no
                        ' month check, so a missing uc_data_ligacao appears as 01/01/1900.
                        FATUR(12) = VB6.Format(dataativacao, "dd/MM/yyyy")

                        ' The disconnection date is written only when it falls in the invoice's
                        ' reference month. The 1900-01-01 default formats as "01/1900", so a
                        ' missing date leaves the field empty.
                        If VB6.Format(datadesligamento, "MM/yyyy") = strReferencia Then
                            ' strReferencia is nf.mesano, which the tariff subquery also matches
                            ' in MM/yyyy form, so both sides of this test share that format.
                            FATUR(13) = VB6.Format(datadesligamento, "dd/MM/yyyy")
                        Else
                            FATUR(13) = ""
                        End If

                        ' -------------------------------------Busca valor da matricula do aparelho CONSUM dia 16/04/2020

                        matriculaAparelho = ""
                        ' c_MesAno is the value that fields 14, 15, 29 and 30 test, so clearing it
                        ' here is what keeps those fields empty for non-9105 rows.
                        c_MesAno = ""

                        ' Only Tarifa 9105 looks up NIS data. For other tariffs matriculaAparelho
                        ' and c_MesAno stay "". Fields 14 to 16, 29, 30 and 32 then take their
                        ' empty or zero branches, so pdqCriacao, pdqAtencao and cpfNaposse left
                        ' over from an earlier row are never written.
                        If Tarifa = "9105" Then

                            ' The main query text is discarded here. dt already holds its rows, so
                            ' rebuilding the string does not disturb the loop.
                            strConsultaSql = ""
                            strConsultaSql &= " SELECT * " & vbCrLf
                            strConsultaSql &= " FROM `nis` " & vbCrLf
                            strConsultaSql &= " WHERE `id` IN ( SELECT `id` " & vbCrLf
                            ' The derived table prioridade ranks every NIS record of the consumer
                            ' and unit pair that is valid at the month's end.
                            strConsultaSql &= "                 FROM ( SELECT `id`, " & vbCrLf
                            ' Active records add 1,000,000,000 seconds, about 31.7 years, to the
                            ' sort key. An active record therefore outranks an inactive one unless
                            ' it was registered more than that much earlier. Among equals the
                            ' newest data_cadastro wins.
                            strConsultaSql &= "                               ROW_NUMBER() OVER (PARTITION BY `unid_id`, `cons_id` ORDER BY (`ativo` * 1000000000 + UNIX_TIMESTAMP(`data_cadastro`)) DESC) AS `rn` " & vbCrLf
                            strConsultaSql &= "                        FROM `nis` " & vbCrLf
                            ' A record counts when it was active and registered before the month's
                            ' last day, or deactivated on or after that day.
                            strConsultaSql &= $"                        WHERE ((`ativo` = TRUE AND `data_cadastro` < '{dataLimite}') OR (`ativo` = FALSE AND `data_desativacao` >= '{dataLimite}')) " & vbCrLf
                            ' ConsID and unidID are inserted as quoted literals, so the NIS query
                            ' is rebuilt and run once per 9105 invoice.
                            strConsultaSql &= $"                          AND `cons_id` = '{ConsID}' " & vbCrLf
                            strConsultaSql &= $"                          AND `unid_id` = '{unidID}' " & vbCrLf
                            strConsultaSql &= "                        ORDER BY `unid_id`, `cons_id`, `rn`, `id` ) `prioridade` " & vbCrLf
                            ' Only rank 1 is kept for this consumer and unit pair, so at most one
                            ' NIS record is read.
                            strConsultaSql &= "                  WHERE `rn` = 1) " & vbCrLf

                            objAtualizaBancoDados.QUERY_NAME = strConsultaSql

                            ' The NIS rows go to dt2, separate from dt, the table the outer loop
                            ' is walking.
                            dt2 = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

                            ' Each NIS column has its own NULL default: nis and cod_familiar_fam
                            ' read as "0", bpc as "N" and both dates as 2001-01-01.
                            If dt2.Rows.Count > 0 Then

                                For Each row2 As DataRow In dt2.Rows

                                    strCpfNis = CStr(IIf(IsDBNull(row2.Item("cpf")), "", row2.Item("cpf")))

                                    ' A NULL nis gives "0", which the field 32 test treats like an
                                    ' empty value.
                                    matriculaAparelho = CStr(IIf(IsDBNull(row2.Item("nis")), "0", row2.Item("nis")))

                                    pdqCriacao = CDate(IIf(IsDBNull(row2.Item("data_cadastro")), "2001-01-01", row2.Item("data_cadastro")))
                                    pdqAtencao = CDate(IIf(IsDBNull(row2.Item("data_alteracao")), "2001-01-01", row2.Item("data_alteracao")))

                                    ' A NULL cod_familiar_fam gives "0", which the tests below
                                    ' treat like an empty value. Fields 14, 15, 29 and 30 then
                                    ' stay empty or zero even though a NIS record exists.
                                    c_MesAno = CStr(IIf(IsDBNull(row2.Item("cod_familiar_fam")), "0", row2.Item("cod_familiar_fam")))

                                    ' Only "N" and "S" are acted on later. Any other bpc value
                                    ' sends the NIS to neither field 29 nor field 32.
                                    cpfNaposse = CStr(IIf(IsDBNull(row2.Item("bpc")), "N", row2.Item("bpc")))

                                Next

                            Else

                                ' With no NIS record the dates fall back to 01/01/2001. They are
                                ' still not written, because c_MesAno is empty.
                                matriculaAparelho = ""
                                pdqCriacao = CDate("01/01/2001")
                                pdqAtencao = CDate("01/01/2001")
                                c_MesAno = ""
                                cpfNaposse = "N"

                            End If

                        End If
                        '--------------------------------------------------------

                        If c_MesAno <> "" And c_MesAno <> "0" Then

                            'Data de criação do cadastro
                            '14,Data Inicio
                            FATUR(14) = VB6.Format(pdqCriacao, "dd/MM/yyyy")

                            '15,Data data fim
                            FATUR(15) = VB6.Format(pdqAtencao, "dd/MM/yyyy")

                            '16,Observação
                            FATUR(16) = ""

                        Else

                            '14,Data Inicio
                            FATUR(14) = ""

                            '15,Data data fim
                            FATUR(15) = ""

                            '16,Observação
                            FATUR(16) = ""

                        End If
                        '-----------------------------------------------------------------

                        FATUR(17) = DateTime.ParseExact(nNF.ToString(), "yyyyMM", Nothing).ToString("MM/yyyy")
                        ' Zone, book and account are joined with no separator.
                        FATUR(18) = rdZona & rdLivro & rdConta

                        ' The name on the unit record is used only when the invoice's consumer is
                        ' the unit's registered consumer. Otherwise the consum name is used, which
                        ' the query turns into "" when there is no match.
                        If ConsID = MORADOR_UC_CONSUM Then
                            ' The unit's name is used only when the unit belongs to the invoice's
                            ' consumer.
                            FATUR(19) = CpfFin
                        Else
                            FATUR(19) = strConsNOME
                        End If

                        ' The document comes from the invoice first, then from the unit when it
                        ' belongs to the same consumer, then from consum. The type is 1 for at
                        ' most 11 characters and 2 above. The length includes punctuation, so a
                        ' 14-character punctuated value gives 2. When all three are empty, fields
                        ' 20 and 21 are left empty.
                        If Trim(StrCPF) <> "" Then
                            ' The length is measured after trimming, so surrounding spaces do not
                            ' push an 11-digit document to type 2.
                            If Len(Trim(StrCPF)) <= 11 Then
                                FATUR(20) = 1
                            Else
                                FATUR(20) = 2
                            End If
                        ElseIf Trim(strUC_CPF_CNPJ) <> "" And ConsID = MORADOR_UC_CONSUM Then
                            If Len(Trim(strUC_CPF_CNPJ)) <= 11 Then
                                FATUR(20) = 1
                            Else
                                FATUR(20) = 2
                            End If
                        ElseIf Trim(strConsCPF_CNPJ) <> "" Then
                            If Len(Trim(strConsCPF_CNPJ)) <= 11 Then
                                FATUR(20) = 1
                            Else
                                FATUR(20) = 2
                            End If
                        Else
                            FATUR(20) = ""
                        End If

                        If Trim(StrCPF) <> "" Then
                            ' Field 21 follows the same order of sources as field 20, so the type
                            ' code and the number always come from the same source. The number
                            ' itself is written untrimmed.
                            FATUR(21) = StrCPF
                        ElseIf Trim(strUC_CPF_CNPJ) <> "" And ConsID = MORADOR_UC_CONSUM Then
                            FATUR(21) = strUC_CPF_CNPJ
                        ElseIf Trim(strConsCPF_CNPJ) <> "" Then
                            FATUR(21) = strConsCPF_CNPJ
                        Else
                            FATUR(21) = ""
                        End If
                        '-------------------------------------------Sexo
                        FATUR(22) = "0"
                        '-------------------------------------------Endereço
                        FATUR(23) = Strings.Left(endRua & " " & endNumero & " " & endBairro, 255)
                        '-------------------------------------------Faz validação do Cep
                        FATUR(24) = CStr(If(endCep = "" Or endCep = "0" Or endCep.Length < 6, cep, endCep))

                        ' Only "R" gives 2. The default "U" used when there is no unit record
                        ' gives 1, like any other region.
                        FATUR(25) = CStr(IIf(regiao = "R", 2, 1))
                        ' The zone text is quoted into the filter of the municipality lookup, and
                        ' the ibge value returned by GetValorTabela is written as field 26.
                        FATUR(26) = GetValorTabela("munic", "ibge", "zona = '" & rdZona & "' ", "", "", "")
                        ' CStr of a whole-number Double has no decimal part, so 12345 is written
                        ' as "12345".
                        FATUR(27) = CStr(lngNota)
                        FATUR(28) = strCNAE

                        If c_MesAno <> "" And c_MesAno <> "0" Then

                            ' The NIS goes to field 29 when bpc is "N" and to field 32 when bpc is
                            ' "S". Any other bpc value leaves both at zero.
                            If cpfNaposse = "N" Then
                                ' Fields 29 and 30 are filled only when the family code is present
                                ' and not "0".
                                FATUR(29) = matriculaAparelho
                            Else
                                FATUR(29) = ("0")
                            End If

                            FATUR(30) = c_MesAno
                        Else
                            FATUR(29) = ("0")
                            FATUR(30) = ("0")
                        End If

                        ' The query already turns a missing consum match into "", so the "0"
                        ' default of strConsMatricula never applies. A missing match gives "1".
                        If strConsMatricula = "0" Then
                            FATUR(31) = "2"
                        Else
                            FATUR(31) = "1"
                        End If


                        ' Unlike fields 29 and 30, this test ignores c_MesAno. A NIS record with
                        ' bpc "S" writes its NIS here even when the family code is empty or "0".
                        If matriculaAparelho <> "" And matriculaAparelho <> "0" And cpfNaposse = "S" Then
                            FATUR(32) = matriculaAparelho
                        Else
                            FATUR(32) = 0
                        End If

                        '-------------------------------------------Numero Medidor
                        If Trim(NumeroMedidor) <> "" Then
                            ' The meter number is tested trimmed but written as stored.
                            FATUR(33) = NumeroMedidor
                        Else
                            FATUR(33) = medidorNumero
                        End If

                        ' When neither the invoice nor the unit has a meter number, a placeholder
                        ' of zone, book and account between two X characters is used.
                        If FATUR(33) = "" Or FATUR(33) = "0" Then
                            ' For example zone 01, book 02 and account 0345 give "X01020345X".
                            FATUR(33) = $"X{rdZona}{rdLivro}{rdConta}X"
                        End If

                        ' Plants and Group A fill fields 34 to 39, 72 to 80 and 103 to 105. Plants
                        ' use only items 0302010032 and 0302020032. Green tariffs fill only fields
                        ' 36, 39, 74, 77 and 105.
                        If Modalidade = "A" Or intUSINA = 1 Then '--------------------------------------------------------------------------------------------Dados sobre faturamento Grupo A
                            ' Plants show item 0302010032 in fields 36, 39 and 74, and item
                            ' 0302020032 in field 105. Every other slot of the block is zero.
                            If intUSINA = 1 Then
                                FATUR(34) = "0,00"
                                FATUR(35) = "0,00"
                                ' Values pass through "#,##0.00" and then lose ".". This assumes a
                                ' comma decimal culture, where 1234.5 becomes "1.234,50" and then
                                ' "1234,50". The "0,00" literals used across these fields assume
                                ' the same culture.
                                FATUR(36) = Replace(VB6.Format(BuscaValorItem(strTipoServidor, "0302010032", ""), "#,##0.00"), ".", "")
                                FATUR(37) = "0,00"
                                FATUR(38) = "0,00"
                                FATUR(39) = Replace(VB6.Format(BuscaValorItem(strTipoServidor, "0302010032", ""), "#,##0.00"), ".", "")
                                FATUR(72) = "0,00"
                                FATUR(73) = "0,00"
                                FATUR(74) = Replace(VB6.Format(BuscaValorItem(strTipoServidor, "0302010032", ""), "#,##0.00"), ".", "")
                                FATUR(75) = "0,00"
                                FATUR(76) = "0,00"
                                FATUR(77) = "0,00"
                                FATUR(78) = "0,00"
                                FATUR(79) = "0,00"
                                FATUR(80) = "0,00"
                                FATUR(103) = "0,00"
                                FATUR(104) = "0,00"
                                FATUR(105) = Replace(VB6.Format(BuscaValorItem(strTipoServidor, "0302020032", ""), "#,##0.00"), ".", "")
                            Else
                                ' Non-green A invoices fill fields 34, 35, 37, 38, 72, 73, 75, 76,
                                ' 103 and 104, and zero the green slots 36, 39, 74, 77 and 105.
                                ' The green branch does the reverse.
                                If c_tabela_tarifa_tabela_aplicacao <> "AV" And intLVERDE <> 1 Then
                                    FATUR(34) = Replace(VB6.Format(BuscaValorItem(strTipoServidor, "0302010020", ""), "#,##0.00"), ".", "")
                                    FATUR(35) = Replace(VB6.Format(BuscaValorItem(strTipoServidor, "0302010024", ""), "#,##0.00"), ".", "")
                                    FATUR(36) = "0,00"
                                    ' Field 37 adds items 0302010019 and 0302010121, while field
                                    ' 72 holds 0302010019 alone. For example 100 and 5 give
                                    ' "105,00" and "100,00".
                                    FATUR(37) = Replace(VB6.Format(BuscaValorItem(strTipoServidor, "0302010019", "") + BuscaValorItem(strTipoServidor, "0302010121", ""), "#,##0.00"), ".", "")
                                    FATUR(38) = Replace(VB6.Format(BuscaValorItem(strTipoServidor, "0302010025", "") + BuscaValorItem(strTipoServidor, "0302010123", ""), "#,##0.00"), ".", "")
                                    FATUR(39) = "0,00"
                                    FATUR(72) = Replace(VB6.Format(BuscaValorItem(strTipoServidor, "0302010019", ""), "#,##0.00"), ".", "")
                                    FATUR(73) = Replace(VB6.Format(BuscaValorItem(strTipoServidor, "0302010023", ""), "#,##0.00"), ".", "")
                                    FATUR(74) = "0,00"
                                    FATUR(75) = Replace(VB6.Format(BuscaValorItem(strTipoServidor, "0302010022", ""), "#,##0.00"), ".", "")
                                    FATUR(76) = Replace(VB6.Format(BuscaValorItem(strTipoServidor, "0302010026", ""), "#,##0.00"), ".", "")
                                    FATUR(77) = "0,00"
                                    FATUR(78) = "0,00"
                                    FATUR(79) = "0,00"
                                    FATUR(80) = "0,00"
                                    FATUR(103) = Replace(VB6.Format(BuscaValorItem(strTipoServidor, "0302020021", ""), "#,##0.00"), ".", "")
                                    FATUR(104) = Replace(VB6.Format(BuscaValorItem(strTipoServidor, "0302020023", ""), "#,##0.00"), ".", "")
                                    FATUR(105) = "0,00"
                                Else
                                    FATUR(34) = "0,00"
                                    FATUR(35) = "0,00"
                                    ' The green field 36 takes item 0302010024, the same item the
                                    ' non-green branch puts in field 35.
                                    FATUR(36) = Replace(VB6.Format(BuscaValorItem(strTipoServidor, "0302010024", ""), "#,##0.00"), ".", "")
                                    FATUR(37) = "0,00"
                                    FATUR(38) = "0,00"
                                    ' Green field 39 carries the same two-item sum that non-green
                                    ' invoices show in field 38.
                                    FATUR(39) = Replace(VB6.Format(BuscaValorItem(strTipoServidor, "0302010025", "") + BuscaValorItem(strTipoServidor, "0302010123", ""), "#,##0.00"), ".", "")
                                    FATUR(72) = "0,00"
                                    FATUR(73) = "0,00"
                                    FATUR(74) = Replace(VB6.Format(BuscaValorItem(strTipoServidor, "0302010023", ""), "#,##0.00"), ".", "")
                                    FATUR(75) = "0,00"
                                    FATUR(76) = "0,00"
                                    FATUR(77) = Replace(VB6.Format(BuscaValorItem(strTipoServidor, "0302010026", ""), "#,##0.00"), ".", "")
                                    FATUR(78) = "0,00"
                                    FATUR(79) = "0,00"
                                    FATUR(80) = "0,00"
                                    FATUR(103) = "0,00"
                                    FATUR(104) = "0,00"
                                    ' For green tariffs field 105 is 0302020023 + 0302020123 −
                                    ' 0302020051 + 0302020054.
                                    FATUR(105) = Replace(VB6.Format(BuscaValorItem(strTipoServidor, "0302020023", "") + BuscaValorItem(strTipoServidor, "0302020123", "") - BuscaValorItem(strTipoServidor, "0302020051", "") + BuscaValorItem(strTipoServidor, "0302020054", ""), "#,##0.00"), ".", "")
                                End If
                            End If
                        Else '-----------------------------------------------------------------------------------------------Dados sobre faturamento Grupo B
                            ' Non-plant Group B has none of these values, so every slot of the
                            ' block is zero.
                            FATUR(34) = "0,00"
                            FATUR(35) = "0,00"
                            FATUR(36) = "0,00"
                            FATUR(37) = "0,00"
                            FATUR(38) = "0,00"
                            FATUR(39) = "0,00"
                            FATUR(72) = "0,00"
                            FATUR(73) = "0,00"
                            FATUR(74) = "0,00"
                            FATUR(75) = "0,00"
                            FATUR(76) = "0,00"
                            FATUR(77) = "0,00"
                            FATUR(78) = "0,00"
                            FATUR(79) = "0,00"
                            FATUR(80) = "0,00"
                            FATUR(103) = "0,00"
                            FATUR(104) = "0,00"
                            FATUR(105) = "0,00"
                        End If

                        ' Fields 113 to 115 start at "0,00" for every row and are overwritten only
                        ' by the branches below that compute them. valorServicoMens likewise
                        ' starts at zero and is only added to.
                        FATUR(113) = "0,00"
                        FATUR(114) = "0,00"
                        FATUR(115) = "0,00"
                        valorServicoMens = 0

                        If Modalidade = "A" Then '-----------------------------------------------------------------------------------------------Dados sobre faturamento Grupo A
                            ' AA, AX and AV invoices report energy net of items 0302012010 and
                            ' 0302012011. Fields 91 and 92 further down carry those subtracted
                            ' items on their own.
                            If c_tabela_tarifa_tabela_aplicacao = "AA" Or c_tabela_tarifa_tabela_aplicacao = "AX" Or c_tabela_tarifa_tabela_aplicacao = "AV" Then

                                FATUR(40) = Replace(VB6.Format(BuscaValorItem(strTipoServidor, "0302010010", "") - BuscaValorItem(strTipoServidor, "0302012010", ""), "#,##0.00"), ".", "")
                                FATUR(41) = Replace(VB6.Format(BuscaValorItem(strTipoServidor, "0302010011", "") - BuscaValorItem(strTipoServidor, "0302012011", ""), "#,##0.00"), ".", "")
                                ' For these tables fields 47 and 48 repeat the net values of
                                ' fields 40 and 41.
                                FATUR(47) = Replace(VB6.Format(BuscaValorItem(strTipoServidor, "0302010010", "") - BuscaValorItem(strTipoServidor, "0302012010", ""), "#,##0.00"), ".", "")
                                FATUR(48) = Replace(VB6.Format(BuscaValorItem(strTipoServidor, "0302010011", "") - BuscaValorItem(strTipoServidor, "0302012011", ""), "#,##0.00"), ".", "")
                                ' The Contains test matches the code anywhere in the item string.
                                ' When item 0303020091 is present its value is used. Otherwise the
                                ' value is derived from the first three characters of ta and the
                                ' net energy of post 0302010010.
                                If strTipoServidor.Contains(("0303020091")) Then
                                    FATUR(106) = Replace(VB6.Format(BuscaValorItem(strTipoServidor, "0303020091", ""), "#,##0.00"), ".", "")
                                Else
                                    ' The lookup passes the first three characters of ta as the
                                    ' item and that prefix followed by "****205" as the third
                                    ' argument. For ta "01AX" these are "01A" and "01A****205".
                                    ' The result is multiplied by the net energy of post
                                    ' 0302010010.
                                    SERV_PRESTADO_UTB = BuscaValorItem(strTipoServidor, IneTensao.Substring(0, 3), IneTensao.Substring(0, 3) & "****205") * (BuscaValorItem(strTipoServidor, "0302010010", "") - BuscaValorItem(strTipoServidor, "0302012010", ""))
                                    FATUR(106) = Replace(VB6.Format(SERV_PRESTADO_UTB, "#,##0.00"), ".", "")
                                End If

                                If strTipoServidor.Contains(("0304020091")) Then
                                    FATUR(113) = Replace(VB6.Format(BuscaValorItem(strTipoServidor, "0304020091", ""), "#,##0.00"), ".", "")
                                Else
                                    ' The off-peak counterpart uses the suffix 305 with the same
                                    ' 0302010010 net energy and lands in field 113.
                                    SERV_PRESTADO_UTB_FP = BuscaValorItem(strTipoServidor, IneTensao.Substring(0, 3), IneTensao.Substring(0, 3) & "****305") * (BuscaValorItem(strTipoServidor, "0302010010", "") - BuscaValorItem(strTipoServidor, "0302012010", ""))
                                    FATUR(113) = Replace(VB6.Format(SERV_PRESTADO_UTB_FP, "#,##0.00"), ".", "")
                                End If

                                If strTipoServidor.Contains(("0303020092")) Then
                                    FATUR(107) = Replace(VB6.Format(BuscaValorItem(strTipoServidor, "0303020092", ""), "#,##0.00"), ".", "")
                                Else
                                    ' The second energy post pairs suffix 206 with 0302010011 net
                                    ' of 0302012011, for field 107. Suffix 306 does the same for
                                    ' field 114.
                                    SERV_PRESTADO_UTB = BuscaValorItem(strTipoServidor, IneTensao.Substring(0, 3), IneTensao.Substring(0, 3) & "****206") * (BuscaValorItem(strTipoServidor, "0302010011", "") - BuscaValorItem(strTipoServidor, "0302012011", ""))
                                    FATUR(107) = Replace(VB6.Format(SERV_PRESTADO_UTB, "#,##0.00"), ".", "")
                                End If

                                If strTipoServidor.Contains(("0304020092")) Then
                                    FATUR(114) = Replace(VB6.Format(BuscaValorItem(strTipoServidor, "0304020092", ""), "#,##0.00"), ".", "")
                                Else
                                    SERV_PRESTADO_UTB_FP = BuscaValorItem(strTipoServidor, IneTensao.Substring(0, 3), IneTensao.Substring(0, 3) & "****306") * (BuscaValorItem(strTipoServidor, "0302010011", "") - BuscaValorItem(strTipoServidor, "0302012011", ""))
                                    FATUR(114) = Replace(VB6.Format(SERV_PRESTADO_UTB_FP, "#,##0.00"), ".", "")
                                End If

                                ' Unlike the formatted fields, this is the raw number converted to
                                ' text, so it keeps all its decimals, for example "12,3456".
                                FATUR(84) = Replace(BuscaValorItem(strTipoServidor, "0302010010", ""), ".", "")
                                FATUR(85) = Replace(BuscaValorItem(strTipoServidor, "0302010011", ""), ".", "")

                            Else
                                If c_tabela_tarifa_tabela_aplicacao = "AL" Or c_tabela_tarifa_tabela_aplicacao = "A3" Then
                                    ' Only AL and A3 get non-zero values in this part. Whether the
                                    ' invoice is partially captive decides between net and gross
                                    ' figures.
                                    If intPARCIAL = 1 Then
                                        ' Partially captive A tables subtract the captive share of
                                        ' 0302010060 and 0302010061 from the registered energy.
                                        FATUR(40) = Replace(VB6.Format(BuscaValorItem(strTipoServidor, "0302010010", "") - BuscaValorItem(strTipoServidor, "0302010060", ""), "#,##0.00"), ".", "")
                                        FATUR(41) = Replace(VB6.Format(BuscaValorItem(strTipoServidor, "0302010011", "") - BuscaValorItem(strTipoServidor, "0302010061", ""), "#,##0.00"), ".", "")
                                        ' Fields 47 and 48 keep the gross items, so field 47 minus
                                        ' field 40 is the 0302010060 share. For example 100 and 30
                                        ' give "70,00" in field 40 and "100,00" in field 47.
                                        FATUR(47) = Replace(VB6.Format(BuscaValorItem(strTipoServidor, "0302010010", ""), "#,##0.00"), ".", "")
                                        FATUR(48) = Replace(VB6.Format(BuscaValorItem(strTipoServidor, "0302010011", ""), "#,##0.00"), ".", "")
                                        ' Partially captive invoices put the captive items
                                        ' 0302020060 and 0302020061 in fields 106 and 107, and the
                                        ' full items 0302020010 and 0302020011 in fields 113 and
                                        ' 114.
                                        FATUR(106) = Replace(VB6.Format(BuscaValorItem(strTipoServidor, "0302020060", ""), "#,##0.00"), ".", "")
                                        FATUR(107) = Replace(VB6.Format(BuscaValorItem(strTipoServidor, "0302020061", ""), "#,##0.00"), ".", "")
                                        FATUR(113) = Replace(VB6.Format(BuscaValorItem(strTipoServidor, "0302020010", ""), "#,##0.00"), ".", "")
                                        FATUR(114) = Replace(VB6.Format(BuscaValorItem(strTipoServidor, "0302020011", ""), "#,##0.00"), ".", "")
                                        FATUR(84) = Replace(BuscaValorItem(strTipoServidor, "0302010010", "") - BuscaValorItem(strTipoServidor, "0302010060", ""), ".", "")
                                        FATUR(85) = Replace(BuscaValorItem(strTipoServidor, "0302010011", "") - BuscaValorItem(strTipoServidor, "0302010061", ""), ".", "")
                                    Else
                                        ' Non-captive AL and A3 invoices leave fields 40 and 41 at
                                        ' zero, put the full post items in fields 106 and 107, and
                                        ' keep fields 113 and 114 at "0,00".
                                        FATUR(40) = "0,00"
                                        FATUR(41) = "0,00"
                                        FATUR(47) = Replace(VB6.Format(BuscaValorItem(strTipoServidor, "0302010010", ""), "#,##0.00"), ".", "")
                                        FATUR(48) = Replace(VB6.Format(BuscaValorItem(strTipoServidor, "0302010011", ""), "#,##0.00"), ".", "")
                                        FATUR(106) = Replace(VB6.Format(BuscaValorItem(strTipoServidor, "0302020010", ""), "#,##0.00"), ".", "")
                                        FATUR(107) = Replace(VB6.Format(BuscaValorItem(strTipoServidor, "0302020011", ""), "#,##0.00"), ".", "")
                                        'FATURA.KWH_REGISTRADO
                                        FATUR(84) = "0"
                                        FATUR(85) = "0"
                                    End If
                                Else
                                    ' Every other A table, AG included, gets zero in fields 40,
                                    ' 41, 47, 48, 106, 107, 84 and 85.
                                    FATUR(40) = "0,00"
                                    FATUR(41) = "0,00"
                                    FATUR(47) = "0,00"
                                    FATUR(48) = "0,00"
                                    FATUR(106) = "0,00"
                                    FATUR(107) = "0,00"
                                    FATUR(84) = "0"
                                    FATUR(85) = "0"
                                End If
                            End If
                            ' These are Group B slots, zeroed for every Group A table. Fields 51
                            ' to 53 are assigned again below.
                            FATUR(42) = "0,00"
                            FATUR(43) = "0,00"
                            FATUR(49) = "0,00"
                            FATUR(50) = "0,00"
                            FATUR(51) = "0,00"
                            FATUR(52) = "0,00"
                            FATUR(53) = "0,00"
                            FATUR(109) = "0,00"
                            FATUR(116) = "0,00"
                            FATUR(86) = "0,00"
                            FATUR(87) = "0,00"
                            ' For Group A, field 120 receives the sum of items 0302120010 and
                            ' 0302120011.
                            valorServicoMens = valorServicoMens + BuscaValorItem(strTipoServidor, "0302120010", "") + BuscaValorItem(strTipoServidor, "0302120011", "")

                        Else
                            ' Non-white Group B reports its energy in fields 43 and 50.
                            ' White-tariff invoices use fields 40 to 42 and 47 to 49 instead.
                            If intBRANCA = 0 Then
                                FATUR(40) = "0,00"
                                FATUR(41) = "0,00"
                                FATUR(42) = "0,00"
                                ' For this company code, invoices billed before 202402 subtract
                                ' item 0302020992 instead of 0302990054.
                                If gstrEmpresa_Sigla = "PRITAVEX" And nNF < 202402 Then
                                    ' For example anomes_fat 202401 subtracts 0302020992, while
                                    ' 202402 falls through to the configuration test.
                                    FATUR(43) = Replace(VB6.Format(BuscaValorItem(strTipoServidor, "030201009", "") - BuscaValorItem(strTipoServidor, "0302020992", ""), "#,##0.00"), ".", "")
                                    FATUR(50) = Replace(VB6.Format(BuscaValorItem(strTipoServidor, "030201009", "") - BuscaValorItem(strTipoServidor, "0302020992", ""), "#,##0.00"), ".", "")
                                Else
                                    ' When the three-channel meter setting returns "S", item
                                    ' 0302990054 is subtracted from 030201009 and item 0302990053
                                    ' from 030201008.
                                    If GetConfig("fatura.Calculo.GD.Irrigante.Medidor3Canais", "S", Nothing, "") = "S" Then
                                        ' The configuration value is read again for field 87 and
                                        ' for fields 46 to 119, so each of those tests sees the
                                        ' value GetConfig returns at that moment.
                                        FATUR(43) = Replace(VB6.Format(BuscaValorItem(strTipoServidor, "030201009", "") - BuscaValorItem(strTipoServidor, "0302990054", ""), "#,##0.00"), ".", "")
                                        FATUR(50) = Replace(VB6.Format(BuscaValorItem(strTipoServidor, "030201009", "") - BuscaValorItem(strTipoServidor, "0302990054", ""), "#,##0.00"), ".", "")
                                    Else
                                        FATUR(43) = Replace(VB6.Format(BuscaValorItem(strTipoServidor, "030201009", ""), "#,##0.00"), ".", "")
                                        FATUR(50) = Replace(VB6.Format(BuscaValorItem(strTipoServidor, "030201009", ""), "#,##0.00"), ".", "")
                                    End If
                                End If
                                FATUR(47) = "0,00"
                                FATUR(48) = "0,00"
                                FATUR(49) = "0,00"
                                FATUR(106) = "0,00"
                                FATUR(107) = "0,00"
                                FATUR(109) = "0,00"
                                FATUR(116) = "0,00"
                                FATUR(84) = "0"
                                FATUR(85) = "0"
                                FATUR(86) = "0,00"
                                ' Field 87 follows the same setting as field 43. With "S" it
                                ' subtracts 0302990053 from 030201008, otherwise it takes
                                ' 030201008 alone.
                                If GetConfig("fatura.Calculo.GD.Irrigante.Medidor3Canais", "S", Nothing, "") = "S" Then
                                    FATUR(87) = Replace(VB6.Format(BuscaValorItem(strTipoServidor, "030201008", "") - BuscaValorItem(strTipoServidor, "0302990053", ""), "#,##0.00"), ".", "")
                                Else
                                    FATUR(87) = Replace(VB6.Format(BuscaValorItem(strTipoServidor, "030201008", ""), "#,##0.00"), ".", "")
                                End If
                                ' For conventional Group B, field 120 receives item 030212009.
                                valorServicoMens = valorServicoMens + BuscaValorItem(strTipoServidor, "030212009", "")

                            Else
                                ' White-tariff invoices put items 0302010190, 0302010390 and
                                ' 0302010290 in fields 40 to 42, and repeat them in fields 47 to
                                ' 49.
                                FATUR(40) = Replace(VB6.Format(BuscaValorItem(strTipoServidor, "0302010190", ""), "#,##0.00"), ".", "")
                                FATUR(41) = Replace(VB6.Format(BuscaValorItem(strTipoServidor, "0302010390", ""), "#,##0.00"), ".", "")
                                FATUR(42) = Replace(VB6.Format(BuscaValorItem(strTipoServidor, "0302010290", ""), "#,##0.00"), ".", "")
                                FATUR(43) = "0,00"
                                FATUR(47) = Replace(VB6.Format(BuscaValorItem(strTipoServidor, "0302010190", ""), "#,##0.00"), ".", "")
                                FATUR(48) = Replace(VB6.Format(BuscaValorItem(strTipoServidor, "0302010390", ""), "#,##0.00"), ".", "")
                                FATUR(49) = Replace(VB6.Format(BuscaValorItem(strTipoServidor, "0302010290", ""), "#,##0.00"), ".", "")
                                FATUR(50) = "0,00"
                                ' The rate is multiplied by the averaged kWh column and divided by
                                ' 1000. The off-peak fields at 835 to 837 are not divided.
                                FATUR(106) = Replace(VB6.Format(BuscaValorItem(strTipoServidor, "030201019", "") * intkwh_BT_Branca_P_UTB / 1000, "#,##0.00"), ".", "")
                                ' Field 107 uses item 030203009 against the BTCF peak column, with
                                ' the same division by 1000 as field 106.
                                FATUR(107) = Replace(VB6.Format(BuscaValorItem(strTipoServidor, "030203009", "") * intkwh_BTCF_P_UTB / 1000, "#,##0.00"), ".", "")
                                ' Field 109 holds the off-peak rate 0302020290 itself. Fields 113,
                                ' 114 and 116 multiply that rate by the three averaged off-peak
                                ' columns.
                                FATUR(109) = Replace(VB6.Format(BuscaValorItem(strTipoServidor, "0302020290", ""), "#,##0.00"), ".", "")
                                FATUR(113) = Replace(VB6.Format(BuscaValorItem(strTipoServidor, "0302020290", "") * intkwh_BT_Branca_FP_UTB, "#,##0.00"), ".", "")
                                FATUR(114) = Replace(VB6.Format(BuscaValorItem(strTipoServidor, "0302020290", "") * intkwh_BTCF_FP_UTB, "#,##0.00"), ".", "")
                                FATUR(116) = Replace(VB6.Format(BuscaValorItem(strTipoServidor, "0302020290", "") * intkwh_BTSF_FP_UTB, "#,##0.00"), ".", "")
                                ' When the 80 variant of an item is present, it is read instead of
                                ' the 90 variant.
                                FATUR(84) = Replace(BuscaValorItem(strTipoServidor, If(strTipoServidor.Contains("0302010180"), "0302010180", "0302010190"), ""), ".", "")
                                ' Fields 85 and 86 use the same rule as field 84, each with its
                                ' own 80 and 90 variant pair.
                                FATUR(85) = Replace(BuscaValorItem(strTipoServidor, If(strTipoServidor.Contains("0302010380"), "0302010380", "0302010390"), ""), ".", "")
                                FATUR(86) = Replace(BuscaValorItem(strTipoServidor, If(strTipoServidor.Contains("0302010280"), "0302010280", "0302010290"), ""), ".", "")
                                FATUR(87) = "0,00"
                                ' White-tariff invoices add three service items, 030212019,
                                ' 030212029 and 030212039, into field 120.
                                valorServicoMens = valorServicoMens + BuscaValorItem(strTipoServidor, "030212019", "")
                                valorServicoMens = valorServicoMens + BuscaValorItem(strTipoServidor, "030212029", "")
                                valorServicoMens = valorServicoMens + BuscaValorItem(strTipoServidor, "030212039", "")
                            End If
                        End If

                        ' For irrigating Group A invoices these four fields get the text VALIDAR.
                        ' It is not numeric, so the output loop writes it as stored, even for
                        ' cancelled invoices.
                        If intIRRI = 1 And Modalidade = "A" Then
                            FATUR(44) = "VALIDAR"
                            FATUR(45) = "VALIDAR"
                            FATUR(51) = "VALIDAR"
                            FATUR(52) = "VALIDAR"
                        Else
                            FATUR(44) = "0,00"
                            FATUR(45) = "0,00"
                            FATUR(51) = "0,00"
                            FATUR(52) = "0,00"
                        End If

                        ' Only non-plant Group B can get non-zero values in fields 46, 53, 90,
                        ' 108, 112, 115 and 119. Plants and Group A take the zero branch at the
                        ' end.
                        If Modalidade = "B" And intUSINA = 0 Then
                            If intBRANCA = 1 Then
                                FATUR(46) = "0,00"
                                FATUR(53) = "0,00"
                                FATUR(90) = "0,00"
                                FATUR(108) = "0,00"
                                FATUR(112) = "0,00"
                                FATUR(115) = "0,00"
                                FATUR(119) = "0,00"
                            ElseIf intIRRI = 1 Then
                                ' With the three-channel setting "S", fields 43 and 50 were
                                ' already net of 0302990054, so fields 112 and 119 here use the
                                ' gross 030201009. The other branch reverses this.
                                If GetConfig("fatura.Calculo.GD.Irrigante.Medidor3Canais", "S", Nothing, "") = "S" Then
                                    If gstrEmpresa_Sigla = "PRITAVEX" And nNF < 202402 Then

                                    Else
                                        ' Fields 46 and 53 both carry item 0302990054, the amount
                                        ' that the three-channel branch subtracts from 030201009
                                        ' in fields 43 and 50.
                                        FATUR(46) = Replace(BuscaValorItem(strTipoServidor, "0302990054", ""), ".", "")
                                        FATUR(53) = Replace(BuscaValorItem(strTipoServidor, "0302990054", ""), ".", "")
                                        FATUR(90) = Replace(BuscaValorItem(strTipoServidor, "0302990053", ""), ".", "")
                                        FATUR(108) = "0,00"
                                        ' Field 112 divides by 1000 and field 119 does not.
                                        ' Neither goes through two-decimal formatting, so both are
                                        ' written with every decimal the Double holds.
                                        FATUR(112) = Replace(BuscaValorItem(strTipoServidor, "030201009", "") * intkwh_BT_Branca_P / 1000, ".", "")
                                        FATUR(115) = "0,00"
                                        FATUR(119) = Replace(BuscaValorItem(strTipoServidor, "030201009", "") * intkwh_BT_Branca_FP, ".", "")
                                    End If
                                Else
                                    ' This branch subtracts 0302990054 inside fields 112 and 119,
                                    ' because fields 43 and 50 were left gross when the setting is
                                    ' not "S".
                                    If gstrEmpresa_Sigla = "PRITAVEX" And nNF < 202402 Then

                                    Else
                                        FATUR(46) = Replace(BuscaValorItem(strTipoServidor, "0302990054", ""), ".", "")
                                        FATUR(53) = Replace(BuscaValorItem(strTipoServidor, "0302990054", ""), ".", "")
                                        FATUR(90) = Replace(BuscaValorItem(strTipoServidor, "0302990053", ""), ".", "")
                                        FATUR(108) = "0,00"
                                        FATUR(112) = Replace((BuscaValorItem(strTipoServidor, "030201009", "") - BuscaValorItem(strTipoServidor, "0302990054", "")) * intkwh_BT_Branca_P / 1000, ".", "")
                                        FATUR(115) = "0,00"
                                        FATUR(119) = Replace((BuscaValorItem(strTipoServidor, "030201009", "") - BuscaValorItem(strTipoServidor, "0302990054", "")) * intkwh_BT_Branca_FP, ".", "")
                                    End If
                                End If
                            Else
                                ' Plain Group B invoices, neither white-tariff nor irrigating,
                                ' have no values in these fields. Only fields 108 and 115 are
                                ' computed below.
                                FATUR(46) = "0,00"
                                FATUR(53) = "0,00"
                                FATUR(90) = "0,00"
                                FATUR(112) = "0,00"
                                FATUR(119) = "0,00"
                                If Tarifa = "9105" Then
                                    ' The four posts fill the two per-invoice accumulators, which
                                    ' feed fields 108 and 115 here and field 102 further down.
                                    For i As Integer = 1 To 4
                                        ' Each formatted product is added back to a Double. The
                                        ' Replace of "." assumes a comma decimal culture: 1234.5
                                        ' formats as "1.234,50" and is added as 1234.5. Column i
                                        ' pairs with item 030201009 followed by i-1. For example i
                                        ' = 1 uses column 01B1021201 with item 0302010090, and i =
                                        ' 4 uses 01B1021204 with 0302010093.
                                        SERV_PRESTADO_UTB += Replace(VB6.Format(IIf(IsDBNull(Row.Item("01B102120" & i)), "0", Row.Item("01B102120" & i)) * BuscaValorItem(strTipoServidor, "030201009" & (i - 1), ""), "#,##0.00"), ".", "")
                                        SERV_PRESTADO_UTB_FP += Replace(VB6.Format(IIf(IsDBNull(Row.Item("01B102130" & i)), "0", Row.Item("01B102130" & i)) * BuscaValorItem(strTipoServidor, "030201009" & (i - 1), ""), "#,##0.00"), ".", "")
                                    Next i
                                    ' For example peak posts of 10.25 and 5.10 sum to 15.35 and
                                    ' are written as "15,35".
                                    FATUR(108) = Replace(VB6.Format(SERV_PRESTADO_UTB, "#,##0.00"), ".", "")
                                    FATUR(115) = Replace(VB6.Format(SERV_PRESTADO_UTB_FP, "#,##0.00"), ".", "")
                                Else
                                    ' Neither product in this branch is divided by 1000, unlike
                                    ' field 112. The averaged kWh columns are multiplied directly.
                                    If gstrEmpresa_Sigla = "PRITAVEX" And nNF < 202402 Then
                                        FATUR(108) = Replace(VB6.Format((BuscaValorItem(strTipoServidor, "030201009", "") - BuscaValorItem(strTipoServidor, "0302020992", "")) * intkwh_BT_Branca_P, "#,##0.00"), ".", "")
                                        FATUR(115) = Replace(VB6.Format((BuscaValorItem(strTipoServidor, "030201009", "") - BuscaValorItem(strTipoServidor, "0302020992", "")) * intkwh_BT_Branca_FP, "#,##0.00"), ".", "")
                                    Else
                                        FATUR(108) = Replace(VB6.Format((BuscaValorItem(strTipoServidor, "030201009", "") * intkwh_BT_Branca_P), "#,##0.00"), ".", "")
                                        FATUR(115) = Replace(VB6.Format((BuscaValorItem(strTipoServidor, "030201009", "") * intkwh_BT_Branca_FP), "#,##0.00"), ".", "")
                                    End If
                                End If
                            End If

                        Else
                            ' Group A and plant invoices get zero in all seven of these fields.
                            FATUR(46) = "0,00"
                            FATUR(53) = "0,00"
                            FATUR(90) = "0,00"
                            FATUR(108) = "0,00"
                            FATUR(112) = "0,00"
                            FATUR(115) = "0,00"
                            FATUR(119) = "0,00"
                        End If

                        ' Distributed microgeneration flags give 1 or 3. With neither flag the
                        ' field is empty, and the output loop writes it as stored.
                        If intEmpresa = 1 Then
                            ' The micro_geracao flag is checked before micro_geracao_distribuida,
                            ' so an invoice with both flags gets 1.
                            FATUR(54) = 1
                        Else
                            If intTA_AGUA = 1 Then
                                FATUR(54) = 3
                            Else
                                FATUR(54) = ""
                            End If
                        End If
                        ' These three fields keep the raw number text, with no two-decimal
                        ' formatting and no "." removal.
                        FATUR(55) = BuscaValorItem(strTipoServidor, "0302020997", "")
                        ' Field 56 is always zero. Fields 57 and 58 hold items 0302020990 and
                        ' 0302020992 as unformatted number text.
                        FATUR(56) = "0,00"
                        FATUR(57) = BuscaValorItem(strTipoServidor, "0302020990", "")
                        FATUR(58) = BuscaValorItem(strTipoServidor, "0302020992", "")
                        ' Fields 59 to 61 are items 9080000061, 9080000066 and 9080000098, each
                        ' formatted to two decimals.
                        FATUR(59) = Replace(VB6.Format(BuscaValorItem(strTipoServidor, "9080000061", ""), "#,##0.00"), ".", "")
                        FATUR(60) = Replace(VB6.Format(BuscaValorItem(strTipoServidor, "9080000066", ""), "#,##0.00"), ".", "")
                        FATUR(61) = Replace(VB6.Format(BuscaValorItem(strTipoServidor, "9080000098", ""), "#,##0.00"), ".", "")
                        ' The ten items are summed, formatted to two decimals, parsed back and
                        ' negated, so the field is stored negative. The sign handling at the end
                        ' then writes it positive. For example items summing to 10.5 give "10,50",
                        ' then -10.5, stored as "-10,5" and written as "10,5".
                        FATUR(62) = Replace(CDbl(VB6.Format((BuscaValorItem(strTipoServidor, "9070000031", "") + BuscaValorItem(strTipoServidor, "9070000032", "") + BuscaValorItem(strTipoServidor, "9070000033", "") + BuscaValorItem(strTipoServidor, "9070000034", "") + BuscaValorItem(strTipoServidor, "9070000035", "") + BuscaValorItem(strTipoServidor, "9070000036", "") + BuscaValorItem(strTipoServidor, "9070000037", "") + BuscaValorItem(strTipoServidor, "9070000038", "") + BuscaValorItem(strTipoServidor, "9070000040", "") + BuscaValorItem(strTipoServidor, "9070000041", "")), "#,##0.00")) * -1, ".", "")
                        ' Field 63 is always zero.
                        FATUR(63) = "0,00"
                        ' Field 64 is read by BuscaVlrItem with the seven-character code 9040000,
                        ' not by BuscaValorItem with a full item code.
                        FATUR(64) = Replace(VB6.Format(BuscaVlrItem(strTipoServidor, "9040000"), "#,##0.00"), ".", "")
                        ' Field 65 is the invoice's valorliq with two decimals.
                        FATUR(65) = Replace(VB6.Format(dblValorPagamento, "#,##0.00"), ".", "")
                        ' All four values are reset for each invoice. The two energy values are
                        ' set only when their charge is positive, so without this reset an earlier
                        ' invoice's energy could reach field 69.
                        valorAdiantado = 0
                        valorBaixoPadrao = 0
                        valorAdiantadoEnergiaIrigante = 0
                        valorEnergiaBaixoPadrao = 0

                        ' valorAdiantado adds items 0302030009, 0602020001 and 0604020001.
                        ' valorBaixoPadrao is item 0302030010.
                        valorAdiantado = BuscaValorItem(strTipoServidor, "0302030009", "") + BuscaValorItem(strTipoServidor, "0602020001", "") + BuscaValorItem(strTipoServidor, "0604020001", "")
                        valorBaixoPadrao = BuscaValorItem(strTipoServidor, "0302030010", "")

                        ' Only positive parts are counted. For example an advance of -5 and a
                        ' low-standard value of 3 give "3,00".
                        FATUR(66) = Replace(VB6.Format(IIf(valorAdiantado > 0, valorAdiantado, 0) + IIf(valorBaixoPadrao > 0, valorBaixoPadrao, 0), "#,##0.00"), ".", "")

                        ' Fields 67, 68 and 70 each clip their item at zero. For example -12 is
                        ' written as "0,00".
                        valorPDD = BuscaValorItem(strTipoServidor, "0302020029", "")
                        FATUR(67) = Replace(VB6.Format(IIf(valorPDD > 0, valorPDD, 0), "#,##0.00"), ".", "")

                        valorPDT = BuscaValorItem(strTipoServidor, "0302020030", "")
                        FATUR(68) = Replace(VB6.Format(IIf(valorPDT > 0, valorPDT, 0), "#,##0.00"), ".", "")

                        ' The energy amounts are looked up only when the matching charge was
                        ' positive, and are otherwise left at zero.
                        If valorAdiantado > 0 Then
                            ' Item 0302030001 is read only when the advance charge is positive,
                            ' and item 0302030003 only when the low-standard charge is positive.
                            valorAdiantadoEnergiaIrigante = BuscaValorItem(strTipoServidor, "0302030001", "")
                        End If
                        If valorBaixoPadrao > 0 Then
                            valorEnergiaBaixoPadrao = BuscaValorItem(strTipoServidor, "0302030003", "")
                        End If

                        ' Only positive energy amounts count. For example 120 and -4 give
                        ' "120,00".
                        FATUR(69) = Replace(VB6.Format(IIf(valorAdiantadoEnergiaIrigante > 0, valorAdiantadoEnergiaIrigante, 0) + IIf(valorEnergiaBaixoPadrao > 0, valorEnergiaBaixoPadrao, 0), "#,##0.00"), ".", "")

                        '------------------------- 29/05/2023 -------------------------------------------------

                        valorPDQ = BuscaValorItem(strTipoServidor, "0302020033", "")
                        FATUR(70) = Replace(VB6.Format(IIf(valorPDQ > 0, valorPDQ, 0), "#,##0.00"), ".", "")

                        ' Field 71 is item 0301000003, with no clipping.
                        FATUR(71) = Replace(VB6.Format(BuscaValorItem(strTipoServidor, "0301000003", ""), "#,##0.00"), ".", "")

                        ' Fields 81 to 83, 88, 89, 110, 111, 117 and 118 are always zero.
                        FATUR(81) = "0,00"
                        FATUR(82) = "0,00"
                        FATUR(83) = "0,00"

                        FATUR(88) = "0,00"
                        FATUR(89) = "0,00"

                        FATUR(110) = "0,00"
                        FATUR(111) = "0,00"
                        FATUR(117) = "0,00"
                        FATUR(118) = "0,00"

                        ' Fields 91 and 92 show the items that the AA, AX and AV branch subtracted
                        ' from fields 40 and 41.
                        FATUR(91) = Replace(VB6.Format(BuscaValorItem(strTipoServidor, "0302012010", ""), "#,##0.00"), ".", "")
                        FATUR(92) = Replace(VB6.Format(BuscaValorItem(strTipoServidor, "0302012011", ""), "#,##0.00"), ".", "")

                        FATUR(93) = "0,00"
                        FATUR(94) = "0,00"


                        FATUR(95) = Replace(VB6.Format(BuscaValorItem(strTipoServidor, "0302020996", ""), "#,##0.00"), ".", "")
                        ' Field 96 is 0302020051 + 0302020053 − 0302020054 + 0302020055 +
                        ' 0302020057 − 0302020058. With every item at 10 it is "20,00".
                        FATUR(96) = Replace(VB6.Format(BuscaValorItem(strTipoServidor, "0302020051", "") + BuscaValorItem(strTipoServidor, "0302020053", "") - BuscaValorItem(strTipoServidor, "0302020054", "") + (BuscaValorItem(strTipoServidor, "0302020055", "") + BuscaValorItem(strTipoServidor, "0302020057", "") - BuscaValorItem(strTipoServidor, "0302020058", "")), "#,##0.00"), ".", "")
                        ' Field 97 is filled only for plants.
                        If intUSINA = 1 Then
                            FATUR(97) = Replace(VB6.Format(BuscaValorItem(strTipoServidor, "9070000087", "") + BuscaValorItem(strTipoServidor, "9070000091", "") + BuscaValorItem(strTipoServidor, "9070000095", ""), "#,##0.00"), ".", "")
                        Else
                            FATUR(97) = "0,00"
                        End If
                        FATUR(98) = "0,00"
                        ' Field 99 is item 9070000001 as unformatted number text with "." removed.
                        FATUR(99) = Replace(BuscaValorItem(strTipoServidor, "9070000001", ""), ".", "")
                        'FATURA.PDQ
                        If CDbl(Tarifa.Substring(0, 1)) = 5 Then
                            ' Commercial Group A always gets zero. Only Group B goes on to the
                            ' company-code tests.
                            If Modalidade = "A" Then
                                FATUR(100) = "0,00"
                            Else
                                ' Only commercial Group B invoices of these company codes get a
                                ' value. For the first code it covers anomes_fat 201908 to 202307
                                ' inclusive, and for the second 201904 to 202303. The value is the
                                ' rate times the difference between the 01B1011101 and 01B2011101
                                ' averages.
                                If gstrEmpresa_Sigla = "PRITAVEX" And (nNF > 201907 And nNF < 202308) Then
                                    ' For example a rate of 0.5 with averages of 300 and 100 gives
                                    ' 100. The value is unformatted, so it keeps every decimal the
                                    ' Double holds.
                                    FATUR(100) = Replace(((BuscaValorItem(strTipoServidor, "030201009", "") - BuscaValorItem(strTipoServidor, "0302020992", "")) * (intkwh_BT - intkwh_BT_Posse)), ".", "")
                                ElseIf gstrEmpresa_Sigla = "ALNETO" And (nNF > 201903 And nNF < 202304) Then
                                    ' The second company code uses the plain 030201009 rate,
                                    ' without subtracting 0302020992.
                                    FATUR(100) = Replace((BuscaValorItem(strTipoServidor, "030201009", "") * (intkwh_BT - intkwh_BT_Posse)), ".", "")
                                Else
                                    FATUR(100) = "0,00"
                                End If
                            End If
                        Else
                            FATUR(100) = "0,00"
                        End If
                        ' Field 101 is item 9070000009 for irrigating invoices of either group.
                        If intIRRI = 1 Then
                            FATUR(101) = Replace(VB6.Format(BuscaValorItem(strTipoServidor, "9070000009", ""), "#,##0.00"), ".", "")
                        Else
                            FATUR(101) = "0,00"
                        End If
                        '----------------------------------------------------
                        If Tarifa = "9105" Then
                            ' This is the part of the averaged 01B1021104 kWh value times item
                            ' 030201009 not covered by the four peak and off-peak posts. For
                            ' example 100 × 0.5 − (20 + 15) = 15, written as "15,00".
                            FATUR(102) = Replace(VB6.Format(intkwh_BP1 * BuscaValorItem(strTipoServidor, "030201009", "") - (SERV_PRESTADO_UTB_FP + SERV_PRESTADO_UTB), "#,##0.00"), ".", "")
                        Else
                            ' Outside Tarifa 9105 the accumulators stay at zero, and field 102 is
                            ' fixed at zero.
                            FATUR(102) = "0,00"
                        End If

                        ' valorServicoMens holds whichever service items the group branch added,
                        ' or zero when none applied.
                        FATUR(120) = Replace(VB6.Format(valorServicoMens, "#,##0.00"), ".", "")

                        'FATURA.CRED_UGER
                        FATUR(121) = Replace(VB6.Format((BuscaValorItem(strTipoServidor, "0302020022", "") + BuscaValorItem(strTipoServidor, "0302020026", "")), "#,##0.00"), ".", "")

                        ' Group A reports the sums 0302020013 + 0302020014 and 0302020027 +
                        ' 0302020028 in fields 122 and 123, and items 0302010013, 0302010014,
                        ' 0302010027 and 0302010028 in fields 124, 125, 128 and 129. Group B zeros
                        ' fields 122 to 130.
                        If Modalidade = "A" Then
                            FATUR(122) = Replace(VB6.Format((BuscaValorItem(strTipoServidor, "0302020013", "") + BuscaValorItem(strTipoServidor, "0302020014", "")), "#,##0.00"), ".", "")
                            FATUR(123) = Replace(VB6.Format((BuscaValorItem(strTipoServidor, "0302020027", "") + BuscaValorItem(strTipoServidor, "0302020028", "")), "#,##0.00"), ".", "")

                            FATUR(124) = Replace(VB6.Format(BuscaValorItem(strTipoServidor, "0302010013", ""), "#,##0.00"), ".", "")
                            FATUR(125) = Replace(VB6.Format(BuscaValorItem(strTipoServidor, "0302010014", ""), "#,##0.00"), ".", "")
                            FATUR(126) = "0,00"
                            FATUR(127) = "0,00"
                            FATUR(128) = Replace(VB6.Format(BuscaValorItem(strTipoServidor, "0302010027", ""), "#,##0.00"), ".", "")
                            FATUR(129) = Replace(VB6.Format(BuscaValorItem(strTipoServidor, "0302010028", ""), "#,##0.00"), ".", "")
                            FATUR(130) = "0,00"
                        Else
                            FATUR(122) = "0,00"
                            FATUR(123) = "0,00"
                            FATUR(124) = "0,00"
                            FATUR(125) = "0,00"
                            FATUR(126) = "0,00"
                            FATUR(127) = "0,00"
                            FATUR(128) = "0,00"
                            FATUR(129) = "0,00"
                            FATUR(130) = "0,00"
                        End If

                        '-----------------------------------------------------------------------------------

                        strMESANO = ""

                        ' Field N of the line is always FATUR(N). FATUR(0) is never written, so
                        ' adding, removing or renumbering an index moves every later column.
                        For Intervalo As Short = 1 To 130

                            ' Only the money and quantity fields, 34 to 53 and 55 to 130, get the
                            ' sign handling below. Fields 1 to 33 are codes, dates and text, and
                            ' 54 is a code that may be empty, so they are written as stored.
                            If (Intervalo >= 34 And Intervalo <= 53) Or (Intervalo >= 55 And Intervalo <= 130) Then
                                ' The "0,00" and "" tests keep zero and empty fields out of CDbl,
                                ' so they are written as stored. Plain values such as "0" from
                                ' fields 84 and 85 still reach CDbl.
                                If FATUR(Intervalo) <> "0,00" And FATUR(Intervalo) <> "" _
                                   And FATUR(1) = "2" AndAlso IsNumeric(FATUR(Intervalo)) Then
                                    ' For an invoice cancelled in the selected month (FATUR(1) =
                                    ' "2") every nonzero value is written as negative, whatever
                                    ' its stored sign. Going through CDbl also drops trailing
                                    ' zeros. With a comma decimal culture "12,30" becomes -12.3
                                    ' and is written as "-12,3", and "-5,00" is written as "-5".
                                    strMESANO = strMESANO & IIf(Len(strMESANO) > 0, ";", "") & IIf(CDbl(FATUR(Intervalo)) < 0, CDbl(FATUR(Intervalo)), CDbl(FATUR(Intervalo)) * -1)
                                ElseIf FATUR(Intervalo) <> "0,00" And FATUR(Intervalo) <> "" _
                                       AndAlso IsNumeric(FATUR(Intervalo)) AndAlso CDbl(FATUR(Intervalo)) < 0 Then
                                    'Valores negativos devem ser apresentados como positivos nas notas PAI
                                    If Intervalo <> 41 And Intervalo <> 48 Then
                                        ' On other invoices a negative value is written as its
                                        ' absolute value, again through CDbl. For example "-7,25"
                                        ' is written as "7,25" and "-3,10" as "3,1".
                                        strMESANO = strMESANO & IIf(Len(strMESANO) > 0, ";", "") & CDbl(FATUR(Intervalo)) * -1
                                    Else
                                        ' Fields 41 and 48 keep their stored text and sign even
                                        ' when negative. For Group A these hold the second energy
                                        ' post net of 0302012011, which can go below zero.
                                        strMESANO = strMESANO & IIf(Len(strMESANO) > 0, ";", "") & FATUR(Intervalo)
                                    End If
                                Else
                                    ' This branch writes zero, empty and non-numeric fields, and
                                    ' the non-negative values of invoices that are not cancelled
                                    ' in the month, as stored.
                                    strMESANO = strMESANO & IIf(Len(strMESANO) > 0, ";", "") & FATUR(Intervalo)
                                End If
                            Else
                                ' Fields 1 to 33 and 54 are written exactly as stored, with no
                                ' sign handling.
                                strMESANO = strMESANO & IIf(Len(strMESANO) > 0, ";", "") & FATUR(Intervalo)
                            End If
                        Next Intervalo

                        ' PrintLine writes the joined fields followed by a line break, so each
                        ' invoice takes exactly one line.
                        PrintLine(hArq, strMESANO)

                        ' Called once per written line. The first call, before the loop, passed 0
                        ' and the row count.
                        Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, "")

                    Next
                    ' On success the file is closed after the last row is written.
                    FileClose(hArq)
                End If

                ' This runs whether or not any invoice was found, so the controls always come back
                ' on after a search that completes.
                Call LigDes(True)

                ' The cursor is restored before the message box appears.
                Me.Cursor = Cursors.Default

                MsgBox("Arquivo gerado com sucesso!", MsgBoxStyle.Information, "Mensagem do Sistema")

            Else
                ' Without an output path nothing is queried and the controls are never disabled,
                ' so nothing has to be restored here.
                MsgBox("Você deve selecionar o local de gravação", MsgBoxStyle.Information, "Mensagem do Sistema")
            End If

        Catch ex As Exception
            ' Entering a Catch in VB sets Err, so Err.Description carries the exception's message
            ' here.
            If hArq <> 0 Then FileClose(hArq)
            ' The Catch re-enables the controls and restores the cursor like the success path, so
            ' the form stays usable. A partly written file stays on disk with the lines written
            ' before the error.
            Call LigDes(True)
            Me.Cursor = Cursors.Default
            ' The routine name is appended to the message so that the error can be traced to this
            ' export.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: Processa", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

End Class
