' Collects per-invoice energy amounts into caller-held running totals, creates the database work
' tables the report uses, maps class codes to group names, and drives the form's controls.
' PegaItens reads item values out of an item string through BuscaValorItem or BuscaVlrItem and
' adds them into ByRef accumulators. CriaTabelaTemporaria issues one MySQL-style CREATE statement
' after another through the single shared objExecAtualizaBancoDados object, under table names held
' in the form's istrTabela fields. The print button either prints a report once sPopulaTabelaAux
' returns True, or drives Excel to save a workbook that sContabilizacaoPlan fills.
Option Strict Off
Option Explicit On

Imports Microsoft.Office.Interop
Imports Microsoft.VisualBasic.Compatibility

Partial Friend Class frmRelRendaNaoFaturadaNovo
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Adds to the seven ByRef totals rather than assigning them, so the caller must zero them
    ''' first and can call this once per invoice to build a running sum. Only astrGrupo "A" or "B"
    ''' changes anything; any other value, including an empty string, leaves every total as it came
    ''' in. Group B never touches the four demand totals (adblQtdkW, adblVlrkW, adblQtdkWu,
    ''' adblVlrkWu).
    ''' </summary>
    Private Sub PegaItens(ByVal astrGrupo As String, ByVal astrItens As String, ByRef adblQtdKwh As Double, ByRef adblVlrkWh As Double, _
                            ByRef adblBankWh As Double, ByRef adblQtdkW As Double, ByRef adblVlrkW As Double, _
                            ByRef adblQtdkWu As Double, ByRef adblVlrkWu As Double, ByVal branca As Boolean)

        Try
            ' Group B values come from BuscaValorItem with an empty third argument, while group A
            ' below uses BuscaVlrItem, so the two groups read their items through different
            ' helpers.
            If astrGrupo = "B" Then 'BAIXA TENSAO
                ' With branca False each of the three totals takes one item code. With branca True
                ' each total takes the sum of three codes that differ only in their seventh and
                ' eighth digits (01, 02, 03), so a missing code adds whatever the helper returns
                ' for it.
                If Not branca Then
                    adblQtdKwh = adblQtdKwh + BuscaValorItem(astrItens, "030201009", "")
                    adblVlrkWh = adblVlrkWh + BuscaValorItem(astrItens, "030202009", "")
                    adblBankWh = adblBankWh + BuscaValorItem(astrItens, "030212009", "")
                Else
                    adblQtdKwh = adblQtdKwh + BuscaValorItem(astrItens, "0302010190", "") + BuscaValorItem(astrItens, "0302010290", "") + BuscaValorItem(astrItens, "0302010390", "")
                    adblVlrkWh = adblVlrkWh + BuscaValorItem(astrItens, "0302020190", "") + BuscaValorItem(astrItens, "0302020290", "") + BuscaValorItem(astrItens, "0302020390", "")
                    adblBankWh = adblBankWh + BuscaValorItem(astrItens, "0302120190", "") + BuscaValorItem(astrItens, "0302120290", "") + BuscaValorItem(astrItens, "0302120390", "")
                End If
            ElseIf astrGrupo = "A" Then    'ALTA TENSAO
                ' Consumption quantity is the sum of five item codes, added in three statements;
                ' the value and flag totals below follow the same pattern with their own codes
                ' (five for value, three for flag).
                adblQtdKwh = adblQtdKwh + BuscaVlrItem(astrItens, "0302010009")
                adblQtdKwh = adblQtdKwh + BuscaVlrItem(astrItens, "0302010010") + BuscaVlrItem(astrItens, "0302010060")
                adblQtdKwh = adblQtdKwh + BuscaVlrItem(astrItens, "0302010011") + BuscaVlrItem(astrItens, "0302010061")
                '@////////VALOR DO CONSUMO ATIVO////////
                adblVlrkWh = adblVlrkWh + BuscaVlrItem(astrItens, "0302020009")
                adblVlrkWh = adblVlrkWh + BuscaVlrItem(astrItens, "0302020010") + BuscaVlrItem(astrItens, "0302020060")
                adblVlrkWh = adblVlrkWh + BuscaVlrItem(astrItens, "0302020011") + BuscaVlrItem(astrItens, "0302020061")
                '@////////VALOR DA BANDEIRA
                adblBankWh = adblBankWh + BuscaVlrItem(astrItens, "0302120009")
                adblBankWh = adblBankWh + BuscaVlrItem(astrItens, "0302120010") + BuscaVlrItem(astrItens, "0302120011")
                '@/////////DEMANDA
                adblQtdkW = adblQtdkW + BuscaVlrItem(astrItens, "0302010017")
                adblQtdkW = adblQtdkW + BuscaVlrItem(astrItens, "0302010021")
                adblQtdkW = adblQtdkW + BuscaVlrItem(astrItens, "0302010025")
                adblQtdkWu = adblQtdkWu + BuscaVlrItem(astrItens, "0302010018")
                adblQtdkWu = adblQtdkWu + BuscaVlrItem(astrItens, "0302010022")
                adblQtdkWu = adblQtdkWu + BuscaVlrItem(astrItens, "0302010026")
                '@////////VALOR DA DEMANDA////////
                adblVlrkW = adblVlrkW + BuscaVlrItem(astrItens, "0302020015")
                adblVlrkW = adblVlrkW + BuscaVlrItem(astrItens, "0302020021")
                adblVlrkW = adblVlrkW + BuscaVlrItem(astrItens, "0302020023")
                adblVlrkWu = adblVlrkWu + BuscaVlrItem(astrItens, "0302020018")
                adblVlrkWu = adblVlrkWu + BuscaVlrItem(astrItens, "0302020022")
                adblVlrkWu = adblVlrkWu + BuscaVlrItem(astrItens, "0302020026")
            End If

        Catch ex As Exception
            ' Each total is updated in its own statement, so a failure part way through leaves the
            ' totals updated up to that point; the message is shown and the caller receives no
            ' signal of the error.
            MessageBox.Show("Ocorreu o Erro: " + Err.Description + " - Rotina: PegaItens", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try


    End Sub

    ''' <summary>
    ''' Returns True once all nine CREATE statements have run. They run in a fixed order, and if any
    ''' of them raises, the handler shows a message and the function returns its default False, with
    ''' every table created before the failure still in place. istrTabela, istrTabela_REVERSO,
    ''' istrTabelaAUX and istrTabelaAUX_REVERSO must already hold names when this is called, since
    ''' each is pasted between backticks into the statement text and is also the stem for a "_total"
    ''' table.
    ''' </summary>
    Private Function CriaTabelaTemporaria() As Boolean

        Try

            ' Never set to False, so the only False result comes from the exception path.
            Dim r_Ok As Boolean = True

            ' Every statement uses IF NOT EXISTS, so a table left by an earlier run with the same
            ' name is kept with its old columns and rows. Nothing in this routine empties it. The
            ' eight work tables are TEMPORARY, so each workstation's session keeps its own.
            Dim strCriaTabelaTemp As String = ""

            '/////// CONTABILIZACAO NORMAL

            strCriaTabelaTemp = "CREATE TEMPORARY TABLE IF NOT EXISTS `" & istrTabela & "` ("

            ' Every column of this table is NOT NULL with a default, so an INSERT may omit columns
            ' and get zeros, empty text, '000.00.000000' for zlc, '0000' for classe or 'NÃO' for
            ' associado. The REVERSO table below is built from the same column list, which keeps
            ' the two tables interchangeable.
            strCriaTabelaTemp = strCriaTabelaTemp & " `anomes`            int(6)  NOT NULL default '0',"
            strCriaTabelaTemp = strCriaTabelaTemp & " `nome`              varchar(255)  NOT NULL default '',"
            strCriaTabelaTemp = strCriaTabelaTemp & " `numnf`             double        NOT NULL default '0',"
            strCriaTabelaTemp = strCriaTabelaTemp & " `zlc`               varchar(13)   NOT NULL default '000.00.000000',"
            strCriaTabelaTemp = strCriaTabelaTemp & " `qtd_kwh`           double(14,2)  NOT NULL default '0.00',"
            strCriaTabelaTemp = strCriaTabelaTemp & " `qtd_kwh_nao`       double(14,2)  NOT NULL default '0.00',"
            strCriaTabelaTemp = strCriaTabelaTemp & " `vlr_kwh`           double(14,2)  NOT NULL default '0.00',"
            strCriaTabelaTemp = strCriaTabelaTemp & " `vlr_kwh_nao`       double(14,2)  NOT NULL default '0.00',"
            strCriaTabelaTemp = strCriaTabelaTemp & " `ban_kwh`           double(14,2)  NOT NULL default '0.00',"
            strCriaTabelaTemp = strCriaTabelaTemp & " `ban_kwh_nao`       double(14,2)  NOT NULL default '0.00',"
            strCriaTabelaTemp = strCriaTabelaTemp & " `qtd_kw`            double(14,2)  NOT NULL default '0.00',"
            strCriaTabelaTemp = strCriaTabelaTemp & " `qtd_kw_nao`        double(14,2)  NOT NULL default '0.00',"
            strCriaTabelaTemp = strCriaTabelaTemp & " `vlrkw`             double(14,2)  NOT NULL default '0.00',"
            strCriaTabelaTemp = strCriaTabelaTemp & " `vlr_kw_nao`        double(14,2)  NOT NULL default '0.00',"
            strCriaTabelaTemp = strCriaTabelaTemp & " `qtd_kwu`           double(14,2)  NOT NULL default '0.00',"
            strCriaTabelaTemp = strCriaTabelaTemp & " `qtd_kwu_nao`       double(14,2)  NOT NULL default '0.00',"
            strCriaTabelaTemp = strCriaTabelaTemp & " `vlrkwu`            double(14,2)  NOT NULL default '0.00',"
            strCriaTabelaTemp = strCriaTabelaTemp & " `vlr_kwu_nao`       double(14,2)  NOT NULL default '0.00',"
            strCriaTabelaTemp = strCriaTabelaTemp & " `classe`            varchar(4)    NOT NULL default '0000',"
            strCriaTabelaTemp = strCriaTabelaTemp & " `nmclasse`          varchar(255)  NOT NULL default '',"
            strCriaTabelaTemp = strCriaTabelaTemp & " `qtd_dias_leit`     int(3)        NOT NULL default '0',"
            strCriaTabelaTemp = strCriaTabelaTemp & " `qtd_dias_leit_nao` int(3)        NOT NULL default '0', "
            strCriaTabelaTemp = strCriaTabelaTemp & " `associado`         varchar(5)    NOT NULL default 'NÃO', "
            strCriaTabelaTemp = strCriaTabelaTemp & " KEY `idx_anomes` (`anomes`),"
            strCriaTabelaTemp = strCriaTabelaTemp & " KEY `idx_nmclasse` (`nmclasse`))"
            ' The shared command object is reused for every statement: QUERY_NAME is overwritten
            ' and executed before the next one is built, so the statements go out one at a time in
            ' the order written.
            objExecAtualizaBancoDados.QUERY_NAME = strCriaTabelaTemp
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

            '/////// CONTABILIZACAO REVERSO

            strCriaTabelaTemp = ""

            strCriaTabelaTemp = "CREATE TEMPORARY TABLE IF NOT EXISTS `" & istrTabela_REVERSO & "` ("

            strCriaTabelaTemp = strCriaTabelaTemp & " `anomes`            int(6)  NOT NULL default '0',"
            strCriaTabelaTemp = strCriaTabelaTemp & " `nome`              varchar(255)  NOT NULL default '',"
            strCriaTabelaTemp = strCriaTabelaTemp & " `numnf`             double        NOT NULL default '0',"
            strCriaTabelaTemp = strCriaTabelaTemp & " `zlc`               varchar(13)   NOT NULL default '000.00.000000',"
            strCriaTabelaTemp = strCriaTabelaTemp & " `qtd_kwh`           double(14,2)  NOT NULL default '0.00',"
            strCriaTabelaTemp = strCriaTabelaTemp & " `qtd_kwh_nao`       double(14,2)  NOT NULL default '0.00',"
            strCriaTabelaTemp = strCriaTabelaTemp & " `vlr_kwh`           double(14,2)  NOT NULL default '0.00',"
            strCriaTabelaTemp = strCriaTabelaTemp & " `vlr_kwh_nao`       double(14,2)  NOT NULL default '0.00',"
            strCriaTabelaTemp = strCriaTabelaTemp & " `ban_kwh`           double(14,2)  NOT NULL default '0.00',"
            strCriaTabelaTemp = strCriaTabelaTemp & " `ban_kwh_nao`       double(14,2)  NOT NULL default '0.00',"
            strCriaTabelaTemp = strCriaTabelaTemp & " `qtd_kw`            double(14,2)  NOT NULL default '0.00',"
            strCriaTabelaTemp = strCriaTabelaTemp & " `qtd_kw_nao`        double(14,2)  NOT NULL default '0.00',"
            strCriaTabelaTemp = strCriaTabelaTemp & " `vlrkw`             double(14,2)  NOT NULL default '0.00',"
            strCriaTabelaTemp = strCriaTabelaTemp & " `vlr_kw_nao`        double(14,2)  NOT NULL default '0.00',"
            strCriaTabelaTemp = strCriaTabelaTemp & " `qtd_kwu`           double(14,2)  NOT NULL default '0.00',"
            strCriaTabelaTemp = strCriaTabelaTemp & " `qtd_kwu_nao`       double(14,2)  NOT NULL default '0.00',"
            strCriaTabelaTemp = strCriaTabelaTemp & " `vlrkwu`            double(14,2)  NOT NULL default '0.00',"
            strCriaTabelaTemp = strCriaTabelaTemp & " `vlr_kwu_nao`       double(14,2)  NOT NULL default '0.00',"
            strCriaTabelaTemp = strCriaTabelaTemp & " `classe`            varchar(4)    NOT NULL default '0000',"
            strCriaTabelaTemp = strCriaTabelaTemp & " `nmclasse`          varchar(255)  NOT NULL default '',"
            strCriaTabelaTemp = strCriaTabelaTemp & " `qtd_dias_leit`     int(3)        NOT NULL default '0',"
            strCriaTabelaTemp = strCriaTabelaTemp & " `qtd_dias_leit_nao` int(3)        NOT NULL default '0', "
            strCriaTabelaTemp = strCriaTabelaTemp & " `associado`         varchar(5)    NOT NULL default 'NÃO', "
            strCriaTabelaTemp = strCriaTabelaTemp & " KEY `idx_anomes` (`anomes`),"
            strCriaTabelaTemp = strCriaTabelaTemp & " KEY `idx_nmclasse` (`nmclasse`))"
            objExecAtualizaBancoDados.QUERY_NAME = strCriaTabelaTemp
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

            '/////// AUX NORMAL

            strCriaTabelaTemp = ""

            ' The AUX tables store every column, numbers included, as varchar with NOT NULL and no
            ' defaults or keys. An INSERT into them has to supply a value for each column. Unlike
            ' the tables above, they have no associado column.
            strCriaTabelaTemp = "CREATE TEMPORARY TABLE IF NOT EXISTS `" & istrTabelaAUX & "` ("

            strCriaTabelaTemp = strCriaTabelaTemp & " `anomes`            varchar(10)  NOT NULL ,"
            strCriaTabelaTemp = strCriaTabelaTemp & " `nome`              varchar(255)  NOT NULL ,"
            strCriaTabelaTemp = strCriaTabelaTemp & " `numnf`             varchar(10)  NOT NULL ,"
            strCriaTabelaTemp = strCriaTabelaTemp & " `zlc`               varchar(20)  NOT NULL ,"
            strCriaTabelaTemp = strCriaTabelaTemp & " `qtd_kwh`           varchar(20)  NOT NULL ,"
            strCriaTabelaTemp = strCriaTabelaTemp & " `qtd_kwh_nao`       varchar(20)  NOT NULL ,"
            strCriaTabelaTemp = strCriaTabelaTemp & " `vlr_kwh`           varchar(20)  NOT NULL ,"
            strCriaTabelaTemp = strCriaTabelaTemp & " `vlr_kwh_nao`       varchar(20)  NOT NULL ,"
            strCriaTabelaTemp = strCriaTabelaTemp & " `ban_kwh`           varchar(20)  NOT NULL ,"
            strCriaTabelaTemp = strCriaTabelaTemp & " `ban_kwh_nao`       varchar(20)  NOT NULL ,"
            strCriaTabelaTemp = strCriaTabelaTemp & " `qtd_kw`            varchar(20)  NOT NULL ,"
            strCriaTabelaTemp = strCriaTabelaTemp & " `qtd_kw_nao`        varchar(20)  NOT NULL ,"
            strCriaTabelaTemp = strCriaTabelaTemp & " `vlrkw`             varchar(20)  NOT NULL ,"
            strCriaTabelaTemp = strCriaTabelaTemp & " `vlr_kw_nao`        varchar(20)  NOT NULL ,"
            strCriaTabelaTemp = strCriaTabelaTemp & " `qtd_kwu`           varchar(20)  NOT NULL ,"
            strCriaTabelaTemp = strCriaTabelaTemp & " `qtd_kwu_nao`       varchar(20)  NOT NULL ,"
            strCriaTabelaTemp = strCriaTabelaTemp & " `vlrkwu`            varchar(20)  NOT NULL ,"
            strCriaTabelaTemp = strCriaTabelaTemp & " `vlr_kwu_nao`       varchar(20)  NOT NULL ,"
            strCriaTabelaTemp = strCriaTabelaTemp & " `classe`            varchar(20)  NOT NULL ,"
            strCriaTabelaTemp = strCriaTabelaTemp & " `nmclasse`          varchar(255)  NOT NULL ,"
            strCriaTabelaTemp = strCriaTabelaTemp & " `qtd_dias_leit`     varchar(20)  NOT NULL ,"
            strCriaTabelaTemp = strCriaTabelaTemp & " `qtd_dias_leit_nao` varchar(20)  NOT NULL ) "
            objExecAtualizaBancoDados.QUERY_NAME = strCriaTabelaTemp
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

            '/////// AUX REVERSO
            strCriaTabelaTemp = ""

            strCriaTabelaTemp = "CREATE TEMPORARY TABLE IF NOT EXISTS `" & istrTabelaAUX_REVERSO & "` ("

            strCriaTabelaTemp = strCriaTabelaTemp & " `anomes`            varchar(10)  NOT NULL ,"
            strCriaTabelaTemp = strCriaTabelaTemp & " `nome`              varchar(255)  NOT NULL ,"
            strCriaTabelaTemp = strCriaTabelaTemp & " `numnf`             varchar(10)  NOT NULL ,"
            strCriaTabelaTemp = strCriaTabelaTemp & " `zlc`               varchar(20)  NOT NULL ,"
            strCriaTabelaTemp = strCriaTabelaTemp & " `qtd_kwh`           varchar(20)  NOT NULL ,"
            strCriaTabelaTemp = strCriaTabelaTemp & " `qtd_kwh_nao`       varchar(20)  NOT NULL ,"
            strCriaTabelaTemp = strCriaTabelaTemp & " `vlr_kwh`           varchar(20)  NOT NULL ,"
            strCriaTabelaTemp = strCriaTabelaTemp & " `vlr_kwh_nao`       varchar(20)  NOT NULL ,"
            strCriaTabelaTemp = strCriaTabelaTemp & " `ban_kwh`           varchar(20)  NOT NULL ,"
            strCriaTabelaTemp = strCriaTabelaTemp & " `ban_kwh_nao`       varchar(20)  NOT NULL ,"
            strCriaTabelaTemp = strCriaTabelaTemp & " `qtd_kw`            varchar(20)  NOT NULL ,"
            strCriaTabelaTemp = strCriaTabelaTemp & " `qtd_kw_nao`        varchar(20)  NOT NULL ,"
            strCriaTabelaTemp = strCriaTabelaTemp & " `vlrkw`             varchar(20)  NOT NULL ,"
            strCriaTabelaTemp = strCriaTabelaTemp & " `vlr_kw_nao`        varchar(20)  NOT NULL ,"
            strCriaTabelaTemp = strCriaTabelaTemp & " `qtd_kwu`           varchar(20)  NOT NULL ,"
            strCriaTabelaTemp = strCriaTabelaTemp & " `qtd_kwu_nao`       varchar(20)  NOT NULL ,"
            strCriaTabelaTemp = strCriaTabelaTemp & " `vlrkwu`            varchar(20)  NOT NULL ,"
            strCriaTabelaTemp = strCriaTabelaTemp & " `vlr_kwu_nao`       varchar(20)  NOT NULL ,"
            strCriaTabelaTemp = strCriaTabelaTemp & " `classe`            varchar(20)  NOT NULL ,"
            strCriaTabelaTemp = strCriaTabelaTemp & " `nmclasse`          varchar(255)  NOT NULL ,"
            strCriaTabelaTemp = strCriaTabelaTemp & " `qtd_dias_leit`     varchar(20)  NOT NULL ,"
            strCriaTabelaTemp = strCriaTabelaTemp & " `qtd_dias_leit_nao` varchar(20)  NOT NULL ) "
            objExecAtualizaBancoDados.QUERY_NAME = strCriaTabelaTemp
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

            '/////// CONTABILIZACAO NORMAL - TOTAL 

            strCriaTabelaTemp = ""

            ' The total tables drop the per-invoice columns (nome, numnf, zlc, classe, the
            ' reading-day counts and associado) and add codclasse. They keep the same anomes and
            ' nmclasse indexes as the detail tables.
            strCriaTabelaTemp = "CREATE TEMPORARY TABLE IF NOT EXISTS `" & istrTabela & "_total` ("

            strCriaTabelaTemp = strCriaTabelaTemp & " `anomes`            int(6)  NOT NULL default '0',"
            strCriaTabelaTemp = strCriaTabelaTemp & " `qtd_kwh`           double(14,2)  NOT NULL default '0.00',"
            strCriaTabelaTemp = strCriaTabelaTemp & " `qtd_kwh_nao`       double(14,2)  NOT NULL default '0.00',"
            strCriaTabelaTemp = strCriaTabelaTemp & " `vlr_kwh`           double(14,2)  NOT NULL default '0.00',"
            strCriaTabelaTemp = strCriaTabelaTemp & " `vlr_kwh_nao`       double(14,2)  NOT NULL default '0.00',"
            strCriaTabelaTemp = strCriaTabelaTemp & " `ban_kwh`           double(14,2)  NOT NULL default '0.00',"
            strCriaTabelaTemp = strCriaTabelaTemp & " `ban_kwh_nao`       double(14,2)  NOT NULL default '0.00',"
            strCriaTabelaTemp = strCriaTabelaTemp & " `qtd_kw`            double(14,2)  NOT NULL default '0.00',"
            strCriaTabelaTemp = strCriaTabelaTemp & " `qtd_kw_nao`        double(14,2)  NOT NULL default '0.00',"
            strCriaTabelaTemp = strCriaTabelaTemp & " `vlrkw`             double(14,2)  NOT NULL default '0.00',"
            strCriaTabelaTemp = strCriaTabelaTemp & " `vlr_kw_nao`        double(14,2)  NOT NULL default '0.00',"
            strCriaTabelaTemp = strCriaTabelaTemp & " `qtd_kwu`           double(14,2)  NOT NULL default '0.00',"
            strCriaTabelaTemp = strCriaTabelaTemp & " `qtd_kwu_nao`       double(14,2)  NOT NULL default '0.00',"
            strCriaTabelaTemp = strCriaTabelaTemp & " `vlrkwu`            double(14,2)  NOT NULL default '0.00',"
            strCriaTabelaTemp = strCriaTabelaTemp & " `vlr_kwu_nao`       double(14,2)  NOT NULL default '0.00',"
            strCriaTabelaTemp = strCriaTabelaTemp & " `nmclasse`          varchar(255)  NOT NULL default '',"
            strCriaTabelaTemp = strCriaTabelaTemp & " `codclasse`         varchar(20)  NOT NULL default '',"
            strCriaTabelaTemp = strCriaTabelaTemp & " KEY `idx_anomes` (`anomes`),"
            strCriaTabelaTemp = strCriaTabelaTemp & " KEY `idx_nmclasse` (`nmclasse`))"
            objExecAtualizaBancoDados.QUERY_NAME = strCriaTabelaTemp
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

            '/////// CONTABILIZACAO REVERSO - TOTAL 

            strCriaTabelaTemp = ""

            strCriaTabelaTemp = "CREATE TEMPORARY TABLE IF NOT EXISTS `" & istrTabela_REVERSO & "_total` ("

            strCriaTabelaTemp = strCriaTabelaTemp & " `anomes`            int(6)  NOT NULL default '0',"
            strCriaTabelaTemp = strCriaTabelaTemp & " `qtd_kwh`           double(14,2)  NOT NULL default '0.00',"
            strCriaTabelaTemp = strCriaTabelaTemp & " `qtd_kwh_nao`       double(14,2)  NOT NULL default '0.00',"
            strCriaTabelaTemp = strCriaTabelaTemp & " `vlr_kwh`           double(14,2)  NOT NULL default '0.00',"
            strCriaTabelaTemp = strCriaTabelaTemp & " `vlr_kwh_nao`       double(14,2)  NOT NULL default '0.00',"
            strCriaTabelaTemp = strCriaTabelaTemp & " `ban_kwh`           double(14,2)  NOT NULL default '0.00',"
            strCriaTabelaTemp = strCriaTabelaTemp & " `ban_kwh_nao`       double(14,2)  NOT NULL default '0.00',"
            strCriaTabelaTemp = strCriaTabelaTemp & " `qtd_kw`            double(14,2)  NOT NULL default '0.00',"
            strCriaTabelaTemp = strCriaTabelaTemp & " `qtd_kw_nao`        double(14,2)  NOT NULL default '0.00',"
            strCriaTabelaTemp = strCriaTabelaTemp & " `vlrkw`             double(14,2)  NOT NULL default '0.00',"
            strCriaTabelaTemp = strCriaTabelaTemp & " `vlr_kw_nao`        double(14,2)  NOT NULL default '0.00',"
            strCriaTabelaTemp = strCriaTabelaTemp & " `qtd_kwu`           double(14,2)  NOT NULL default '0.00',"
            strCriaTabelaTemp = strCriaTabelaTemp & " `qtd_kwu_nao`       double(14,2)  NOT NULL default '0.00',"
            strCriaTabelaTemp = strCriaTabelaTemp & " `vlrkwu`            double(14,2)  NOT NULL default '0.00',"
            strCriaTabelaTemp = strCriaTabelaTemp & " `vlr_kwu_nao`       double(14,2)  NOT NULL default '0.00',"
            strCriaTabelaTemp = strCriaTabelaTemp & " `nmclasse`          varchar(255)  NOT NULL default '',"
            strCriaTabelaTemp = strCriaTabelaTemp & " `codclasse`         varchar(20)  NOT NULL default '',"
            strCriaTabelaTemp = strCriaTabelaTemp & " KEY `idx_anomes` (`anomes`),"
            strCriaTabelaTemp = strCriaTabelaTemp & " KEY `idx_nmclasse` (`nmclasse`))"
            objExecAtualizaBancoDados.QUERY_NAME = strCriaTabelaTemp
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

            '/////// AUX TOTAL NORMAL

            strCriaTabelaTemp = ""

            ' Text-only counterpart of the total table above, with the same columns but no
            ' defaults or indexes; the REVERSO version that follows is identical apart from its
            ' name.
            strCriaTabelaTemp = "CREATE TEMPORARY TABLE IF NOT EXISTS `" & istrTabelaAUX & "_total` ("

            strCriaTabelaTemp = strCriaTabelaTemp & " `anomes`            varchar(10)  NOT NULL ,"
            strCriaTabelaTemp = strCriaTabelaTemp & " `qtd_kwh`           varchar(20)  NOT NULL ,"
            strCriaTabelaTemp = strCriaTabelaTemp & " `qtd_kwh_nao`       varchar(20)  NOT NULL ,"
            strCriaTabelaTemp = strCriaTabelaTemp & " `vlr_kwh`           varchar(20)  NOT NULL ,"
            strCriaTabelaTemp = strCriaTabelaTemp & " `vlr_kwh_nao`       varchar(20)  NOT NULL ,"
            strCriaTabelaTemp = strCriaTabelaTemp & " `ban_kwh`           varchar(20)  NOT NULL ,"
            strCriaTabelaTemp = strCriaTabelaTemp & " `ban_kwh_nao`       varchar(20)  NOT NULL ,"
            strCriaTabelaTemp = strCriaTabelaTemp & " `qtd_kw`            varchar(20)  NOT NULL ,"
            strCriaTabelaTemp = strCriaTabelaTemp & " `qtd_kw_nao`        varchar(20)  NOT NULL ,"
            strCriaTabelaTemp = strCriaTabelaTemp & " `vlrkw`             varchar(20)  NOT NULL ,"
            strCriaTabelaTemp = strCriaTabelaTemp & " `vlr_kw_nao`        varchar(20)  NOT NULL ,"
            strCriaTabelaTemp = strCriaTabelaTemp & " `qtd_kwu`           varchar(20)  NOT NULL ,"
            strCriaTabelaTemp = strCriaTabelaTemp & " `qtd_kwu_nao`       varchar(20)  NOT NULL ,"
            strCriaTabelaTemp = strCriaTabelaTemp & " `vlrkwu`            varchar(20)  NOT NULL ,"
            strCriaTabelaTemp = strCriaTabelaTemp & " `vlr_kwu_nao`       varchar(20)  NOT NULL ,"
            strCriaTabelaTemp = strCriaTabelaTemp & " `nmclasse`          varchar(255)  NOT NULL,"
            strCriaTabelaTemp = strCriaTabelaTemp & " `codclasse`         varchar(20)  NOT NULL )"
            objExecAtualizaBancoDados.QUERY_NAME = strCriaTabelaTemp
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

            '/////// AUX TOTAL REVERSO
            strCriaTabelaTemp = ""

            strCriaTabelaTemp = "CREATE TEMPORARY TABLE IF NOT EXISTS `" & istrTabelaAUX_REVERSO & "_total` ("

            strCriaTabelaTemp = strCriaTabelaTemp & " `anomes`            varchar(10)  NOT NULL ,"
            strCriaTabelaTemp = strCriaTabelaTemp & " `qtd_kwh`           varchar(20)  NOT NULL ,"
            strCriaTabelaTemp = strCriaTabelaTemp & " `qtd_kwh_nao`       varchar(20)  NOT NULL ,"
            strCriaTabelaTemp = strCriaTabelaTemp & " `vlr_kwh`           varchar(20)  NOT NULL ,"
            strCriaTabelaTemp = strCriaTabelaTemp & " `vlr_kwh_nao`       varchar(20)  NOT NULL ,"
            strCriaTabelaTemp = strCriaTabelaTemp & " `ban_kwh`           varchar(20)  NOT NULL ,"
            strCriaTabelaTemp = strCriaTabelaTemp & " `ban_kwh_nao`       varchar(20)  NOT NULL ,"
            strCriaTabelaTemp = strCriaTabelaTemp & " `qtd_kw`            varchar(20)  NOT NULL ,"
            strCriaTabelaTemp = strCriaTabelaTemp & " `qtd_kw_nao`        varchar(20)  NOT NULL ,"
            strCriaTabelaTemp = strCriaTabelaTemp & " `vlrkw`             varchar(20)  NOT NULL ,"
            strCriaTabelaTemp = strCriaTabelaTemp & " `vlr_kw_nao`        varchar(20)  NOT NULL ,"
            strCriaTabelaTemp = strCriaTabelaTemp & " `qtd_kwu`           varchar(20)  NOT NULL ,"
            strCriaTabelaTemp = strCriaTabelaTemp & " `qtd_kwu_nao`       varchar(20)  NOT NULL ,"
            strCriaTabelaTemp = strCriaTabelaTemp & " `vlrkwu`            varchar(20)  NOT NULL ,"
            strCriaTabelaTemp = strCriaTabelaTemp & " `vlr_kwu_nao`       varchar(20)  NOT NULL ,"
            strCriaTabelaTemp = strCriaTabelaTemp & " `nmclasse`          varchar(255)  NOT NULL,"
            strCriaTabelaTemp = strCriaTabelaTemp & " `codclasse`         varchar(20)  NOT NULL )"
            objExecAtualizaBancoDados.QUERY_NAME = strCriaTabelaTemp
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

            ''/////// CONTABILIZACAO EM PLANILHA
            istrTabela_Plan = "temp_renda_n_faturada" & VB6.Format(System.DateTime.Now, "yyyymmddHHMMSS") & "_itenscontabilidade"

            ' istrTabela_Plan is reassigned on every call from a prefix plus the current time
            ' formatted with VB6.Format. Because this table is created without TEMPORARY, it is an
            ' ordinary InnoDB latin1 table, and each call that passes this point names a new one.
            strCriaTabelaTemp = ""

            ' The name is not wrapped in backticks as the other table names are. DATA, LOTE,
            ' CCUSTO, HISTORICO, DEBITO and CREDITO carry defaults; the other columns accept NULL.
            strCriaTabelaTemp = " CREATE  TABLE IF Not EXISTS " & istrTabela_Plan & "(TIPO   VARCHAR(20) ,"

            strCriaTabelaTemp = strCriaTabelaTemp & " CODIGO VARCHAR(50),"
            strCriaTabelaTemp = strCriaTabelaTemp & " CONTA VARCHAR(50),"
            strCriaTabelaTemp = strCriaTabelaTemp & " DATA DATE DEFAULT '0000-00-00',"
            strCriaTabelaTemp = strCriaTabelaTemp & " LOTE VARCHAR(50)  DEFAULT '0000000000',"
            strCriaTabelaTemp = strCriaTabelaTemp & " CCUSTO VARCHAR(20)  DEFAULT '0000000000',"
            strCriaTabelaTemp = strCriaTabelaTemp & " HISTORICO VARCHAR(255)  DEFAULT '0000000000',"
            strCriaTabelaTemp = strCriaTabelaTemp & " DEBITO DECIMAL(14,2) DEFAULT '0.00',"
            strCriaTabelaTemp = strCriaTabelaTemp & " CREDITO DECIMAL(14,2) DEFAULT '0.00',"
            strCriaTabelaTemp = strCriaTabelaTemp & " REGSOC VARCHAR(50),"
            strCriaTabelaTemp = strCriaTabelaTemp & " IDBANCO VARCHAR(5),"
            strCriaTabelaTemp = strCriaTabelaTemp & " CLASSE VARCHAR(5),"
            strCriaTabelaTemp = strCriaTabelaTemp & " GRUPO CHAR(2),"
            strCriaTabelaTemp = strCriaTabelaTemp & " ZONA VARCHAR(3),"
            strCriaTabelaTemp = strCriaTabelaTemp & " LIVRO CHAR(2),"
            strCriaTabelaTemp = strCriaTabelaTemp & " ZLCONTA VARCHAR(6),"
            strCriaTabelaTemp = strCriaTabelaTemp & " TA VARCHAR(3),"
            strCriaTabelaTemp = strCriaTabelaTemp & " ASSOCIADOS VARCHAR(3),"
            strCriaTabelaTemp = strCriaTabelaTemp & " INDEX IDXCOD (CODIGO)"
            strCriaTabelaTemp = strCriaTabelaTemp & ") ENGINE=INNODB DEFAULT CHARSET=LATIN1;"
            objExecAtualizaBancoDados.QUERY_NAME = strCriaTabelaTemp
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

            ' Reached only if every Execute above returned without raising.
            CriaTabelaTemporaria = r_Ok

        Catch ex As Exception
            ' On this path the return value stays False, and istrTabela_Plan may already hold the
            ' new name even if its table was not created.
            MessageBox.Show("Ocorreu o Erro: " + Err.Description + " - Rotina: CriaTabelaTemporaria", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try


    End Function

    ''' <summary>
    ''' Tests the prefixes in the order written and returns the first match, so order decides
    ''' overlapping cases: "9xxx" gives RESIDENCIAL, "2301" gives INDUSTRIAL, "6200" gives PODER
    ''' PÚBLICO ESTADUAL, "6500" matches no two-digit prefix and falls through to INDEFINIDO, and
    ''' "0100" reaches the CONSUMIDOR LIVRE test only after the earlier branches have all failed.
    ''' </summary>
    Private Function GetNomeCLasse(ByVal astrCodClasse As String) As String


        Try
            Dim lstrRet As String

            If Strings.Left(astrCodClasse, 1) = "9" Then
                lstrRet = "RESIDENCIAL"
            ElseIf CDbl(Strings.Left(astrCodClasse, 1)) >= 1 And CDbl(Strings.Left(astrCodClasse, 1)) <= 3 Then
                lstrRet = "INDUSTRIAL"
            ElseIf Strings.Left(astrCodClasse, 1) = "4" Then
                lstrRet = "COMERCIAL"
            ElseIf Strings.Left(astrCodClasse, 1) = "5" Then
                lstrRet = "RURAL"
            ElseIf Strings.Left(astrCodClasse, 2) = "61" Then
                lstrRet = "PODER PÚBLICO MUNICIPAL"
            ElseIf Strings.Left(astrCodClasse, 2) = "62" Then
                lstrRet = "PODER PÚBLICO ESTADUAL"
            ElseIf Strings.Left(astrCodClasse, 2) = "63" Then
                lstrRet = "PODER PÚBLICO FEDERAL"
            ElseIf Strings.Left(astrCodClasse, 2) = "64" Then
                lstrRet = "ILUMINAÇÃO PÚBLICA"
            ElseIf Strings.Left(astrCodClasse, 1) = "7" Then
                lstrRet = "SERVIÇO PÚBLICO"
            ElseIf Strings.Left(astrCodClasse, 4) = "0100" Then
                lstrRet = "CONSUMIDOR LIVRE"
            ElseIf Strings.Left(astrCodClasse, 1) = "8" Then
                lstrRet = "CONSUMO PRÓPRIO"
            Else
                lstrRet = "INDEFINIDO"
            End If

            GetNomeCLasse = lstrRet
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " + Err.Description + " - Rotina: GetNomeCLasse", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try


    End Function

    ''' <summary>
    ''' Unchecking group A forces group B on, and the handler below does the reverse, so at least
    ''' one voltage group is always selected. Setting the other box to Checked raises its handler,
    ''' but that handler acts only on Unchecked, so the pair does not loop.
    ''' </summary>
    Private Sub chkGrupoA_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkGrupoA.CheckStateChanged
        If chkGrupoA.CheckState = System.Windows.Forms.CheckState.Unchecked Then
            chkGrupoB.CheckState = System.Windows.Forms.CheckState.Checked
        End If
    End Sub

    Private Sub chkGrupoB_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkGrupoB.CheckStateChanged
        If chkGrupoB.CheckState = System.Windows.Forms.CheckState.Unchecked Then
            chkGrupoA.CheckState = System.Windows.Forms.CheckState.Checked
        End If
    End Sub

    Private Sub cmdFechar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFechar.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' The chkPlanilha check box chooses between the two outputs: a printed report, or an Excel
    ''' workbook saved to the path typed in txtArquivo.
    ''' </summary>
    Private Sub cmdImprimir_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdImprimir.Click


        Dim lstrOrdemCliente As String
        Dim ldtDtVencto As Date


        Dim uf As String


        If Not chkPlanilha.Checked Then

            ' The company header data is loaded and rptRelRendaNaoFaturNovo is printed only when
            ' sPopulaTabelaAux returns True; on False the click does nothing more.
            If Me.sPopulaTabelaAux Then

                ' Fills the company fields (logo, name, address and contact) by reference just
                ' before lPrint, so the report is printed with current header data.
                sDadosEmpresa(LImagem, sNomeEmpresa, sEnderecoEmpresa, sCepEmpresa, sCidadeEmpresa, sUFempresa, sBairroEmpresa, sFoneEmpresa, sWebEmpresa, "", "")
                lPrint("rptRelRendaNaoFaturNovo")

            End If

        Else

            Dim lValorNaoNulo As Object
            ' Reflection.Missing.Value passed to Workbooks.Add asks Excel for a new workbook with
            ' its default template.
            lValorNaoNulo = Reflection.Missing.Value
            ExcelAPP = New Excel.Application
            ExcelPasta = ExcelAPP.Workbooks.Add(lValorNaoNulo)
            ' The added sheet is renamed "Plan2" and activated, so it becomes the active sheet
            ' when sContabilizacaoPlan is called.
            ExcelPlanilha = ExcelPasta.Worksheets.Add
            ExcelPlanilha.Name = "Plan2"
            ExcelPlanilha.Activate()

            'SE DESEJAR GERAR PLANILHA COM A CONTABILIZAÇÃO

            Call sContabilizacaoPlan(ldtDtVencto, lstrOrdemCliente, istrCabec)
            ' SaveAs writes the workbook to the path in txtArquivo.Text. Close and Quit then
            ' release the workbook and end the Excel instance this click started.
            ExcelPlanilha.SaveAs(txtArquivo.Text)
            ExcelPasta.Close()
            ExcelAPP.Quit()

            ' Shown only after SaveAs, Close and Quit have all returned.
            MsgBox("Planilha gerada com sucesso", MsgBoxStyle.Information, "Geração de Planilha da Contabilização")

        End If


    End Sub

End Class
