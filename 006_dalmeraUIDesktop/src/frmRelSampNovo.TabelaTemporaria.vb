' Prepares a billing report form and the two MySQL temporary tables it works with. On load it
' reads configuration for the billing month, two limits, the output folder and a percentage, fills
' the controls, builds the file name and decides whether export is enabled. CriaTabelaTemporaria
' drops and recreates both tables, whose names Load sets into istrTabela and istrTab945, so Load
' must run before it. Every statement goes through the shared objExecAtualizaBancoDados by setting
' QUERY_NAME and calling Execute, and both routines show a message box on error instead of raising
' it.
Imports System.ComponentModel
Imports dalmera.BLL.Repositorio
Imports dalmera.ENTIDADE
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class frmRelSampNovo
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills the form in a fixed order: table names and month first, then limits and folder, then
    ''' the file name, export state and auxiliary tables. Any exception skips the remaining steps,
    ''' but the form still opens.
    ''' </summary>
    Private Sub frmRelSampNovo_Load(eventSender As Object, eventArgs As EventArgs) Handles MyBase.Load
        Try
            ' A new frmDir instance is created on every load and kept in ifrmDir.
            ifrmDir = New frmDir()
            ' These are MySQL TEMPORARY tables, so that each workstation's session has its own;
            ' they go with the connection.
            istrTabela = "tmp_samp"
            ' CriaTabelaTemporaria reads these two names, so they must be assigned before it runs.
            istrTab945 = "tmp_samp_945"

            ' The stored value is treated as month/year text, and a day is put in front of it
            ' below.
            Dim data As String = GetConfig("mes.ano.faturamento", Nothing, Nothing, "")


            ' An empty or blank setting falls back to the current month, formatted as MM/yyyy.
            If Len(Trim(data)) < 1 Then

                data = "01/" & VB6.Format(Now, "MM/yyyy")

            Else

                ' A stored "MM/yyyy" value becomes "01/MM/yyyy", the first day of that month.
                data = "01/" & data
            End If

            ' If the built text is not a date, the picker shows today instead; IsDate reads the
            ' day-first text under the current culture.
            dtpMesAno.Value = IIf(IsDate(data), data, Today)

            'Limites do Residencial
            ilngLimRes = GetConfig("limite.residencial", Nothing, Nothing, "")

            ' Both limits come from configuration text and are held in the form's fields for later
            ' calculations.
            ilngLimRur = GetConfig("limite.rural", Nothing, Nothing, "")
            'FIM Limites do Residencial
            istrCaminho = Trim(GetConfig("dir.geracao.samp", Nothing, Nothing, ""))
            ' Both "-1" and an empty setting fall back to the folder the application runs from.
            If istrCaminho = "-1" Then
                istrCaminho = My.Application.Info.DirectoryPath
            ElseIf istrCaminho = "" Then
                istrCaminho = My.Application.Info.DirectoryPath
            End If
            ' The resolved folder is shown to the user in txtDir.
            txtDir.Text = istrCaminho

            ' Runs only after the folder and month are in place.
            MontaNomeArquivo()

            ' The result is kept in iblnExporta as well as applied to the button, so later code
            ' can test it without calling the check again.
            iblnExporta = VerificaSeExisteExportacao()
            cmdExporta.Enabled = iblnExporta

            ' Preselects the first entry, so the combo never starts without a selection.
            cmbCaracter.SelectedIndex = 0

            ' Runs after the path, file name and export state are set.
            sCriaTabelaAuxiliares()


            ' Appends to the label's designer text, giving "<label text> <value> %".
            lbl_Perc_Desc_Perda.Text += " " & GetConfig("percentual_perdas_tec_samp", Nothing, Nothing, "") & " %"
        Catch myError As Exception
            ' Reports the failure with the routine name and swallows it.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: frmRelSampNovo_Load", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    ''' <summary>
    ''' Rebuilds both temporary tables empty. A MySQL temporary table is visible only to the session
    ''' that created it, so later queries on these tables must run in that same session.
    ''' </summary>
    Private Sub CriaTabelaTemporaria()
        Try
            Dim strSql As String
            ''Apaga as tabelas, caso existam
            strSql = "DROP TEMPORARY TABLE IF EXISTS " & istrTabela
            ' The same command object is reused, and QUERY_NAME is overwritten before every
            ' Execute, so the statements run one after another.
            objExecAtualizaBancoDados.QUERY_NAME = strSql
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)
            ''Cria as tabelas, caso não existam
            strSql = ""
            ' Dropping first means this always creates a fresh, empty table with exactly these
            ' columns, even if an earlier run in the session left one behind.
            strSql += "CREATE TEMPORARY TABLE IF NOT EXISTS " & istrTabela & "("
            ' BIT DEFAULT 0 gives every row a 0 flag unless the insert sets it.
            strSql += "refaturado            BIT DEFAULT 0,"
            strSql += "grupo                 VARCHAR(3)   DEFAULT NULL, "
            strSql += "classe                VARCHAR(4)   DEFAULT NULL, "
            strSql += "ds_classe             VARCHAR(200) DEFAULT NULL, "
            strSql += "com_classe            VARCHAR(200) DEFAULT NULL, "
            ' TINYINT holds -128 to 127 whatever the display width, so ordering values must fit
            ' that range.
            strSql += "ord_classe            TINYINT(2)   DEFAULT NULL, "
            strSql += "parc_cativo           BIT          DEFAULT 0, "
            strSql += "usinas                BIT          DEFAULT 0, "
            strSql += "micro_geracao         BIT          DEFAULT 0, "
            strSql += "irrigacao_aquicultura BIT          DEFAULT 0, "
            strSql += "tarifa_branca         BIT          DEFAULT 0, "
            ' Columns starting with q are DOUBLE quantities; the string default '0' is converted
            ' to the number 0.
            strSql += "qkwh_cons    DOUBLE DEFAULT '0', "
            strSql += "qkwh_fat     DOUBLE DEFAULT '0', "
            strSql += "qkwh_fat_ban DOUBLE DEFAULT '0', "
            strSql += "qkw_fat      DOUBLE DEFAULT '0', "
            strSql += "qirr_nor_kwh_fat     DOUBLE DEFAULT '0', "
            strSql += "qirr_nor_kwh_fat_ban DOUBLE DEFAULT '0', "
            strSql += "qirr_res_kwh_fat     DOUBLE DEFAULT '0', "
            strSql += "qirr_res_kwh_fat_ban DOUBLE DEFAULT '0', "
            strSql += "qtarbranca_kwh_ponta DOUBLE DEFAULT '0', "
            strSql += "qtarbranca_kwh_ponta_ban DOUBLE DEFAULT '0', "
            strSql += "qtarbranca_kwh_inter DOUBLE DEFAULT '0', "
            strSql += "qtarbranca_kwh_inter_ban DOUBLE DEFAULT '0', "
            strSql += "qtarbranca_kwh_forap DOUBLE DEFAULT '0', "
            strSql += "qtarbranca_kwh_forap_ban DOUBLE DEFAULT '0', "
            ' Columns starting with v are DECIMAL(14,2): two decimal places and up to 12 integer
            ' digits, so the largest value is 999999999999.99.
            strSql += "vkwh_cons    DECIMAL(14,2) DEFAULT '0.00', "
            strSql += "vkwh_fat     DECIMAL(14,2) DEFAULT '0.00', "
            strSql += "vkwh_fat_ban DECIMAL(14,2) DEFAULT '0.00', "
            strSql += "vkw_fat      DECIMAL(14,2) DEFAULT '0.00', "
            strSql += "vconreat     DECIMAL(14,2) DEFAULT '0.00', "
            strSql += "vdemreat     DECIMAL(14,2) DEFAULT '0.00', "
            strSql += "virr_nor_kwh_fat     DECIMAL(14,2) DEFAULT '0.00', "
            strSql += "virr_nor_kwh_fat_ban DECIMAL(14,2) DEFAULT '0.00', "
            strSql += "virr_res_kwh_fat     DECIMAL(14,2) DEFAULT '0.00', "
            strSql += "virr_res_kwh_fat_ban DECIMAL(14,2) DEFAULT '0.00', "
            strSql += "vtarbranca_kwh_ponta DECIMAL(14,2) DEFAULT '0.00', "
            strSql += "vtarbranca_kwh_ponta_ban DECIMAL(14,2) DEFAULT '0.00', "
            strSql += "vtarbranca_kwh_inter DECIMAL(14,2) DEFAULT '0.00', "
            strSql += "vtarbranca_kwh_inter_ban DECIMAL(14,2) DEFAULT '0.00', "
            strSql += "vtarbranca_kwh_forap DECIMAL(14,2) DEFAULT '0.00', "
            strSql += "vtarbranca_kwh_forap_ban DECIMAL(14,2) DEFAULT '0.00', "
            ' These two quantity columns are DECIMAL(14,2) rather than DOUBLE, so they are rounded
            ' to two decimals when stored.
            strSql += "qkwh_cons_p     DECIMAL(14,2) DEFAULT '0.00', "
            strSql += "qkwh_cons_fp    DECIMAL(14,2) DEFAULT '0.00', "
            strSql += "qkwh_fat_p      DOUBLE DEFAULT '0', "
            strSql += "qkwh_fat_fp     DOUBLE DEFAULT '0', "
            strSql += "qkwh_fat_p_ban  DOUBLE DEFAULT '0', "
            strSql += "qkwh_fat_fp_ban DOUBLE DEFAULT '0', "
            strSql += "qkwh_fat_p_liv  DOUBLE DEFAULT '0', "
            strSql += "qkwh_fat_fp_liv DOUBLE DEFAULT '0', "
            strSql += "qkwh_dev_p      DOUBLE DEFAULT '0', "
            strSql += "qkwh_dev_fp     DOUBLE DEFAULT '0', "
            strSql += "qkwh_utr_p      DOUBLE DEFAULT '0', "
            strSql += "qkwh_utr_fp     DOUBLE DEFAULT '0', "
            strSql += "qkw_fat_p       DOUBLE DEFAULT '0', "
            strSql += "qkw_fat_fp      DOUBLE DEFAULT '0', "
            strSql += "qkw_fatu_p      DOUBLE DEFAULT '0', "
            strSql += "qkw_fatu_fp     DOUBLE DEFAULT '0', "
            strSql += "vkwh_fat_p      DECIMAL(14,2) DEFAULT '0.00', "
            strSql += "vkwh_fat_fp     DECIMAL(14,2) DEFAULT '0.00', "
            strSql += "vkwh_fat_p_ban  DECIMAL(14,2) DEFAULT '0.00', "
            strSql += "vkwh_fat_fp_ban DECIMAL(14,2) DEFAULT '0.00', "
            strSql += "vkwh_fat_p_liv  DECIMAL(14,2) DEFAULT '0.00', "
            strSql += "vkwh_fat_fp_liv DECIMAL(14,2) DEFAULT '0.00', "
            strSql += "vkwh_dev_p      DECIMAL(14,2) DEFAULT '0.00', "
            strSql += "vkwh_dev_fp     DECIMAL(14,2) DEFAULT '0.00', "
            strSql += "vkwh_utr_p      DECIMAL(14,2) DEFAULT '0.00', "
            strSql += "vkwh_utr_fp     DECIMAL(14,2) DEFAULT '0.00', "
            strSql += "vkw_fat_p       DECIMAL(14,2) DEFAULT '0.00', "
            strSql += "vkw_fat_fp      DECIMAL(14,2) DEFAULT '0.00', "
            strSql += "vkw_fatu_p      DECIMAL(14,2) DEFAULT '0.00', "
            strSql += "vkw_fatu_fp     DECIMAL(14,2) DEFAULT '0.00', "
            strSql += "vkw_dsc_prov    DECIMAL(14,2) DEFAULT '0.00', "
            strSql += "vkw_dsc_real    DECIMAL(14,2) DEFAULT '0.00', "
            strSql += "vkw_dev_ccee    DECIMAL(14,2) DEFAULT '0.00', "
            strSql += "vkw_cob_ccee    DECIMAL(14,2) DEFAULT '0.00', "
            strSql += "vkwh_dsc_prov   DECIMAL(14,2) DEFAULT '0.00', "
            strSql += "vkwh_dsc_real   DECIMAL(14,2) DEFAULT '0.00', "
            strSql += "vkwh_dev_ccee   DECIMAL(14,2) DEFAULT '0.00', "
            strSql += "vkwh_cob_ccee   DECIMAL(14,2) DEFAULT '0.00', "
            strSql += "receita_p       DECIMAL(14,2) DEFAULT '0.00', "
            strSql += "receita_i       DECIMAL(14,2) DEFAULT '0.00', "
            strSql += "receita_fp      DECIMAL(14,2) DEFAULT '0.00', "
            strSql += "vrec_irr_nor     DECIMAL(14,2) DEFAULT '0.00', "
            strSql += "vrec_irr_nor_ban DECIMAL(14,2) DEFAULT '0.00', "
            strSql += "vrec_irr_res     DECIMAL(14,2) DEFAULT '0.00', "
            strSql += "vrectarbranca_kwh_ponta DECIMAL(14,2) DEFAULT '0.00', "
            strSql += "vrectarbranca_kwh_ponta_ban DECIMAL(14,2) DEFAULT '0.00', "
            strSql += "vrectarbranca_kwh_inter DECIMAL(14,2) DEFAULT '0.00', "
            strSql += "vrectarbranca_kwh_inter_ban DECIMAL(14,2) DEFAULT '0.00', "
            strSql += "vrectarbranca_kwh_forap DECIMAL(14,2) DEFAULT '0.00', "
            strSql += "vrectarbranca_kwh_forap_ban DECIMAL(14,2) DEFAULT '0.00', "
            ' qkwh_reverso, qkwh_reverso_p and qkwh_reverso_fp have no default, so rows that do
            ' not set them hold NULL. SUM skips NULL, but adding NULL to a number gives NULL.
            strSql += "qkwh_reverso DOUBLE, "
            strSql += "vkwh_reverso DECIMAL(14,2) DEFAULT '0.00', "
            strSql += "qkwh_reverso_p DOUBLE, "
            strSql += "qkwh_reverso_fp DOUBLE, "
            strSql += "vconreat_p  DECIMAL(14,2) DEFAULT '0.00', "
            strSql += "vconreat_fp DECIMAL(14,2) DEFAULT '0.00', "
            strSql += "vdemreat_p  DECIMAL(14,2) DEFAULT '0.00', "
            strSql += "vdemreat_fp DECIMAL(14,2) DEFAULT '0.00', "
            strSql += "icms         DECIMAL(14,2) DEFAULT '0.00', "
            strSql += "pis          DECIMAL(14,2) DEFAULT '0.00', "
            strSql += "cofins       DECIMAL(14,2) DEFAULT '0.00', "
            strSql += "icms_st      DECIMAL(14,2) DEFAULT '0.00', "
            strSql += "pis_st       DECIMAL(14,2) DEFAULT '0.00', "
            strSql += "cofins_st    DECIMAL(14,2) DEFAULT '0.00', "
            strSql += "baseicms     DECIMAL(14,2) DEFAULT '0.00', "
            strSql += "basepis      DECIMAL(14,2) DEFAULT '0.00', "
            strSql += "basecofins   DECIMAL(14,2) DEFAULT '0.00', "
            strSql += "icmspiscof   DECIMAL(14,2) DEFAULT '0.00', "
            ' The Compensada columns repeat in four sets: no suffix, _p, _fp and _i, each with
            ' quantity, value and a percentage value.
            strSql += "qkwhCompensada         DECIMAL(14,2) DEFAULT '0.00', "
            strSql += "vkwhCompensada         DECIMAL(14,2) DEFAULT '0.00', "
            strSql += "vDescPercCompensada    DECIMAL(14,2) DEFAULT '0.00'," 'GD
            strSql += "qkwhCompensada_p         DECIMAL(14,2) DEFAULT '0.00', "
            strSql += "vkwhCompensada_p         DECIMAL(14,2) DEFAULT '0.00', "
            strSql += "vDescPercCompensada_p    DECIMAL(14,2) DEFAULT '0.00'," 'GD
            strSql += "qkwhCompensada_fp         DECIMAL(14,2) DEFAULT '0.00', "
            strSql += "vkwhCompensada_fp         DECIMAL(14,2) DEFAULT '0.00', "
            strSql += "vDescPercCompensada_fp    DECIMAL(14,2) DEFAULT '0.00'," 'GD
            strSql += "qkwhCompensada_i         DECIMAL(14,2) DEFAULT '0.00', "
            strSql += "vkwhCompensada_i         DECIMAL(14,2) DEFAULT '0.00', "
            strSql += "vDescPercCompensada_i    DECIMAL(14,2) DEFAULT '0.00'," 'GD
            ' grpGD defaults to 0 for rows that do not set it.
            strSql += "grpGD INT DEFAULT 0," 'GD


            ' The must_ columns follow the same rule: DOUBLE for the quantity, DECIMAL(14,2) for
            ' the values.
            strSql += "must_qtd DOUBLE DEFAULT '0', "
            strSql += "must_vlr DECIMAL(14,2) DEFAULT '0.00', "
            strSql += "must_des DECIMAL(14,2) DEFAULT '0.00', "
            strSql += "must_enc DECIMAL(14,2) DEFAULT '0.00', "
            ' Indexes cover the flag and grouping columns. The last KEY has no trailing comma
            ' because the closing parenthesis follows it.
            strSql += " KEY `keyrefat` (`refaturado`), "
            strSql += " KEY `keygrupo` (`grupo`), "
            strSql += " KEY `keyclasse` (`classe`), "
            strSql += " KEY `keydsclas` (`ds_classe`), "
            strSql += " KEY `keycomcla` (`com_classe`), "
            strSql += " KEY `keyordcla` (`ord_classe`), "
            strSql += " KEY `keyparcat` (`parc_cativo`), "
            strSql += " KEY `keyunsina` (`usinas`) "
            ' latin1 stores one byte per character, so VARCHAR(200) holds 200 characters.
            strSql += ") ENGINE=InnoDB DEFAULT CHARSET=latin1;"

            objExecAtualizaBancoDados.QUERY_NAME = strSql
            ' Runs the CREATE; if it throws, the 945 table below is not rebuilt.
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

            ''########################################################################################################
            ''Nova TABELA TEMPORARIA PARA A PARTE 945
            ''########################################################################################################


            strSql = "DROP TEMPORARY TABLE IF EXISTS " & istrTab945
            ' Same drop-then-create sequence for the second table.
            objExecAtualizaBancoDados.QUERY_NAME = strSql
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)
            ''Cria as tabelas, caso não existam
            strSql = ""
            ' Every column in this second table has a non-NULL default: '' for ds_classe and 0 for
            ' the numbers. Rows inserted without a column still add up as zero, unlike the NULL
            ' defaults for grupo and ds_classe in the first table.
            strSql += " CREATE TEMPORARY TABLE IF NOT EXISTS " & istrTab945 & "("
            ' Stored as TINYINT(1) here, while the first table uses BIT for the same name.
            strSql += " refaturado              TINYINT(1)   DEFAULT 0,"
            strSql += " ds_classe               VARCHAR(200) DEFAULT '', "
            strSql += " ord_classe              TINYINT(2)   DEFAULT 0, "
            ' INT(11) only sets display width; the range is still that of a 32-bit integer.
            strSql += " faixa                   INT(11)      DEFAULT 0,"
            strSql += " consumo                 DOUBLE       DEFAULT 0,"
            strSql += " valor                   DOUBLE       DEFAULT 0,"
            strSql += " bandeira                DOUBLE       DEFAULT 0,"
            strSql += " receita                 DOUBLE       DEFAULT 0,"
            strSql += " icms                    DOUBLE       DEFAULT 0,"
            strSql += " pis                     DOUBLE       DEFAULT 0,"
            strSql += " cofins                  DOUBLE       DEFAULT 0,"
            strSql += " consumo_lido            DOUBLE       DEFAULT 0,"
            strSql += " qkwhCompensada          DECIMAL(14,2) DEFAULT '0.00', "
            strSql += " vkwhCompensada          DECIMAL(14,2) DEFAULT '0.00', "
            strSql += " vDescPercCompensada     DECIMAL(14,2) DEFAULT '0.00', "
            strSql += " grpGD      INT          DEFAULT 0,"
            strSql += " KEY `keyrefat` (`refaturado`),"
            strSql += " KEY `keydsclas` (`ds_classe`), "
            strSql += " KEY `keyordcla` (`ord_classe`) "
            strSql += ") ENGINE=InnoDB DEFAULT CHARSET=latin1;"

            objExecAtualizaBancoDados.QUERY_NAME = strSql
            ' Last statement; the routine returns normally after it.
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)
        Catch myError As Exception
            ' The first failing statement stops the rest, so a failure may leave one table rebuilt
            ' and the other not.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: CriaTabelaTemporaria", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
End Class
