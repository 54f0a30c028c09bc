''' <summary>
''' Builds a one-month report per consumer class that splits each class's kWh-weighted average
''' tariff into its TUSD and TE parts, and shows the result in a grid, in summary labels and in a
''' Crystal report. Load creates the working table aux_media_tusd. The process button stores the
''' chosen month and hands PopulaDados to a progress dialog. PopulaDados first builds the tariff
''' helper table aux_media_tusd_tarifas, then fills the working table per month, associate flag and
''' class, and may add 'T' total rows. When the dialog closes, a row count decides whether
''' PreencheDados shows the data or LimpaDados clears it. The dt field carries the shown rows to
''' GeraRelatorio, and both working tables are dropped when the form closes.
''' </summary>
Public Class frmRelTransferenciaTusd

#Region "Variaveis"
    ''' <summary>
    ''' objBD carries the SQL text in QUERY_NAME and repBD runs it. Every query in the form reuses
    ''' this one pair, so QUERY_NAME must be set right before each Execute, Execute2 or Consultar2
    ''' call.
    ''' </summary>
    Public objBD As New ENTIDADE.entidadeAtualizaBancoDados
    Public repBD As New BLL.Repositorio.repositorioAtualizaBancoDados
    ''' <summary>
    ''' Month filter as a yyyyMM string. It is set by btnProcessarDados_Click and read by
    ''' PopulaDados, and since it is untyped it is held as an Object.
    ''' </summary>
    Dim filtro_mes_inicio
    ''' <summary>
    ''' Shared result table. frmBarraProgresso_FormClosed first loads the row count into it,
    ''' PreencheDados replaces it with the report rows, and GeraRelatorio prints a copy. Printing is
    ''' enabled only after PreencheDados has filled it.
    ''' </summary>
    Public dt As DataTable = New DataTable
    ''' <summary>
    ''' Working table with the aggregated result: created on load, emptied and refilled on each run,
    ''' dropped on close.
    ''' </summary>
    Dim table_media As String = "aux_media_tusd"
    ''' <summary>
    ''' Helper table of tariffs per distinct reading period and class label. PopulaDados rebuilds it
    ''' on every run and joins it into the aggregate insert.
    ''' </summary>
    Dim table_tarifa As String = "aux_media_tusd_tarifas"
#End Region

#Region "Form"
    ''' <summary>
    ''' The working table must exist before any processing, because PopulaDados deletes from it and
    ''' inserts into it without creating it.
    ''' </summary>
    Private Sub frmRelMediaTusd_v2_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Call CriaTabelaAuxiliar()
    End Sub

    ''' <summary>
    ''' Drops both working tables in one batch. Any exception is caught and ignored, so the form
    ''' still closes.
    ''' </summary>
    Private Sub frmRelMediaTusd_v2_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        Dim strSQL As String = ""
        Try
            strSQL = ""
            strSQL &= String.Format(" DROP TABLE IF EXISTS `{0}`; ", table_media) & vbCrLf
            strSQL &= String.Format(" DROP TABLE IF EXISTS `{0}`; ", table_tarifa) & vbCrLf
            objBD.QUERY_NAME = strSQL
            repBD.Execute(objBD)
        Catch ex As Exception

        End Try

    End Sub
#End Region

    ''' <summary>
    ''' Recreates the working table from scratch. PopulaDados inserts into it without a column list,
    ''' so its SELECT must give these eighteen columns in exactly this order. The DECIMAL scales fix
    ''' the stored precision: rates keep five decimals, percentages four and amounts two.
    ''' </summary>
    Private Sub CriaTabelaAuxiliar()
        Try
            Dim strSQL As String = ""
            strSQL &= String.Format(" DROP TABLE IF EXISTS `{0}`; ", table_media) & vbCrLf
            strSQL &= String.Format(" CREATE TABLE IF NOT EXISTS `{0}`( ", table_media) & vbCrLf
            strSQL &= "  `ordem`             BIGINT,         " & vbCrLf
            strSQL &= "  `classe`            VARCHAR(255),   " & vbCrLf
            strSQL &= "  `kwh`               DECIMAL(10, 2), " & vbCrLf
            strSQL &= "  `valor_kwh`         DECIMAL(10, 2), " & vbCrLf
            strSQL &= "  `tarifa`            DECIMAL(10, 5), " & vbCrLf
            strSQL &= "  `tusd`              DECIMAL(10, 5), " & vbCrLf
            strSQL &= "  `perc_tusd`         DECIMAL(10, 4), " & vbCrLf
            strSQL &= "  `valor_tusd`        DECIMAL(10, 2), " & vbCrLf
            strSQL &= "  `te`                DECIMAL(10, 5), " & vbCrLf
            strSQL &= "  `perc_te`           DECIMAL(10, 4), " & vbCrLf
            strSQL &= "  `valor_te`          DECIMAL(10, 2), " & vbCrLf
            strSQL &= "  `mesano`            INT,            " & vbCrLf
            strSQL &= "  `reativo`           DECIMAL(10, 2), " & vbCrLf
            strSQL &= "  `demanda`           DECIMAL(10, 2), " & vbCrLf
            strSQL &= "  `icms`              DECIMAL(10, 2), " & vbCrLf
            strSQL &= "  `pis`               DECIMAL(10, 2), " & vbCrLf
            strSQL &= "  `cofins`            DECIMAL(10, 2), " & vbCrLf
            strSQL &= "  `associado`         VARCHAR(1));    " & vbCrLf

            objBD.QUERY_NAME = strSQL
            repBD.Execute(objBD)
        Catch ex As Exception
            ' The error is shown to the user, and the form stays open even when the table could
            ' not be created.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: sCriaTabelaAuxiliar" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnProcessarDados_Click(sender As Object, e As EventArgs) Handles btnProcessarDados.Click
        ' Turns the picker text from MM/yyyy into yyyyMM, the form in which it is compared with
        ' nf.anomes_fat. ParseExact throws if the text does not fit that pattern, so nothing is
        ' processed in that case.
        filtro_mes_inicio = Date.ParseExact(dtpMesAnoDe.Text, "MM/yyyy", Nothing).ToString("yyyyMM")

        Dim objReport As New ReportaProgresso()

        ' PopulaDados is handed to the progress dialog as an Action. The dialog decides when it
        ' runs, and the results are read only after the dialog closes.
        Dim valueToIncrement As Action = Sub() ProcessarDados()
        Dim processo As New FrmBarraProgressoGenerica(valueToIncrement)
        processo.pMensagem = "Processando os dados do período informado ..."
        processo.Label2.Text = "Processando os dados do período informado ..."
        ' A new dialog and a new handler are created on every click; the handler removes itself
        ' when it fires.
        AddHandler processo.FormClosed, AddressOf frmBarraProgresso_FormClosed
        processo.ShowDialog()
    End Sub

    ''' <summary>
    ''' Runs when the progress dialog closes. A COUNT on the working table decides between showing
    ''' the data and clearing the screen.
    ''' </summary>
    Private Sub frmBarraProgresso_FormClosed(sender As Object, e As FormClosedEventArgs)
        ' Detaches from the dialog that raised the event, so each dialog carries the handler only
        ' once.
        RemoveHandler DirectCast(sender, Form).FormClosed, AddressOf frmBarraProgresso_FormClosed

        objBD.QUERY_NAME = String.Format("SELECT COUNT(*) AS `qtd` FROM `{0}`;", table_media)
        dt = repBD.Consultar2(objBD)
        ' COUNT(*) always returns one row, so Rows(0) exists. Zero means the month and filters
        ' matched no notes.
        If Convert.ToInt32(dt.Rows(0)("qtd")) > 0 Then
            btnImprimir.Enabled = True
            Call PreencheDados()
        Else
            btnImprimir.Enabled = False
            Call LimpaDados()
            MessageBox.Show("Nenhum dado encontrado para os parametros fornecidos!", "Atenção", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    Private Sub ProcessarDados()
        PopulaDados()
    End Sub

    ''' <summary>
    ''' Fills the working table in three batches. First it builds the tariff helper table. Then it
    ''' deletes and reinserts the per-class aggregates. Last, depending on how many associate kinds
    ''' exist, it inserts 'T' total rows or relabels rows as 'T'. The helper table must come first,
    ''' because the aggregate insert joins to it.
    ''' </summary>
    Private Sub PopulaDados()
        Dim strSQL As String

        '--------------------------------------------
        'Monta SQL que apagará todos os dados da tabela auxiliar
        '--------------------------------------------
        Dim strSQL_apagar As String = String.Format(" DELETE FROM `{0}`; ", table_media) & vbCrLf


        '--------------------------------------------
        'Monta SQL 1 que criará "tabela" auxiliar para retornar a tarifa usando o cálculo por dias da vigência
        '--------------------------------------------
        Dim strSQL_tarifa As String
        ' This FROM clause is shared by the tariff query and the aggregate query, so both expand
        ' notes into the same rows. The class label and the join to the helper table rely on that
        ' shared expansion.
        Dim strFROM_Mediadia As String = " FROM `nf` " & vbCrLf
        strFROM_Mediadia &= " LEFT JOIN `uc_faturamento` ON `nf`.`unid_id` = `uc_faturamento`.`id` " & vbCrLf
        strFROM_Mediadia &= " LEFT JOIN `consum`         ON `nf`.`cons_id` = `consum`.`consreg` " & vbCrLf
        strFROM_Mediadia &= " LEFT JOIN `classe`         ON `classe`.`codigo` = `nf`.`codclas` " & vbCrLf
        ' Inline band table for codclas 9105. It is joined on the BUSCAVALORITEM result for code
        ' 030201009, compared with faixa_inicio and faixa_fim.
        strFROM_Mediadia &= " LEFT JOIN (SELECT 1 AS `id`, 'Residencial Bx. Renda Fx.01' AS `classe`,   0 AS `faixa_inicio`,  30 AS `faixa_fim` " & vbCrLf
        strFROM_Mediadia &= "            UNION ALL " & vbCrLf
        strFROM_Mediadia &= "            SELECT 2 AS `id`, 'Residencial Bx. Renda Fx.02' AS `classe`,  31 AS `faixa_inicio`, 100 AS `faixa_fim` " & vbCrLf
        strFROM_Mediadia &= "            UNION ALL " & vbCrLf
        strFROM_Mediadia &= "            SELECT 3 AS `id`, 'Residencial Bx. Renda Fx.03' AS `classe`, 101 AS `faixa_inicio`, 220 AS `faixa_fim` " & vbCrLf
        strFROM_Mediadia &= "            UNION ALL " & vbCrLf
        strFROM_Mediadia &= "            SELECT 4 AS `id`, 'Residencial Bx. Renda Fx.04' AS `classe`, 221 AS `faixa_inicio`, 999999999 AS `faixa_fim` " & vbCrLf
        strFROM_Mediadia &= "            UNION ALL " & vbCrLf
        strFROM_Mediadia &= "            SELECT 5 AS `id`, 'Residencial Bx. Renda Fx.01' AS `classe`,   0 AS `faixa_inicio`, 80 AS `faixa_fim` " & vbCrLf
        strFROM_Mediadia &= "            UNION ALL " & vbCrLf
        strFROM_Mediadia &= "            SELECT 6 AS `id`, 'Residencial Bx. Renda Fx.02' AS `classe`,  81 AS `faixa_inicio`, 999999999 AS `faixa_fim` " & vbCrLf
        strFROM_Mediadia &= "           ) `classesbx` ON (`nf`.`codclas` = 9105 AND (`BUSCAVALORITEM`(`nf`.`itensserv`, '030201009') BETWEEN `classesbx`.`faixa_inicio` AND `classesbx`.`faixa_fim` OR `BUSCAVALORITEM`(`nf`.`itensserv`, '030201009') >= `classesbx`.`faixa_inicio`)) " & vbCrLf
        ' Each note with tarifa_branca = 1 is expanded into three rows, one per classesbrc id.
        ' Other notes keep one row, with the classesbrc columns NULL.
        strFROM_Mediadia &= " LEFT JOIN (SELECT 1 AS `id`, ' Horária Branca Ponta' AS `classe` UNION ALL SELECT 2 AS `id`, ' Horária Branca Intermediario' AS `classe` UNION ALL SELECT 3 AS `id`, ' Horária Branca Fora Ponta'    AS `classe`) `classesbrc` ON (`nf`.`tarifa_branca` = 1) " & vbCrLf
        ' Each note whose grupo is 'A' is expanded into two rows, classesA id 1 and id 2. Later
        ' CASE branches pick different items per row, so one note feeds each part separately.
        strFROM_Mediadia &= " LEFT JOIN (SELECT 1 AS `id`, ' Ponta' AS `classe` UNION ALL SELECT 2 AS `id`, ' Fora Ponta' AS `classe`) `classesA` ON (`nf`.`grupo` = 'A')        " & vbCrLf

        '--------------------------------------------
        'Monta SQL 2 que calculará a media por categoria
        '--------------------------------------------
        Dim strSQL_media As String
        Dim strWHERE_media As String

        ' INSERT without a column list, so the SELECT order must match CriaTabelaAuxiliar. The
        ' text stops after cofins so that each caller can append its own associado expression and
        ' FROM.
        strSQL_media = String.Format(" INSERT INTO `{0}`  ", table_media) & vbCrLf
        strSQL_media &= " SELECT `ordem` AS `ordem`, " & vbCrLf
        strSQL_media &= "        `c` AS `classe`, " & vbCrLf
        strSQL_media &= "        CAST(SUM(`kwh`) AS DECIMAL(10, 2)) AS `kwh`, " & vbCrLf
        strSQL_media &= "        CAST(SUM(`valor_kwh`) AS DECIMAL(10, 2)) AS `valor_kwh`,        " & vbCrLf
        ' kWh-weighted average: SUM(kwh*rate)/SUM(kwh). For example, 100 kWh at 0.80 and 300 kWh
        ' at 0.60 give (80+180)/400 = 0.65. NULLIF turns a zero kWh total into NULL, so the
        ' division yields NULL instead of dividing by zero.
        strSQL_media &= "        CAST(SUM(`kwh` * `tarifa_total`) / NULLIF(SUM(`kwh`), 0) AS DECIMAL(10, 5)) AS `tarifa`, -- `tarifa_total` AS `tarifa`, " & vbCrLf
        strSQL_media &= "        CAST(SUM(`kwh` * `tarifa_tusd`)  / NULLIF(SUM(`kwh`), 0) AS DECIMAL(10, 5)) AS `tusd`, --  `tarifa_tusd` AS `tusd`,            " & vbCrLf
        ' TUSD share as a percentage. With SUM(kwh*total) = 80 and SUM(kwh*tusd) = 30, the ratio
        ' 0.375 is cast to 0.3750 and multiplied to 37.5. The IF gives 0 when the weighted total
        ' is not positive.
        strSQL_media &= "        CAST(IF(SUM(`kwh` * `tarifa_total`) > 0, SUM(`kwh` * `tarifa_tusd`) / SUM(`kwh` * `tarifa_total`), 0) AS DECIMAL(10, 4)) * 100 AS `perc_tusd`,  " & vbCrLf
        ' An amount, not an average: each row's kWh times its TUSD rate, summed.
        strSQL_media &= "        CAST(SUM(`kwh` * `tarifa_tusd`) AS DECIMAL(10, 2)) AS `valor_tusd`, " & vbCrLf
        ' Same weighting as tusd, applied to the TE rate.
        strSQL_media &= "        CAST(SUM(`kwh` * `tarifa_te`) / NULLIF(SUM(`kwh`), 0) AS DECIMAL(10, 5)) AS `te`, -- `tarifa_te` AS `te`, " & vbCrLf
        strSQL_media &= "        CAST(IF(SUM(`kwh` * `tarifa_total`) > 0, SUM(`kwh` * `tarifa_te`) / SUM(`kwh` * `tarifa_total`), 0) AS DECIMAL(10, 4)) * 100 AS `perc_te`, " & vbCrLf
        strSQL_media &= "        CAST(SUM(`kwh` * `tarifa_te`) AS DECIMAL(10, 2)) AS `valor_te`, " & vbCrLf
        strSQL_media &= "        `mesano` AS `mesano`, " & vbCrLf
        strSQL_media &= "        CAST(SUM(`reativo`) AS DECIMAL(10, 2)) AS `reativo`, " & vbCrLf
        strSQL_media &= "        CAST(SUM(`demanda`) AS DECIMAL(10, 2)) AS `demanda`, " & vbCrLf
        strSQL_media &= "        CAST(SUM(`icms`) AS DECIMAL(10, 2)) AS `icms`, " & vbCrLf
        strSQL_media &= "        CAST(SUM(`pis`) AS DECIMAL(10, 2)) AS `pis`, " & vbCrLf
        strSQL_media &= "        CAST(SUM(`cofins`) AS DECIMAL(10, 2)) AS `cofins`, " & vbCrLf

        ' WHERE 1 = 1 lets every later condition start with AND. This clause is appended to both
        ' the tariff query and the aggregate query, so both select the same notes.
        strWHERE_media = " WHERE 1 = 1  " & vbCrLf
        ' Both bounds take the same value, so exactly one billing month is selected.
        strWHERE_media &= String.Format("   AND (`nf`.`anomes_fat` >=  '{0}' AND `nf`.`anomes_fat` <= '{1}')  ", filtro_mes_inicio, filtro_mes_inicio) & vbCrLf
        ' Excludes notes whose ta characters 3-4 are AL or A3, and classes whose codclas starts
        ' with 8.
        strWHERE_media &= "   AND MID(`nf`.`ta`, 3, 2) NOT IN ('AL', 'A3') " & vbCrLf
        strWHERE_media &= "   AND LEFT(`nf`.`codclas`, 1) <> 8   " & vbCrLf
        ' Keeps notes not flagged C. A note flagged C is kept only when datast falls after the
        ' last day of its mesano month. mesano is read as MMYYYY and rebuilt as YYYY-MM-DD text,
        ' with LAST_DAY supplying the day.
        strWHERE_media &= "   AND (`nf`.`flgst` <> 'C' OR (`nf`.`flgst` = 'C' AND `nf`.`datast` > CONCAT(RIGHT(`nf`.`mesano`, 4), '-', LEFT(`nf`.`mesano`, 2), '-', DAY(LAST_DAY(CONCAT(RIGHT(`nf`.`mesano`, 4), '-', LEFT(`nf`.`mesano`, 2), '-01')))))) " & vbCrLf

        If rdbTodos.Checked = False Then
            strWHERE_media &= String.Format("   AND `nf`.`matricula` {0} (0) ", If(rdbAssociados.Checked, "NOT IN", "IN")) & vbCrLf
        End If

        '----------------------------------------------------
        'Preenchendo table auxiliar com valores finais media
        '----------------------------------------------------

        'Criando e preenchendo tabela auxiliar com a tarifa média de cada que terá vigencia em 2 meses (ex.: 202303-202304)
        strSQL_tarifa = String.Format(" DROP TABLE IF EXISTS `{0}`; ", table_tarifa) & vbCrLf
        ' CREATE TABLE ... AS SELECT builds one row per DISTINCT combination of reading dates,
        ' group flag, class label and num. fn_tarifa_proporcional therefore runs once per
        ' combination rather than once per note.
        strSQL_tarifa &= String.Format(" CREATE TABLE `{0}` AS ( ", table_tarifa) & vbCrLf
        strSQL_tarifa &= " SELECT `aux`.*, " & vbCrLf
        ' num contains X. REPLACE puts 1, 2 or 3 in every X to request three values, stored as
        ' tarifa_total, tarifa_tusd and tarifa_te. For example, '01B1011X01' becomes '01B1011101'
        ' for the first column.
        strSQL_tarifa &= "        `fn_tarifa_proporcional`(`aux`.`dataleitant`, `aux`.`dataleit`, REPLACE(`aux`.`num`, 'X', '1'), `aux`.`GrupoA_ou_IP`) AS `tarifa_total`,  " & vbCrLf
        strSQL_tarifa &= "        `fn_tarifa_proporcional`(`aux`.`dataleitant`, `aux`.`dataleit`, REPLACE(`aux`.`num`, 'X', '2'), `aux`.`GrupoA_ou_IP`) AS `tarifa_tusd`, " & vbCrLf
        strSQL_tarifa &= "        `fn_tarifa_proporcional`(`aux`.`dataleitant`, `aux`.`dataleit`, REPLACE(`aux`.`num`, 'X', '3'), `aux`.`GrupoA_ou_IP`) AS `tarifa_te` " & vbCrLf
        strSQL_tarifa &= " FROM ( " & vbCrLf
        strSQL_tarifa &= " SELECT DISTINCT `nf`.`dataleitant`,  " & vbCrLf
        strSQL_tarifa &= "                 `nf`.`dataleit`,  " & vbCrLf
        ' True when the unit's grupo is 'A' or clas is '6401'. It is passed as the last argument
        ' of each fn_tarifa_proporcional call.
        strSQL_tarifa &= "                 `uc_faturamento`.`grupo` = 'A' OR `clas` = '6401' AS `GrupoA_ou_IP`, " & vbCrLf
        ' This Classe expression must stay character-for-character equal to the classe expression
        ' in the aggregate query, because the two tables are joined on it. For example, a group A
        ' note with ta 'AV' on its classesA id 1 row gives 'Horária Verde' + '' + ' Ponta' =
        ' 'Horária Verde Ponta'.
        strSQL_tarifa &= "                 CONCAT(COALESCE(classesbx.classe,  " & vbCrLf
        strSQL_tarifa &= "                        CASE WHEN `nf`.`grupo` = 'A' THEN CASE WHEN MID(`nf`.`ta`, 3, 2)  = 'AV' THEN 'Horária Verde' " & vbCrLf
        strSQL_tarifa &= "                                                               WHEN MID(`nf`.`ta`, 3, 2)  = 'AA' THEN 'Horária Azul' " & vbCrLf
        strSQL_tarifa &= "                                                               ELSE 'Indefinido' " & vbCrLf
        strSQL_tarifa &= "                                                          END " & vbCrLf
        strSQL_tarifa &= "                             ELSE CASE WHEN LEFT(`nf`.`codclas`, 1) = 9 THEN 'Residencial Normal' " & vbCrLf
        strSQL_tarifa &= "                                       WHEN LEFT(`nf`.`codclas`, 1) < 4 THEN 'Industrial' " & vbCrLf
        strSQL_tarifa &= "                                       WHEN LEFT(`nf`.`codclas`, 1) = 4 THEN 'Comercial' " & vbCrLf
        strSQL_tarifa &= "                                       WHEN LEFT(`nf`.`codclas`, 1) = 5 THEN 'Rural' " & vbCrLf
        strSQL_tarifa &= "                                       WHEN      `nf`.`codclas` = 6401  THEN 'Iluminação Pública' " & vbCrLf
        strSQL_tarifa &= "                                       WHEN LEFT(`nf`.`codclas`, 1) = 6 THEN 'Poder Públio' " & vbCrLf
        strSQL_tarifa &= "                                       WHEN LEFT(`nf`.`codclas`, 1) = 7 THEN 'Serviço Público' " & vbCrLf
        strSQL_tarifa &= "                                       WHEN LEFT(`nf`.`codclas`, 1) = 8 THEN 'Consumo Próprio' " & vbCrLf
        strSQL_tarifa &= "                                       ELSE 'Indefinido' " & vbCrLf
        strSQL_tarifa &= "                                  END " & vbCrLf
        strSQL_tarifa &= "                        END),  " & vbCrLf
        strSQL_tarifa &= "                        IF(`nf`.`tarifa_branca`, `classesbrc`.`classe`, ''),  " & vbCrLf
        strSQL_tarifa &= "                        IF(`nf`.`grupo` = 'A', `classesA`.`classe`, '')) AS `Classe`, " & vbCrLf
        strSQL_tarifa &= "                  " & vbCrLf
        ' num picks the tariff code for each expanded row. Group A rows go by ta and classesA id.
        ' Other rows try tarifa_branca by classesbrc id (with ta characters 3-4 in the code), then
        ' the 9105 bands, then codclas ranges. WHEN order matters: 6401 is tested before the
        ' general first-digit-6 branch.
        strSQL_tarifa &= "                 CASE WHEN `nf`.`grupo` = 'A' THEN CASE WHEN MID(`nf`.`ta`, 3, 2)  = 'AV' AND `classesA`.`id` = 1 THEN '01AV011X01' " & vbCrLf
        strSQL_tarifa &= "                                                        WHEN MID(`nf`.`ta`, 3, 2)  = 'AV' AND `classesA`.`id` = 2 THEN '01AV011X02' " & vbCrLf
        strSQL_tarifa &= "                                                        WHEN MID(`nf`.`ta`, 3, 2)  = 'AA' AND `classesA`.`id` = 1 THEN '01AA011X01' " & vbCrLf
        strSQL_tarifa &= "                                                        WHEN MID(`nf`.`ta`, 3, 2)  = 'AA' AND `classesA`.`id` = 2 THEN '01AA011X02' " & vbCrLf
        strSQL_tarifa &= "                                                        ELSE '01B1011X01' " & vbCrLf
        strSQL_tarifa &= "                                                   END " & vbCrLf
        strSQL_tarifa &= "                      ELSE CASE WHEN `nf`.`tarifa_branca` AND `classesbrc`.`id` = 1 THEN CONCAT('01', MID(`nf`.`ta`, 3, 2), '911X01') " & vbCrLf
        strSQL_tarifa &= "                                WHEN `nf`.`tarifa_branca` AND `classesbrc`.`id` = 2 THEN CONCAT('01', MID(`nf`.`ta`, 3, 2), '911X02') " & vbCrLf
        strSQL_tarifa &= "                                WHEN `nf`.`tarifa_branca` AND `classesbrc`.`id` = 3 THEN CONCAT('01', MID(`nf`.`ta`, 3, 2), '911X03') " & vbCrLf
        strSQL_tarifa &= "                                WHEN `nf`.`codclas` = 9105 AND `classesbx`.`id` = 1 THEN '01B1021X01' " & vbCrLf
        strSQL_tarifa &= "                                WHEN `nf`.`codclas` = 9105 AND `classesbx`.`id` = 2 THEN '01B1021X02' " & vbCrLf
        strSQL_tarifa &= "                                WHEN `nf`.`codclas` = 9105 AND `classesbx`.`id` = 3 THEN '01B1021X03' " & vbCrLf
        strSQL_tarifa &= "                                WHEN `nf`.`codclas` = 9105 AND `classesbx`.`id` = 4 THEN '01B1021X04' " & vbCrLf
        strSQL_tarifa &= "                                WHEN `nf`.`codclas` = 9105 AND `classesbx`.`id` = 5 THEN '01B1XXXXXX' " & vbCrLf
        strSQL_tarifa &= "                                WHEN `nf`.`codclas` = 9105 AND `classesbx`.`id` = 6 THEN '01B1021X04' " & vbCrLf
        strSQL_tarifa &= "                                WHEN LEFT(`nf`.`codclas`, 1) = 9 THEN '01B1011X01' " & vbCrLf
        strSQL_tarifa &= "                                WHEN LEFT(`nf`.`codclas`, 1) < 4 THEN '01B3101X01' " & vbCrLf
        strSQL_tarifa &= "                                WHEN LEFT(`nf`.`codclas`, 1) = 4 THEN '01B3301X01' " & vbCrLf
        strSQL_tarifa &= "                                WHEN LEFT(`nf`.`codclas`, 1) = 5 THEN '01B2011X01' " & vbCrLf
        strSQL_tarifa &= "                                WHEN      `nf`.`codclas` = 6401  THEN '01B4021X01' " & vbCrLf
        strSQL_tarifa &= "                                WHEN LEFT(`nf`.`codclas`, 1) = 6 THEN '01B3501X01' " & vbCrLf
        strSQL_tarifa &= "                                WHEN LEFT(`nf`.`codclas`, 1) = 7 THEN '01B3201X01' " & vbCrLf
        strSQL_tarifa &= "                                WHEN LEFT(`nf`.`codclas`, 1) = 8 THEN '01B3401X01' " & vbCrLf
        strSQL_tarifa &= "                                ELSE '01B1011X01' " & vbCrLf
        strSQL_tarifa &= "                           END " & vbCrLf
        strSQL_tarifa &= "                 END AS `num`    " & vbCrLf
        strSQL_tarifa &= strFROM_Mediadia
        strSQL_tarifa &= strWHERE_media
        strSQL_tarifa &= " ) `aux` " & vbCrLf
        strSQL_tarifa &= " ); "

        objBD.QUERY_NAME = strSQL_tarifa
        ' The DROP and CREATE run as one batch, before the aggregate query that needs the table.
        repBD.Execute2(objBD)

        ' DELETE runs first in the same batch, so each run replaces the previous results instead
        ' of adding to them.
        strSQL = strSQL_apagar
        strSQL &= strSQL_media
        strSQL &= "        `associado` AS `associado` " & vbCrLf
        strSQL &= " FROM ( " & vbCrLf
        strSQL &= " SELECT `nf`.`dataleitant`, " & vbCrLf
        strSQL &= "        `nf`.`dataleit`, " & vbCrLf
        strSQL &= "        `nf`.`anomes_fat` AS `mesano`, " & vbCrLf
        ' A NULL or zero matricula marks the note 'N', anything else 'S'.
        strSQL &= "        IF(IFNULL(`nf`.`matricula`, 0) = 0, 'N', 'S')  AS `associado`, " & vbCrLf
        ' ordem sets the display order of the class and follows the same CASE as c. For example,
        ' codclas 9105 has first digit 9 and last digit 5, so it gets ordem 1, 'Residencial Bx.
        ' Renda'; 9100 falls to ordem 2. 6401 must be tested before the first-digit-6 branch, or
        ' it would get ordem 6.
        strSQL &= "        CASE WHEN LEFT(`nf`.`codclas`, 1) = 9 AND RIGHT(`nf`.`codclas`, 1) IN (4, 5, 6) THEN '1' " & vbCrLf
        strSQL &= "             WHEN LEFT(`nf`.`codclas`, 1) = 9 THEN '2'" & vbCrLf
        strSQL &= "             WHEN LEFT(`nf`.`codclas`, 1) < 4 THEN '3' " & vbCrLf
        strSQL &= "             WHEN LEFT(`nf`.`codclas`, 1) = 4 THEN '4' " & vbCrLf
        strSQL &= "             WHEN LEFT(`nf`.`codclas`, 1) = 5 THEN '5' " & vbCrLf
        strSQL &= "             WHEN      `nf`.`codclas` = 6401  THEN '8' " & vbCrLf
        strSQL &= "             WHEN LEFT(`nf`.`codclas`, 1) = 6 THEN '6' " & vbCrLf
        strSQL &= "             WHEN LEFT(`nf`.`codclas`, 1) = 7 THEN '7' " & vbCrLf
        strSQL &= "             WHEN LEFT(`nf`.`codclas`, 1) = 8 THEN '9' " & vbCrLf
        strSQL &= "             ELSE '10' " & vbCrLf
        strSQL &= "        END AS `ordem`, " & vbCrLf
        strSQL &= "        CASE WHEN LEFT(`nf`.`codclas`, 1) = 9 AND RIGHT(`nf`.`codclas`, 1) IN (4, 5, 6) THEN 'Residencial Bx. Renda' " & vbCrLf
        strSQL &= "             WHEN LEFT(`nf`.`codclas`, 1) = 9 THEN 'Residencial Normal'" & vbCrLf
        strSQL &= "             WHEN LEFT(`nf`.`codclas`, 1) < 4 THEN 'Industrial' " & vbCrLf
        strSQL &= "             WHEN LEFT(`nf`.`codclas`, 1) = 4 THEN 'Comercial' " & vbCrLf
        strSQL &= "             WHEN LEFT(`nf`.`codclas`, 1) = 5 THEN 'Rural' " & vbCrLf
        strSQL &= "             WHEN      `nf`.`codclas` = 6401  THEN 'Iluminação Pública' " & vbCrLf
        strSQL &= "             WHEN LEFT(`nf`.`codclas`, 1) = 6 THEN 'Poder Públio' " & vbCrLf
        strSQL &= "             WHEN LEFT(`nf`.`codclas`, 1) = 7 THEN 'Serviço Público' " & vbCrLf
        strSQL &= "             WHEN LEFT(`nf`.`codclas`, 1) = 8 THEN 'Consumo Próprio' " & vbCrLf
        strSQL &= "             ELSE 'Indefinido' " & vbCrLf
        strSQL &= "        END AS `c`, " & vbCrLf
        ' Same label as Classe in the helper table; the LEFT JOIN below matches on it.
        strSQL &= "        CONCAT(COALESCE(`classesbx`.`classe`,  " & vbCrLf
        strSQL &= "                        CASE WHEN `nf`.`grupo` = 'A' THEN CASE WHEN MID(`nf`.`ta`, 3, 2)  = 'AV' THEN 'Horária Verde' " & vbCrLf
        strSQL &= "                                                               WHEN MID(`nf`.`ta`, 3, 2)  = 'AA' THEN 'Horária Azul' " & vbCrLf
        strSQL &= "                                                               ELSE 'Indefinido' " & vbCrLf
        strSQL &= "                                                          END " & vbCrLf
        strSQL &= "                             ELSE CASE WHEN LEFT(`nf`.`codclas`, 1) = 9 THEN 'Residencial Normal' " & vbCrLf
        strSQL &= "                                       WHEN LEFT(`nf`.`codclas`, 1) < 4 THEN 'Industrial' " & vbCrLf
        strSQL &= "                                       WHEN LEFT(`nf`.`codclas`, 1) = 4 THEN 'Comercial' " & vbCrLf
        strSQL &= "                                       WHEN LEFT(`nf`.`codclas`, 1) = 5 THEN 'Rural' " & vbCrLf
        strSQL &= "                                       WHEN      `nf`.`codclas` = 6401  THEN 'Iluminação Pública' " & vbCrLf
        strSQL &= "                                       WHEN LEFT(`nf`.`codclas`, 1) = 6 THEN 'Poder Públio' " & vbCrLf
        strSQL &= "                                       WHEN LEFT(`nf`.`codclas`, 1) = 7 THEN 'Serviço Público' " & vbCrLf
        strSQL &= "                                       WHEN LEFT(`nf`.`codclas`, 1) = 8 THEN 'Consumo Próprio' " & vbCrLf
        strSQL &= "                                       ELSE 'Indefinido' " & vbCrLf
        strSQL &= "                                  END " & vbCrLf
        strSQL &= "                        END),  " & vbCrLf
        strSQL &= "               IF(`nf`.`tarifa_branca`, `classesbrc`.`classe`, ''),  " & vbCrLf
        strSQL &= "               IF(`nf`.`grupo` = 'A', `classesA`.`classe`, '')) AS `classe`, " & vbCrLf
        ' kwh for each expanded row. Group A rows take the difference of two BUSCAVALORITEM
        ' results chosen by ta and classesA id. tarifa_branca rows and the 9105 bands take one
        ' code each, and all other rows take the ELSE code.
        strSQL &= "        CASE WHEN `nf`.`grupo` = 'A' THEN CASE WHEN MID(`nf`.`ta`, 3, 2)  = 'AV' AND `classesA`.`id` = 1 THEN `BUSCAVALORITEM`(`itensserv`, '0302010010') - `BUSCAVALORITEM`(`itensserv`, '0302012010') " & vbCrLf
        strSQL &= "                                               WHEN MID(`nf`.`ta`, 3, 2)  = 'AV' AND `classesA`.`id` = 2 THEN `BUSCAVALORITEM`(`itensserv`, '0302010011') - `BUSCAVALORITEM`(`itensserv`, '0302012011') " & vbCrLf
        strSQL &= "                                               WHEN MID(`nf`.`ta`, 3, 2)  = 'AA' AND `classesA`.`id` = 1 THEN `BUSCAVALORITEM`(`itensserv`, '0302010010') - `BUSCAVALORITEM`(`itensserv`, '0302012010') " & vbCrLf
        strSQL &= "                                               WHEN MID(`nf`.`ta`, 3, 2)  = 'AA' AND `classesA`.`id` = 2 THEN `BUSCAVALORITEM`(`itensserv`, '0302010011') - `BUSCAVALORITEM`(`itensserv`, '0302012011') " & vbCrLf
        strSQL &= "                                               ELSE `BUSCAVALORITEM`(`itensserv`, '0000000000') " & vbCrLf
        strSQL &= " 											END " & vbCrLf
        strSQL &= " 				ELSE CASE WHEN `nf`.`tarifa_branca` AND `classesbrc`.`id` = 1 THEN `BUSCAVALORITEM`(`itensserv`, '030201019') " & vbCrLf
        strSQL &= "                        WHEN `nf`.`tarifa_branca` AND `classesbrc`.`id` = 2 THEN `BUSCAVALORITEM`(`itensserv`, '030201029') " & vbCrLf
        strSQL &= "                        WHEN `nf`.`tarifa_branca` AND `classesbrc`.`id` = 3 THEN `BUSCAVALORITEM`(`itensserv`, '030201039') " & vbCrLf
        strSQL &= "                        WHEN `nf`.`codclas` = 9105 AND `classesbx`.`id` = 1 THEN `BUSCAVALORITEM`(`itensserv`, '0302010090') " & vbCrLf
        strSQL &= "                        WHEN `nf`.`codclas` = 9105 AND `classesbx`.`id` = 2 THEN `BUSCAVALORITEM`(`itensserv`, '0302010091') " & vbCrLf
        strSQL &= "                        WHEN `nf`.`codclas` = 9105 AND `classesbx`.`id` = 3 THEN `BUSCAVALORITEM`(`itensserv`, '0302010092') " & vbCrLf
        strSQL &= "                        WHEN `nf`.`codclas` = 9105 AND `classesbx`.`id` = 4 THEN `BUSCAVALORITEM`(`itensserv`, '0302010093')                                              " & vbCrLf
        strSQL &= "                        WHEN `nf`.`codclas` = 9105 AND `classesbx`.`id` = 5 THEN `BUSCAVALORITEM`(`itensserv`, '0302010094')                                              " & vbCrLf
        strSQL &= "                        WHEN `nf`.`codclas` = 9105 AND `classesbx`.`id` = 6 THEN `BUSCAVALORITEM`(`itensserv`, '0302010095')                                              " & vbCrLf
        strSQL &= "                        ELSE `BUSCAVALORITEM`(`itensserv`, '030201009') " & vbCrLf
        strSQL &= " 					 END " & vbCrLf
        strSQL &= "        END AS `kwh`,    " & vbCrLf
        ' valor_kwh follows the same branch layout as kwh, with its own item codes.
        strSQL &= "        CASE WHEN `nf`.`grupo` = 'A' THEN CASE WHEN MID(`nf`.`ta`, 3, 2)  = 'AV' AND `classesA`.`id` = 1 THEN `BUSCAVALORITEM`(`itensserv`, '0302020010') - `BUSCAVALORITEM`(`itensserv`, '0302022010') " & vbCrLf
        strSQL &= "                                               WHEN MID(`nf`.`ta`, 3, 2)  = 'AV' AND `classesA`.`id` = 2 THEN `BUSCAVALORITEM`(`itensserv`, '0302020011') - `BUSCAVALORITEM`(`itensserv`, '0302022011') " & vbCrLf
        strSQL &= "                                               WHEN MID(`nf`.`ta`, 3, 2)  = 'AA' AND `classesA`.`id` = 1 THEN `BUSCAVALORITEM`(`itensserv`, '0302020010') - `BUSCAVALORITEM`(`itensserv`, '0302022010') " & vbCrLf
        strSQL &= "                                               WHEN MID(`nf`.`ta`, 3, 2)  = 'AA' AND `classesA`.`id` = 2 THEN `BUSCAVALORITEM`(`itensserv`, '0302020011') - `BUSCAVALORITEM`(`itensserv`, '0302022011') " & vbCrLf
        strSQL &= "                                               ELSE `BUSCAVALORITEM`(`itensserv`, '0000000000') " & vbCrLf
        strSQL &= " 											END " & vbCrLf
        strSQL &= " 				ELSE CASE WHEN `nf`.`tarifa_branca` AND `classesbrc`.`id` = 1 THEN `BUSCAVALORITEM`(`itensserv`, '030202019') " & vbCrLf
        strSQL &= "                        WHEN `nf`.`tarifa_branca` AND `classesbrc`.`id` = 2 THEN `BUSCAVALORITEM`(`itensserv`, '030202029') " & vbCrLf
        strSQL &= "                        WHEN `nf`.`tarifa_branca` AND `classesbrc`.`id` = 3 THEN `BUSCAVALORITEM`(`itensserv`, '030202039') " & vbCrLf
        strSQL &= "                        WHEN `nf`.`codclas` = 9105 AND `classesbx`.`id` = 1 THEN `BUSCAVALORITEM`(`itensserv`, '0302020090') " & vbCrLf
        strSQL &= "                        WHEN `nf`.`codclas` = 9105 AND `classesbx`.`id` = 2 THEN `BUSCAVALORITEM`(`itensserv`, '0302020091') " & vbCrLf
        strSQL &= "                        WHEN `nf`.`codclas` = 9105 AND `classesbx`.`id` = 3 THEN `BUSCAVALORITEM`(`itensserv`, '0302020092') " & vbCrLf
        strSQL &= "                        WHEN `nf`.`codclas` = 9105 AND `classesbx`.`id` = 4 THEN `BUSCAVALORITEM`(`itensserv`, '0302020093')                                              " & vbCrLf
        strSQL &= "                        WHEN `nf`.`codclas` = 9105 AND `classesbx`.`id` = 5 THEN `BUSCAVALORITEM`(`itensserv`, '0302020094')                                              " & vbCrLf
        strSQL &= "                        WHEN `nf`.`codclas` = 9105 AND `classesbx`.`id` = 6 THEN `BUSCAVALORITEM`(`itensserv`, '0302020095')                                              " & vbCrLf
        strSQL &= "                        ELSE `BUSCAVALORITEM`(`itensserv`, '030202009') " & vbCrLf
        strSQL &= " 					 END " & vbCrLf
        strSQL &= "        END AS `valor_kwh`,    " & vbCrLf
        ' reativo uses the same branches; several of them look up code 0000000000 instead of a
        ' class-specific code.
        strSQL &= "        CASE WHEN `nf`.`grupo` = 'A' THEN CASE WHEN MID(`nf`.`ta`, 3, 2)  = 'AV' AND `classesA`.`id` = 1 THEN `BUSCAVALORITEM`(`itensserv`, '0302020013') + `BUSCAVALORITEM`(`itensserv`, '0302020027') " & vbCrLf
        strSQL &= "                                               WHEN MID(`nf`.`ta`, 3, 2)  = 'AV' AND `classesA`.`id` = 2 THEN `BUSCAVALORITEM`(`itensserv`, '0302020014') + `BUSCAVALORITEM`(`itensserv`, '0302020028') " & vbCrLf
        strSQL &= "                                               WHEN MID(`nf`.`ta`, 3, 2)  = 'AA' AND `classesA`.`id` = 1 THEN `BUSCAVALORITEM`(`itensserv`, '0302020013') + `BUSCAVALORITEM`(`itensserv`, '0302020027') " & vbCrLf
        strSQL &= "                                               WHEN MID(`nf`.`ta`, 3, 2)  = 'AA' AND `classesA`.`id` = 2 THEN `BUSCAVALORITEM`(`itensserv`, '0302020014') + `BUSCAVALORITEM`(`itensserv`, '0302020028') " & vbCrLf
        strSQL &= "                                               ELSE `BUSCAVALORITEM`(`itensserv`, '0000000000') " & vbCrLf
        strSQL &= " 											END " & vbCrLf
        strSQL &= " 				ELSE CASE WHEN `nf`.`tarifa_branca` AND `classesbrc`.`id` = 1 THEN `BUSCAVALORITEM`(`itensserv`, '0302020012') " & vbCrLf
        strSQL &= "                        WHEN `nf`.`tarifa_branca` AND `classesbrc`.`id` = 2 THEN `BUSCAVALORITEM`(`itensserv`, '0000000000') " & vbCrLf
        strSQL &= "                        WHEN `nf`.`tarifa_branca` AND `classesbrc`.`id` = 3 THEN `BUSCAVALORITEM`(`itensserv`, '0000000000') " & vbCrLf
        strSQL &= "                        WHEN `nf`.`codclas` = 9105 AND `classesbx`.`id` = 1 THEN `BUSCAVALORITEM`(`itensserv`, '0302020012') " & vbCrLf
        strSQL &= "                        WHEN `nf`.`codclas` = 9105 AND `classesbx`.`id` = 2 THEN `BUSCAVALORITEM`(`itensserv`, '0000000000') " & vbCrLf
        strSQL &= "                        WHEN `nf`.`codclas` = 9105 AND `classesbx`.`id` = 3 THEN `BUSCAVALORITEM`(`itensserv`, '0000000000') " & vbCrLf
        strSQL &= "                        WHEN `nf`.`codclas` = 9105 AND `classesbx`.`id` = 4 THEN `BUSCAVALORITEM`(`itensserv`, '0000000000')                                              " & vbCrLf
        strSQL &= "                        WHEN `nf`.`codclas` = 9105 AND `classesbx`.`id` = 5 THEN `BUSCAVALORITEM`(`itensserv`, '0000000000')                                              " & vbCrLf
        strSQL &= "                        WHEN `nf`.`codclas` = 9105 AND `classesbx`.`id` = 6 THEN `BUSCAVALORITEM`(`itensserv`, '0000000000')                                              " & vbCrLf
        strSQL &= "                        ELSE `BUSCAVALORITEM`(`itensserv`, '0302020012') " & vbCrLf
        strSQL &= " 					 END " & vbCrLf
        strSQL &= "        END AS `reativo`,    " & vbCrLf
        ' demanda uses the same branches; outside group A, every branch looks up 0000000000.
        strSQL &= "        CASE WHEN `nf`.`grupo` = 'A' THEN CASE WHEN MID(`nf`.`ta`, 3, 2)  = 'AV' AND `classesA`.`id` = 1 THEN `BUSCAVALORITEM`(`itensserv`, '0302020021') + `BUSCAVALORITEM`(`itensserv`, '0302020021') " & vbCrLf
        strSQL &= "                                               WHEN MID(`nf`.`ta`, 3, 2)  = 'AV' AND `classesA`.`id` = 2 THEN `BUSCAVALORITEM`(`itensserv`, '0302020023') + `BUSCAVALORITEM`(`itensserv`, '0302020026') " & vbCrLf
        strSQL &= "                                               WHEN MID(`nf`.`ta`, 3, 2)  = 'AA' AND `classesA`.`id` = 1 THEN `BUSCAVALORITEM`(`itensserv`, '0302020022') + `BUSCAVALORITEM`(`itensserv`, '0302020022') " & vbCrLf
        strSQL &= "                                               WHEN MID(`nf`.`ta`, 3, 2)  = 'AA' AND `classesA`.`id` = 2 THEN `BUSCAVALORITEM`(`itensserv`, '0302020023') + `BUSCAVALORITEM`(`itensserv`, '0302020026') " & vbCrLf
        strSQL &= "                                               ELSE `BUSCAVALORITEM`(`itensserv`, '0000000000') " & vbCrLf
        strSQL &= " 											END " & vbCrLf
        strSQL &= " 				ELSE CASE WHEN `nf`.`tarifa_branca` AND `classesbrc`.`id` = 1 THEN `BUSCAVALORITEM`(`itensserv`, '0000000000') " & vbCrLf
        strSQL &= "                        WHEN `nf`.`tarifa_branca` AND `classesbrc`.`id` = 2 THEN `BUSCAVALORITEM`(`itensserv`, '0000000000') " & vbCrLf
        strSQL &= "                        WHEN `nf`.`tarifa_branca` AND `classesbrc`.`id` = 3 THEN `BUSCAVALORITEM`(`itensserv`, '0000000000') " & vbCrLf
        strSQL &= "                        WHEN `nf`.`codclas` = 9105 AND `classesbx`.`id` = 1 THEN `BUSCAVALORITEM`(`itensserv`, '0000000000') " & vbCrLf
        strSQL &= "                        WHEN `nf`.`codclas` = 9105 AND `classesbx`.`id` = 2 THEN `BUSCAVALORITEM`(`itensserv`, '0000000000') " & vbCrLf
        strSQL &= "                        WHEN `nf`.`codclas` = 9105 AND `classesbx`.`id` = 3 THEN `BUSCAVALORITEM`(`itensserv`, '0000000000') " & vbCrLf
        strSQL &= "                        WHEN `nf`.`codclas` = 9105 AND `classesbx`.`id` = 4 THEN `BUSCAVALORITEM`(`itensserv`, '0000000000')                                              " & vbCrLf
        strSQL &= "                        WHEN `nf`.`codclas` = 9105 AND `classesbx`.`id` = 5 THEN `BUSCAVALORITEM`(`itensserv`, '0000000000')                                              " & vbCrLf
        strSQL &= "                        WHEN `nf`.`codclas` = 9105 AND `classesbx`.`id` = 6 THEN `BUSCAVALORITEM`(`itensserv`, '0000000000')                                              " & vbCrLf
        strSQL &= "                        ELSE `BUSCAVALORITEM`(`itensserv`, '0000000000') " & vbCrLf
        strSQL &= " 					 END " & vbCrLf
        strSQL &= "        END AS `demanda`,    " & vbCrLf
        ' Taxes are taken only on the row whose split id is 1, or on unsplit notes, where COALESCE
        ' falls back to 1. A group A note expanded into two rows, or a tarifa_branca note into
        ' three, thus counts its icms, pis and cofins once.
        strSQL &= "        IF(COALESCE(`classesA`.`id`, `classesbrc`.`id`, `classesbx`.`id`, 1) = 1, `BUSCAVALORITEM`(`itensserv`, '0302030009') + `BUSCAVALORITEM`(`itensserv`, '0302030010'), 0) AS `icms`, " & vbCrLf
        strSQL &= "        IF(COALESCE(`classesA`.`id`, `classesbrc`.`id`, `classesbx`.`id`, 1) = 1, `BUSCAVALORITEM`(`itensserv`, '0302020029'), 0) AS `pis`, " & vbCrLf
        strSQL &= "        IF(COALESCE(`classesA`.`id`, `classesbrc`.`id`, `classesbx`.`id`, 1) = 1, `BUSCAVALORITEM`(`itensserv`, '0302020030'), 0) AS `cofins` " & vbCrLf
        strSQL &= strFROM_Mediadia
        strSQL &= strWHERE_media
        strSQL &= " ) `media_tusd` " & vbCrLf
        ' Attaches tarifa_total, tarifa_tusd and tarifa_te by reading dates and class label. If no
        ' helper row matches, the rates are NULL: that row's kWh still counts in SUM(kwh) but adds
        ' nothing to the weighted sums.
        strSQL &= String.Format(" LEFT JOIN `{0}` ON (`media_tusd`.`dataleitant` = `{1}`.`dataleitant` AND `media_tusd`.`dataleit` = `{2}`.`dataleit` AND `media_tusd`.`classe` = `{3}`.`classe`) ", table_tarifa, table_tarifa, table_tarifa, table_tarifa) & vbCrLf
        ' One output row per month, associate flag and class c. ordem is constant within c, since
        ' both come from the same CASE.
        strSQL &= " GROUP BY `mesano`,  `associado`, `c` " & vbCrLf
        ' Rows in a table have no guaranteed order, so PreencheDados applies its own ORDER BY when
        ' it reads them back.
        strSQL &= " ORDER BY `mesano`, CASE WHEN `associado` = 'S' THEN 1 WHEN `associado` = 'N' THEN 2 ELSE 3 END, `ordem`; "

        objBD.QUERY_NAME = strSQL
        repBD.Execute2(objBD)

        'Verificando se tem mais 'tipo' de associados para verificar se tem mais de 1
        strSQL = String.Format("SELECT COUNT(DISTINCT `associado`) AS `associado` FROM `{0}`; ", table_media)
        objBD.QUERY_NAME = strSQL
        ' This local dt shadows the form's dt field, so the check leaves the shown data untouched.
        Dim dt As DataTable = repBD.Consultar2(objBD)
        If dt.Rows.Count > 0 Then
            Dim qtd As Integer = Convert.ToInt32(dt.Rows(0)("associado"))
            If qtd > 1 Then
                'Total
                strSQL = strSQL_media.Replace("`c`", "`classe`").Replace("`tarifa_total`", "`tarifa`").Replace("`tarifa_tusd`", "`tusd`").Replace("`tarifa_te`", "`te`")
                strSQL &= "        'T' AS `associado` " & vbCrLf
                strSQL &= String.Format(" FROM `{0}` ", table_media) & vbCrLf
                ' Grouping by classe without associado merges S and N into one 'T' row per class.
                strSQL &= " GROUP BY `mesano`, `classe` " & vbCrLf
                strSQL &= " ORDER BY `mesano`, CASE WHEN `associado` = 'S' THEN 1 WHEN `associado` = 'N' THEN 2 ELSE 3 END, `ordem`; " & vbCrLf
            Else
                If rdbTodos.Checked Then
                    strSQL = String.Format(" UPDATE `{0}` SET `associado` = 'T'; ", table_media)
                Else
                    strSQL = " "
                End If
            End If

            objBD.QUERY_NAME = strSQL
            ' One kind chosen (strSQL blank) leaves nothing to run: a blank text is no statement.
            If strSQL.Trim() <> "" Then repBD.Execute2(objBD)
        End If

    End Sub

    ''' <summary>
    ''' Unbinds the grid and resets every summary label to zero text. It is used when no data is
    ''' found and again before refilling.
    ''' </summary>
    Private Sub LimpaDados()
        dgvDados.DataSource = Nothing
        dgvDados.AutoGenerateColumns = True

        '-------- CONSUMO / DEMANDA / REATIVO
        lblValorTotalkWh.Text = "0,00"
        lblValorConsumo.Text = "0,00"
        lblValorDemanda.Text = "0,00"
        lblValorReativo.Text = "0,00"

        '------- IMPOSTO
        lblValorICMS.Text = "0,00"
        lblValorPIS.Text = "0,00"
        lblValorCOFINS.Text = "0,00"

        '--------- MEDIA TUSD
        lblValorMediaTusd.Text = "0,00"
        lblValorMediaTe.Text = "0,00"

    End Sub

    ''' <summary>
    ''' Reads the working table sorted, binds it to the grid, formats the numeric columns and fills
    ''' the summary labels from the total rows.
    ''' </summary>
    Private Sub PreencheDados()
        Call LimpaDados()

        ' The sort places S first, N second and everything else, including T, last; then it sorts
        ' by display order and class.
        objBD.QUERY_NAME = String.Format("SELECT * FROM {0} ORDER BY CASE WHEN `associado` = 'S' THEN 1 WHEN `associado` = 'N' THEN 2 ELSE 3 END, `ordem`, `classe`;", table_media)
        dt = repBD.Consultar2(objBD)

        dgvDados.DataSource = Nothing
        dgvDados.AutoGenerateColumns = True
        dgvDados.DataSource = dt

        With dgvDados
            ' The formats follow the stored scales: N5 for rate columns, N2 for amounts and
            ' percentages.
            .Columns("kwh").DefaultCellStyle.Format = "N2"
            .Columns("valor_kwh").DefaultCellStyle.Format = "N2"
            .Columns("tarifa").DefaultCellStyle.Format = "N5"
            .Columns("tusd").DefaultCellStyle.Format = "N5"
            .Columns("perc_tusd").DefaultCellStyle.Format = "N2"
            .Columns("valor_tusd").DefaultCellStyle.Format = "N2"
            .Columns("te").DefaultCellStyle.Format = "N5"
            .Columns("perc_te").DefaultCellStyle.Format = "N2"
            .Columns("valor_te").DefaultCellStyle.Format = "N2"
            .Columns("reativo").DefaultCellStyle.Format = "N2"
            .Columns("demanda").DefaultCellStyle.Format = "N2"
            .Columns("icms").DefaultCellStyle.Format = "N2"
            .Columns("pis").DefaultCellStyle.Format = "N2"
            .Columns("cofins").DefaultCellStyle.Format = "N2"

            .Columns("kwh").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("valor_kwh").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("tarifa").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("tusd").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("perc_tusd").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("valor_tusd").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("te").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("perc_te").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("valor_te").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("reativo").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("demanda").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("icms").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("pis").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("cofins").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

            ' ordem only drives sorting, so it is hidden.
            .Columns("ordem").Visible = False
        End With

        ' Only 'T' rows are summed, so S and N rows that a total already covers are not counted
        ' twice. When there are no 'T' rows, all rows are summed.
        Dim linhas_total As IEnumerable(Of DataRow) = dt.AsEnumerable().Where(Function(r) r("associado").ToString() = "T")
        If Not linhas_total.Any() Then linhas_total = dt.AsEnumerable()
        Dim soma_kwh As Decimal = linhas_total.Sum(Function(r) moduleGlobal.SafeDecimal(r("kwh")))
        Dim soma_kwh_valor As Decimal = linhas_total.Sum(Function(r) moduleGlobal.SafeDecimal(r("valor_kwh")))
        Dim soma_demanda As Decimal = linhas_total.Sum(Function(r) moduleGlobal.SafeDecimal(r("demanda")))
        Dim soma_reativo As Decimal = linhas_total.Sum(Function(r) moduleGlobal.SafeDecimal(r("reativo")))
        Dim soma_icms As Decimal = linhas_total.Sum(Function(r) moduleGlobal.SafeDecimal(r("icms")))
        Dim soma_pis As Decimal = linhas_total.Sum(Function(r) moduleGlobal.SafeDecimal(r("pis")))
        Dim soma_cofins As Decimal = linhas_total.Sum(Function(r) moduleGlobal.SafeDecimal(r("cofins")))
        ' The valor_tusd and valor_te sums feed the TUSD and TE labels.
        Dim soma_media_tusd As Decimal = linhas_total.Sum(Function(r) moduleGlobal.SafeDecimal(r("valor_tusd")))
        Dim soma_media_te As Decimal = linhas_total.Sum(Function(r) moduleGlobal.SafeDecimal(r("valor_te")))
        lblValorTotalkWh.Text = $"R$ {soma_kwh:N2}"
        lblValorConsumo.Text = $"R$ {soma_kwh_valor:N2}"
        lblValorDemanda.Text = $"R$ {soma_demanda:N2}"
        lblValorReativo.Text = $"R$ {soma_reativo:N2}"
        lblValorICMS.Text = $"R$ {soma_icms:N2}"
        lblValorPIS.Text = $"R$ {soma_pis:N2}"
        lblValorCOFINS.Text = $"R$ {soma_cofins:N2}"
        lblValorMediaTusd.Text = $"R$ {soma_media_tusd:N2}"
        lblValorMediaTe.Text = $"R$ {soma_media_te:N2}"

    End Sub

    ''' <summary>
    ''' The button is enabled only after PreencheDados has filled dt.
    ''' </summary>
    Private Sub btnImprimir_Click(sender As Object, e As EventArgs) Handles btnImprimir.Click
        Call GeraRelatorio()
    End Sub

    ''' <summary>
    ''' Builds the Crystal report from a copy of dt, named rel_transferencia_tusd in a new DataSet.
    ''' It feeds the header subreport with company data and shows the report in the shared viewer
    ''' form as a modal dialog.
    ''' </summary>
    Sub GeraRelatorio()
        Dim objRpt As CrystalDecisions.CrystalReports.Engine.ReportDocument = Nothing
        Try
            Dim ds As DataSet = New DataSet
            ' A copy is added because a DataTable can belong to only one DataSet, and dt stays
            ' bound to the grid.
            ds.Tables.Add(dt.Copy())
            ds.Tables(0).TableName = "rel_transferencia_tusd"
            objRpt = New rptTransferenciaTusd
            objRpt.SetDataSource(ds)

            ' The subreport rptCabecalhoRetrato.rpt gets its own DataSet, holding the company row
            ' under the table name dt_Empresa.
            objRpt.Subreports("rptCabecalhoRetrato.rpt").SetDataSource(Retorna_DataSet(Me.BuscarDadosEmpresa, "dt_Empresa"))

            frmViewRelatorios.rpt = objRpt
            frmViewRelatorios.CRViewer.Zoom(100)

            frmViewRelatorios.Text = "Relatório de Transferência TUSD"
            frmViewRelatorios.ShowDialog()
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & ex.Message & " - Rotina: GeraRelatorio", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' The report is closed and disposed after the viewer dialog returns or an error occurs.
            If objRpt IsNot Nothing Then
                objRpt.Close()
                objRpt.Dispose()
            End If
            GC.Collect()
        End Try

    End Sub

    ''' <summary>
    ''' Wraps a copy of the given table in a new DataSet under the given name, so the caller's table
    ''' stays outside any DataSet.
    ''' </summary>
    Private Function Retorna_DataSet(ByVal dt As DataTable, ByVal nometabela As String) As DataSet
        Dim ds As DataSet = New DataSet
        Dim tb As DataTable
        tb = dt.Copy
        ds.Tables.Add(tb)
        ds.Tables(0).TableName = nometabela
        Return ds
    End Function

    ''' <summary>
    ''' Returns the company header data. The join condition uses no empresa column, so each company
    ''' row is paired with every configuracoes row named empresa.sigla, or with a NULL sigla when
    ''' there is none. email is always blank.
    ''' </summary>
    Private Function BuscarDadosEmpresa() As DataTable
        Dim strSQL As String = ""

        strSQL = ""
        strSQL &= " SELECT `empresa`.`nome`, " & vbCrLf
        strSQL &= "        `configuracoes`.`valor` AS `sigla`, " & vbCrLf
        strSQL &= "        `empresa`.`endereco`, " & vbCrLf
        strSQL &= "        CONCAT(`bairro`, ' - ', `municipio`, ' - ', `uf`) AS `bairro_cidade_estado`, " & vbCrLf
        strSQL &= "        `cep`, " & vbCrLf
        strSQL &= "        `cnpj`, " & vbCrLf
        strSQL &= "        `insc` AS `ie`, " & vbCrLf
        strSQL &= "        `fone` AS `telefone`, " & vbCrLf
        strSQL &= "        `fone2` AS `telefone_0800`, " & vbCrLf
        strSQL &= "        `website` AS `site`, " & vbCrLf
        strSQL &= "        '' AS `email`, " & vbCrLf
        strSQL &= "        `logotipo` AS `logo` " & vbCrLf
        strSQL &= " FROM `empresa` "
        strSQL &= " LEFT JOIN `configuracoes` ON `configuracoes`.`nome` = 'empresa.sigla'"

        objBD.QUERY_NAME = strSQL
        Dim dt As DataTable = repBD.Consultar2(objBD)

        Return dt
    End Function

End Class
