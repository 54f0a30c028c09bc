' Builds, as plain text, one large MySQL SELECT over a billing table whose name the caller
' supplies, and leaves running it to the caller. The single function in this part of the module
' reads the table's columns and turns codes into labels with nested IF chains. It pulls many
' amounts and quantities out of the `itensserv` column through the database function
' `BUSCAVALORITEM`, and joins unit, consumer, class and, on request, reservation data. Many
' columns depend on `grupo` being 'A' or 'B'. The caller's filter text is appended to the WHERE
' clause.
Imports System.Data.OleDb
Imports System.Data.Odbc
Imports System.Runtime.InteropServices
Imports AxMSFlexGridLib
Imports System.Data.SqlClient
Imports System.Reflection
Imports System.Net.Mail
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports System.Drawing.Text
Imports System.Net.Http
Imports System.Net.Http.Headers
Imports Newtonsoft.Json
Imports BarcodeLib
Imports System.Security.Cryptography.X509Certificates
Imports dalmera.Util
Imports MailKit.Net.Smtp
Imports MimeKit
Imports System.Net.Security
Imports System.Threading.Tasks.Task
Imports Microsoft.Graph
Imports Microsoft.Identity.Client
Imports GemBox.Spreadsheet
Imports dalmera.Facade
Imports dalmera.BLL

Partial Module ModuloGlobal
    ''' <summary>
    ''' Returns SQL text only and touches no connection. sTabela is pasted unquoted both after FROM
    ''' and as the qualifier of almost every column, so it must be a bare table name that can also
    ''' prefix columns. A table alias such as "t NF" would break the qualified references. bReserva
    ''' adds three reservation columns and the matching LEFT JOIN.
    ''' </summary>
    Public Function fRetornaView_Recebimentos(sFiltro As String, sTabela As String, Optional bReserva As Boolean = False) As String
        ' Each fragment ends with a space or vbCrLf so tokens from consecutive appends never run
        ' together. Some appends end without vbCrLf and rely on the next fragment's leading space
        ' instead.
        Dim consulta As String = ""
        consulta += " SELECT " & vbCrLf
        ' The IF chain is tested top to bottom and the first match wins. For example, ta =
        ' '01AL00' with livreespecial = 1 yields 'Consumidor Livre Especial', because that test
        ' comes before the plain '01AL00' test, which only catches rows where livreespecial is not
        ' 1. Any ta not listed, NULL included, falls to 'Demais Classes'. The nine closing
        ' parentheses on the last line must match the nine IFs if a branch is added or removed.
        consulta += " IF((" & sTabela & ".`ta` = '01A400'), 'Convencional', " & vbCrLf
        consulta += " IF((" & sTabela & ".`ta` = '01AA00'), 'Horo Sazonal Azul', " & vbCrLf
        consulta += " IF((" & sTabela & ".`ta` = '01AV00'), 'Horo Sazonal Verde', " & vbCrLf
        consulta += " IF(((" & sTabela & ".`ta` = '01AL00')  AND (" & sTabela & ".`livreespecial` = 1)), 'Consumidor Livre Especial', " & vbCrLf
        consulta += " IF((" & sTabela & ".`ta` = '01AL00'), 'Consumidor Livre', " & vbCrLf
        consulta += " IF((" & sTabela & ".`ta` = '01AS00'), 'Suprimento', " & vbCrLf
        consulta += " IF((" & sTabela & ".`ta` = '01B100'), 'Residencial', " & vbCrLf
        consulta += " IF((" & sTabela & ".`ta` = '01B200'), 'Rural', " & vbCrLf
        consulta += " IF((" & sTabela & ".`ta` = '01B400'), 'Iluminação Pública', " & vbCrLf
        consulta += " 'Demais Classes'))))))))) AS `grupo_tarifario`, " & vbCrLf
        ' The raw `grupo` value also drives most amount columns below. Those columns compare it to
        ' 'A' or 'B', and any other value takes the non-'A' or non-'B' branch.
        consulta += " " & sTabela & ".`grupo` AS `grupo`, " & vbCrLf
        consulta += " " & sTabela & ".`codclas` AS `codigo_classe`, " & vbCrLf
        ' The four exact residential codes are checked before the numeric ranges. Codes that fall
        ' in none of the listed exact values or ranges become 'Indefinido'. For example, codclas
        ' 6150 gives 'Poder Público Municipal', and 9104 gives 'Residencial Baixa Renda (246)'.
        ' Codes 6000–6099 and 7000–7099 are in no range and give 'Indefinido'. The 7100–7199 and
        ' 7300–7999 ranges share one label, while 7200–7299 is tested first with its own label.
        consulta += " IF((" & sTabela & ".`codclas` = 9101),'Residencial Normal', " & vbCrLf
        consulta += " IF((" & sTabela & ".`codclas` = 9104),'Residencial Baixa Renda (246)', " & vbCrLf
        consulta += " IF((" & sTabela & ".`codclas` = 9105),'Residencial Baixa Renda (485)', " & vbCrLf
        consulta += " IF((" & sTabela & ".`codclas` = 9106),'Residencial Baixa Renda (694)', " & vbCrLf
        consulta += " IF((" & sTabela & ".`codclas` BETWEEN 0 And 3999),'Industrial', " & vbCrLf
        consulta += " IF((" & sTabela & ".`codclas` BETWEEN 4000 And 4999), 'Comercial', " & vbCrLf
        consulta += " IF((" & sTabela & ".`codclas` BETWEEN 5000 And 5999), 'Rural', " & vbCrLf
        consulta += " IF((" & sTabela & ".`codclas` BETWEEN 6100 And 6199), 'Poder Público Municipal'," & vbCrLf
        consulta += " IF((" & sTabela & ".`codclas` BETWEEN 6200 And 6299), 'Poder Público Estadual'," & vbCrLf
        consulta += " IF((" & sTabela & ".`codclas` BETWEEN 6300 And 6399), 'Poder Público Federal'," & vbCrLf
        consulta += " IF((" & sTabela & ".`codclas` BETWEEN 6400 And 6499), 'Iluminação Pública'," & vbCrLf
        consulta += " IF((" & sTabela & ".`codclas` BETWEEN 7200 And 7299), 'Água, Esgosto e Saneamento'," & vbCrLf
        consulta += " IF(((" & sTabela & ".`codclas` BETWEEN 7100 And 7199) OR (" & sTabela & ".`codclas` BETWEEN 7300 AND 7999)), 'Serviço Público'," & vbCrLf
        consulta += " IF((" & sTabela & ".`codclas` BETWEEN 8000 And 8999), 'Consumo Próprio', " & vbCrLf
        consulta += " 'Indefinido')))))))))))))) AS `classe_faturada`," & vbCrLf
        ' Comes from the LEFT JOIN on `classe`, so it is NULL when codclas has no matching class
        ' row, while the computed classe_faturada label above is still produced.
        consulta += " `classe`.`descricao` AS `descricao_classe`," & vbCrLf
        consulta += " " & sTabela & ".`zona` AS `zona`," & vbCrLf
        consulta += " " & sTabela & ".`livro` AS `livro`," & vbCrLf
        consulta += " " & sTabela & ".`conta` AS `conta`," & vbCrLf
        ' `consum` columns come from a LEFT JOIN on cons_id. Rows without a matching consumer keep
        ' their billing data and return NULL here.
        consulta += " `consum`.`matricula` AS `matricula`," & vbCrLf
        consulta += " `consum`.`nome` AS `nome`," & vbCrLf
        consulta += " " & sTabela & ".`numnf` AS `numero_fatura`," & vbCrLf
        consulta += " " & sTabela & ".`mesano` AS `mesano_fatura`," & vbCrLf
        consulta += " " & sTabela & ".`mesano_ref` AS `mesano_referencia`," & vbCrLf
        consulta += " " & sTabela & ".`anomes_fat` AS `anomes_fat`," & vbCrLf
        consulta += " " & sTabela & ".`dataem` AS `data_emissao`," & vbCrLf
        consulta += " " & sTabela & ".`dataapr` AS `data_apresentacao`," & vbCrLf
        consulta += " " & sTabela & ".`datavenc` AS `data_vencimento`," & vbCrLf
        consulta += " " & sTabela & ".`dataleit` AS `data_leitura_atual`," & vbCrLf
        consulta += " " & sTabela & ".`dataleitant` AS `data_leitura_anterior`," & vbCrLf
        ' Every `BUSCAVALORITEM` call receives the row's `itensserv` value and a fixed item code,
        ' and its result is used directly as a column or inside arithmetic. Reading another item
        ' therefore only needs another call with the new code and a new alias.
        consulta += " `BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'0302020012') AS `valor_consumo_reativo`," & vbCrLf
        consulta += " `BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'0302020031') AS `valor_demanda_reativo`," & vbCrLf
        consulta += " `BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'0302020013') AS `valor_consumo_reativo_ponta`," & vbCrLf
        consulta += " `BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'0302020014') AS `valor_consumo_reativo_fora_ponta`," & vbCrLf
        consulta += " `BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'0302020027') AS `valor_demanda_reativo_ponta`, " & vbCrLf
        consulta += " `BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'0302020028') AS `valor_demanda_reativo_fora_ponta`," & vbCrLf
        ' For group 'B', kwh_faturado is the sum of four item codes, three of which are also
        ' exposed separately as kwh_faturado__ponta, __Intermediaria and __fora_ponta further
        ' down. For every other group it is the single code 0302010009. As an example, a group 'B'
        ' row with 100, 20, 30 and 40 under the four codes gives 190.
        consulta += " IF((" & sTabela & ".`grupo` = 'B'),(((`BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'030201009') + `BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'0302010190')) + `BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'0302010390')) + `BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'0302010290')),`BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'0302010009')) AS `kwh_faturado`," & vbCrLf
        ' Refers to the alias NF directly instead of sTabela, so this column only resolves when
        ' the table passed in is itself named NF. irrigacao_aquicultura is compared with the
        ' strings '1' and '0'. A group 'B' row with any other value, NULL included, reaches ELSE,
        ' which reads the same code as the '1' branch.
        consulta += " CASE WHEN  NF.`grupo` = 'B' AND NF.irrigacao_aquicultura = '1' THEN `BUSCAVALORITEM`(NF.`itensserv`,'0302020009') "
        consulta += " WHEN  NF.`grupo` = 'B' AND NF.irrigacao_aquicultura = '0' THEN  `BUSCAVALORITEM`(NF.`itensserv`,'030202009')"
        consulta += " ELSE  `BUSCAVALORITEM`(NF.`itensserv`,'0302020009') END AS vlr_kwh_faturado, " & vbCrLf
        ' For group 'A', both branches of the inner tariff test read 0302010010, so the result
        ' does not depend on ta. It is 0302010010 minus 0302010060 when 0302010010 is positive,
        ' and 0 otherwise. Example: 500 and 120 give 380, while 0 and 120 give 0. Non-'A' rows
        ' always give 0. The fora_ponta column two lines below follows the same pattern with
        ' 0302010011 and 0302010061.
        consulta += " IF((IF((" & sTabela & ".`grupo` = 'A'),IF((" & sTabela & ".`ta` = '01AL00' OR " & sTabela & ".`ta` = '01A200' OR " & sTabela & ".`ta` = '01A3A00' OR " & sTabela & ".`ta` = '01A300'),`BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'0302010010'),`BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'0302010010')),0) > 0),IF((" & sTabela & ".`grupo` = 'A'),(`BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'0302010010') - `BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'0302010060')),0),0) AS `kwh_faturado_ponta`," & vbCrLf
        ' Same guard as the quantity column above, but the value is returned unchanged. A group
        ' 'A' row gets 0302020010 when it is positive and 0 when it is zero or negative. Other
        ' groups get 0. The fora_ponta value column two lines below does the same with 0302020011.
        consulta += " IF((IF((" & sTabela & ".`grupo` = 'A'),IF((" & sTabela & ".`ta` = '01AL00' OR " & sTabela & ".`ta` = '01A200' OR " & sTabela & ".`ta` = '01A3A00' OR " & sTabela & ".`ta` = '01A300'),`BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'0302020010'),`BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'0302020010')),0) > 0),IF((" & sTabela & ".`grupo` = 'A'),`BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'0302020010'),0),0) AS `valor_kwh_faturado_ponta`," & vbCrLf
        consulta += " IF((IF((" & sTabela & ".`grupo` = 'A'),IF((" & sTabela & ".`ta` = '01AL00' OR " & sTabela & ".`ta` = '01A200' OR " & sTabela & ".`ta` = '01A3A00' OR " & sTabela & ".`ta` = '01A300'),`BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'0302010011'),`BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'0302010011')),0) > 0),IF((" & sTabela & ".`grupo` = 'A'),(`BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'0302010011') - `BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'0302010061')),0),0) AS `kwh_faturado_fora_ponta`," & vbCrLf
        consulta += " IF((IF((" & sTabela & ".`grupo` = 'A'),IF((" & sTabela & ".`ta` = '01AL00' OR " & sTabela & ".`ta` = '01A200' OR " & sTabela & ".`ta` = '01A3A00' OR " & sTabela & ".`ta` = '01A300'),`BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'0302020011'),`BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'0302020011')),0) > 0),IF((" & sTabela & ".`grupo` = 'A'),`BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'0302020011'),0),0) AS `valor_kwh_faturado_fora_ponta`," & vbCrLf
        ' From here through valor_cobranca_diferenca_ccee, each column reads one item code for
        ' group 'A' rows and is a literal 0 for every other group.
        consulta += " IF((" & sTabela & ".`grupo` = 'A'),`BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'0302010041'),0) AS `kwh_devolvido_ponta`," & vbCrLf
        consulta += " IF((" & sTabela & ".`grupo` = 'A'),`BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'0302020041'),0) AS `valor_kwh_devolvido_ponta`," & vbCrLf
        consulta += " IF((" & sTabela & ".`grupo` = 'A'),`BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'0302010042'),0) AS `kwh_devolvido_fora_ponta`," & vbCrLf
        consulta += " IF((" & sTabela & ".`grupo` = 'A'),`BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'0302020042'),0) AS `valor_kwh_devolvido_fora_ponta`," & vbCrLf
        consulta += " IF((" & sTabela & ".`grupo` = 'A'),`BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'0302010043'),0) AS `kwh_ultrapassado_ponta`," & vbCrLf
        consulta += " IF((" & sTabela & ".`grupo` = 'A'),`BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'0302020043'),0) AS `valor_kwh_ultrapassado_ponta`," & vbCrLf
        consulta += " IF((" & sTabela & ".`grupo` = 'A'),`BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'0302010044'),0) AS `kwh_ultrapassado_fora_ponta`," & vbCrLf
        consulta += " IF((" & sTabela & ".`grupo` = 'A'),`BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'0302020044'),0) AS `valor_kwh_ultrapassado_fora_ponta`," & vbCrLf
        ' Unlike its neighbours, kw_faturado is not zeroed outside group 'A': those rows read
        ' 0302010032 instead of 0302010017.
        consulta += " IF((" & sTabela & ".`grupo` = 'A'),`BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'0302010017'),`BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'0302010032')) AS `kw_faturado`," & vbCrLf
        consulta += " IF((" & sTabela & ".`grupo` = 'A'),`BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'0302020015'),0) AS `valor_kw_faturado`," & vbCrLf
        consulta += " IF((" & sTabela & ".`grupo` = 'A'),`BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'0302010021'),0) AS `kw_faturado_ponta`," & vbCrLf
        consulta += " IF((" & sTabela & ".`grupo` = 'A'),`BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'0302020021'),0) AS `valor_kw_faturado_ponta`, " & vbCrLf
        consulta += " IF((" & sTabela & ".`grupo` = 'A'),`BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'0302010025'),0) AS `kw_faturado_fora_ponta`, " & vbCrLf
        consulta += " IF((" & sTabela & ".`grupo` = 'A'),`BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'0302020023'),0) AS `valor_kw_faturado_fora_ponta`, " & vbCrLf
        consulta += " IF((" & sTabela & ".`grupo` = 'A'),`BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'0302010018'),0) AS `kw_ultrapassado`, " & vbCrLf
        consulta += " IF((" & sTabela & ".`grupo` = 'A'),`BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'0302020018'),0) AS `valor_kw_ultrapassado`, " & vbCrLf
        consulta += " IF((" & sTabela & ".`grupo` = 'A'),`BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'0302010022'),0) AS `kw_ultrapassagem_ponta`, " & vbCrLf
        consulta += " IF((" & sTabela & ".`grupo` = 'A'),`BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'0302020022'),0) AS `valor_kw_ultrapassagem_ponta`, " & vbCrLf
        consulta += " IF((" & sTabela & ".`grupo` = 'A'),`BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'0302010026'),0) AS `kw_ultrapassado_fora_ponta`, " & vbCrLf
        consulta += " IF((" & sTabela & ".`grupo` = 'A'),`BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'0302020026'),0) AS `valor_kw_ultrapassado_fora_ponta`, " & vbCrLf
        consulta += " IF((" & sTabela & ".`grupo` = 'A'),`BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'0302020051'),0) AS `valor_desconto_provisorio`, " & vbCrLf
        consulta += " IF((" & sTabela & ".`grupo` = 'A'),`BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'0302020052'),0) AS `valor_desconto_realizado`, " & vbCrLf
        consulta += " IF((" & sTabela & ".`grupo` = 'A'),`BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'0302020053'),0) AS `valor_devolucao_diferenca_ccee`, " & vbCrLf
        consulta += " IF((" & sTabela & ".`grupo` = 'A'),`BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'0302020054'),0) AS `valor_cobranca_diferenca_ccee`, " & vbCrLf
        ' Read for every group without a `grupo` test, as are the other aggregate amounts below.
        consulta += " `BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'903000')   AS `valor_convenios`, " & vbCrLf
        ' Subtracts four 908 sub-codes taken through sTabela, then adds three of them back through
        ' NF along with 0302090005, and subtracts 9070000082. When sTabela is NF, 9080000061,
        ' 9080000066 and 9080000067 cancel out. The result is then 908000 − 9080000097 +
        ' 0302090005 − 9070000082. For example, 1000 − 50 + 30 − 10 gives 970.
        consulta += " (`BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'908000') - ((`BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'9080000061') + `BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'9080000066') ) + `BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'9080000097') + `BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'9080000067'))) + ((`BUSCAVALORITEM`(NF.`itensserv`,'9080000061') + `BUSCAVALORITEM`(NF.`itensserv`,'9080000066')) + `BUSCAVALORITEM`(NF.`itensserv`,'9080000067') + `BUSCAVALORITEM`(NF.`itensserv`,'0302090005') - `BUSCAVALORITEM`(NF.`itensserv`,'9070000082')) AS `valor_diversos`," & vbCrLf
        consulta += " (`BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'904000') + `BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'905000')) AS `valor_taxados`," & vbCrLf
        ' valor_devolucao excludes 9070000009, which is returned on its own as
        ' valor_devolucao_subsidio. The two columns together add up to item 907000.
        consulta += " (`BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'907000') - `BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'9070000009'))  AS `valor_devolucao`," & vbCrLf
        ' A fixed literal, identical in every row and not read from the table, kept so the result
        ' set has this column. valor_diferenca_ece further down works the same way.
        consulta += " 0 AS `valor_encargos_financeiros`," & vbCrLf
        consulta += " (`BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'909000') + `BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'9070000088') + `BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'9070000100')) AS `valor_retencao`," & vbCrLf
        consulta += " `BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'0301000003') AS `valor_cip`," & vbCrLf
        consulta += " `BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'0302050002') AS `valor_juros_ece`," & vbCrLf
        consulta += " 0 AS `valor_diferenca_ece`," & vbCrLf
        consulta += " (`BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'0302070002') + `BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'0302070005')) AS `valor_ece`," & vbCrLf
        consulta += " `BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'0302020032') AS `valor_must`," & vbCrLf
        ' Adds the same two codes that appear separately as valor_icms_1 and valor_icms_2, so
        ' valor_icms always equals their sum within a row.
        consulta += " (`BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'0302030009') + `BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'0302030010')) AS `valor_icms`," & vbCrLf
        consulta += " `BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'0302020029') AS `valor_pis`," & vbCrLf
        consulta += " `BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'0302020030') AS `valor_cofins`," & vbCrLf
        consulta += " " & sTabela & ".`valortot` AS `valor_total`," & vbCrLf
        consulta += " " & sTabela & ".`valorliq` AS `valor_liquido`," & vbCrLf
        consulta += " `BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'0302010016') AS `demanda_contratada_convencional`," & vbCrLf
        consulta += " `BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'0302010020') AS `demanda_contratada_ponta`," & vbCrLf
        consulta += " `BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'0302010024') AS `demanda_contratada_fora_ponta`," & vbCrLf
        consulta += " `BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'0302010090') AS `qtde_fx1`," & vbCrLf
        consulta += " `BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'0302010091') AS `qtde_fx2`," & vbCrLf
        consulta += " `BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'0302010092') AS `qtde_fx3`," & vbCrLf
        consulta += " `BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'0302010093') AS `qtde_fx4`," & vbCrLf
        consulta += " `BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'0302020090') AS `vlr_fx1`," & vbCrLf
        consulta += " `BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'0302020091') AS `vlr_fx2`," & vbCrLf
        consulta += " `BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'0302020092') AS `vlr_fx3`," & vbCrLf
        consulta += " `BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'0302020093') AS `vlr_fx4`," & vbCrLf
        ' kwh_lido uses one code for group 'B' and another for every other group, so it is never
        ' zeroed by group.
        consulta += " IF((" & sTabela & ".`grupo` = 'B'),`BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'030201008'),`BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'0302010008')) AS `kwh_lido`," & vbCrLf
        consulta += " " & sTabela & ".`fase` AS `fase`," & vbCrLf
        consulta += " `BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'0302030001') AS `base_icms_1`," & vbCrLf
        consulta += " `BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'0302030002') AS `aliquota_icms_1`," & vbCrLf
        consulta += " `BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'0302030009') AS `valor_icms_1`," & vbCrLf
        consulta += " `BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'0302030003') AS `base_icms_2`," & vbCrLf
        consulta += " `BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'0302030013') AS `aliquota_icms_2`," & vbCrLf
        consulta += " `BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'0302030010') AS `valor_icms_2`," & vbCrLf
        consulta += " `BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'0302020033') AS `base_pis`," & vbCrLf
        ' The PIS and COFINS rates come from different item codes for group 'A' than for all other
        ' groups. The base columns next to them use one code for every group.
        consulta += " IF((" & sTabela & ".`grupo` = 'A'),`BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'40PIS00001'),`BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'0302990303')) AS `aliquota_pis`," & vbCrLf
        consulta += " `BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'0302020034') AS `base_cofins`," & vbCrLf
        consulta += " IF((" & sTabela & ".`grupo` = 'A'),`BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'40COF00001'),`BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'0302990304')) AS `aliquota_cofins`," & vbCrLf
        ' receitas_financeiras equals (908000 minus three 908 sub-codes) minus (907000 minus
        ' eighteen 907 sub-codes). The last eight of those sub-codes, 9070000030 to 9070000037,
        ' are the ones summed into ressarcimento_idqual on the next line. 9070000087 and
        ' 9070000091 make up desconto_must. Changing one of these code lists without the others
        ' makes the columns stop matching.
        consulta += " ((((`BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'908000') - `BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'9080000096')) - `BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'9080000098')) - `BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'9080000092')) - ((((((((((((((((((`BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'907000') - `BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'9070000062')) - `BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'9070000079')) - `BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'9070000081')) - `BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'9070000082')) - `BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'9070000087')) - `BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'9070000088')) - `BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'9070000090')) - `BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'9070000091')) - `BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'9070000092')) - `BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'9070000096')) - `BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'9070000030')) - `BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'9070000031')) - `BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'9070000032')) - `BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'9070000033')) - `BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'9070000034')) - `BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'9070000035')) - `BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'9070000036')) - `BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'9070000037'))) AS `receitas_financeiras`," & vbCrLf
        consulta += " (((((((`BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'9070000030') + `BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'9070000031')) + `BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'9070000032')) + `BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'9070000033')) + `BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'9070000034')) + `BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'9070000035')) + `BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'9070000036')) + `BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'9070000037')) AS `ressarcimento_idqual`, " & vbCrLf
        consulta += " `BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'9080000098') AS `valor_encargo_uso_sis_trans`, " & vbCrLf
        consulta += " (`BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'9070000087') + `BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'9070000091')) AS `desconto_must`, " & vbCrLf
        ' Only tariffs 01AL00, 01A200, 01A3A00 and 01A300 can give a non-zero value. For them the
        ' result is 0302010060 when it is non-zero, and 0302010010 when 0302010060 is 0. Every
        ' other tariff makes the inner IF 0, which selects the second branch, and that branch is 0
        ' for those tariffs too. Example: ta '01AL00' with 0302010060 = 0 and 0302010010 = 300
        ' gives 300. With 0302010060 = 40 it gives 40. The next three columns apply the same
        ' fallback to the other code pairs.
        consulta += " IF((IF((" & sTabela & ".`ta` = '01AL00' OR " & sTabela & ".`ta` = '01A200' OR " & sTabela & ".`ta` = '01A3A00' OR " & sTabela & ".`ta` = '01A300'),`BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'0302010060'),0) = 0),IF((" & sTabela & ".`ta` = '01AL00' OR " & sTabela & ".`ta` = '01A200' OR " & sTabela & ".`ta` = '01A3A00' OR " & sTabela & ".`ta` = '01A300'),`BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'0302010010'),0),IF((" & sTabela & ".`ta` = '01AL00' OR " & sTabela & ".`ta` = '01A200' OR " & sTabela & ".`ta` = '01A3A00' OR  " & sTabela & ".`ta` = '01A300'),`BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'0302010060'),0)) AS `encargo_kwh_faturado_ponta`," & vbCrLf
        consulta += " IF((IF((" & sTabela & ".`ta` = '01AL00' OR " & sTabela & ".`ta` = '01A200' OR " & sTabela & ".`ta` = '01A3A00' OR " & sTabela & ".`ta` = '01A300'),`BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'0302020060'),0) = 0),IF((" & sTabela & ".`ta` = '01AL00' OR " & sTabela & ".`ta` = '01A200' OR " & sTabela & ".`ta` = '01A3A00' OR " & sTabela & ".`ta` = '01A300'),`BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'0302020010'),0),IF((" & sTabela & ".`ta` = '01AL00' OR " & sTabela & ".`ta` = '01A200' OR " & sTabela & ".`ta` = '01A3A00' OR  " & sTabela & ".`ta` = '01A300'),`BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'0302020060'),0)) AS `encargo_valor_kwh_faturado_ponta`," & vbCrLf
        consulta += " IF((IF((" & sTabela & ".`ta` = '01AL00' OR " & sTabela & ".`ta` = '01A200' OR " & sTabela & ".`ta` = '01A3A00' OR " & sTabela & ".`ta` = '01A300'),`BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'0302010061'),0) = 0),IF((" & sTabela & ".`ta` = '01AL00' OR " & sTabela & ".`ta` = '01A200' OR " & sTabela & ".`ta` = '01A3A00' OR " & sTabela & ".`ta` = '01A300'),`BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'0302010011'),0),IF((" & sTabela & ".`ta` = '01AL00' OR " & sTabela & ".`ta` = '01A200' OR " & sTabela & ".`ta` = '01A3A00' OR  " & sTabela & ".`ta` = '01A300'),`BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'0302010061'),0)) AS `encargo_kwh_faturado_fora_ponta`," & vbCrLf
        consulta += " IF((IF((" & sTabela & ".`ta` = '01AL00' OR " & sTabela & ".`ta` = '01A200' OR " & sTabela & ".`ta` = '01A3A00' OR " & sTabela & ".`ta` = '01A300'),`BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'0302020061'),0) = 0),IF((" & sTabela & ".`ta` = '01AL00' OR " & sTabela & ".`ta` = '01A200' OR " & sTabela & ".`ta` = '01A3A00' OR " & sTabela & ".`ta` = '01A300'),`BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'0302020011'),0),IF((" & sTabela & ".`ta` = '01AL00' OR " & sTabela & ".`ta` = '01A200' OR " & sTabela & ".`ta` = '01A3A00' OR  " & sTabela & ".`ta` = '01A300'),`BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'0302020061'),0)) AS `encargo_valor_kwh_faturado_fora_ponta`," & vbCrLf
        consulta += " IF((" & sTabela & ".`grupo` = 'A'),`BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'0302040030'),0) AS `mwh_medio`," & vbCrLf
        consulta += " IF((" & sTabela & ".`grupo` = 'A'),`BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'0302040031'),0) AS `mwh_medio_horas`," & vbCrLf
        consulta += " " & sTabela & ".`micro_geracao` AS `micro_geracao`," & vbCrLf
        ' Aliases containing spaces, dots or doubled underscores need back-tick quoting. Code that
        ' reads these columns by name must use the exact spelling, spaces included.
        consulta += " `BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'0302020994') + `BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'0305020190') +`BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'0306020090')  AS `valor reverso`," & vbCrLf
        consulta += " `BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'0302020993') AS `valor reverso ban`," & vbCrLf
        consulta += " `BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'0302022010') AS `reverso ponta`," & vbCrLf
        consulta += " `BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'0302022110') AS `reverso ponta bandeira`," & vbCrLf
        consulta += " `BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'0302022011') AS `reverso fora de ponta`," & vbCrLf
        consulta += " `BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'0302022111') AS `reverso fora de ponta bandeira`," & vbCrLf
        ' Both branches read 0302120009, so bandeira_vlr_kwh_fat is the same for every group.
        consulta += " IF((" & sTabela & ".`grupo` = 'B'),`BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'0302120009'),`BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'0302120009')) AS `bandeira_vlr_kwh_fat`," & vbCrLf
        consulta += " IF((" & sTabela & ".`grupo` = 'A'),`BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'0302120010'),0) AS `bandeira_valor_kwh_fat_ponta`," & vbCrLf
        consulta += " IF((" & sTabela & ".`grupo` = 'A'),`BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'0302120011'),0) AS `bandeira_valor_kwh_fat_fora_ponta`," & vbCrLf
        consulta += " IF((" & sTabela & ".`grupo` = 'A'),`BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'0302020055'),0) AS `valor_energia_desconto_provisorio`," & vbCrLf
        consulta += " IF((" & sTabela & ".`grupo` = 'A'),`BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'0302020056'),0) AS `valor_energia_desconto_realizado`," & vbCrLf
        consulta += " IF((" & sTabela & ".`grupo` = 'A'),`BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'0302020057'),0) AS `valor_energia_devolucao_diferenca_ccee`," & vbCrLf
        consulta += " IF((" & sTabela & ".`grupo` = 'A'),`BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'0302020058'),0) AS `valor_energia_cobranca_diferenca_ccee`," & vbCrLf
        ' consumo_ponta and consumo_fora_ponta read the same codes as kwh_faturado_aneel_ponta and
        ' kwh_faturado_aneel_fora_ponta further down. Likewise, `reverso fora de ponta` and
        ' reverso_fora_de__ponta share 0302022011, so each pair always carries equal values.
        consulta += " `BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'0302010010') AS `consumo_ponta`," & vbCrLf
        consulta += " `BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'0302010011') AS `consumo_fora_ponta`," & vbCrLf
        consulta += " `BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'0302012011') AS `reverso_fora_ponta`," & vbCrLf
        consulta += " `BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'0302013011') AS `reverso_residuo_fora_ponta`," & vbCrLf
        consulta += " `BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'0303010090') AS `tusd`," & vbCrLf
        consulta += " `BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'0302010080') AS `consumo_medido`," & vbCrLf
        consulta += " `BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'0302020996') AS `reverso_lido`," & vbCrLf
        ' Status flag, status date and payment date are returned raw so the caller's sFiltro and
        ' later processing can work with them.
        consulta += " " & sTabela & ".`flgst` AS `flgst`," & vbCrLf
        consulta += " " & sTabela & ".`datast` AS `datast`," & vbCrLf
        consulta += " " & sTabela & ".`datapag` AS `data_pagamento`," & vbCrLf
        consulta += " `BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'0302022011') AS `reverso_fora_de__ponta`," & vbCrLf
        ' These three codes are the last three terms summed into kwh_faturado for group 'B' rows.
        consulta += " `BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'0302010190') AS `kwh_faturado__ponta`," & vbCrLf
        consulta += " `BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'0302010290') AS `kwh_faturado__Intermediaria`," & vbCrLf
        consulta += " `BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'0302010390') AS `kwh_faturado__fora_ponta`," & vbCrLf
        consulta += " `BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'0302010123') AS `dif_demanda_contr_fora_ponta`," & vbCrLf
        ' Fixed literals, identical in every row: both readings are 0 and the multiplier is 1,
        ' whatever the billing row holds.
        consulta += " 0 as Leitura_Anterior, " & vbCrLf
        consulta += " 0 as Leitura_Atual, " & vbCrLf
        consulta += " 1 as Constante, " & vbCrLf
        consulta += " `ucb`.`num` AS `medidor`," & vbCrLf
        consulta += " " & sTabela & ".`banco_fatur` AS `id_banco`," & vbCrLf
        consulta += " " & sTabela & ".`banident` AS `banco`," & vbCrLf
        consulta += " `BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'0302020190') AS `vlr_faturado__ponta`," & vbCrLf
        consulta += " `BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'0302020290') AS `vlr_faturado__Intermediaria`," & vbCrLf
        consulta += " `BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'0302020390') AS `vlr_faturado__fora_ponta`," & vbCrLf
        consulta += " `BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'9070000009')  AS `valor_devolucao_subsidio`," & vbCrLf
        ' Each of these four columns adds the four codes ending 90 to 93 within one code family,
        ' matching the four bands read separately as qtde_fx1–4 and vlr_fx1–4.
        consulta += " (`BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'0314010090') + `BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'0314010091') + `BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'0314010092') + `BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'0314010093')) AS `Qtd_COMP. TE`," & vbCrLf
        consulta += " (`BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'0313010090') + `BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'0313010091') + `BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'0313010092') + `BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'0313010093')) AS `Qtd_COMP. TUSD`," & vbCrLf
        consulta += " (`BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'0314020090') + `BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'0314020091') + `BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'0314020092') + `BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'0314020093')) AS `Vlr_COMP. TE`," & vbCrLf
        consulta += " (`BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'0313020090') + `BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'0313020091') + `BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'0313020092') + `BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'0313020093')) AS `Vlr_COMP. TUSD`," & vbCrLf
        consulta += " `BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'0303020090') AS `Vlr_TUSD`," & vbCrLf
        consulta += " `BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'0304020090') AS `Vlr_TE`," & vbCrLf
        ' Like the other NF references, this needs the table passed in to be named NF. The alias
        ' contains spaces and must be quoted when read.
        consulta += " If ((NF.`grupo` = 'A'),`BUSCAVALORITEM`(NF.`itensserv`,'0302020121'),0) AS `valor_dif dem contr_ponta`, " & vbCrLf
        consulta += " `BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'0302010121') AS `dif_demanda_contr_ponta`, " & vbCrLf
        consulta += " `BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'9070000067') + `BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'9070000084') AS `Valor_Diversos_Impostos`, " & vbCrLf
        consulta += " `BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'0302020078') AS `Valor_Energia_Compensada`, " & vbCrLf
        consulta += " `BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'0555020777') AS `dif.rel.rec`," & vbCrLf
        consulta += " `BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'0302012010') AS `qtde reverso ponta`," & vbCrLf
        ' mesano is selected a second time without an alias, so the result holds both
        ' mesano_fatura and mesano with the same value.
        consulta += " " & sTabela & ".mesano,  " & vbCrLf
        consulta += " `consum`.`insc` AS `IE`," & vbCrLf
        consulta += " `consum`.`end` AS `end`," & vbCrLf
        consulta += " `consum`.`numero` AS `numero`," & vbCrLf
        consulta += " `consum`.`bairro` AS `bairro`," & vbCrLf
        consulta += " `consum`.`cidade` AS `cidade`," & vbCrLf
        consulta += " `consum`.`uf` AS `uf`," & vbCrLf
        consulta += " `ucb`.`cpf_cnpj` AS `cpf_cnpj`," & vbCrLf
        ' The whole `itensserv` value is returned so callers can read items that have no column of
        ' their own.
        consulta += " " & sTabela & ".`itensserv` AS `itensserv`," & vbCrLf
        consulta += " " & sTabela & ".`banarrec` AS `banarrec`," & vbCrLf
        ' Flag and key columns are returned under their own names with no alias or conversion.
        consulta += "  " & sTabela & ".`livreespecial`, " & vbCrLf
        consulta += "  " & sTabela & ".`livre_verde`, " & vbCrLf
        consulta += "  " & sTabela & ".`parcialmente_cativo`, " & vbCrLf
        consulta += "  " & sTabela & ".`flgmedfat`, " & vbCrLf
        consulta += "  " & sTabela & ".`fatura_final`, " & vbCrLf
        consulta += "  " & sTabela & ".`irrigacao_aquicultura`, " & vbCrLf
        consulta += "  " & sTabela & ".`micro_geracao_convenio_sefaz`, " & vbCrLf
        consulta += "  " & sTabela & ".`micro_geracao_distribuida`, " & vbCrLf
        consulta += "  " & sTabela & ".`tarifa_branca`, " & vbCrLf
        consulta += "  " & sTabela & ".`unid_id`, " & vbCrLf
        consulta += "  " & sTabela & ".`cons_id`, " & vbCrLf
        consulta += "  " & sTabela & ".`ta`, " & vbCrLf
        consulta += " `BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'0302010010') AS `kwh_faturado_aneel_ponta`," & vbCrLf
        consulta += " `BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'0302010011') AS `kwh_faturado_aneel_fora_ponta`," & vbCrLf
        ' Each substitution-tax column adds one code from the 0602 family and the matching code
        ' from the 0604 family.
        consulta += " (`BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'0602020001') + `BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'0604020001')) AS `Icms_st`," & vbCrLf
        consulta += " (`BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'0602020002') + `BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'0604020002')) AS `pis_st`," & vbCrLf
        consulta += " (`BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'0602020003') + `BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'0604020003')) AS `cofins_st`," & vbCrLf
        consulta += " `BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'0302020410') AS `valor_subvencao`," & vbCrLf
        consulta += " `BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'0302120090') AS `Valor_Adicional_Bandeira`, " & vbCrLf
        ' The final select item must not end with a comma before FROM. valor_dif dem contr is
        ' therefore written in both branches, with a trailing comma only when the reservation
        ' columns follow it. Moving or adding columns here has to keep that rule.
        If bReserva = True Then
            consulta += " IF((" & sTabela & ".`grupo` = 'A'),`BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'0302020123'),0) AS `valor_dif dem contr`, " & vbCrLf
            ' These columns come from the `reserva` table, which is joined only when bReserva is
            ' True. This block and the conditional join below must stay in step, or the query
            ' names a table that is not in FROM.
            consulta += "       `reserva`.`numnf`   caderno, " & vbCrLf
            consulta += "       `reserva`.`mesano`  reserva_mesano, " & vbCrLf
            consulta += "       `reserva`.`datares` reserva_datares " & vbCrLf
        Else
            consulta += " IF((" & sTabela & ".`grupo` = 'A'),`BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'0302020123'),0) AS `valor_dif dem contr` " & vbCrLf
        End If
        ' sTabela appears here as a bare table name, which is why it can qualify every column
        ' above.
        consulta += " FROM " & sTabela & vbCrLf
        ' MySQL rejects the query when any index named in FORCE INDEX does not exist on the table.
        ' Every table passed as sTabela must therefore carry all eleven of these indexes.
        consulta += " FORCE INDEX FOR JOIN (`keyflgst`, `keymesanoref`, `keymesano`, `keycons`, `keyzona`, `keylivro`, `keyconta`, `keyclasse`, `keydatapag`, `keygrupo`, `idx_numnf`) " & vbCrLf
        ' The uc_faturamento alias `ucb` supplies medidor and cpf_cnpj. Because this is a LEFT
        ' JOIN, rows without a unit still appear, with NULL in those columns.
        consulta += " LEFT JOIN `uc_faturamento` `ucb` ON `ucb`.`id` = " & sTabela & ".`unid_id` "
        ' Consumers are matched on consreg = cons_id. A consumer key that matched more than one
        ' row would repeat the billing row once per match.
        consulta += " LEFT JOIN `consum` ON `consum`.`consreg` = " & sTabela & ".`cons_id` " & vbCrLf
        consulta += " LEFT JOIN `classe` ON `classe`.`codigo` = " & sTabela & ".`codclas` " & vbCrLf
        ' The reservation join matches on both invoice number and month, so a reservation from
        ' another month does not attach. Billing rows without one show NULL in the three
        ' reservation columns.
        If bReserva = True Then consulta += " LEFT JOIN `reserva` ON `reserva`.`numnf` = " & sTabela & ".`numnf` AND reserva.`mesano` = " & sTabela & ".`mesano`" & vbCrLf

        ' WHERE 1 = 1 always holds, so sFiltro can be appended as is. It must begin with a
        ' connector such as AND, or be empty, in which case the query returns every row of the
        ' table.
        consulta += " WHERE 1 = 1 "
        ' The filter text is appended exactly as given, with no quoting or checks, so it has to be
        ' complete, valid SQL for this position.
        consulta += sFiltro

        ' The caller receives only the SQL text and is responsible for running it and handling any
        ' error it raises.
        Return consulta
    End Function

End Module
