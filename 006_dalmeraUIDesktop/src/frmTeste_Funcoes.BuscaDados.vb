' Builds one SQL query for a single section of an invoice document, chosen by tipo, for the
' invoice identified by numnf and anomes_fat. It runs that query through the repository's
' Consultar2 and returns the resulting DataTable. At most one Case of the Select runs, so each
' call issues one query against the table named by tabela_nf, the configuration and company
' tables, and the item table. Only the ide section also writes the ByRef chave, using the key it
' computes in SQL. Callers therefore call it once per section they need, and must request ide when
' they want the key back.
Imports dalmera.ENTIDADE

Partial Public Class frmTeste_Funcoes
    Inherits Form

    ''' <summary>
    ''' tipo selects the section. A tipo that matches no Case leaves whAuxiliar as the empty text
    ''' set below, and that text is what reaches Consultar2. chave is written only when tipo is ide
    ''' and the query returned at least one row. In every other case the caller's value is left as
    ''' it was, and callers that omit the argument get a local default.
    ''' </summary>
    Public Function BuscaDados(tipo As String, numnf As String, anomes_fat As String, Optional ByRef chave As String = "") As DataTable

        ' The entity only carries the finished SQL text in its QUERY_NAME. The same instance is
        ' then handed to Consultar2 after the Select has built the text.
        Dim entidadeAtualizaBancoDados As New entidadeAtualizaBancoDados
        ' A new repository is created on each call and used for a single Consultar2 call, so no
        ' query state is carried between invocations.
        Dim repositora As New dalmera.BLL.Repositorio.repositorioAtualizaBancoDados

        ' Only the ide branch raises this flag. The code after the query uses it to know that the
        ' result has a chNF3e column to copy into chave. The other sections produce no such
        ' column, and indexing a missing DataColumn by name throws.
        Dim telaFinalizada As Boolean = False
        ' Accumulates the SQL text line by line. Each piece ends with vbCrLf, and that matters:
        ' several pieces embed SQL comments starting with -- that run to the end of their line.
        ' Without the line break, everything appended after such a piece would be commented out of
        ' the query.
        Dim whAuxiliar As String = ""
        ' Holds whatever Consultar2 returns. It is returned as is for every tipo, including
        ' sections with no rows.
        Dim res As DataTable

        ' Both filter values are pasted between single quotes further down. Each backslash is
        ' doubled first, then each single quote, so the text 12'3 becomes 12''3. A Nothing value
        ' is skipped here and reaches String.Format unchanged.
        If numnf IsNot Nothing Then numnf = numnf.Replace("\", "\\").Replace("'", "''")
        ' anomes_fat gets the same doubling. Every section except emit compares a stored
        ' anomes_fat column with this value as quoted text.
        If anomes_fat IsNot Nothing Then anomes_fat = anomes_fat.Replace("\", "\\").Replace("'", "''")

        ' At most one branch runs. Some branches reset whAuxiliar to empty before appending and
        ' others append directly; since both start from the empty value set above, the resulting
        ' text is the same.
        Select Case tipo
            ' Produces the identification block and the access key through three nested levels.
            ' The innermost gathers raw values for the invoice, the middle one joins them into the
            ' 43-character chave43, and the outer one derives the check digit and appends it.
            Case "ide"

                whAuxiliar = ""
                whAuxiliar &= " SELECT `x`.`cUF`, " & vbCrLf
                whAuxiliar &= "        `x`.`tpAmb`, " & vbCrLf
                whAuxiliar &= "        `x`.`mod`, " & vbCrLf
                whAuxiliar &= "        `x`.`serie`, " & vbCrLf
                whAuxiliar &= "        `x`.`nNF`, " & vbCrLf
                whAuxiliar &= "        `x`.`cNF`, " & vbCrLf
                ' CalcularDV_NF3e is a database function, called here and again for chNF3e with
                ' the same chave43. cDV and the last character of chNF3e are therefore computed
                ' from the same input.
                whAuxiliar &= "        CalcularDV_NF3e(`x`.`chave43`) AS `cDV`, " & vbCrLf
                whAuxiliar &= "        `x`.`dhEmi`, " & vbCrLf
                whAuxiliar &= "        `x`.`tpEmis`, " & vbCrLf
                whAuxiliar &= "        `x`.`nSiteAutoriz`, " & vbCrLf
                whAuxiliar &= "        `x`.`cMunFG`, " & vbCrLf
                whAuxiliar &= "        `x`.`finNF3e`, " & vbCrLf
                whAuxiliar &= "        `x`.`verProc`, " & vbCrLf
                whAuxiliar &= "        `x`.`dhCont`, " & vbCrLf
                whAuxiliar &= "        `x`.`xJust`, " & vbCrLf
                whAuxiliar &= "        `x`.`tpPagAnt`, " & vbCrLf
                ' chNF3e is the column the code after the query reads from row 0 to build chave.
                ' Renaming it breaks that lookup.
                whAuxiliar &= "     CONCAT(`x`.`chave43`, CalcularDV_NF3e(`x`.`chave43`)) AS `chNF3e` " & vbCrLf
                ' y.* passes every inner column through, including CNPJ and dataem. The outer
                ' level does not return those two, but chave43 needs them at this level.
                whAuxiliar &= " FROM ( SELECT `y`.*, " & vbCrLf
                ' The fixed widths add up to 43: cUF 2, issue year and month as two digits each 4,
                ' CNPJ 14, mod 2, serie 3, nNF 9, tpEmis 1, nSiteAutoriz 1 and cNF 7. MySQL LPAD
                ' pads and also cuts a longer value to the width. So serie 1 becomes 001 and nNF
                ' 123 becomes 000000123, while a ten-digit nNF would lose its last digit.
                whAuxiliar &= "               CONCAT(LPAD(`y`.`cUF`, 2, '0'), DATE_FORMAT(`y`.`dataem`, '%y%m'), LPAD(`y`.`CNPJ`, 14, '0'), LPAD(`y`.`mod`, 2, '0'), LPAD(`y`.`serie`, 3, '0'), LPAD(`y`.`nNF`, 9, '0'), `y`.`tpEmis`, `y`.`nSiteAutoriz`, LPAD(`y`.`cNF`, 7, '0')) AS `chave43` " & vbCrLf
                ' empresa supplies the state code, municipality code and CNPJ. It is joined with
                ' ON 1 = 1, so every empresa row pairs with the invoice. Two empresa rows would
                ' give two key rows, and only the first feeds chave.
                whAuxiliar &= "               FROM ( SELECT `empresa`.`uf_ibge` AS `cUF`, " & vbCrLf
                whAuxiliar &= "                             `config_amb`.`valor` AS `tpAmb`, " & vbCrLf
                whAuxiliar &= "                             '66' AS `mod`, " & vbCrLf
                ' A missing nf3e.serie configuration row gives NULL, which IFNULL turns into 0, so
                ' serie enters the key as 000. The CAST to UNSIGNED turns stored text such as 01
                ' into the number 1 before LPAD pads it again.
                whAuxiliar &= "                             CAST(IFNULL(`config_serie`.`valor`, 0) AS UNSIGNED) AS `serie`, " & vbCrLf
                whAuxiliar &= "                             `nf`.`numnf` AS `nNF`, " & vbCrLf
                ' cNF is derived, not stored. CRC32 of the digits-only CNPJ, the series and the
                ' invoice number joined by a pipe gives an unsigned 32-bit number. MOD 10000000
                ' keeps its last seven decimal digits, and LPAD fills to seven, so a CRC of
                ' 123456789 gives 3456789 and one of 42 gives 0000042. The series here is the
                ' configuration text as stored, not the cast serie, so 01 and 1 hash differently.
                whAuxiliar &= "                             LPAD(MOD(CRC32(CONCAT(REGEXP_REPLACE(`empresa`.`cnpj`, '[^0-9]', ''), '|', IFNULL(`config_serie`.`valor`, 0), '|', `nf`.`numnf`)), 10000000), 7, '0') AS `cNF`, " & vbCrLf
                whAuxiliar &= "                             `nf`.`dataem`, " & vbCrLf
                whAuxiliar &= "                             '2' AS `tpEmis`, " & vbCrLf
                whAuxiliar &= "                             '0' AS `nSiteAutoriz`, " & vbCrLf
                whAuxiliar &= "                             `empresa`.`municipio_ibge` AS `cMunFG`, " & vbCrLf
                whAuxiliar &= "                             '1' AS `finNF3e`, " & vbCrLf
                whAuxiliar &= "                             '1' AS `verProc`, " & vbCrLf
                whAuxiliar &= "                             REGEXP_REPLACE(`empresa`.`cnpj`, '[^0-9]', '') AS `CNPJ`, " & vbCrLf
                ' dhEmi and dhCont are the same text: the stored emission date followed by
                ' midnight at a fixed -03:00 offset. The time part therefore never reflects when
                ' the document was actually issued.
                whAuxiliar &= "                             CONCAT(`nf`.`dataem`, 'T00:00:00-03:00') AS `dhEmi`, " & vbCrLf
                whAuxiliar &= "                             CONCAT(`nf`.`dataem`, 'T00:00:00-03:00') AS `dhCont`, " & vbCrLf
                whAuxiliar &= "                             'Sistema Off-line' AS `xJust`, " & vbCrLf
                ' tpPagAnt is NULL for every invoice in this block. tpEmis, nSiteAutoriz, finNF3e,
                ' verProc and xJust are constants too, so only the date, series, number and
                ' company values vary between keys.
                whAuxiliar &= "                             NULL AS `tpPagAnt` " & vbCrLf
                ' tabela_nf is inserted as a backquoted identifier. It decides which table the
                ' invoice row, and therefore nNF and dataem, is read from.
                whAuxiliar &= String.Format("                      FROM `{0}` `nf`", tabela_nf) & vbCrLf
                whAuxiliar &= "                      LEFT JOIN `empresa` ON 1 = 1 " & vbCrLf
                ' Both configuration values are matched by name through LEFT JOIN, so a missing
                ' row leaves its column NULL instead of dropping the invoice. Duplicate names in
                ' configuracoes would multiply the result rows.
                whAuxiliar &= "                      LEFT JOIN `configuracoes` AS `config_amb` ON `config_amb`.`nome` = 'nf3e.tipo.ambiente' " & vbCrLf
                whAuxiliar &= "                      LEFT JOIN `configuracoes` AS `config_serie` ON `config_serie`.`nome` = 'nf3e.serie' " & vbCrLf
                whAuxiliar &= "                      WHERE 1 = 1 " & vbCrLf
                ' The invoice number and competence are compared as quoted text. When no invoice
                ' matches, the result is empty and chave is not written.
                whAuxiliar &= String.Format("                         AND `nf`.`numnf` = '{0}' ", numnf) & vbCrLf
                whAuxiliar &= String.Format("                         AND `nf`.`anomes_fat` = '{0}' ", anomes_fat) & vbCrLf
                whAuxiliar &= "                    ) AS `y` " & vbCrLf
                whAuxiliar &= "      ) AS `x`; " & vbCrLf

                ' The flag is set when the query text is built, not after it runs. It marks the
                ' kind of query, and the row count check below handles an empty result.
                telaFinalizada = True

            ' Reads only the empresa table: numnf and anomes_fat play no part here, and one row
            ' comes back per empresa row. REGEXP_REPLACE with [^0-9] keeps digits only, so a value
            ' written as 1.2-3 becomes 123. A NULL stays NULL.
            Case "emit"
                whAuxiliar = ""
                whAuxiliar &= " SELECT REGEXP_REPLACE(`empresa`.`cnpj`, '[^0-9]', '') AS `CNPJ`, " & vbCrLf
                whAuxiliar &= "        REGEXP_REPLACE(`empresa`.`insc`, '[^0-9]', '') AS `IE`, " & vbCrLf
                ' xNome and xFant both come from the first 60 characters of the same name column.
                ' A longer name is cut at 60, and a NULL name gives NULL in both.
                whAuxiliar &= "        LEFT(`empresa`.`nome`, 60) AS `xNome`, " & vbCrLf
                whAuxiliar &= "        LEFT(`empresa`.`nome`, 60) AS `xFant`, " & vbCrLf
                whAuxiliar &= "        NULL AS `ISUFEmit`, " & vbCrLf
                whAuxiliar &= "        `empresa`.`endereco` AS `xLgr`, " & vbCrLf
                whAuxiliar &= "        `empresa`.`numero` AS `nro`, " & vbCrLf
                whAuxiliar &= "        NULL AS `xCpl`, " & vbCrLf
                whAuxiliar &= "        `empresa`.`bairro` AS `xBairro`, " & vbCrLf
                whAuxiliar &= "        `empresa`.`municipio_ibge` AS `cMun`, " & vbCrLf
                whAuxiliar &= "        `empresa`.`municipio` AS `xMun`, " & vbCrLf
                whAuxiliar &= "        REGEXP_REPLACE(`empresa`.`cep`, '[^0-9]', '') AS `CEP`, " & vbCrLf
                whAuxiliar &= "        `empresa`.`uf` AS `UF`, " & vbCrLf
                whAuxiliar &= "        REGEXP_REPLACE(`empresa`.`fone`, '[^0-9]', '') AS `fone`, " & vbCrLf
                whAuxiliar &= "        NULL AS `email` " & vbCrLf
                whAuxiliar &= " FROM `empresa`; " & vbCrLf

            ' Recipient block for the invoice's consumer and billing unit. Every join is LEFT, so
            ' the invoice row is returned even when the unit, consumer, street or municipality is
            ' missing, with the missing side's columns as NULL.
            Case "dest"
                ' The person or company type comes from consumidor in the schema named by
                ' gstrBDCMelreLia. When no row matches there, tipo is NULL. CNPJ and CPF then
                ' both come out NULL, and indIEDest falls through to the '2'/'1' test on insc.
                whAuxiliar &= " SELECT LEFT(`consum`.`nome`, 60) AS `xNome`, " & vbCrLf
                ' The raw cpf_cnpj is returned next to the padded CNPJ and CPF columns. The
                ' padding width follows the consumer type: for J, a stored 123 becomes
                ' 00000000000123 (14 digits); for F it becomes 00000000123 (11 digits).
                whAuxiliar &= "        `consum`.`cpf_cnpj`,  " & vbCrLf
                whAuxiliar &= "        IF(`consumidor`.`tipo` = 'J', LPAD(`consum`.`cpf_cnpj`, 14, '0'), NULL) AS `CNPJ`, " & vbCrLf
                whAuxiliar &= "        IF(`consumidor`.`tipo` = 'F', LPAD(`consum`.`cpf_cnpj`, 11, '0'), NULL) AS `CPF`, " & vbCrLf
                whAuxiliar &= "        NULL AS `idOutros`, " & vbCrLf
                ' The decision order is: a person of type F gets 9 whatever insc holds. Otherwise
                ' a NULL insc is treated as the literal ISENTO, so both NULL and ISENTO give 2 and
                ' any other value gives 1.
                whAuxiliar &= "        IF(`consumidor`.`tipo` = 'F',    9, IF(IFNULL(`consum`.`insc`, 'ISENTO') = 'ISENTO',      '2',             '1')) AS `indIEDest`, -- 1 - Contribuinte ICMS (informar a IE do destinatário); 2 - Contribuinte isento de Inscrição no cadastro de Contribuintes do ICMS; 9 - Não Contribuinte, que pode ou não possuir Inscrição Estadual no Cadastro de Contribuintes do ICMS. Nota: No caso de Contribuinte Isento de Inscrição (indIEDest=2) informar a tag IE do destinatário com o literal ISENTO. " & vbCrLf
                ' IE follows the same test as indIEDest: NULL for F, the literal ISENTO whenever
                ' indIEDest would be 2, and the stored insc otherwise. This keeps the two columns
                ' consistent with each other.
                whAuxiliar &= "        IF(`consumidor`.`tipo` = 'F', NULL, IF(IFNULL(`consum`.`insc`, 'ISENTO') = 'ISENTO', 'ISENTO', `consum`.`insc`)) AS `IE`, " & vbCrLf
                whAuxiliar &= "        NULL AS `IM`, " & vbCrLf
                whAuxiliar &= "        NULL AS `cNIS`, " & vbCrLf
                whAuxiliar &= "        NULL AS `NB`, " & vbCrLf
                whAuxiliar &= "        `consum`.`nome_conjuge` AS `xNomeAdicional`, " & vbCrLf
                whAuxiliar &= "        `uc_faturamento`.`end` AS `xLgr`, " & vbCrLf
                ' A missing street number becomes S/N. An empty string is kept as it is, because
                ' IFNULL replaces only NULL.
                whAuxiliar &= "        IFNULL(`uc_faturamento`.`numero`, 'S/N') AS `nro`, " & vbCrLf
                whAuxiliar &= "        `uc_faturamento`.`complement` AS `xCpl`, " & vbCrLf
                whAuxiliar &= "        `uc_faturamento`.`bairro` AS `xBairro`, " & vbCrLf
                ' The city code and name come through logra via codend_entrega, not from the
                ' street text in uc_faturamento. A unit without matching logra or munic rows gets
                ' NULL cMun and xMun while keeping its street.
                whAuxiliar &= "        `munic`.`ibge` AS `cMun`, " & vbCrLf
                whAuxiliar &= "        `munic`.`nome` AS `xMun`, " & vbCrLf
                whAuxiliar &= "        `uc_faturamento`.`cep` AS `CEP`, " & vbCrLf
                whAuxiliar &= "        `uc_faturamento`.`uf` AS `UF`, " & vbCrLf
                whAuxiliar &= "        NULL AS `fone`, " & vbCrLf
                whAuxiliar &= "        NULL AS `email` " & vbCrLf
                whAuxiliar &= String.Format(" FROM `{0}` `nf` ", tabela_nf) & vbCrLf
                whAuxiliar &= " LEFT JOIN `uc_faturamento` ON `nf`.`unid_id` = `uc_faturamento`.`id` " & vbCrLf
                whAuxiliar &= " LEFT JOIN `consum` ON `nf`.`cons_id` = `consum`.`consreg` " & vbCrLf
                ' The consumidor table lives in the schema named by gstrBDCMelreLia and is matched
                ' on consreg_fatwin. The schema name is pasted into the SQL as a backquoted
                ' identifier.
                whAuxiliar &= String.Format(" LEFT JOIN `{0}`.`consumidor` ON `consum`.`consreg` = `consumidor`.`consreg_fatwin` ", gstrBDCMelreLia) & vbCrLf
                whAuxiliar &= " LEFT JOIN `logra` ON `uc_faturamento`.`codend_entrega` = `logra`.`cod` " & vbCrLf
                whAuxiliar &= " LEFT JOIN `munic` ON `logra`.`codcid` = `munic`.`cod` " & vbCrLf
                whAuxiliar &= " WHERE 1 = 1 " & vbCrLf
                whAuxiliar &= String.Format("   AND `numnf` = '{0}' ", numnf) & vbCrLf
                whAuxiliar &= String.Format("   AND `anomes_fat` = '{0}' ", anomes_fat) & vbCrLf

            ' Access-unit block. Its classification columns are computed from ta, codclas and
            ' flags of the same invoice row, with the unit id and name from uc_faturamento. Each
            ' CASE returns the first WHEN that matches, so the order of the WHEN lines is part of
            ' the logic.
            Case "acessante"
                whAuxiliar &= " SELECT `uc_faturamento`.`id_aneel_m` AS `idAcesso`, " & vbCrLf
                ' The doubled vbCrLf only adds empty lines to the SQL text and does not change the
                ' result.
                whAuxiliar &= "        NULL AS `idCodCliente`, " & vbCrLf & vbCrLf
                ' MID(ta, 3, 2) takes the third and fourth characters of ta. When they are AL, the
                ' row reaches the two AL/A3 tests, where parcialmente_cativo 0 gives 2 and 1 gives
                ' 3. A NULL parcialmente_cativo satisfies neither test, so tpAcesso becomes the
                ' empty text.
                whAuxiliar &= "        CASE WHEN MID(`nf`.`ta`, 3, 2) IN ('AG') THEN '0' -- 0 - Gerador; " & vbCrLf
                whAuxiliar &= "             WHEN MID(`nf`.`ta`, 3, 1) IN ('B')  THEN '1' -- 1 – Cativo; " & vbCrLf
                whAuxiliar &= "             WHEN MID(`nf`.`ta`, 3, 2) IN ('AA', 'AV') THEN '1' -- 2 – Cativo; " & vbCrLf
                whAuxiliar &= "             WHEN MID(`nf`.`ta`, 3, 2) IN ('AL', 'A3') AND `nf`.`parcialmente_cativo` = 0 THEN '2' -- 2 – Livre; " & vbCrLf
                whAuxiliar &= "             WHEN MID(`nf`.`ta`, 3, 2) IN ('AL', 'A3') AND `nf`.`parcialmente_cativo` = 1 THEN '3' -- 3 – Parcialmente Livre; " & vbCrLf
                whAuxiliar &= "             ELSE '' -- 4 – Consumidor Especial; 5 – Parcialmente Especial; 6 – Comunhão; 7 – Suprimento; 8 – Distribuidora. " & vbCrLf
                whAuxiliar &= "        END AS `tpAcesso`, " & vbCrLf & vbCrLf

                whAuxiliar &= "        `uc_faturamento`.`nome` AS `xNomeUC`, " & vbCrLf & vbCrLf

                ' The class is keyed on the first character of codclas. For example, 6410 starts
                ' with 6 and its first two characters are 64, giving 03, while 6210 gives 05. A
                ' NULL or empty codclas matches no WHEN and yields the empty text.
                whAuxiliar &= "        CASE WHEN LEFT(`nf`.`codclas`, 1) IN ('0', '1', '2', '3') THEN '04' -- 04 - Industrial; " & vbCrLf
                whAuxiliar &= "             WHEN LEFT(`nf`.`codclas`, 1) IN ('4') THEN '01' -- 01 - Comercial; " & vbCrLf
                whAuxiliar &= "             WHEN LEFT(`nf`.`codclas`, 1) IN ('5') THEN '07' -- 07 - Rural; " & vbCrLf
                whAuxiliar &= "             WHEN LEFT(`nf`.`codclas`, 1) IN ('6') THEN CASE WHEN LEFT(`nf`.`codclas`, 2) IN ('64') THEN '03' -- 03 - Iluminação Pública; " & vbCrLf
                whAuxiliar &= "                                                             ELSE '05' -- 05 - Poder Público; " & vbCrLf
                whAuxiliar &= "                                                        END " & vbCrLf
                whAuxiliar &= "             WHEN LEFT(`nf`.`codclas`, 1) IN ('7') THEN '08' -- 08 -Serviço Público; " & vbCrLf
                whAuxiliar &= "             WHEN LEFT(`nf`.`codclas`, 1) IN ('8') THEN '02' -- 02 - Consumo Próprio; " & vbCrLf
                whAuxiliar &= "             WHEN LEFT(`nf`.`codclas`, 1) IN ('9') THEN '06' -- 06 - Residencial; " & vbCrLf
                whAuxiliar &= "             ELSE '' " & vbCrLf
                whAuxiliar &= "        END AS `tpClasse`, " & vbCrLf & vbCrLf

                ' The subclass is nested by the first character of codclas, then by a
                ' two-character prefix or the full code. For example, 9105 gives 02, 9110 gives
                ' 29, and any other code starting with 9 gives 01. Codes starting with 0 to 3 or 8
                ' have no inner CASE and reach the outer ELSE, 99.
                whAuxiliar &= "        CASE WHEN LEFT(`nf`.`codclas`, 1) IN ('9') THEN CASE WHEN `nf`.`codclas` IN ('9101') THEN '01' -- 01 - Residencial; " & vbCrLf
                whAuxiliar &= "                                                             WHEN `nf`.`codclas` IN ('9105') THEN '02' -- 02 - Residencial baixa renda; " & vbCrLf
                whAuxiliar &= "                                                             WHEN `nf`.`codclas` IN ('910X') THEN '03' -- 03 - Residencial baixa renda indígena; " & vbCrLf
                whAuxiliar &= "                                                             WHEN `nf`.`codclas` IN ('910X') THEN '04' -- 04 - Residencial baixa renda quilombola; " & vbCrLf
                whAuxiliar &= "                                                             WHEN `nf`.`codclas` IN ('910X') THEN '05' -- 05 - Residencial baixa renda benefício de prestação continuada da assistência social; " & vbCrLf
                whAuxiliar &= "                                                             WHEN `nf`.`codclas` IN ('910X') THEN '06' -- 06 - Residencial baixa renda multifamiliar; " & vbCrLf
                whAuxiliar &= "                                                             WHEN `nf`.`codclas` IN ('9110') THEN '29' -- 29 - Residencial Desconto Social; " & vbCrLf
                whAuxiliar &= "                                                             ELSE '01' " & vbCrLf
                whAuxiliar &= "                                                        END " & vbCrLf & vbCrLf
                ' In the 4 branch the prefixes 40 to 43 are tested before the full codes. 4410
                ' reaches its own test only because its prefix 44 is not among them, and it yields
                ' 11; any other code starting with 4 falls to 15.
                whAuxiliar &= "             WHEN LEFT(`nf`.`codclas`, 1) IN ('4') THEN CASE WHEN LEFT(`nf`.`codclas`, 2) IN ('40', '41') THEN '07' -- 07 - Comercial; " & vbCrLf
                whAuxiliar &= "                                                             WHEN LEFT(`nf`.`codclas`, 2) IN ('42')       THEN '08' -- 08 - Serviços de transporte, tração elétrica; " & vbCrLf
                whAuxiliar &= "                                                             WHEN LEFT(`nf`.`codclas`, 2) IN ('43')       THEN '09' -- 09 - Serviços de comunicação e telecomunicação; " & vbCrLf
                whAuxiliar &= "                                                             WHEN `nf`.`codclas` IN ('44XX')              THEN '10' -- 10 - Associação e entidades filantrópicas; " & vbCrLf
                whAuxiliar &= "                                                             WHEN `nf`.`codclas` IN ('4410')              THEN '11' -- 11 - Templos religiosos; " & vbCrLf
                whAuxiliar &= "                                                             WHEN `nf`.`codclas` IN ('44XX')              THEN '12' -- 12 - Administração condominial: iluminação e instalações de uso comum de prédio ou conjunto de edificações; " & vbCrLf
                whAuxiliar &= "                                                             WHEN `nf`.`codclas` IN ('44XX')              THEN '13' -- 13 - Iluminação em rodovias solicitada por quem detenha concessão ou autorização para administração em rodovias; " & vbCrLf
                whAuxiliar &= "                                                             WHEN `nf`.`codclas` IN ('44XX')              THEN '14' -- 14 - Semáforos, radares e câmeras de monitoramento de trânsito, solicitados por quem detenha concessão ou autorização para controle de trânsito; " & vbCrLf
                whAuxiliar &= "                                                             ELSE '15' -- 15 - Outros serviços e outras atividades da classe comercial; " & vbCrLf
                whAuxiliar &= "                                                        END " & vbCrLf & vbCrLf
                ' In the 5 branch the full code 5501 is tested before the prefix 52, and unmatched
                ' codes fall back to 16. For example, 5301 yields 20, 5501 yields 18 and 5800
                ' yields 16.
                whAuxiliar &= "             WHEN LEFT(`nf`.`codclas`, 1) IN ('5') THEN CASE WHEN LEFT(`nf`.`codclas`, 2) IN ('51') THEN '16' -- 16 - Agropecuária rural; " & vbCrLf
                whAuxiliar &= "                                                             WHEN `nf`.`codclas` IN ('5XXX')        THEN '17' -- 17 - Agropecuária urbana; " & vbCrLf
                whAuxiliar &= "                                                             WHEN `nf`.`codclas` IN ('5501')        THEN '18' -- 18 - Residencial rural; " & vbCrLf
                whAuxiliar &= "                                                             WHEN LEFT(`nf`.`codclas`, 2) IN ('52') THEN '19' -- 19 - Cooperativa de eletrificação rural; " & vbCrLf
                whAuxiliar &= "                                                             WHEN LEFT(`nf`.`codclas`, 2) IN ('53') THEN '20' -- 20 - Agroindustrial; " & vbCrLf
                whAuxiliar &= "                                                             WHEN `nf`.`codclas` IN ('5XXX')        THEN '21' -- 21 - Serviço público de irrigação rural; " & vbCrLf
                whAuxiliar &= "                                                             WHEN LEFT(`nf`.`codclas`, 2) IN ('56') THEN '22' -- 22 - Escola agrotécnica; " & vbCrLf
                whAuxiliar &= "                                                             WHEN LEFT(`nf`.`codclas`, 2) IN ('57') THEN '23' -- 23 - Aquicultura; " & vbCrLf
                whAuxiliar &= "                                                             ELSE '16' " & vbCrLf
                whAuxiliar &= "                                                        END " & vbCrLf & vbCrLf
                ' Codes starting with 6 map by their first two characters: 63, 62 and 61 each have
                ' a value, and the rest end in 99. That includes 64, which tpClasse gives its own
                ' class.
                whAuxiliar &= "             WHEN LEFT(`nf`.`codclas`, 1) IN ('6') THEN CASE WHEN LEFT(`nf`.`codclas`, 2) IN ('63') THEN '24' -- 24 - Poder público Federal; " & vbCrLf
                whAuxiliar &= "                                                             WHEN LEFT(`nf`.`codclas`, 2) IN ('62') THEN '25' -- 25 - Poder Público Estadual ou Distrital; " & vbCrLf
                whAuxiliar &= "                                                             WHEN LEFT(`nf`.`codclas`, 2) IN ('61') THEN '26' -- 26 - Poder público Municipal; " & vbCrLf
                whAuxiliar &= "                                                             ELSE '99' -- 99 - Outros. " & vbCrLf
                whAuxiliar &= "                                                        END " & vbCrLf & vbCrLf
                ' Codes starting with 7 map 71, 72 and 73, and anything else gives 99. Prefix 73
                ' returns 21, the same value the 5 branch can produce.
                whAuxiliar &= "             WHEN LEFT(`nf`.`codclas`, 1) IN ('7') THEN CASE WHEN LEFT(`nf`.`codclas`, 2) IN ('71') THEN '27' -- 27 - Tração Elétrica; " & vbCrLf
                whAuxiliar &= "                                                             WHEN LEFT(`nf`.`codclas`, 2) IN ('72') THEN '28' -- 28 - Água esgoto ou saneamento;" & vbCrLf
                whAuxiliar &= "                                                             WHEN LEFT(`nf`.`codclas`, 2) IN ('73') THEN '21' -- 21 - Serviço público de irrigação rural; " & vbCrLf
                whAuxiliar &= "                                                             ELSE '99' -- 99 - Outros. " & vbCrLf
                whAuxiliar &= "                                                        END " & vbCrLf
                whAuxiliar &= "             ELSE '99' -- 99 - Outros. " & vbCrLf
                whAuxiliar &= "        END AS `tpSubClasse`, " & vbCrLf & vbCrLf

                ' tpFase is copied from the invoice's fase column without any mapping.
                whAuxiliar &= "        `nf`.`fase` AS `tpFase`, " & vbCrLf & vbCrLf

                ' tpGrpTensao is characters 3 and 4 of ta followed by a suffix: BxR for codclas
                ' 9105, Coop for codes starting with 52, and nothing otherwise. Characters B1 with
                ' codclas 9105 give B1BxR. A NULL ta makes the whole value NULL, since CONCAT
                ' returns NULL when any part is NULL.
                whAuxiliar &= "        CONCAT(MID(`nf`.`ta`, 3, 2), " & vbCrLf
                whAuxiliar &= "               CASE WHEN `nf`.`codclas` = '9105' THEN 'BxR' " & vbCrLf
                whAuxiliar &= "                    WHEN LEFT(`nf`.`codclas`, 2) IN ('52') THEN 'Coop' " & vbCrLf
                whAuxiliar &= "                    ELSE '' " & vbCrLf
                whAuxiliar &= "               END) AS `tpGrpTensao`, " & vbCrLf & vbCrLf

                whAuxiliar &= "        CASE WHEN MID(`nf`.`ta`, 3, 2) IN ('B') AND `nf`.`tarifa_branca` = 0 THEN '01' -- 01 - Convencional Monômia; " & vbCrLf
                whAuxiliar &= "             WHEN 1 = 2 THEN '02' -- 02 - Convencional Binômia; " & vbCrLf & vbCrLf
                whAuxiliar &= "             WHEN MID(`nf`.`ta`, 3, 2) IN ('AA') THEN '03' -- 03 - Horária Azul; " & vbCrLf
                ' For A3 or AL with livre_verde 0, the sum of the two values BUSCAVALORITEM
                ' returns from itensserv decides the result: zero gives 03, anything else 04. If
                ' either call returns NULL the sum is NULL, both comparisons fail, and the row
                ' falls through to the later WHENs.
                whAuxiliar &= "             WHEN MID(`nf`.`ta`, 3, 2) IN ('A3', 'AL') AND `nf`.`livre_verde` = 0 AND (`BUSCAVALORITEM`(`nf`.`itensserv`, '0302010068') + `BUSCAVALORITEM`(`nf`.`itensserv`, '0302010069')) =  0 THEN '03' -- 03 - Horária Azul; " & vbCrLf
                whAuxiliar &= "             WHEN MID(`nf`.`ta`, 3, 2) IN ('A3', 'AL') AND `nf`.`livre_verde` = 0 AND (`BUSCAVALORITEM`(`nf`.`itensserv`, '0302010068') + `BUSCAVALORITEM`(`nf`.`itensserv`, '0302010069')) <> 0 THEN '04' -- 04 - Horária Azul APE; " & vbCrLf & vbCrLf
                whAuxiliar &= "             WHEN MID(`nf`.`ta`, 3, 2) IN ('AV') THEN '05' -- 05 - Horária Verde; " & vbCrLf
                ' AL with livre_verde 1 splits the same way between 05 and 06, while AV goes to 05
                ' without looking at itensserv.
                whAuxiliar &= "             WHEN MID(`nf`.`ta`, 3, 2) IN ('AL') AND `nf`.`livre_verde` = 1 AND (`BUSCAVALORITEM`(`nf`.`itensserv`, '0302010068') + `BUSCAVALORITEM`(`nf`.`itensserv`, '0302010069')) =  0 THEN '05' -- 05 - Horária Verde; " & vbCrLf
                whAuxiliar &= "             WHEN MID(`nf`.`ta`, 3, 2) IN ('AL') AND `nf`.`livre_verde` = 1 AND (`BUSCAVALORITEM`(`nf`.`itensserv`, '0302010068') + `BUSCAVALORITEM`(`nf`.`itensserv`, '0302010069')) <> 0 THEN '06' -- 06 - Horária Verde APE; " & vbCrLf & vbCrLf
                ' tarifa_branca is tested only after the A-type cases, so a row already matched
                ' above keeps its value even with tarifa_branca 1. A row that matches nothing ends
                ' as 01.
                whAuxiliar &= "             WHEN `nf`.`tarifa_branca` = 1 THEN '07' -- 07 - Horária Branca; " & vbCrLf
                whAuxiliar &= "             WHEN 1 = 2 THEN '08' -- 08 - Pré-pagamento; " & vbCrLf
                whAuxiliar &= "             WHEN MID(`nf`.`ta`, 3, 2) IN ('AG') THEN '09' -- 09 - Geração; " & vbCrLf
                whAuxiliar &= "             WHEN 1 = 2 THEN '10' -- 10 – Distribuição. " & vbCrLf
                whAuxiliar &= "             ELSE '01'" & vbCrLf
                whAuxiliar &= "        END AS `tpModTar`, " & vbCrLf & vbCrLf

                ' The coordinates are fixed text and codRoteiroLeitura is NULL for every invoice;
                ' no location data is read by this query.
                whAuxiliar &= "        '00.000000' AS `latGPS`, " & vbCrLf
                whAuxiliar &= "        '00.000000' AS `longGPS`, " & vbCrLf
                whAuxiliar &= "        NULL AS `codRoteiroLeitura` " & vbCrLf
                whAuxiliar &= String.Format(" FROM `{0}` `nf` ", tabela_nf) & vbCrLf
                whAuxiliar &= " LEFT JOIN `uc_faturamento` ON `nf`.`unid_id` = `uc_faturamento`.`id` " & vbCrLf
                whAuxiliar &= " WHERE 1 = 1 " & vbCrLf
                whAuxiliar &= String.Format("   AND `numnf` = '{0}' ", numnf) & vbCrLf
                whAuxiliar &= String.Format("   AND `anomes_fat` = '{0}' ", anomes_fat) & vbCrLf

            ' Builds one candidate row per contract kind from four SELECTs joined by UNION ALL.
            ' Each is filtered on the same invoice and gives a fixed tpGrContrat with a value read
            ' from itensserv. The outer query labels the codes, drops zero values and numbers the
            ' rows that remain.
            Case "contratos"

                whAuxiliar &= " SELECT `numnf`, " & vbCrLf
                whAuxiliar &= "        `ta`," & vbCrLf
                whAuxiliar &= "        `livre_verde`, " & vbCrLf
                whAuxiliar &= "        `tpGrContrat`, " & vbCrLf
                ' ds_tpGrContrat and ds_tpPosTar are readable labels for the two codes. A code
                ' outside the listed ones becomes Indefinido.
                whAuxiliar &= "        CASE `tpGrContrat` WHEN '1' THEN 'Demanda' WHEN '2' THEN 'Musd' WHEN '3' THEN 'Reserva' WHEN '4' THEN 'Energia' ELSE 'Indefinido' END AS `ds_tpGrContrat`, " & vbCrLf
                whAuxiliar &= "        `tpPosTar`, " & vbCrLf
                whAuxiliar &= "        CASE `tpPosTar` WHEN '0' THEN 'Único' WHEN '1' THEN 'Ponta' WHEN '2' THEN 'Fora Ponta' ELSE 'Indefinido' END AS `ds_tpPosTar`, " & vbCrLf
                whAuxiliar &= "        `qUnidContrat`, " & vbCrLf
                ' ROW_NUMBER is evaluated after HAVING, so nContrat counts only kept rows. If the
                ' second SELECT's value is 0, the other three are numbered 1, 2 and 3. Rows are
                ' ordered by tpGrContrat and then tpPosTar, both compared as text.
                whAuxiliar &= "        ROW_NUMBER() OVER (PARTITION BY `numnf` ORDER BY `tpGrContrat`, `tpPosTar`) AS `nContrat` " & vbCrLf
                whAuxiliar &= " FROM ( " & vbCrLf
                ' The first candidate row always has tpGrContrat 1 and tpPosTar 1. Each SELECT
                ' repeats the same invoice filter, so an invoice absent from tabela_nf yields no
                ' candidates at all.
                whAuxiliar &= String.Format(" SELECT `numnf`, `ta`, `livre_verde`, '1' AS `tpGrContrat`, '1' AS `tpPosTar`, `BUSCAVALORITEM`(`itensserv`, '0302010020') AS `qUnidContrat` FROM `{0}` `nf` WHERE 1 = 1  AND `numnf` = '{1}' AND `anomes_fat` = '{2}' ", tabela_nf, numnf, anomes_fat) & vbCrLf
                whAuxiliar &= " UNION ALL " & vbCrLf
                ' The second row's tpPosTar depends on ta: AV, or AL with livre_verde 1, gives 0,
                ' and any other ta gives 2. With 0 it sorts ahead of the first row's 1, so for an
                ' AV invoice this row gets nContrat 1 when kept.
                whAuxiliar &= String.Format(" SELECT `numnf`, `ta`, `livre_verde`, '1' AS `tpGrContrat`, CASE WHEN MID(`ta`, 3, 2) IN ('AV') THEN '0' WHEN MID(`ta`, 3, 2) IN ('AL') AND `livre_verde` = '1' THEN '0' ELSE '2' END AS `tpPosTar`, `BUSCAVALORITEM`(`itensserv`, '0302010024') AS `qUnidContrat` FROM `{0}` `nf` WHERE 1 = 1 AND `numnf` = '{1}' AND `anomes_fat` = '{2}' ", tabela_nf, numnf, anomes_fat) & vbCrLf
                whAuxiliar &= " UNION ALL " & vbCrLf
                whAuxiliar &= String.Format(" SELECT `numnf`, `ta`, `livre_verde`, '2' AS `tpGrContrat`, '0' AS `tpPosTar`, `BUSCAVALORITEM`(`itensserv`, '0302010032') AS `qUnidContrat` FROM `{0}` `nf` WHERE 1 = 1 AND `numnf` = '{1}' AND `anomes_fat` = '{2}' ", tabela_nf, numnf, anomes_fat) & vbCrLf
                whAuxiliar &= " UNION ALL " & vbCrLf
                ' The fourth row carries tpGrContrat 4 with tpPosTar 0. It sorts after the codes 1
                ' and 2, so when kept it gets the highest nContrat.
                whAuxiliar &= String.Format(" SELECT `numnf`, `ta`, `livre_verde`, '4' AS `tpGrContrat`, '0' AS `tpPosTar`, `BUSCAVALORITEM`(`itensserv`, '0302040030') AS `qUnidContrat` FROM `{0}` `nf` WHERE 1 = 1 AND `numnf` = '{1}' AND `anomes_fat` = '{2}' ", tabela_nf, numnf, anomes_fat) & vbCrLf
                whAuxiliar &= " ) `contratos` " & vbCrLf
                ' HAVING without GROUP BY filters the derived rows like a WHERE on the alias. A
                ' value of 0 is dropped, and so is a NULL, because NULL <> 0 is not true.
                whAuxiliar &= " HAVING `qUnidContrat` <> 0 " & vbCrLf
                whAuxiliar &= " ORDER BY `numnf`; " & vbCrLf

            ' Gives one row per matching invoice row with the meter identifier. COALESCE over
            ' NULLIF takes the first of nf.num_med, uc_faturamento.num and uc_faturamento.eletr
            ' that is neither NULL nor empty, else S/M. For example, num_med empty, num NULL and
            ' eletr E1 gives E1.
            Case "medidores"
                whAuxiliar &= " SELECT COALESCE(NULLIF(`nf`.`num_med`, ''), NULLIF(`uc_faturamento`.`num`, ''), NULLIF(`uc_faturamento`.`eletr`, ''), 'S/M') AS `idMedidor`, " & vbCrLf
                ' Reading dates are formatted as year-month-day text; a NULL date stays NULL.
                whAuxiliar &= "        DATE_FORMAT(`nf`.`dataleitant`, '%Y-%m-%d') AS `dMedAnt`, " & vbCrLf
                whAuxiliar &= "        DATE_FORMAT(`nf`.`dataleit`, '%Y-%m-%d') AS `dMedAtu`, " & vbCrLf
                ' nMed numbers the rows of each numnf from 1, so with a single matching invoice
                ' row it is 1.
                whAuxiliar &= "        ROW_NUMBER() OVER (PARTITION BY `numnf`) AS `nMed` " & vbCrLf
                whAuxiliar &= String.Format(" FROM `{0}` `nf` ", tabela_nf) & vbCrLf
                whAuxiliar &= " LEFT JOIN `uc_faturamento` ON `nf`.`unid_id` = `uc_faturamento`.`id` " & vbCrLf
                whAuxiliar &= " WHERE 1 = 1  " & vbCrLf
                whAuxiliar &= String.Format("   AND `numnf` = '{0}' ", numnf) & vbCrLf
                whAuxiliar &= String.Format("   AND `anomes_fat` = '{0}'; ", anomes_fat) & vbCrLf

            ' Lists the invoice's items, each repeating a few invoice columns. The stored
            ' snake_case columns are renamed to the short names the rest of the program uses.
            Case "itens"
                whAuxiliar = ""
                whAuxiliar &= " SELECT `nf`.`dataleitant`                         AS `dataleitant`, " & vbCrLf
                whAuxiliar &= "        `nf`.`dataleit`                            AS `dataleit`, " & vbCrLf
                whAuxiliar &= "        `nf`.`dataem`                              AS `dataem`, " & vbCrLf
                whAuxiliar &= "        `nf`.`grupo`                               AS `grupo`, " & vbCrLf
                whAuxiliar &= "        `nf`.`codclas`                             AS `codclas`, " & vbCrLf
                whAuxiliar &= "        `nf3e_item`.`n_item`                       AS `nItem`, " & vbCrLf
                whAuxiliar &= "        `nf3e_item`.`ind_origem_qtd`               AS `indOrigemQtd`, " & vbCrLf
                whAuxiliar &= "        `nf3e_item`.`prod_c_prod`                  AS `cProd`, " & vbCrLf
                whAuxiliar &= "        `nf3e_item`.`prod_x_prod`                  AS `xProd`, " & vbCrLf
                whAuxiliar &= "        `nf3e_item`.`prod_c_class`                 AS `cClass`, " & vbCrLf
                whAuxiliar &= "        `nf3e_item`.`prod_cfop`                    AS `CFOP`, " & vbCrLf
                whAuxiliar &= "        `nf3e_item`.`prod_u_med`                   AS `uMed`, " & vbCrLf
                whAuxiliar &= "        `nf3e_item`.`prod_q_faturada`              AS `qFaturada`, " & vbCrLf
                whAuxiliar &= "        `nf3e_item`.`prod_v_item`                  AS `vItem`, " & vbCrLf
                whAuxiliar &= "        `nf3e_item`.`prod_v_prod`                  AS `vProd`, " & vbCrLf
                whAuxiliar &= "        `nf3e_item`.`prod_ind_devolucao`           AS `indDevolucao`, " & vbCrLf
                whAuxiliar &= "        `nf3e_item`.`prod_ind_preco_acl`           AS `indPrecoACL`, " & vbCrLf
                whAuxiliar &= "        `nf3e_item`.`med_tp_gr_med`                AS `tpGrMed`, " & vbCrLf
                whAuxiliar &= "        `nf3e_item`.`med_c_pos_tarif`              AS `cPosTarif`, " & vbCrLf
                whAuxiliar &= "        `nf3e_item`.`med_u_med`                    AS `uMedMed`, " & vbCrLf
                whAuxiliar &= "        `nf3e_item`.`med_v_med_ant`                AS `vMedAnt`, " & vbCrLf
                whAuxiliar &= "        `nf3e_item`.`med_v_med_atu`                AS `vMedAtu`, " & vbCrLf
                whAuxiliar &= "        `nf3e_item`.`med_v_const`                  AS `vConst`, " & vbCrLf
                whAuxiliar &= "        `nf3e_item`.`med_v_med`                    AS `vMed`, " & vbCrLf
                whAuxiliar &= "        `nf3e_item`.`med_p_perda_tran`             AS `pPerdaTran`, " & vbCrLf
                whAuxiliar &= "        `nf3e_item`.`med_v_med_perda_tran`         AS `vMedPerdaTran`, " & vbCrLf
                whAuxiliar &= "        `nf3e_item`.`med_v_med_perda_tec`          AS `vMedPerdaTec`, " & vbCrLf
                whAuxiliar &= "        `nf3e_item`.`med_tp_mot_nao_leitura`       AS `tpMotNaoLeitura`, " & vbCrLf
                whAuxiliar &= "        `nf3e_item`.`tarifa_valor`                 AS `vTarifHom`, " & vbCrLf
                whAuxiliar &= "        `nf3e_item`.`tarifa_tusd_valor`            AS `vTarifTUSD`, " & vbCrLf
                whAuxiliar &= "        `nf3e_item`.`tarifa_te_valor`              AS `vTarifTE`, " & vbCrLf
                whAuxiliar &= "        `nf3e_item`.`icms_cst`                     AS `CST`, " & vbCrLf
                whAuxiliar &= "        `nf3e_item`.`icms_ind_sem_cst`             AS `indSemCST`, " & vbCrLf
                whAuxiliar &= "        `nf3e_item`.`icms_v_bc`                    AS `vBC`, " & vbCrLf
                whAuxiliar &= "        `nf3e_item`.`icms_p_icms`                  AS `pICMS`, " & vbCrLf
                whAuxiliar &= "        `nf3e_item`.`icms_v_icms`                  AS `vICMS`, " & vbCrLf
                whAuxiliar &= "        `nf3e_item`.`icms_p_red_bc`                AS `pRedBC`, " & vbCrLf
                whAuxiliar &= "        `nf3e_item`.`icms_v_icms_deson`            AS `vICMSDeson`, " & vbCrLf
                whAuxiliar &= "        `nf3e_item`.`icms_c_benef`                 AS `cBenef`, " & vbCrLf
                whAuxiliar &= "        `nf3e_item`.`icms_p_fcp`                   AS `pFCP`, " & vbCrLf
                whAuxiliar &= "        `nf3e_item`.`icms_v_fcp`                   AS `vFCP`, " & vbCrLf
                whAuxiliar &= "        `nf3e_item`.`icms_v_bc_st`                 AS `vBCST`, " & vbCrLf
                whAuxiliar &= "        `nf3e_item`.`icms_p_icms_st`               AS `pICMSST`, " & vbCrLf
                whAuxiliar &= "        `nf3e_item`.`icms_v_icms_st`               AS `vICMSST`, " & vbCrLf
                whAuxiliar &= "        `nf3e_item`.`icms_p_fcp_st`                AS `pFCPST`, " & vbCrLf
                whAuxiliar &= "        `nf3e_item`.`icms_v_fcp_st`                AS `vFCPST`, " & vbCrLf
                whAuxiliar &= "        `nf3e_item`.`icms_v_bc_st_ret`             AS `vBCSTRet`, " & vbCrLf
                whAuxiliar &= "        `nf3e_item`.`icms_p_icms_st_ret`           AS `pICMSSTRet`, " & vbCrLf
                whAuxiliar &= "        `nf3e_item`.`icms_v_icms_substituto`       AS `vICMSSubstituto`, " & vbCrLf
                whAuxiliar &= "        `nf3e_item`.`icms_v_icms_st_ret`           AS `vICMSSTRet`, " & vbCrLf
                whAuxiliar &= "        `nf3e_item`.`icms_v_bc_fcp_st_ret`         AS `vBCFCPSTRet`, " & vbCrLf
                whAuxiliar &= "        `nf3e_item`.`icms_p_fcp_st_ret`            AS `pFCPSTRet`, " & vbCrLf
                whAuxiliar &= "        `nf3e_item`.`icms_v_fcp_st_ret`            AS `vFCPSTRet`, " & vbCrLf
                whAuxiliar &= "        `nf3e_item`.`icms_p_red_bc_efet`           AS `pRedBCEfet`, " & vbCrLf
                whAuxiliar &= "        `nf3e_item`.`icms_v_bc_efet`               AS `vBCEfet`, " & vbCrLf
                whAuxiliar &= "        `nf3e_item`.`icms_p_icms_efet`             AS `pICMSEfet`, " & vbCrLf
                whAuxiliar &= "        `nf3e_item`.`icms_v_icms_efet`             AS `vICMSEfet`, " & vbCrLf
                whAuxiliar &= "        `nf3e_item`.`pis_cst`                      AS `PISCST`, " & vbCrLf
                whAuxiliar &= "        `nf3e_item`.`pis_v_bc`                     AS `PISvBC`, " & vbCrLf
                whAuxiliar &= "        `nf3e_item`.`pis_p_pis`                    AS `pPIS`, " & vbCrLf
                whAuxiliar &= "        `nf3e_item`.`pis_v_pis`                    AS `vPIS`, " & vbCrLf
                whAuxiliar &= "        `nf3e_item`.`pis_efet_v_bc`                AS `PISEfetvBC`, " & vbCrLf
                whAuxiliar &= "        `nf3e_item`.`pis_efet_p_pis`               AS `PISEfetpPIS`, " & vbCrLf
                whAuxiliar &= "        `nf3e_item`.`pis_efet_v_pis`               AS `PISEfetvPIS`, " & vbCrLf
                whAuxiliar &= "        `nf3e_item`.`cofins_cst`                   AS `COFINSCST`, " & vbCrLf
                whAuxiliar &= "        `nf3e_item`.`cofins_v_bc`                  AS `COFINSvBC`, " & vbCrLf
                whAuxiliar &= "        `nf3e_item`.`cofins_p_cofins`              AS `pCOFINS`, " & vbCrLf
                whAuxiliar &= "        `nf3e_item`.`cofins_v_cofins`              AS `vCOFINS`, " & vbCrLf
                whAuxiliar &= "        `nf3e_item`.`cofins_efet_v_bc`             AS `COFINSEfetvBC`, " & vbCrLf
                whAuxiliar &= "        `nf3e_item`.`cofins_efet_p_cofins`         AS `COFINSEfetpCOFINS`, " & vbCrLf
                whAuxiliar &= "        `nf3e_item`.`cofins_efet_v_cofins`         AS `COFINSEfetvCOFINS`, " & vbCrLf
                whAuxiliar &= "        `nf3e_item`.`ret_v_pis`                    AS `vRetPIS`, " & vbCrLf
                whAuxiliar &= "        `nf3e_item`.`ret_v_cofins`                 AS `vRetCOFINS`, " & vbCrLf
                whAuxiliar &= "        `nf3e_item`.`ret_v_csll`                   AS `vRetCSLL`, " & vbCrLf
                whAuxiliar &= "        `nf3e_item`.`ret_v_bc_irrf`                AS `vBCIRRF`, " & vbCrLf
                whAuxiliar &= "        `nf3e_item`.`ret_v_irrf`                   AS `vIRRF`, " & vbCrLf
                ' The IBS and CBS columns are passed through unchanged. None is computed here, so
                ' their values and rounding are exactly what nf3e_item already holds.
                whAuxiliar &= "        `nf3e_item`.`ibscbs_cst`                   AS `IBSCBSCST`, " & vbCrLf
                whAuxiliar &= "        `nf3e_item`.`ibscbs_c_class_trib`          AS `cClassTrib`, " & vbCrLf
                whAuxiliar &= "        `nf3e_item`.`ibscbs_ind_doacao`            AS `indDoacao`, " & vbCrLf
                whAuxiliar &= "        `nf3e_item`.`ibscbs_v_bc`                  AS `IBSCBSvBC`, " & vbCrLf
                whAuxiliar &= "        `nf3e_item`.`ibs_uf_p_ibs`                 AS `pIBSUF`, " & vbCrLf
                whAuxiliar &= "        `nf3e_item`.`ibs_uf_p_dif`                 AS `IBSUFpDif`, " & vbCrLf
                whAuxiliar &= "        `nf3e_item`.`ibs_uf_v_dif`                 AS `IBSUFvDif`, " & vbCrLf
                whAuxiliar &= "        `nf3e_item`.`ibs_uf_p_dev_trib`            AS `IBSUFpDevTrib`, " & vbCrLf
                whAuxiliar &= "        `nf3e_item`.`ibs_uf_v_dev_trib`            AS `IBSUFvDevTrib`, " & vbCrLf
                whAuxiliar &= "        `nf3e_item`.`ibs_uf_p_red_aliq`            AS `IBSUFpRedAliq`, " & vbCrLf
                whAuxiliar &= "        `nf3e_item`.`ibs_uf_p_aliq_efet`           AS `IBSUFpAliqEfet`, " & vbCrLf
                whAuxiliar &= "        `nf3e_item`.`ibs_uf_v_ibs`                 AS `vIBSUF`, " & vbCrLf
                whAuxiliar &= "        `nf3e_item`.`ibs_mun_p_ibs`                AS `pIBSMun`, " & vbCrLf
                whAuxiliar &= "        `nf3e_item`.`ibs_mun_p_dif`                AS `IBSMunpDif`, " & vbCrLf
                whAuxiliar &= "        `nf3e_item`.`ibs_mun_v_dif`                AS `IBSMunvDif`, " & vbCrLf
                whAuxiliar &= "        `nf3e_item`.`ibs_mun_p_dev_trib`           AS `IBSMunpDevTrib`, " & vbCrLf
                whAuxiliar &= "        `nf3e_item`.`ibs_mun_v_dev_trib`           AS `IBSMunvDevTrib`, " & vbCrLf
                whAuxiliar &= "        `nf3e_item`.`ibs_mun_p_red_aliq`           AS `IBSMunpRedAliq`, " & vbCrLf
                whAuxiliar &= "        `nf3e_item`.`ibs_mun_p_aliq_efet`          AS `IBSMunpAliqEfet`, " & vbCrLf
                whAuxiliar &= "        `nf3e_item`.`ibs_mun_v_ibs`                AS `vIBSMun`, " & vbCrLf
                whAuxiliar &= "        `nf3e_item`.`ibscbs_v_ibs`                 AS `vIBS`, " & vbCrLf
                whAuxiliar &= "        `nf3e_item`.`cbs_p_cbs`                    AS `pCBS`, " & vbCrLf
                whAuxiliar &= "        `nf3e_item`.`cbs_p_dif`                    AS `CBSpDif`, " & vbCrLf
                whAuxiliar &= "        `nf3e_item`.`cbs_v_dif`                    AS `CBSvDif`, " & vbCrLf
                whAuxiliar &= "        `nf3e_item`.`cbs_p_dev_trib`               AS `CBSpDevTrib`, " & vbCrLf
                whAuxiliar &= "        `nf3e_item`.`cbs_v_dev_trib`               AS `CBSvDevTrib`, " & vbCrLf
                whAuxiliar &= "        `nf3e_item`.`cbs_p_red_aliq`               AS `CBSpRedAliq`, " & vbCrLf
                whAuxiliar &= "        `nf3e_item`.`cbs_p_aliq_efet`              AS `CBSpAliqEfet`, " & vbCrLf
                whAuxiliar &= "        `nf3e_item`.`cbs_alczfm_p_aliq_efet_reg`   AS `ALCZFMCBSpAliqEfetRegCBS`, " & vbCrLf
                whAuxiliar &= "        `nf3e_item`.`cbs_alczfm_v_trib_reg`        AS `ALCZFMCBSvTribRegCBS`, " & vbCrLf
                whAuxiliar &= "        `nf3e_item`.`cbs_v_cbs`                    AS `vCBS`, " & vbCrLf
                whAuxiliar &= "        `nf3e_item`.`trib_reg_cst`                 AS `CSTReg`, " & vbCrLf
                whAuxiliar &= "        `nf3e_item`.`trib_reg_c_class_trib`        AS `cClassTribReg`, " & vbCrLf
                whAuxiliar &= "        `nf3e_item`.`trib_reg_p_aliq_ibs_uf`       AS `pAliqEfetRegIBSUF`, " & vbCrLf
                whAuxiliar &= "        `nf3e_item`.`trib_reg_v_ibs_uf`            AS `vTribRegIBSUF`, " & vbCrLf
                whAuxiliar &= "        `nf3e_item`.`trib_reg_p_aliq_ibs_mun`      AS `pAliqEfetRegIBSMun`, " & vbCrLf
                whAuxiliar &= "        `nf3e_item`.`trib_reg_v_ibs_mun`           AS `vTribRegIBSMun`, " & vbCrLf
                whAuxiliar &= "        `nf3e_item`.`trib_reg_p_aliq_cbs`          AS `pAliqEfetRegCBS`, " & vbCrLf
                whAuxiliar &= "        `nf3e_item`.`trib_reg_v_cbs`               AS `vTribRegCBS`, " & vbCrLf
                whAuxiliar &= "        `nf3e_item`.`compra_gov_p_ibs_uf`          AS `pAliqIBSUFCompraGov`, " & vbCrLf
                whAuxiliar &= "        `nf3e_item`.`compra_gov_v_ibs_uf`          AS `vIBSUFCompraGov`, " & vbCrLf
                whAuxiliar &= "        `nf3e_item`.`compra_gov_p_ibs_mun`         AS `pAliqIBSMunCompraGov`, " & vbCrLf
                whAuxiliar &= "        `nf3e_item`.`compra_gov_v_ibs_mun`         AS `vIBSMunCompraGov`, " & vbCrLf
                whAuxiliar &= "        `nf3e_item`.`compra_gov_p_cbs`             AS `pAliqCBSCompraGov`, " & vbCrLf
                whAuxiliar &= "        `nf3e_item`.`compra_gov_v_cbs`             AS `vCBSCompraGov`, " & vbCrLf
                whAuxiliar &= "        `nf3e_item`.`estorno_v_ibs`                AS `vIBSEstCred`, " & vbCrLf
                whAuxiliar &= "        `nf3e_item`.`estorno_v_cbs`                AS `vCBSEstCred` " & vbCrLf
                whAuxiliar &= String.Format(" FROM `{0}` `nf` ", tabela_nf) & vbCrLf
                ' Items are matched on both numnf and anomes_fat, so items of the same number in
                ' another competence are excluded. Because the join is LEFT, an invoice with no
                ' items still returns one row whose item columns are all NULL.
                whAuxiliar &= " LEFT JOIN `nf3e_item` ON `nf`.`numnf` = `nf3e_item`.`numnf` AND `nf`.`anomes_fat` = `nf3e_item`.`anomes_fat` " & vbCrLf
                whAuxiliar &= String.Format(" WHERE `nf`.`numnf` = '{0}' ", numnf) & vbCrLf
                whAuxiliar &= String.Format(" AND `nf`.`anomes_fat` = '{0}' ", anomes_fat) & vbCrLf
                ' Ordering by n_item keeps the item sequence stable. For an invoice without items
                ' there is only the single all-NULL row.
                whAuxiliar &= " ORDER BY `nf3e_item`.`n_item` "

            ' Sums the item columns of nf3e_item for the invoice. Without GROUP BY this always
            ' returns exactly one row, and COALESCE turns the NULL that SUM gives over no rows
            ' into 0. An invoice with no items therefore yields a row of zeros, not an empty
            ' table.
            Case "total"
                whAuxiliar = ""
                whAuxiliar &= " SELECT " & vbCrLf
                whAuxiliar &= "        COALESCE(SUM(`nf3e_item`.`prod_v_prod`), 0) AS `vProd`, " & vbCrLf
                whAuxiliar &= "        COALESCE(SUM(`nf3e_item`.`icms_v_bc`), 0) AS `vBC`, " & vbCrLf
                whAuxiliar &= "        COALESCE(SUM(`nf3e_item`.`icms_v_icms`), 0) AS `vICMS`, " & vbCrLf
                whAuxiliar &= "        COALESCE(SUM(`nf3e_item`.`icms_v_icms_deson`), 0) AS `vICMSDeson`, " & vbCrLf
                whAuxiliar &= "        COALESCE(SUM(`nf3e_item`.`icms_v_fcp`), 0) AS `vFCP`, " & vbCrLf
                whAuxiliar &= "        COALESCE(SUM(`nf3e_item`.`icms_v_bc_st`), 0) AS `vBCST`, " & vbCrLf
                whAuxiliar &= "        COALESCE(SUM(`nf3e_item`.`icms_v_icms_st`), 0) AS `vST`, " & vbCrLf
                whAuxiliar &= "        COALESCE(SUM(`nf3e_item`.`icms_v_fcp_st`), 0) AS `vFCPST`, " & vbCrLf
                whAuxiliar &= "        COALESCE(SUM(`nf3e_item`.`pis_v_pis`), 0) AS `vPIS`, " & vbCrLf
                whAuxiliar &= "        COALESCE(SUM(`nf3e_item`.`pis_efet_v_pis`), 0) AS `vPISEfet`, " & vbCrLf
                whAuxiliar &= "        COALESCE(SUM(`nf3e_item`.`cofins_v_cofins`), 0) AS `vCOFINS`, " & vbCrLf
                whAuxiliar &= "        COALESCE(SUM(`nf3e_item`.`cofins_efet_v_cofins`), 0) AS `vCOFINSEfet`, " & vbCrLf
                whAuxiliar &= "        COALESCE(SUM(`nf3e_item`.`ret_v_pis`), 0) AS `vRetPIS`, " & vbCrLf
                whAuxiliar &= "        COALESCE(SUM(`nf3e_item`.`ret_v_cofins`), 0) AS `vRetCofins`, " & vbCrLf
                whAuxiliar &= "        COALESCE(SUM(`nf3e_item`.`ret_v_csll`), 0) AS `vRetCSLL`, " & vbCrLf
                whAuxiliar &= "        COALESCE(SUM(`nf3e_item`.`ret_v_irrf`), 0) AS `vIRRF`, " & vbCrLf
                ' vNF is the product total minus the four withheld amounts. For example, vProd
                ' 100.00 with withheld PIS 0.65, COFINS 3.00, CSLL 1.00 and IRRF 1.50 gives 93.85.
                whAuxiliar &= "        (COALESCE(SUM(`nf3e_item`.`prod_v_prod`), 0) " & vbCrLf
                whAuxiliar &= "        - COALESCE(SUM(`nf3e_item`.`ret_v_pis`), 0) " & vbCrLf
                whAuxiliar &= "        - COALESCE(SUM(`nf3e_item`.`ret_v_cofins`), 0) " & vbCrLf
                whAuxiliar &= "        - COALESCE(SUM(`nf3e_item`.`ret_v_csll`), 0) " & vbCrLf
                whAuxiliar &= "        - COALESCE(SUM(`nf3e_item`.`ret_v_irrf`), 0)) AS `vNF`, " & vbCrLf
                whAuxiliar &= "        COALESCE(SUM(`nf3e_item`.`ibscbs_v_bc`), 0) AS `vBCIBSCBS`, " & vbCrLf
                whAuxiliar &= "        COALESCE(SUM(`nf3e_item`.`ibs_uf_v_dif`), 0) AS `IBSUFvDif`, " & vbCrLf
                whAuxiliar &= "        COALESCE(SUM(`nf3e_item`.`ibs_uf_v_dev_trib`), 0) AS `IBSUFvDevTrib`, " & vbCrLf
                whAuxiliar &= "        COALESCE(SUM(`nf3e_item`.`ibs_uf_v_ibs`), 0) AS `vIBSUF`, " & vbCrLf
                whAuxiliar &= "        COALESCE(SUM(`nf3e_item`.`ibs_mun_v_dif`), 0) AS `IBSMunvDif`, " & vbCrLf
                whAuxiliar &= "        COALESCE(SUM(`nf3e_item`.`ibs_mun_v_dev_trib`), 0) AS `IBSMunvDevTrib`, " & vbCrLf
                whAuxiliar &= "        COALESCE(SUM(`nf3e_item`.`ibs_mun_v_ibs`), 0) AS `vIBSMun`, " & vbCrLf
                ' vIBS is the state total plus the municipal total, the same sums returned as
                ' vIBSUF and vIBSMun.
                whAuxiliar &= "        (COALESCE(SUM(`nf3e_item`.`ibs_uf_v_ibs`), 0) " & vbCrLf
                whAuxiliar &= "        + COALESCE(SUM(`nf3e_item`.`ibs_mun_v_ibs`), 0)) AS `vIBS`, " & vbCrLf
                whAuxiliar &= "        COALESCE(SUM(`nf3e_item`.`cbs_v_dif`), 0) AS `CBSvDif`, " & vbCrLf
                whAuxiliar &= "        COALESCE(SUM(`nf3e_item`.`cbs_v_dev_trib`), 0) AS `CBSvDevTrib`, " & vbCrLf
                whAuxiliar &= "        COALESCE(SUM(`nf3e_item`.`cbs_v_cbs`), 0) AS `vCBS`, " & vbCrLf
                whAuxiliar &= "        COALESCE(SUM(`nf3e_item`.`estorno_v_ibs`), 0) AS `vIBSEstCred`, " & vbCrLf
                whAuxiliar &= "        COALESCE(SUM(`nf3e_item`.`estorno_v_cbs`), 0) AS `vCBSEstCred`, " & vbCrLf
                ' vTotDFe repeats the vNF formula, so both columns carry the same number.
                whAuxiliar &= "        (COALESCE(SUM(`nf3e_item`.`prod_v_prod`), 0) " & vbCrLf
                whAuxiliar &= "        - COALESCE(SUM(`nf3e_item`.`ret_v_pis`), 0) " & vbCrLf
                whAuxiliar &= "        - COALESCE(SUM(`nf3e_item`.`ret_v_cofins`), 0) " & vbCrLf
                whAuxiliar &= "        - COALESCE(SUM(`nf3e_item`.`ret_v_csll`), 0) " & vbCrLf
                whAuxiliar &= "        - COALESCE(SUM(`nf3e_item`.`ret_v_irrf`), 0)) AS `vTotDFe` " & vbCrLf
                ' This section reads nf3e_item alone. It does not depend on tabela_nf and still
                ' returns totals when the invoice row itself is absent.
                whAuxiliar &= " FROM `nf3e_item` " & vbCrLf
                whAuxiliar &= String.Format(" WHERE `nf3e_item`.`numnf` = '{0}' ", numnf) & vbCrLf
                whAuxiliar &= String.Format(" AND `nf3e_item`.`anomes_fat` = '{0}' ", anomes_fat)

            ' Billing block for one invoice: competence, due and presentation dates, the next
            ' reading date, the barcode, the delivery address and the PIX payload.
            Case "fat"
                whAuxiliar = ""
                whAuxiliar &= " SELECT `nf`.`anomes_fat` AS `CompetFat`, " & vbCrLf
                whAuxiliar &= "        DATE_FORMAT(`nf`.`datavenc`, '%Y-%m-%d') AS `dVencFat`, " & vbCrLf
                whAuxiliar &= "        DATE_FORMAT(`nf`.`dataapr`, '%Y-%m-%d') AS `dApresFat`, " & vbCrLf
                whAuxiliar &= "        DATE_FORMAT(`nf`.`dataproxleit`, '%Y-%m-%d') AS `dProxLeitura`, " & vbCrLf
                whAuxiliar &= "        `nf`.`numnf` AS `nFat`, " & vbCrLf
                ' The barcode source depends on the codigo.barras.consumo configuration. The text
                ' True selects codbarra_imagem. Anything else selects codbarra, including a
                ' missing configuration row, whose valor is NULL.
                whAuxiliar &= "        IF(`configuracoes`.`valor` = 'True', `nf`.`codbarra_imagem`, `nf`.`codbarra`) AS `codBarras`, " & vbCrLf
                whAuxiliar &= "        NULL AS `codDebAuto`, " & vbCrLf
                whAuxiliar &= "        NULL AS `codBanco`, " & vbCrLf
                whAuxiliar &= "        NULL AS `codAgencia`, " & vbCrLf
                ' Each delivery-address field is NULL when entrega is 0. A NULL entrega makes
                ' entrega = 0 NULL, so IF takes its else branch and the stored delivery fields are
                ' returned.
                whAuxiliar &= "        IF(`uc_faturamento`.`entrega` = 0, NULL, `uc_faturamento`.`end_entrega`) AS `xLgr`, " & vbCrLf
                ' A delivery address without a number gets S/N, but only when entrega is not 0.
                whAuxiliar &= "        IF(`uc_faturamento`.`entrega` = 0, NULL, IFNULL(`uc_faturamento`.`num_entrega`, 'S/N')) AS `nro`, " & vbCrLf
                whAuxiliar &= "        IF(`uc_faturamento`.`entrega` = 0, NULL, `uc_faturamento`.`compl_entrega`) AS `xCpl`, " & vbCrLf
                whAuxiliar &= "        IF(`uc_faturamento`.`entrega` = 0, NULL, `uc_faturamento`.`bai_entrega`) AS `xBairro`, " & vbCrLf
                ' The city code and name come from munic through logra via codend_entrega, the
                ' same path the dest section uses.
                whAuxiliar &= "        IF(`uc_faturamento`.`entrega` = 0, NULL, `munic`.`ibge`) AS `cMun`, " & vbCrLf
                whAuxiliar &= "        IF(`uc_faturamento`.`entrega` = 0, NULL, `munic`.`nome`) AS `xMun`, " & vbCrLf
                whAuxiliar &= "        IF(`uc_faturamento`.`entrega` = 0, NULL, `uc_faturamento`.`cep_entrega`) AS `CEP`, " & vbCrLf
                whAuxiliar &= "        IF(`uc_faturamento`.`entrega` = 0, NULL, `uc_faturamento`.`uf_entrega`) AS `UF`, " & vbCrLf
                whAuxiliar &= "        NULL AS `fone`, " & vbCrLf
                whAuxiliar &= "        NULL AS `email`, " & vbCrLf
                ' The PIX row is matched on numnf and mesano rather than anomes_fat. urlQRCodePIX
                ' is NULL when no nfpix row matches.
                whAuxiliar &= "        `nfpix`.`pixleitura` AS `urlQRCodePIX` " & vbCrLf
                whAuxiliar &= String.Format(" FROM `{0}` `nf` ", tabela_nf) & vbCrLf
                whAuxiliar &= " LEFT JOIN `nfpix` ON `nf`.`numnf` = `nfpix`.`numnf` AND `nf`.`mesano` = `nfpix`.`mesano` " & vbCrLf
                whAuxiliar &= " LEFT JOIN `uc_faturamento` ON `nf`.`unid_id` = `uc_faturamento`.`id` " & vbCrLf
                whAuxiliar &= " LEFT JOIN `logra` ON `uc_faturamento`.`codend_entrega` = `logra`.`cod` " & vbCrLf
                whAuxiliar &= " LEFT JOIN `munic` ON `logra`.`codcid` = `munic`.`cod` " & vbCrLf
                whAuxiliar &= " LEFT JOIN `configuracoes` ON `configuracoes`.`nome` = 'codigo.barras.consumo' " & vbCrLf
                whAuxiliar &= String.Format(" WHERE `nf`.`numnf` = '{0}' ", numnf) & vbCrLf
                whAuxiliar &= String.Format("   AND `nf`.`anomes_fat` = '{0}' ", anomes_fat)

            ' Builds the consumption history from fifteen parenthesized SELECTs joined by UNION
            ' ALL, one per quantity group. Each pairs the current invoice with the earlier
            ' invoices of the same unit and consumer. The outer query keeps only rows marked
            ' imprime = 1 and orders them by group, then competence, newest first.
            Case "aneel"

                whAuxiliar = ""
                whAuxiliar &= " SELECT * " & vbCrLf
                whAuxiliar &= " FROM ( " & vbCrLf
                ' The parentheses let each branch keep its own ORDER BY and LIMIT, so every group
                ' takes its own 13 most recent competences. Without them, a single ORDER BY and
                ' LIMIT would apply to the whole union.
                whAuxiliar &= "(" & vbCrLf
                whAuxiliar &= " SELECT 1 AS `grupo`, " & vbCrLf
                whAuxiliar &= "        1 AS `ordem_grupo`, " & vbCrLf
                whAuxiliar &= "        'Consumo Ponta' AS `xGrandFat`, " & vbCrLf
                ' CompetFat is what get_anomes_original returns for the historical invoice's numnf
                ' and mesano. It serves as the reported competence and in the filter and sort
                ' below.
                whAuxiliar &= "        `get_anomes_original`(`hist`.`numnf`, `hist`.`mesano`) AS `CompetFat`, " & vbCrLf
                ' For group A history rows the value is the difference of two items, so 500 and
                ' 120 give 380.0000. Otherwise tarifa_branca selects which item is read. The CAST
                ' to DECIMAL(12,4) fixes four decimals and at most eight integer digits.
                whAuxiliar &= "        CAST(IF(`hist`.`grupo` = 'A', " & vbCrLf
                whAuxiliar &= "                `BUSCAVALORITEM`(`hist`.`itensserv`, '0302010010') - `BUSCAVALORITEM`(`hist`.`itensserv`, '0302012020'), " & vbCrLf
                whAuxiliar &= "                IF(`hist`.`tarifa_branca` = 1, " & vbCrLf
                whAuxiliar &= "                   `BUSCAVALORITEM`(`hist`.`itensserv`, '0302010190'), " & vbCrLf
                whAuxiliar &= "                   `BUSCAVALORITEM`(`hist`.`itensserv`, '0000000000'))) AS DECIMAL(12,4)) AS `vFat`, " & vbCrLf
                whAuxiliar &= "        '2' AS `uMed`, " & vbCrLf
                whAuxiliar &= "        `hist`.`dias` AS `qtdDias`, " & vbCrLf
                ' imprime is computed from the current invoice nf, not from hist. All 13 rows of
                ' this group are kept or dropped together: it is shown for group A without usina,
                ' or for tarifa_branca 1.
                whAuxiliar &= "        IF(`nf`.`grupo` = 'A' AND `nf`.`usina` = 0, 1, IF(`nf`.`tarifa_branca` = 1, 1, 0)) AS `imprime` " & vbCrLf
                whAuxiliar &= String.Format(" FROM `{0}` `nf` ", tabela_nf) & vbCrLf
                ' The history comes from the table nf, matched on unid_id and cons_id, while the
                ' current invoice comes from tabela_nf. When the two name the same table, the
                ' current invoice is part of its own history.
                whAuxiliar &= " INNER JOIN `nf` `hist` ON `hist`.`unid_id` = `nf`.`unid_id` AND `hist`.`cons_id` = `nf`.`cons_id` " & vbCrLf
                whAuxiliar &= String.Format(" WHERE `nf`.`numnf` = '{0}' ", numnf) & vbCrLf
                whAuxiliar &= String.Format("   AND `nf`.`anomes_fat` = '{0}' ", anomes_fat) & vbCrLf
                ' Invoices whose flgst is C or S are left out of the history. A NULL flgst also
                ' leaves the row out, because NOT IN with NULL is not true.
                whAuxiliar &= "   AND `hist`.`flgst` NOT IN ('C', 'S') " & vbCrLf
                ' Only competences up to the current invoice's are kept, so later invoices never
                ' appear. With the descending ORDER BY and LIMIT 13, each group holds the 13 most
                ' recent competences not after the current one.
                whAuxiliar &= "   AND `get_anomes_original`(`hist`.`numnf`, `hist`.`mesano`) <= `nf`.`anomes_fat` " & vbCrLf
                whAuxiliar &= " ORDER BY `CompetFat` DESC " & vbCrLf
                whAuxiliar &= " LIMIT 13 " & vbCrLf
                whAuxiliar &= ") " & vbCrLf
                whAuxiliar &= " UNION ALL " & vbCrLf
                whAuxiliar &= "(" & vbCrLf
                whAuxiliar &= " SELECT 2 AS `grupo`, " & vbCrLf
                whAuxiliar &= "        2 AS `ordem_grupo`, " & vbCrLf
                whAuxiliar &= "        'Consumo Intermediário' AS `xGrandFat`, " & vbCrLf
                whAuxiliar &= "        `get_anomes_original`(`hist`.`numnf`, `hist`.`mesano`) AS `CompetFat`, " & vbCrLf
                whAuxiliar &= "        CAST(IF(`hist`.`grupo` = 'A', " & vbCrLf
                whAuxiliar &= "                `BUSCAVALORITEM`(`hist`.`itensserv`, '0000000000'), " & vbCrLf
                whAuxiliar &= "                IF(`hist`.`tarifa_branca` = 1, " & vbCrLf
                whAuxiliar &= "                   `BUSCAVALORITEM`(`hist`.`itensserv`, '0302010290'), " & vbCrLf
                whAuxiliar &= "                   `BUSCAVALORITEM`(`hist`.`itensserv`, '0000000000'))) AS DECIMAL(12,4)) AS `vFat`, " & vbCrLf
                whAuxiliar &= "        '2' AS `uMed`, " & vbCrLf
                whAuxiliar &= "        `hist`.`dias` AS `qtdDias`, " & vbCrLf
                ' Group 2 is shown only when the current invoice has tarifa_branca 1.
                whAuxiliar &= "        IF(`nf`.`tarifa_branca` = 1, 1, 0) AS `imprime` " & vbCrLf
                whAuxiliar &= String.Format(" FROM `{0}` `nf` ", tabela_nf) & vbCrLf
                whAuxiliar &= " INNER JOIN `nf` `hist` ON `hist`.`unid_id` = `nf`.`unid_id` AND `hist`.`cons_id` = `nf`.`cons_id` " & vbCrLf
                whAuxiliar &= String.Format(" WHERE `nf`.`numnf` = '{0}' ", numnf) & vbCrLf
                whAuxiliar &= String.Format("   AND `nf`.`anomes_fat` = '{0}' ", anomes_fat) & vbCrLf
                whAuxiliar &= "   AND `hist`.`flgst` NOT IN ('C', 'S') " & vbCrLf
                whAuxiliar &= "   AND `get_anomes_original`(`hist`.`numnf`, `hist`.`mesano`) <= `nf`.`anomes_fat` " & vbCrLf
                whAuxiliar &= " ORDER BY `CompetFat` DESC " & vbCrLf
                whAuxiliar &= " LIMIT 13 " & vbCrLf
                whAuxiliar &= ") " & vbCrLf
                whAuxiliar &= " UNION ALL " & vbCrLf
                whAuxiliar &= "(" & vbCrLf
                whAuxiliar &= " SELECT 3 AS `grupo`, " & vbCrLf
                whAuxiliar &= "        3 AS `ordem_grupo`, " & vbCrLf
                ' The label depends on the current invoice: Consumo Fora Ponta for group A or
                ' tarifa_branca, plain Consumo otherwise.
                whAuxiliar &= "        IF(`nf`.`grupo` = 'A' OR `nf`.`tarifa_branca` = 1, 'Consumo Fora Ponta', 'Consumo') AS `xGrandFat`, " & vbCrLf
                whAuxiliar &= "        `get_anomes_original`(`hist`.`numnf`, `hist`.`mesano`) AS `CompetFat`, " & vbCrLf
                whAuxiliar &= "        CAST(IF(`hist`.`grupo` = 'A', " & vbCrLf
                whAuxiliar &= "                `BUSCAVALORITEM`(`hist`.`itensserv`, '0302010011') - `BUSCAVALORITEM`(`hist`.`itensserv`, '0302012027'), " & vbCrLf
                ' For non-A history with tarifa_branca, the item read for vFat depends on whether
                ' another item's value is non-zero. When it is zero, the row falls to the other
                ' item, the same one read for history without tarifa_branca.
                whAuxiliar &= "                IF(`hist`.`tarifa_branca` = 1 AND `BUSCAVALORITEM`(`hist`.`itensserv`, '0307010090') <> 0, " & vbCrLf
                whAuxiliar &= "                   `BUSCAVALORITEM`(`hist`.`itensserv`, '0302010390'), " & vbCrLf
                whAuxiliar &= "                   `BUSCAVALORITEM`(`hist`.`itensserv`, '030201009'))) AS DECIMAL(12,4)) AS `vFat`, " & vbCrLf
                whAuxiliar &= "        '2' AS `uMed`, " & vbCrLf
                whAuxiliar &= "        `hist`.`dias` AS `qtdDias`, " & vbCrLf
                ' Group 3 is kept unless usina is 1. A NULL usina makes the test false, so the
                ' group is kept.
                whAuxiliar &= "        IF(`nf`.`usina` = 1, 0, 1) AS `imprime` " & vbCrLf
                whAuxiliar &= String.Format(" FROM `{0}` `nf` ", tabela_nf) & vbCrLf
                whAuxiliar &= " INNER JOIN `nf` `hist` ON `hist`.`unid_id` = `nf`.`unid_id` AND `hist`.`cons_id` = `nf`.`cons_id` " & vbCrLf
                whAuxiliar &= String.Format(" WHERE `nf`.`numnf` = '{0}' ", numnf) & vbCrLf
                whAuxiliar &= String.Format("   AND `nf`.`anomes_fat` = '{0}' ", anomes_fat) & vbCrLf
                whAuxiliar &= "   AND `hist`.`flgst` NOT IN ('C', 'S') " & vbCrLf
                whAuxiliar &= "   AND `get_anomes_original`(`hist`.`numnf`, `hist`.`mesano`) <= `nf`.`anomes_fat` " & vbCrLf
                whAuxiliar &= " ORDER BY `CompetFat` DESC " & vbCrLf
                whAuxiliar &= " LIMIT 13 " & vbCrLf
                whAuxiliar &= ") " & vbCrLf
                whAuxiliar &= " UNION ALL " & vbCrLf
                whAuxiliar &= "(" & vbCrLf
                whAuxiliar &= " SELECT 4 AS `grupo`, " & vbCrLf
                whAuxiliar &= "        4 AS `ordem_grupo`, " & vbCrLf
                whAuxiliar &= "        'Consumo Reservado Ponta' AS `xGrandFat`, " & vbCrLf
                whAuxiliar &= "        `get_anomes_original`(`hist`.`numnf`, `hist`.`mesano`) AS `CompetFat`, " & vbCrLf
                whAuxiliar &= "        CAST(`BUSCAVALORITEM`(`hist`.`itensserv`, '0000000000') AS DECIMAL(12,4)) AS `vFat`, " & vbCrLf
                whAuxiliar &= "        '2' AS `uMed`, " & vbCrLf
                whAuxiliar &= "        `hist`.`dias` AS `qtdDias`, " & vbCrLf
                ' Group 4 requires irrigacao_aquicultura 1, group A or tarifa_branca, and usina 0.
                ' A NULL in any of these flags drops the group.
                whAuxiliar &= "        IF(`nf`.`irrigacao_aquicultura` = 1 AND (`nf`.`grupo` = 'A' OR `nf`.`tarifa_branca` = 1) AND `nf`.`usina` = 0, 1, 0) AS `imprime` " & vbCrLf
                whAuxiliar &= String.Format(" FROM `{0}` `nf` ", tabela_nf) & vbCrLf
                whAuxiliar &= " INNER JOIN `nf` `hist` ON `hist`.`unid_id` = `nf`.`unid_id` AND `hist`.`cons_id` = `nf`.`cons_id` " & vbCrLf
                whAuxiliar &= String.Format(" WHERE `nf`.`numnf` = '{0}' ", numnf) & vbCrLf
                whAuxiliar &= String.Format("   AND `nf`.`anomes_fat` = '{0}' ", anomes_fat) & vbCrLf
                whAuxiliar &= "   AND `hist`.`flgst` NOT IN ('C', 'S') " & vbCrLf
                whAuxiliar &= "   AND `get_anomes_original`(`hist`.`numnf`, `hist`.`mesano`) <= `nf`.`anomes_fat` " & vbCrLf
                whAuxiliar &= " ORDER BY `CompetFat` DESC LIMIT 13 " & vbCrLf
                whAuxiliar &= ") " & vbCrLf
                whAuxiliar &= " UNION ALL " & vbCrLf
                whAuxiliar &= "(" & vbCrLf
                whAuxiliar &= " SELECT 5 AS `grupo`, " & vbCrLf
                whAuxiliar &= "        5 AS `ordem_grupo`, " & vbCrLf
                whAuxiliar &= "        'Consumo Reservado Intermediário' AS `xGrandFat`, " & vbCrLf
                whAuxiliar &= "        `get_anomes_original`(`hist`.`numnf`, `hist`.`mesano`) AS `CompetFat`, " & vbCrLf
                whAuxiliar &= "        CAST(`BUSCAVALORITEM`(`hist`.`itensserv`, '0000000000') AS DECIMAL(12,4)) AS `vFat`, " & vbCrLf
                whAuxiliar &= "        '2' AS `uMed`, " & vbCrLf
                whAuxiliar &= "        `hist`.`dias` AS `qtdDias`, " & vbCrLf
                ' Group 5 needs irrigacao_aquicultura and tarifa_branca both equal to 1 on the
                ' current invoice.
                whAuxiliar &= "        IF(`nf`.`irrigacao_aquicultura` = 1 AND `nf`.`tarifa_branca` = 1, 1, 0) AS `imprime` " & vbCrLf
                whAuxiliar &= String.Format(" FROM `{0}` `nf` ", tabela_nf) & vbCrLf
                whAuxiliar &= " INNER JOIN `nf` `hist` ON `hist`.`unid_id` = `nf`.`unid_id` AND `hist`.`cons_id` = `nf`.`cons_id` " & vbCrLf
                whAuxiliar &= String.Format(" WHERE `nf`.`numnf` = '{0}' ", numnf) & vbCrLf
                whAuxiliar &= String.Format("   AND `nf`.`anomes_fat` = '{0}' ", anomes_fat) & vbCrLf
                whAuxiliar &= "   AND `hist`.`flgst` NOT IN ('C', 'S') " & vbCrLf
                whAuxiliar &= "   AND `get_anomes_original`(`hist`.`numnf`, `hist`.`mesano`) <= `nf`.`anomes_fat` " & vbCrLf
                whAuxiliar &= " ORDER BY `CompetFat` DESC LIMIT 13 " & vbCrLf
                whAuxiliar &= ") " & vbCrLf
                whAuxiliar &= " UNION ALL " & vbCrLf
                whAuxiliar &= "(" & vbCrLf
                whAuxiliar &= " SELECT 6 AS `grupo`, " & vbCrLf
                whAuxiliar &= "        6 AS `ordem_grupo`, " & vbCrLf
                whAuxiliar &= "        IF(`nf`.`grupo` = 'A' OR `nf`.`tarifa_branca` = 1, 'Consumo Reservado Fora Ponta', 'Consumo Reservado') AS `xGrandFat`, " & vbCrLf
                whAuxiliar &= "        `get_anomes_original`(`hist`.`numnf`, `hist`.`mesano`) AS `CompetFat`, " & vbCrLf
                whAuxiliar &= "        CAST(IF(`hist`.`grupo` = 'A', " & vbCrLf
                whAuxiliar &= "                `BUSCAVALORITEM`(`hist`.`itensserv`, '0000000000'), " & vbCrLf
                whAuxiliar &= "                IF(`hist`.`tarifa_branca` = 1, " & vbCrLf
                whAuxiliar &= "                   `BUSCAVALORITEM`(`hist`.`itensserv`, '0000000000'), " & vbCrLf
                whAuxiliar &= "                   `BUSCAVALORITEM`(`hist`.`itensserv`, '0302990054'))) AS DECIMAL (12, 4)) AS `vFat`, " & vbCrLf
                whAuxiliar &= "        '2' AS `uMed`, " & vbCrLf
                whAuxiliar &= "        `hist`.`dias` AS `qtdDias`, " & vbCrLf
                ' Group 6 needs irrigacao_aquicultura 1 and usina 0. Its label becomes Consumo
                ' Reservado Fora Ponta or Consumo Reservado by the same test group 3 uses.
                whAuxiliar &= "        IF(`nf`.`irrigacao_aquicultura` = 1 AND `nf`.`usina` = 0, 1, 0) AS `imprime` " & vbCrLf
                whAuxiliar &= String.Format(" FROM `{0}` `nf` ", tabela_nf) & vbCrLf
                whAuxiliar &= " INNER JOIN `nf` `hist` ON `hist`.`unid_id` = `nf`.`unid_id` AND `hist`.`cons_id` = `nf`.`cons_id` " & vbCrLf
                whAuxiliar &= String.Format(" WHERE `nf`.`numnf` = '{0}' ", numnf) & vbCrLf
                whAuxiliar &= String.Format("   AND `nf`.`anomes_fat` = '{0}' ", anomes_fat) & vbCrLf
                whAuxiliar &= "   AND `hist`.`flgst` NOT IN ('C', 'S') " & vbCrLf
                whAuxiliar &= "   AND `get_anomes_original`(`hist`.`numnf`, `hist`.`mesano`) <= `nf`.`anomes_fat` " & vbCrLf
                whAuxiliar &= " ORDER BY `CompetFat` DESC LIMIT 13 " & vbCrLf
                whAuxiliar &= ") " & vbCrLf
                whAuxiliar &= " UNION ALL " & vbCrLf
                whAuxiliar &= "(" & vbCrLf
                whAuxiliar &= " SELECT 7 AS `grupo`, " & vbCrLf
                whAuxiliar &= "        7 AS `ordem_grupo`, " & vbCrLf
                whAuxiliar &= "        'Energia Compensada Ponta' AS `xGrandFat`, " & vbCrLf
                whAuxiliar &= "        `get_anomes_original`(`hist`.`numnf`, `hist`.`mesano`) AS `CompetFat`, " & vbCrLf
                whAuxiliar &= "        CAST(IF(`hist`.`grupo` = 'A', " & vbCrLf
                whAuxiliar &= "                `BUSCAVALORITEM`(`hist`.`itensserv`, '0302012020'), " & vbCrLf
                whAuxiliar &= "                IF(`hist`.`tarifa_branca` = 1, " & vbCrLf
                whAuxiliar &= "                   `BUSCAVALORITEM`(`hist`.`itensserv`, '0303010190'), " & vbCrLf
                ' Non-A history without tarifa_branca contributes 0 instead of reading an item.
                whAuxiliar &= "                   0)) AS DECIMAL (12, 4)) AS `vFat`, " & vbCrLf
                whAuxiliar &= "        '2' AS `uMed`, " & vbCrLf
                whAuxiliar &= "        `hist`.`dias` AS `qtdDias`, " & vbCrLf
                ' Groups 7 to 9 require micro_geracao or micro_geracao_distribuida on the current
                ' invoice. Group 7 also needs group A or tarifa_branca together with usina 0,
                ' group 8 needs tarifa_branca, and group 9 needs only usina 0.
                whAuxiliar &= "        IF((`nf`.`micro_geracao` = 1 OR `nf`.`micro_geracao_distribuida` = 1) AND (`nf`.`grupo` = 'A' OR `nf`.`tarifa_branca` = 1) AND `nf`.`usina` = 0, 1, 0) AS `imprime` " & vbCrLf
                whAuxiliar &= String.Format(" FROM `{0}` `nf` ", tabela_nf) & vbCrLf
                whAuxiliar &= " INNER JOIN `nf` `hist` ON `hist`.`unid_id` = `nf`.`unid_id` AND `hist`.`cons_id` = `nf`.`cons_id` " & vbCrLf
                whAuxiliar &= String.Format(" WHERE `nf`.`numnf` = '{0}' ", numnf) & vbCrLf
                whAuxiliar &= String.Format("   AND `nf`.`anomes_fat` = '{0}' ", anomes_fat) & vbCrLf
                whAuxiliar &= "   AND `hist`.`flgst` NOT IN ('C', 'S') " & vbCrLf
                whAuxiliar &= "   AND `get_anomes_original`(`hist`.`numnf`, `hist`.`mesano`) <= `nf`.`anomes_fat` " & vbCrLf
                whAuxiliar &= " ORDER BY `CompetFat` DESC LIMIT 13 " & vbCrLf
                whAuxiliar &= ") " & vbCrLf
                whAuxiliar &= " UNION ALL " & vbCrLf
                whAuxiliar &= "(" & vbCrLf
                whAuxiliar &= " SELECT 8 AS `grupo`, " & vbCrLf
                whAuxiliar &= "        8 AS `ordem_grupo`, " & vbCrLf
                whAuxiliar &= "        'Energia Compensada Intermediário' AS `xGrandFat`, " & vbCrLf
                whAuxiliar &= "        `get_anomes_original`(`hist`.`numnf`, `hist`.`mesano`) AS `CompetFat`, " & vbCrLf
                whAuxiliar &= "        CAST(IF(`hist`.`grupo` = 'A', " & vbCrLf
                whAuxiliar &= "                `BUSCAVALORITEM`(`hist`.`itensserv`, '0000000000'), " & vbCrLf
                whAuxiliar &= "                IF(`hist`.`tarifa_branca` = 1, " & vbCrLf
                whAuxiliar &= "                   `BUSCAVALORITEM`(`hist`.`itensserv`, '0303010290'), " & vbCrLf
                whAuxiliar &= "                   0)) AS DECIMAL (12, 4)) AS `vFat`, " & vbCrLf
                whAuxiliar &= "        '2' AS `uMed`, " & vbCrLf
                whAuxiliar &= "        `hist`.`dias` AS `qtdDias`, " & vbCrLf
                whAuxiliar &= "        IF((`nf`.`micro_geracao` = 1 OR `nf`.`micro_geracao_distribuida` = 1) AND `nf`.`tarifa_branca` = 1, 1, 0) AS `imprime` " & vbCrLf
                whAuxiliar &= String.Format(" FROM `{0}` `nf` ", tabela_nf) & vbCrLf
                whAuxiliar &= " INNER JOIN `nf` `hist` ON `hist`.`unid_id` = `nf`.`unid_id` AND `hist`.`cons_id` = `nf`.`cons_id` " & vbCrLf
                whAuxiliar &= String.Format(" WHERE `nf`.`numnf` = '{0}' ", numnf) & vbCrLf
                whAuxiliar &= String.Format("   AND `nf`.`anomes_fat` = '{0}' ", anomes_fat) & vbCrLf
                whAuxiliar &= "   AND `hist`.`flgst` NOT IN ('C', 'S') " & vbCrLf
                whAuxiliar &= "   AND `get_anomes_original`(`hist`.`numnf`, `hist`.`mesano`) <= `nf`.`anomes_fat` " & vbCrLf
                whAuxiliar &= " ORDER BY `CompetFat` DESC LIMIT 13 " & vbCrLf
                whAuxiliar &= ") " & vbCrLf
                whAuxiliar &= " UNION ALL " & vbCrLf
                whAuxiliar &= "(" & vbCrLf
                whAuxiliar &= " SELECT 9 AS `grupo`, " & vbCrLf
                whAuxiliar &= "        9 AS `ordem_grupo`, " & vbCrLf
                whAuxiliar &= "        IF(`nf`.`grupo` = 'A' OR `nf`.`tarifa_branca` = 1, 'Energia Compensada Fora Ponta', 'Energia Compensada') AS `xGrandFat`, " & vbCrLf
                whAuxiliar &= "        `get_anomes_original`(`hist`.`numnf`, `hist`.`mesano`) AS `CompetFat`, " & vbCrLf
                whAuxiliar &= "        CAST(IF(`hist`.`grupo` = 'A', " & vbCrLf
                whAuxiliar &= "                `BUSCAVALORITEM`(`hist`.`itensserv`, '0302012027'), " & vbCrLf
                whAuxiliar &= "                IF(`hist`.`tarifa_branca` = 1, " & vbCrLf
                whAuxiliar &= "                   `BUSCAVALORITEM`(`hist`.`itensserv`, '0303010390'), " & vbCrLf
                whAuxiliar &= "                   `BUSCAVALORITEM`(`hist`.`itensserv`, '0302020992'))) AS DECIMAL (12, 4)) AS `vFat`, " & vbCrLf
                whAuxiliar &= "        '2' AS `uMed`, " & vbCrLf
                whAuxiliar &= "        `hist`.`dias` AS `qtdDias`, " & vbCrLf
                whAuxiliar &= "        IF((`nf`.`micro_geracao` = 1 OR `nf`.`micro_geracao_distribuida` = 1) AND `nf`.`usina` = 0, 1, 0) AS `imprime` " & vbCrLf
                whAuxiliar &= String.Format(" FROM `{0}` `nf` ", tabela_nf) & vbCrLf
                whAuxiliar &= " INNER JOIN `nf` `hist` ON `hist`.`unid_id` = `nf`.`unid_id` AND `hist`.`cons_id` = `nf`.`cons_id` " & vbCrLf
                whAuxiliar &= String.Format(" WHERE `nf`.`numnf` = '{0}' ", numnf) & vbCrLf
                whAuxiliar &= String.Format("   AND `nf`.`anomes_fat` = '{0}' ", anomes_fat) & vbCrLf
                whAuxiliar &= "   AND `hist`.`flgst` NOT IN ('C', 'S') " & vbCrLf
                whAuxiliar &= "   AND `get_anomes_original`(`hist`.`numnf`, `hist`.`mesano`) <= `nf`.`anomes_fat` " & vbCrLf
                whAuxiliar &= " ORDER BY `CompetFat` DESC LIMIT 13 " & vbCrLf
                whAuxiliar &= ") " & vbCrLf
                whAuxiliar &= " UNION ALL " & vbCrLf
                whAuxiliar &= "(" & vbCrLf
                whAuxiliar &= " SELECT 10 AS `grupo`, " & vbCrLf
                whAuxiliar &= "        10 AS `ordem_grupo`, " & vbCrLf
                whAuxiliar &= "        'Demanda Ponta' AS `xGrandFat`, " & vbCrLf
                whAuxiliar &= "        `get_anomes_original`(`hist`.`numnf`, `hist`.`mesano`) AS `CompetFat`, " & vbCrLf
                ' The demand groups have no tarifa_branca branch: history rows outside group A
                ' contribute 0.
                whAuxiliar &= "        CAST(IF(`hist`.`grupo` = 'A', `BUSCAVALORITEM`(`hist`.`itensserv`, '0302010021') + `BUSCAVALORITEM`(`hist`.`itensserv`, '0302010121'), 0) AS DECIMAL (12, 4)) AS `vFat`, " & vbCrLf
                whAuxiliar &= "        '1' AS `uMed`, " & vbCrLf
                whAuxiliar &= "        `hist`.`dias` AS `qtdDias`, " & vbCrLf
                ' Unlike the other groups, group 10 tests hist, not nf. imprime can differ from
                ' one history row to the next, so some of its 13 rows may be dropped individually
                ' by the outer filter.
                whAuxiliar &= "        IF(`hist`.`grupo` = 'A' AND ((MID(`hist`.`ta`, 3, 2) IN ('A3', 'AL') AND `hist`.`livre_verde` = 0) OR MID(`hist`.`ta`, 3, 2) IN ('AA')), 1, 0) AS `imprime` " & vbCrLf
                whAuxiliar &= String.Format(" FROM `{0}` `nf` ", tabela_nf) & vbCrLf
                whAuxiliar &= " INNER JOIN `nf` `hist` ON `hist`.`unid_id` = `nf`.`unid_id` AND `hist`.`cons_id` = `nf`.`cons_id` " & vbCrLf
                whAuxiliar &= String.Format(" WHERE `nf`.`numnf` = '{0}' ", numnf) & vbCrLf
                whAuxiliar &= String.Format("   AND `nf`.`anomes_fat` = '{0}' ", anomes_fat) & vbCrLf
                whAuxiliar &= "   AND `hist`.`flgst` NOT IN ('C', 'S') " & vbCrLf
                whAuxiliar &= "   AND `get_anomes_original`(`hist`.`numnf`, `hist`.`mesano`) <= `nf`.`anomes_fat` " & vbCrLf
                whAuxiliar &= " ORDER BY `CompetFat` DESC LIMIT 13 " & vbCrLf
                whAuxiliar &= ") " & vbCrLf
                whAuxiliar &= " UNION ALL " & vbCrLf
                whAuxiliar &= "(" & vbCrLf
                whAuxiliar &= " SELECT 11 AS `grupo`, " & vbCrLf
                whAuxiliar &= "        11 AS `ordem_grupo`, " & vbCrLf
                ' Group 11's label is chosen per history row from hist.ta and hist.livre_verde, so
                ' rows of one group carry different labels when hist.ta differs across the
                ' history.
                whAuxiliar &= "        IF(((MID(`hist`.`ta`, 3, 2) IN ('A3', 'AL') AND `hist`.`livre_verde` = 0) OR MID(`hist`.`ta`, 3, 2) IN ('AA')), 'Demanda Ponta', 'Demanda') AS `xGrandFat`, " & vbCrLf
                whAuxiliar &= "        `get_anomes_original`(`hist`.`numnf`, `hist`.`mesano`) AS `CompetFat`, " & vbCrLf
                whAuxiliar &= "        CAST(IF(`hist`.`grupo` = 'A', `BUSCAVALORITEM`(`hist`.`itensserv`, '0302010025') + `BUSCAVALORITEM`(`hist`.`itensserv`, '0302010123'), 0) AS DECIMAL (12, 4)) AS `vFat`, " & vbCrLf
                whAuxiliar &= "        '1' AS `uMed`, " & vbCrLf
                whAuxiliar &= "        `hist`.`dias` AS `qtdDias`, " & vbCrLf
                ' Groups 11, 12, 13 and 15 are shown for any current invoice of group A and hidden
                ' otherwise.
                whAuxiliar &= "        IF(`nf`.`grupo` = 'A', 1, 0) AS `imprime` " & vbCrLf
                whAuxiliar &= String.Format(" FROM `{0}` `nf` ", tabela_nf) & vbCrLf
                whAuxiliar &= " INNER JOIN `nf` `hist` ON `hist`.`unid_id` = `nf`.`unid_id` AND `hist`.`cons_id` = `nf`.`cons_id` " & vbCrLf
                whAuxiliar &= String.Format(" WHERE `nf`.`numnf` = '{0}' ", numnf) & vbCrLf
                whAuxiliar &= String.Format("   AND `nf`.`anomes_fat` = '{0}' ", anomes_fat) & vbCrLf
                whAuxiliar &= "   AND `hist`.`flgst` NOT IN ('C', 'S') " & vbCrLf
                whAuxiliar &= "   AND `get_anomes_original`(`hist`.`numnf`, `hist`.`mesano`) <= `nf`.`anomes_fat` " & vbCrLf
                whAuxiliar &= " ORDER BY `CompetFat` DESC LIMIT 13 " & vbCrLf
                whAuxiliar &= ") " & vbCrLf
                whAuxiliar &= " UNION ALL " & vbCrLf
                whAuxiliar &= "(" & vbCrLf
                whAuxiliar &= " SELECT 12 AS `grupo`, " & vbCrLf
                whAuxiliar &= "        12 AS `ordem_grupo`, " & vbCrLf
                whAuxiliar &= "        'Energia Reativa Ponta' AS `xGrandFat`, " & vbCrLf
                whAuxiliar &= "        `get_anomes_original`(`hist`.`numnf`, `hist`.`mesano`) AS `CompetFat`, " & vbCrLf
                ' The reactive-energy groups 12 and 13 each read a single item for group A history
                ' and give 0 for all other rows.
                whAuxiliar &= "        CAST(IF(`hist`.`grupo` = 'A', `BUSCAVALORITEM`(`hist`.`itensserv`, '0302010013'), 0) AS DECIMAL (12, 4)) AS `vFat`, " & vbCrLf
                whAuxiliar &= "        '4' AS `uMed`, " & vbCrLf
                whAuxiliar &= "        `hist`.`dias` AS `qtdDias`, " & vbCrLf
                whAuxiliar &= "        IF(`nf`.`grupo` = 'A', 1, 0) AS `imprime` " & vbCrLf
                whAuxiliar &= String.Format(" FROM `{0}` `nf` ", tabela_nf) & vbCrLf
                whAuxiliar &= " INNER JOIN `nf` `hist` ON `hist`.`unid_id` = `nf`.`unid_id` AND `hist`.`cons_id` = `nf`.`cons_id` " & vbCrLf
                whAuxiliar &= String.Format(" WHERE `nf`.`numnf` = '{0}' ", numnf) & vbCrLf
                whAuxiliar &= String.Format("   AND `nf`.`anomes_fat` = '{0}' ", anomes_fat) & vbCrLf
                whAuxiliar &= "   AND `hist`.`flgst` NOT IN ('C', 'S') " & vbCrLf
                whAuxiliar &= "   AND `get_anomes_original`(`hist`.`numnf`, `hist`.`mesano`) <= `nf`.`anomes_fat` " & vbCrLf
                whAuxiliar &= " ORDER BY `CompetFat` DESC LIMIT 13 " & vbCrLf
                whAuxiliar &= ") " & vbCrLf
                whAuxiliar &= " UNION ALL " & vbCrLf
                whAuxiliar &= "(" & vbCrLf
                whAuxiliar &= " SELECT 13 AS `grupo`, " & vbCrLf
                whAuxiliar &= "        13 AS `ordem_grupo`, " & vbCrLf
                whAuxiliar &= "        'Energia Reativa Fora Ponta' AS `xGrandFat`, " & vbCrLf
                whAuxiliar &= "        `get_anomes_original`(`hist`.`numnf`, `hist`.`mesano`) AS `CompetFat`, " & vbCrLf
                whAuxiliar &= "        CAST(IF(`hist`.`grupo` = 'A', `BUSCAVALORITEM`(`hist`.`itensserv`, '0302010014'), 0) AS DECIMAL (12, 4)) AS `vFat`, " & vbCrLf
                whAuxiliar &= "        '4' AS `uMed`, " & vbCrLf
                whAuxiliar &= "        `hist`.`dias` AS `qtdDias`, " & vbCrLf
                whAuxiliar &= "        IF(`nf`.`grupo` = 'A', 1, 0) AS `imprime` " & vbCrLf
                whAuxiliar &= String.Format(" FROM `{0}` `nf` ", tabela_nf) & vbCrLf
                whAuxiliar &= " INNER JOIN `nf` `hist` ON `hist`.`unid_id` = `nf`.`unid_id` AND `hist`.`cons_id` = `nf`.`cons_id` " & vbCrLf
                whAuxiliar &= String.Format(" WHERE `nf`.`numnf` = '{0}' ", numnf) & vbCrLf
                whAuxiliar &= String.Format("   AND `nf`.`anomes_fat` = '{0}' ", anomes_fat) & vbCrLf
                whAuxiliar &= "   AND `hist`.`flgst` NOT IN ('C', 'S') " & vbCrLf
                whAuxiliar &= "   AND `get_anomes_original`(`hist`.`numnf`, `hist`.`mesano`) <= `nf`.`anomes_fat` " & vbCrLf
                whAuxiliar &= " ORDER BY `CompetFat` DESC LIMIT 13 " & vbCrLf
                whAuxiliar &= ") " & vbCrLf
                whAuxiliar &= " UNION ALL " & vbCrLf
                whAuxiliar &= "(" & vbCrLf
                whAuxiliar &= " SELECT 14 AS `grupo`, " & vbCrLf
                whAuxiliar &= "        14 AS `ordem_grupo`, " & vbCrLf
                whAuxiliar &= "        'Demanda Reativa Ponta' AS `xGrandFat`, " & vbCrLf
                whAuxiliar &= "        `get_anomes_original`(`hist`.`numnf`, `hist`.`mesano`) AS `CompetFat`, " & vbCrLf
                whAuxiliar &= "        CAST(IF(`hist`.`grupo` = 'A', `BUSCAVALORITEM`(`hist`.`itensserv`, '0302010027'), 0) AS DECIMAL (12, 4)) AS `vFat`, " & vbCrLf
                whAuxiliar &= "        '3' AS `uMed`, " & vbCrLf
                whAuxiliar &= "        `hist`.`dias` AS `qtdDias`, " & vbCrLf
                ' Group 14 applies group 10's tariff test to the current invoice nf instead of
                ' hist, so its 13 rows are kept or dropped together.
                whAuxiliar &= "        IF(`nf`.`grupo` = 'A' AND ((MID(`nf`.`ta`, 3, 2) IN ('A3', 'AL') AND `nf`.`livre_verde` = 0) OR MID(`nf`.`ta`, 3, 2) IN ('AA')), 1, 0) AS `imprime` " & vbCrLf
                whAuxiliar &= String.Format(" FROM `{0}` `nf` ", tabela_nf) & vbCrLf
                whAuxiliar &= " INNER JOIN `nf` `hist` ON `hist`.`unid_id` = `nf`.`unid_id` AND `hist`.`cons_id` = `nf`.`cons_id` " & vbCrLf
                whAuxiliar &= String.Format(" WHERE `nf`.`numnf` = '{0}' ", numnf) & vbCrLf
                whAuxiliar &= String.Format("   AND `nf`.`anomes_fat` = '{0}' ", anomes_fat) & vbCrLf
                whAuxiliar &= "   AND `hist`.`flgst` NOT IN ('C', 'S') " & vbCrLf
                whAuxiliar &= "   AND `get_anomes_original`(`hist`.`numnf`, `hist`.`mesano`) <= `nf`.`anomes_fat` " & vbCrLf
                whAuxiliar &= " ORDER BY `CompetFat` DESC LIMIT 13 " & vbCrLf
                whAuxiliar &= ") " & vbCrLf
                whAuxiliar &= " UNION ALL " & vbCrLf
                whAuxiliar &= "(" & vbCrLf
                whAuxiliar &= " SELECT 15 AS `grupo`, " & vbCrLf
                whAuxiliar &= "        15 AS `ordem_grupo`, " & vbCrLf
                whAuxiliar &= "        IF(((MID(`hist`.`ta`, 3, 2) IN ('A3', 'AL') AND `hist`.`livre_verde` = 0) OR MID(`hist`.`ta`, 3, 2) IN ('AA')), 'Demanda Reativa Fora Ponta', 'Demanda Reativa') AS `xGrandFat`, " & vbCrLf
                whAuxiliar &= "        `get_anomes_original`(`hist`.`numnf`, `hist`.`mesano`) AS `CompetFat`, " & vbCrLf
                whAuxiliar &= "        CAST(IF(`hist`.`grupo` = 'A', `BUSCAVALORITEM`(`hist`.`itensserv`, '0302010028'), 0) AS DECIMAL (12, 4)) AS `vFat`, " & vbCrLf
                whAuxiliar &= "        '3' AS `uMed`, " & vbCrLf
                whAuxiliar &= "        `hist`.`dias` AS `qtdDias`, " & vbCrLf
                whAuxiliar &= "        IF(`nf`.`grupo` = 'A', 1, 0) AS `imprime` " & vbCrLf
                whAuxiliar &= String.Format(" FROM `{0}` `nf` ", tabela_nf) & vbCrLf
                whAuxiliar &= " INNER JOIN `nf` `hist` ON `hist`.`unid_id` = `nf`.`unid_id` AND `hist`.`cons_id` = `nf`.`cons_id` " & vbCrLf
                whAuxiliar &= String.Format(" WHERE `nf`.`numnf` = '{0}' ", numnf) & vbCrLf
                whAuxiliar &= String.Format("   AND `nf`.`anomes_fat` = '{0}' ", anomes_fat) & vbCrLf
                whAuxiliar &= "   AND `hist`.`flgst` NOT IN ('C', 'S') " & vbCrLf
                whAuxiliar &= "   AND `get_anomes_original`(`hist`.`numnf`, `hist`.`mesano`) <= `nf`.`anomes_fat` " & vbCrLf
                whAuxiliar &= " ORDER BY `CompetFat` DESC LIMIT 13 " & vbCrLf
                whAuxiliar &= ") " & vbCrLf
                ' The derived table needs the alias historico for MySQL to accept it. The imprime
                ' filter runs only here, after each branch has already taken its 13 rows, so a
                ' dropped row does not let an older competence take its place.
                whAuxiliar &= " ) `historico` " & vbCrLf
                whAuxiliar &= " WHERE `historico`.`imprime` = 1 " & vbCrLf
                ' Rows come out grouped by ordem_grupo and, within each group, with the newest
                ' competence first.
                whAuxiliar &= " ORDER BY `historico`.`ordem_grupo`, `historico`.`CompetFat` DESC "
        End Select

        ' The built SQL travels to the repository in QUERY_NAME. Consultar2 runs it, and its
        ' DataTable becomes the return value.
        entidadeAtualizaBancoDados.QUERY_NAME = whAuxiliar
        res = repositora.Consultar2(entidadeAtualizaBancoDados)

        ' Only the ide result has a chNF3e column, hence the flag. An empty result leaves chave
        ' untouched, so a caller cannot treat an unchanged chave as a valid key.
        If telaFinalizada And res.Rows.Count > 0 Then
            ' Only the first row is used. The 44-character key gains the four-character prefix
            ' NF3e, giving 48 characters in chave.
            chave = String.Format("NF3e{0}", res.Rows(0)("chNF3e"))
        End If

        Return res
    End Function

End Class
