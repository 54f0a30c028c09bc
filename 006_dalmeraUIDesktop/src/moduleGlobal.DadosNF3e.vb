Option Strict Off
Option Explicit On
Imports dalmera.ENTIDADE

Partial Public Module moduleGlobal

                    ''' <summary>
                    ''' Builds and runs one query for the invoice section named by tipo ("ide",
                    ''' "emit", "dest", "acessante", "contratos", "medidores", "itens", "total",
                    ''' "fat", "aneel", "leituras" or "config") and returns its rows. numnf and
                    ''' anomes_fat together pick the invoice, and tabelanf names the invoice table,
                    ''' with "nf" as the default. chave is written only by "ide", and only when that
                    ''' query returns a row. Any other tipo value leaves the query text empty.
                    ''' </summary>
                    Public Function BuscaDadosNF3e(ByVal tipo As String, _
                                                    ByVal numnf As String, _
                                                    ByVal anomes_fat As String, _
                                                    Optional tabelanf As String = "nf", Optional ByRef chave As String = "") As DataTable


        Dim COMANDO_SQL As String = ""
        Dim ENTIDADE = New entidadeAtualizaBancoDados
        Dim REPOSITORIO = New dalmera.BLL.Repositorio.repositorioAtualizaBancoDados
        Dim _retorno_funcao As DataTable

        Dim _existechave As Boolean = False

        ' Backticks in the table name are doubled so the name stays inside the `...` quoting used
        ' in every FROM.
        Dim tabelaNota As String = Replace(tabelanf, "`", "``")
        ' MySQL reads backslash as an escape inside quoted strings by default, so backslashes are
        ' doubled along with single quotes. These two values are later placed between single
        ' quotes.
        numnf = Replace(Replace(numnf, "\", "\\"), "'", "''")
        anomes_fat = Replace(Replace(anomes_fat, "\", "\\"), "'", "''")

        Select Case tipo
            '=================================================================================================================================
            'identificação da NF3e/ NFCom...
            '=================================================================================================================================
            Case "ide"

                COMANDO_SQL = ""
                ' The query nests three levels. The innermost builds raw fields, the middle adds
                ' chave43, and the outer adds the check digit and the full key.
                COMANDO_SQL = COMANDO_SQL & " SELECT `x`.`cUF`, " + vbNewLine
                COMANDO_SQL = COMANDO_SQL & "        `x`.`tpAmb`, " + vbNewLine
                COMANDO_SQL = COMANDO_SQL & "        `x`.`mod`, " + vbNewLine
                COMANDO_SQL = COMANDO_SQL & "        `x`.`serie`, " + vbNewLine
                COMANDO_SQL = COMANDO_SQL & "        `x`.`nNF`, " + vbNewLine
                COMANDO_SQL = COMANDO_SQL & "        `x`.`cNF`, " + vbNewLine
                ' CalcularDV_NF3e runs once here and again for chNF3e. Both calls receive the same
                ' chave43, so cDV always equals the final character(s) appended to the key.
                COMANDO_SQL = COMANDO_SQL & "        CalcularDV_NF3e(`x`.`chave43`) AS `cDV`, " + vbNewLine
                COMANDO_SQL = COMANDO_SQL & "        `x`.`dhEmi`, " + vbNewLine
                COMANDO_SQL = COMANDO_SQL & "        `x`.`tpEmis`, " + vbNewLine
                COMANDO_SQL = COMANDO_SQL & "        `x`.`nSiteAutoriz`, " + vbNewLine
                COMANDO_SQL = COMANDO_SQL & "        `x`.`cMunFG`, " + vbNewLine
                COMANDO_SQL = COMANDO_SQL & "        `x`.`finNF3e`, " + vbNewLine
                COMANDO_SQL = COMANDO_SQL & "        `x`.`verProc`, " + vbNewLine
                COMANDO_SQL = COMANDO_SQL & "        `x`.`dhCont`, " + vbNewLine
                COMANDO_SQL = COMANDO_SQL & "        `x`.`xJust`, " + vbNewLine
                COMANDO_SQL = COMANDO_SQL & "        `x`.`tpPagAnt`, " + vbNewLine
                ' chNF3e is chave43 followed by the check-digit result. With a one-digit result,
                ' the key has the 44 digits of the standard access key.
                COMANDO_SQL = COMANDO_SQL & "     CONCAT(`x`.`chave43`, CalcularDV_NF3e(`x`.`chave43`)) AS `chNF3e` " + vbNewLine
                COMANDO_SQL = COMANDO_SQL & " FROM ( SELECT `y`.*, " + vbNewLine
                ' The 43-character base is built as state 2 + YYMM of dataem 4 + CNPJ 14 + model 2
                ' + series 3 + number 9 + tpEmis 1 + nSiteAutoriz 1 + cNF 7 = 43. tpEmis and
                ' nSiteAutoriz are not padded, so each must stay exactly one character or every
                ' later position shifts. LPAD also cuts longer values down to the given width, so
                ' a series above 999 or a number above nine digits loses its rightmost digits.
                COMANDO_SQL = COMANDO_SQL & "               CONCAT(LPAD(`y`.`cUF`, 2, '0'), DATE_FORMAT(`y`.`dataem`, '%y%m'), LPAD(`y`.`CNPJ`, 14, '0'), LPAD(`y`.`mod`, 2, '0'), LPAD(`y`.`serie`, 3, '0'), LPAD(`y`.`nNF`, 9, '0'), `y`.`tpEmis`, `y`.`nSiteAutoriz`, LPAD(`y`.`cNF`, 7, '0')) AS `chave43` " + vbNewLine
                COMANDO_SQL = COMANDO_SQL & "               FROM ( SELECT `empresa`.`uf_ibge` AS `cUF`, " + vbNewLine

                'Ambiente: 1 – Produção; 2 - Homologação...
                COMANDO_SQL = COMANDO_SQL & "                             `config_amb`.`valor` AS `tpAmb`, " + vbNewLine
                ' The model is fixed text '66'. LPAD to 2 leaves it unchanged.
                COMANDO_SQL = COMANDO_SQL & "                             '66' AS `mod`, " + vbNewLine
                ' A missing series setting becomes 0. The cast drops leading zeros, and LPAD puts
                ' them back to three digits in the key.
                COMANDO_SQL = COMANDO_SQL & "                             CAST(IFNULL(`config_serie`.`valor`, 0) AS UNSIGNED) AS `serie`, " + vbNewLine
                COMANDO_SQL = COMANDO_SQL & "                             `nf`.`numnf` AS `nNF`, " + vbNewLine
                ' cNF is the CRC32 of "CNPJ digits|series|number" reduced modulo 10,000,000 and
                ' left-padded to 7 digits. For example, a CRC32 of 3,632,233,996 gives 2,233,996,
                ' which becomes '2233996'. The hash uses the raw configuration text of the series,
                ' while `serie` uses its numeric cast. Rewriting the setting from '1' to '001'
                ' therefore changes cNF but not the series.
                COMANDO_SQL = COMANDO_SQL & "                             LPAD(MOD(CRC32(CONCAT(REGEXP_REPLACE(`empresa`.`cnpj`, '[^0-9]', ''), '|', IFNULL(`config_serie`.`valor`, 0), '|', `nf`.`numnf`)), 10000000), 7, '0') AS `cNF`, " + vbNewLine
                COMANDO_SQL = COMANDO_SQL & "                             `nf`.`dataem`, " + vbNewLine
                ' Emission type is always '2' and site '0'. Both are single characters placed
                ' directly in the key.
                COMANDO_SQL = COMANDO_SQL & "                             '2' AS `tpEmis`, " + vbNewLine
                COMANDO_SQL = COMANDO_SQL & "                             '0' AS `nSiteAutoriz`, " + vbNewLine
                COMANDO_SQL = COMANDO_SQL & "                             `empresa`.`municipio_ibge` AS `cMunFG`, " + vbNewLine
                'Finalidade da emissão da NFe: 1 – NF3e normal; 2 - NF3e complementar; 3 - NF3e de ajuste...
                COMANDO_SQL = COMANDO_SQL & "                             '1' AS `finNF3e`, " + vbNewLine
                ' verProc is always '1'.
                COMANDO_SQL = COMANDO_SQL & "                             '1' AS `verProc`, " + vbNewLine
                ' Only the digits of the CNPJ enter the key, and they are left-padded to 14.
                COMANDO_SQL = COMANDO_SQL & "                             REGEXP_REPLACE(`empresa`.`cnpj`, '[^0-9]', '') AS `CNPJ`, " + vbNewLine

                'Data e hora da emissão do documento fiscal...
                COMANDO_SQL = COMANDO_SQL & "                             CONCAT(`nf`.`dataem`, 'T00:00:00-03:00') AS `dhEmi`, " + vbNewLine

                'Descrição da justificativa de utilização de forma de emissão de contingência (modalidade adotada) da NF3e...
                COMANDO_SQL = COMANDO_SQL & "                             CONCAT(`nf`.`dataem`, 'T00:00:00-03:00') AS `dhCont`, " + vbNewLine
                ' dhEmi and dhCont above both append a fixed midnight time and a -03:00 offset to
                ' dataem. They assume dataem renders as date-only YYYY-MM-DD text. Contingency
                ' time and justification are always filled with these fixed values.
                COMANDO_SQL = COMANDO_SQL & "                             'Sistema Off-line' AS `xJust`, " + vbNewLine
                ' tpPagAnt is always NULL.
                COMANDO_SQL = COMANDO_SQL & "                             NULL AS `tpPagAnt` " + vbNewLine
                COMANDO_SQL = COMANDO_SQL & string.Format("                      FROM `{0}` `nf`", tabelaNota) + vbNewLine
                ' The join condition 1 = 1 pairs the invoice with every empresa row. One empresa
                ' row is expected, because each extra row adds a result row and only the first
                ' feeds chave.
                COMANDO_SQL = COMANDO_SQL & "                      LEFT JOIN `empresa` ON 1 = 1 " + vbNewLine
                ' A missing 'nf3e.tipo.ambiente' setting gives tpAmb NULL. A repeated setting name
                ' multiplies the rows, and the same applies to 'nf3e.serie' below.
                COMANDO_SQL = COMANDO_SQL & "                      LEFT JOIN `configuracoes` AS `config_amb` ON `config_amb`.`nome` = 'nf3e.tipo.ambiente' " + vbNewLine
                COMANDO_SQL = COMANDO_SQL & "                      LEFT JOIN `configuracoes` AS `config_serie` ON `config_serie`.`nome` = 'nf3e.serie' " + vbNewLine
                COMANDO_SQL = COMANDO_SQL & "                      WHERE 1 = 1 " + vbNewLine
                ' The invoice is found by the number-and-month pair. Both values were escaped
                ' above before being placed between quotes.
                COMANDO_SQL = COMANDO_SQL & string.Format("                         AND `nf`.`numnf` = '{0}' ", numnf) + vbNewLine
                COMANDO_SQL = COMANDO_SQL & string.Format("                         AND `nf`.`anomes_fat` = '{0}' ", anomes_fat) + vbNewLine
                COMANDO_SQL = COMANDO_SQL & "                    ) AS `y` " + vbNewLine
                COMANDO_SQL = COMANDO_SQL & "      ) AS `x`; " + vbNewLine

                ' Only this section produces the key, so the chave assignment below runs only for
                ' "ide".
                _existechave = True

            '=================================================================================================================================
            'Identificação do Emitente da NF3e/ NFCom...
            '=================================================================================================================================
            Case "emit"

                COMANDO_SQL = ""
                ' REGEXP_REPLACE keeps only digits from CNPJ, registration, CEP and phone.
                ' REGEXP_REPLACE needs MySQL 8.
                COMANDO_SQL = COMANDO_SQL & " SELECT REGEXP_REPLACE(`empresa`.`cnpj`, '[^0-9]', '') AS `CNPJ`, " + vbNewLine
                COMANDO_SQL = COMANDO_SQL & "        REGEXP_REPLACE(`empresa`.`insc`, '[^0-9]', '') AS `IE`, " + vbNewLine
                ' Company and trade name both come from empresa.nome cut to 60 characters.
                COMANDO_SQL = COMANDO_SQL & "        LEFT(`empresa`.`nome`, 60) AS `xNome`, " + vbNewLine
                COMANDO_SQL = COMANDO_SQL & "        LEFT(`empresa`.`nome`, 60) AS `xFant`, " + vbNewLine
                COMANDO_SQL = COMANDO_SQL & "        NULL AS `ISUFEmit`, " + vbNewLine
                COMANDO_SQL = COMANDO_SQL & "        `empresa`.`endereco` AS `xLgr`, " + vbNewLine
                COMANDO_SQL = COMANDO_SQL & "        `empresa`.`numero` AS `nro`, " + vbNewLine
                COMANDO_SQL = COMANDO_SQL & "        NULL AS `xCpl`, " + vbNewLine
                COMANDO_SQL = COMANDO_SQL & "        `empresa`.`bairro` AS `xBairro`, " + vbNewLine
                COMANDO_SQL = COMANDO_SQL & "        `empresa`.`municipio_ibge` AS `cMun`, " + vbNewLine
                COMANDO_SQL = COMANDO_SQL & "        `empresa`.`municipio` AS `xMun`, " + vbNewLine
                COMANDO_SQL = COMANDO_SQL & "        REGEXP_REPLACE(`empresa`.`cep`, '[^0-9]', '') AS `CEP`, " + vbNewLine
                COMANDO_SQL = COMANDO_SQL & "        `empresa`.`uf` AS `UF`, " + vbNewLine
                COMANDO_SQL = COMANDO_SQL & "        REGEXP_REPLACE(`empresa`.`fone`, '[^0-9]', '') AS `fone`, " + vbNewLine
                COMANDO_SQL = COMANDO_SQL & "        NULL AS `email` " + vbNewLine
                ' There is no filter here, so the result has one row per empresa row whatever
                ' invoice is asked for.
                COMANDO_SQL = COMANDO_SQL & " FROM `empresa`; " + vbNewLine


                '=================================================================================================================================
                '        Identificação do Destinatário da NF3e/ NFCom...
                '=================================================================================================================================
            Case "dest"

                '--------------------------------------------------------------------------------------------------------------------------------------
                ' Retorna as informações do Destinatário da nota fiscal 
                '--------------------------------------------------------------------------------------------------------------------------------------
                COMANDO_SQL += " SELECT LEFT(`consum`.`nome`, 60) AS `xNome`, " + vbNewLine
                ' The unpadded cpf_cnpj is returned alongside CNPJ and CPF.
                COMANDO_SQL += "        `consum`.`cpf_cnpj`,  " + vbNewLine
                ' cpf_cnpj is padded here but not stripped of punctuation. LPAD truncates from the
                ' right, so a value longer than 14 (or 11 for CPF) is cut. A NULL or unknown tipo
                ' yields NULL for both CNPJ and CPF.
                COMANDO_SQL += "        IF(`consumidor`.`tipo` = 'J', LPAD(`consum`.`cpf_cnpj`, 14, '0'), NULL) AS `CNPJ`, " + vbNewLine
                COMANDO_SQL += "        IF(`consumidor`.`tipo` = 'F', LPAD(`consum`.`cpf_cnpj`, 11, '0'), NULL) AS `CPF`, " + vbNewLine
                COMANDO_SQL += "        NULL AS `idOutros`, " + vbNewLine
                ' Each SQL "--" comment ends at the vbNewLine that closes its string. Dropping
                ' that vbNewLine would turn the rest of the statement into a comment. When no
                ' consumidor row matches, tipo is NULL and the first test is not true, so an
                ' invoice with a registration number gets '2' or '1' instead of 9.
                COMANDO_SQL += "        IF(`consumidor`.`tipo` = 'F' OR `consum`.`insc` IS NULL,    9, IF(IFNULL(`consum`.`insc`, 'ISENTO') = 'ISENTO',      '2',             '1')) AS `indIEDest`, -- 1 - Contribuinte ICMS (informar a IE do destinatário); 2 - Contribuinte isento de Inscrição no cadastro de Contribuintes do ICMS; 9 - Não Contribuinte, que pode ou não possuir Inscrição Estadual no Cadastro de Contribuintes do ICMS. Nota: No caso de Contribuinte Isento de Inscrição (indIEDest=2) informar a tag IE do destinatário com o literal ISENTO. " + vbNewLine
                ' This IE test must stay in step with indIEDest above. 'ISENTO' is returned
                ' exactly when indIEDest is '2', and the registration number is returned exactly
                ' when it is '1'.
                COMANDO_SQL += "        IF(`consumidor`.`tipo` = 'F' OR `consum`.`insc` IS NULL, NULL, IF(IFNULL(`consum`.`insc`, 'ISENTO') = 'ISENTO', 'ISENTO', `consum`.`insc`)) AS `IE`,  " + vbNewLine
                COMANDO_SQL += "        NULL AS `IM`, " + vbNewLine
                COMANDO_SQL += "        NULL AS `cNIS`, " + vbNewLine
                COMANDO_SQL += "        NULL AS `NB`, " + vbNewLine
                ' An empty spouse name is sent as NULL, not as ''.
                COMANDO_SQL += "        NULLIF(`consum`.`nome_conjuge`, '') AS `xNomeAdicional`, " + vbNewLine
                COMANDO_SQL += "        `uc_faturamento`.`end` AS `xLgr`, " + vbNewLine
                ' An empty or NULL street number becomes 'S/N'.
                COMANDO_SQL += "        IFNULL(NULLIF(`uc_faturamento`.`numero`, ''), 'S/N') AS `nro`, " + vbNewLine
                ' A complement made only of spaces becomes NULL.
                COMANDO_SQL += "        NULLIF(TRIM(`uc_faturamento`.`complement`), '') AS `xCpl`, " + vbNewLine
                COMANDO_SQL += "        `uc_faturamento`.`bairro` AS `xBairro`, " + vbNewLine
                COMANDO_SQL += "        `munic`.`ibge` AS `cMun`, " + vbNewLine
                COMANDO_SQL += "        `munic`.`nome` AS `xMun`, " + vbNewLine
                COMANDO_SQL += "        `uc_faturamento`.`cep` AS `CEP`, " + vbNewLine
                COMANDO_SQL += "        `uc_faturamento`.`uf` AS `UF`, " + vbNewLine
                COMANDO_SQL += "        NULL AS `fone`, " + vbNewLine
                COMANDO_SQL += "        NULL AS `email` " + vbNewLine
                COMANDO_SQL += string.Format(" FROM `{0}` `nf` ", tabelaNota) + vbNewLine
                ' Unit and consumer come through the invoice's unid_id and cons_id. Missing rows
                ' leave those fields NULL instead of dropping the invoice.
                COMANDO_SQL += " LEFT JOIN `uc_faturamento` ON `nf`.`unid_id` = `uc_faturamento`.`id` " + vbNewLine
                COMANDO_SQL += " LEFT JOIN `consum` ON `nf`.`cons_id` = `consum`.`consreg` " + vbNewLine

                'se é pessoa física ou jurídica
                COMANDO_SQL += string.Format(" LEFT JOIN `{0}`.`consumidor` ON `consum`.`consreg` = `consumidor`.`consreg_fatwin` ", gstrBDCMelreLia) + vbNewLine

                ' The municipality comes from the delivery address code when it is set, and from
                ' codend otherwise. xLgr and the other street fields above still come from the
                ' main address columns.
                COMANDO_SQL += " LEFT JOIN `logra` ON COALESCE(`uc_faturamento`.`codend_entrega`, `uc_faturamento`.`codend`) = `logra`.`cod` " + vbNewLine
                ' cMun and xMun are NULL when the address code has no logra row or the city has no
                ' munic row.
                COMANDO_SQL += " LEFT JOIN `munic` ON `logra`.`codcid` = `munic`.`cod` " + vbNewLine
                COMANDO_SQL += " WHERE 1 = 1 " + vbNewLine
                ' numnf and anomes_fat are unqualified here. If a joined table (uc_faturamento,
                ' consum, consumidor, logra, munic) ever has a column with either name, the query
                ' fails as ambiguous.
                COMANDO_SQL += string.Format("   AND `numnf` = '{0}' ", numnf) + vbNewLine
                COMANDO_SQL += string.Format("   AND `anomes_fat` = '{0}' ", anomes_fat) + vbNewLine

                '=================================================================================================================================
                'Identificação do Acessante da NF3e/ NFCom...
                '=================================================================================================================================
            Case "acessante"

                ' The access id comes from id_aneel_m of the billing unit.
                COMANDO_SQL += " SELECT `uc_faturamento`.`id_aneel_m` AS `idAcesso`, " + vbNewLine
                ' idCodCliente is always NULL.
                COMANDO_SQL += "        NULL AS `idCodCliente`, " + vbNewLine + vbNewLine


                '(Preencher com: 0 - Gerador; 1 – Cativo; 2 – Livre; 3 – Parcialmente Livre; 4 – Consumidor Especial; 5 – Parcialmente Especial; 6 – Comunhão; 7 – Suprimento; 8 – Distribuidora)
                COMANDO_SQL += "        CASE WHEN MID(`nf`.`ta`, 3, 2) IN ('AG') THEN '0' -- 0 - Gerador; " + vbNewLine
                ' MID(ta, 3, 2) reads the third and fourth characters of ta, and this line reads
                ' only the third. The first WHEN that matches decides. Types not listed come out
                ' as ''.
                COMANDO_SQL += "             WHEN MID(`nf`.`ta`, 3, 1) IN ('B')  THEN '1' -- 1 – Cativo; " + vbNewLine
                COMANDO_SQL += "             WHEN MID(`nf`.`ta`, 3, 2) IN ('AA', 'AV') THEN '1' -- 2 – Cativo; " + vbNewLine
                COMANDO_SQL += "             WHEN MID(`nf`.`ta`, 3, 2) IN ('AL', 'A3') AND `nf`.`parcialmente_cativo` = 0 THEN '2' -- 2 – Livre; " + vbNewLine
                COMANDO_SQL += "             WHEN MID(`nf`.`ta`, 3, 2) IN ('AL', 'A3') AND `nf`.`parcialmente_cativo` = 1 THEN '3' -- 3 – Parcialmente Livre; " + vbNewLine
                ' An empty tpAcesso is returned for any ta the WHENs above do not cover.
                COMANDO_SQL += "             ELSE '' -- 4 – Consumidor Especial; 5 – Parcialmente Especial; 6 – Comunhão; 7 – Suprimento; 8 – Distribuidora. " + vbNewLine
                COMANDO_SQL += "        END AS `tpAcesso`, " + vbNewLine + vbNewLine

                ' The unit name is cut to 60 characters.
                COMANDO_SQL += "        LEFT(`uc_faturamento`.`nome`, 60) AS `xNomeUC`, " + vbNewLine + vbNewLine


                'Codificação: Conforme descrito na TABELA 21 – Códigos para informação sobre classe de consumo no Leiaute Detalhado e Descritivo – NF3e.
                ' 01 - Comercial; 
                ' 02 - Consumo Próprio; 
                ' 03 - Iluminação Pública; 
                ' 04 - Industrial; 
                ' 05 - Poder Público; 
                ' 06 - Residencial; 
                ' 07 - Rural; 
                ' 08 - Serviço Público.
                '
                '[09.06] -> reponsável a destinção entre 'NF3e':  06 - Residencial; 07 - Rural
                '
                COMANDO_SQL += "        CASE WHEN LEFT(`nf`.`codclas`, 1) IN ('0', '1', '2', '3') THEN '04' -- 04 - Industrial; " + vbNewLine
                ' The class follows the first character of codclas. A NULL or empty codclas falls
                ' to ELSE ''.
                COMANDO_SQL += "             WHEN LEFT(`nf`.`codclas`, 1) IN ('4') THEN '01' -- 01 - Comercial; " + vbNewLine
                COMANDO_SQL += "             WHEN LEFT(`nf`.`codclas`, 1) IN ('5') THEN '07' -- 07 - Rural; " + vbNewLine
                ' Within the '6' codes, only codclas starting with '64' gives 03, and all others
                ' give 05.
                COMANDO_SQL += "             WHEN LEFT(`nf`.`codclas`, 1) IN ('6') THEN CASE WHEN LEFT(`nf`.`codclas`, 2) IN ('64') THEN '03' -- 03 - Iluminação Pública; " + vbNewLine
                COMANDO_SQL += "                                                             ELSE '05' -- 05 - Poder Público; " + vbNewLine
                COMANDO_SQL += "                                                        END " + vbNewLine
                COMANDO_SQL += "             WHEN LEFT(`nf`.`codclas`, 1) IN ('7') THEN '08' -- 08 -Serviço Público; " + vbNewLine
                COMANDO_SQL += "             WHEN LEFT(`nf`.`codclas`, 1) IN ('8') THEN '02' -- 02 - Consumo Próprio; " + vbNewLine
                COMANDO_SQL += "             WHEN LEFT(`nf`.`codclas`, 1) IN ('9') THEN '06' -- 06 - Residencial; " + vbNewLine
                COMANDO_SQL += "             ELSE '' " + vbNewLine
                COMANDO_SQL += "        END AS `tpClasse`, " + vbNewLine + vbNewLine


                'Codificação: Conforme descrito na TABELA 26 – Códigos para informação da subclasse de consumo no Leiaute Detalhado e Descritivo – NF3e.
                COMANDO_SQL += "        CASE WHEN LEFT(`nf`.`codclas`, 1) IN ('9') THEN CASE WHEN `nf`.`codclas` IN ('9101') THEN '01' -- 01 - Residencial; " + vbNewLine
                ' The subclass is chosen by exact codclas or its first two characters, and the
                ' first matching WHEN wins. Residential codes not listed give '01'.
                COMANDO_SQL += "                                                             WHEN `nf`.`codclas` IN ('9105') THEN '02' -- 02 - Residencial baixa renda; " + vbNewLine
                COMANDO_SQL += "                                                             WHEN `nf`.`codclas` IN ('910X') THEN '03' -- 03 - Residencial baixa renda indígena; " + vbNewLine
                COMANDO_SQL += "                                                             WHEN `nf`.`codclas` IN ('910X') THEN '04' -- 04 - Residencial baixa renda quilombola; " + vbNewLine
                COMANDO_SQL += "                                                             WHEN `nf`.`codclas` IN ('910X') THEN '05' -- 05 - Residencial baixa renda benefício de prestação continuada da assistência social; " + vbNewLine
                COMANDO_SQL += "                                                             WHEN `nf`.`codclas` IN ('910X') THEN '06' -- 06 - Residencial baixa renda multifamiliar; " + vbNewLine
                COMANDO_SQL += "                                                             WHEN `nf`.`codclas` IN ('9110') THEN '29' -- 29 - Residencial Desconto Social; " + vbNewLine
                COMANDO_SQL += "                                                             ELSE '01' " + vbNewLine
                COMANDO_SQL += "                                                        END " + vbNewLine + vbNewLine

                ' Commercial codes not matched by the tests below give '15'.
                COMANDO_SQL += "             WHEN LEFT(`nf`.`codclas`, 1) IN ('4') THEN CASE WHEN LEFT(`nf`.`codclas`, 2) IN ('40', '41') THEN '07' -- 07 - Comercial; " + vbNewLine
                COMANDO_SQL += "                                                             WHEN LEFT(`nf`.`codclas`, 2) IN ('42')       THEN '08' -- 08 - Serviços de transporte, tração elétrica; " + vbNewLine
                COMANDO_SQL += "                                                             WHEN LEFT(`nf`.`codclas`, 2) IN ('43')       THEN '09' -- 09 - Serviços de comunicação e telecomunicação; " + vbNewLine
                COMANDO_SQL += "                                                             WHEN `nf`.`codclas` IN ('44XX')              THEN '10' -- 10 - Associação e entidades filantrópicas; " + vbNewLine
                COMANDO_SQL += "                                                             WHEN `nf`.`codclas` IN ('4410')              THEN '11' -- 11 - Templos religiosos; " + vbNewLine
                COMANDO_SQL += "                                                             WHEN `nf`.`codclas` IN ('44XX')              THEN '12' -- 12 - Administração condominial: iluminação e instalações de uso comum de prédio ou conjunto de edificações; " + vbNewLine
                COMANDO_SQL += "                                                             WHEN `nf`.`codclas` IN ('44XX')              THEN '13' -- 13 - Iluminação em rodovias solicitada por quem detenha concessão ou autorização para administração em rodovias; " + vbNewLine
                COMANDO_SQL += "                                                             WHEN `nf`.`codclas` IN ('44XX')              THEN '14' -- 14 - Semáforos, radares e câmeras de monitoramento de trânsito, solicitados por quem detenha concessão ou autorização para controle de trânsito; " + vbNewLine
                COMANDO_SQL += "                                                             ELSE '15' -- 15 - Outros serviços e outras atividades da classe comercial; " + vbNewLine
                COMANDO_SQL += "                                                        END " + vbNewLine + vbNewLine


                ' Rural codes not matched by the tests below give '16'.
                COMANDO_SQL += "             WHEN LEFT(`nf`.`codclas`, 1) IN ('5') THEN CASE WHEN LEFT(`nf`.`codclas`, 2) IN ('51') THEN '16' -- 16 - Agropecuária rural; " + vbNewLine
                COMANDO_SQL += "                                                             WHEN `nf`.`codclas` IN ('5XXX')        THEN '17' -- 17 - Agropecuária urbana; " + vbNewLine
                COMANDO_SQL += "                                                             WHEN `nf`.`codclas` IN ('5501')        THEN '18' -- 18 - Residencial rural; " + vbNewLine
                COMANDO_SQL += "                                                             WHEN LEFT(`nf`.`codclas`, 2) IN ('52') THEN '19' -- 19 - Cooperativa de eletrificação rural; " + vbNewLine
                COMANDO_SQL += "                                                             WHEN LEFT(`nf`.`codclas`, 2) IN ('53') THEN '20' -- 20 - Agroindustrial; " + vbNewLine
                COMANDO_SQL += "                                                             WHEN `nf`.`codclas` IN ('5XXX')        THEN '21' -- 21 - Serviço público de irrigação rural; " + vbNewLine
                COMANDO_SQL += "                                                             WHEN LEFT(`nf`.`codclas`, 2) IN ('56') THEN '22' -- 22 - Escola agrotécnica; " + vbNewLine
                COMANDO_SQL += "                                                             WHEN LEFT(`nf`.`codclas`, 2) IN ('57') THEN '23' -- 23 - Aquicultura; " + vbNewLine
                COMANDO_SQL += "                                                             ELSE '16' " + vbNewLine
                COMANDO_SQL += "                                                        END " + vbNewLine + vbNewLine


                ' Public-power codes outside '61', '62' and '63' give '99'.
                COMANDO_SQL += "             WHEN LEFT(`nf`.`codclas`, 1) IN ('6') THEN CASE WHEN LEFT(`nf`.`codclas`, 2) IN ('63') THEN '24' -- 24 - Poder público Federal; " + vbNewLine
                COMANDO_SQL += "                                                             WHEN LEFT(`nf`.`codclas`, 2) IN ('62') THEN '25' -- 25 - Poder Público Estadual ou Distrital; " + vbNewLine
                COMANDO_SQL += "                                                             WHEN LEFT(`nf`.`codclas`, 2) IN ('61') THEN '26' -- 26 - Poder público Municipal; " + vbNewLine
                COMANDO_SQL += "                                                             ELSE '99' -- 99 - Outros. " + vbNewLine
                COMANDO_SQL += "                                                        END " + vbNewLine + vbNewLine


                ' Public-service code '73' maps to subclass 21, the same value as the rural
                ' irrigation entry.
                COMANDO_SQL += "             WHEN LEFT(`nf`.`codclas`, 1) IN ('7') THEN CASE WHEN LEFT(`nf`.`codclas`, 2) IN ('71') THEN '27' -- 27 - Tração Elétrica; " + vbNewLine
                COMANDO_SQL += "                                                             WHEN LEFT(`nf`.`codclas`, 2) IN ('72') THEN '28' -- 28 - Água esgoto ou saneamento;" + vbNewLine
                COMANDO_SQL += "                                                             WHEN LEFT(`nf`.`codclas`, 2) IN ('73') THEN '21' -- 21 - Serviço público de irrigação rural; " + vbNewLine
                COMANDO_SQL += "                                                             ELSE '99' -- 99 - Outros. " + vbNewLine
                COMANDO_SQL += "                                                        END " + vbNewLine
                ' A codclas starting with a digit from 0 to 3 or 8, or NULL, gives '99'.
                COMANDO_SQL += "             ELSE '99' -- 99 - Outros. " + vbNewLine
                COMANDO_SQL += "        END AS `tpSubClasse`, " + vbNewLine + vbNewLine


                ' The phase is passed through from nf.fase unchanged.
                COMANDO_SQL += "        `nf`.`fase` AS `tpFase`, " + vbNewLine + vbNewLine

                ' tpGrpTensao is the third and fourth characters of ta plus a suffix. With ta
                ' chars 'AV' and codclas starting '52', it gives 'AVCoop'. With codclas '9105',
                ' 'BxR' is appended instead.
                COMANDO_SQL += "        CONCAT(MID(`nf`.`ta`, 3, 2), " + vbNewLine
                COMANDO_SQL += "               CASE WHEN `nf`.`codclas` = '9105' THEN 'BxR' " + vbNewLine
                COMANDO_SQL += "                    WHEN LEFT(`nf`.`codclas`, 2) IN ('52') THEN 'Coop' " + vbNewLine
                COMANDO_SQL += "                    ELSE '' " + vbNewLine
                COMANDO_SQL += "               END) AS `tpGrpTensao`, " + vbNewLine + vbNewLine


                'Descrição: 
                'Utiliza o código TABELA 4.8 – Modalidades Tarifárias Utilizadas no Leiaute Detalhado NF3e 
                '01 - Convencional Monômia; 
                '02 - Convencional Binômia; 
                '[!?] 03 - Horária Azul; 
                '[!?] 04 - Horária Azul- APE; 
                '[!?] 05 - Horária Verde; 
                '[!?] 06 - Horária Verde- APE; 
                '07 - Horária Branca; 
                ' 08 - Pré-pagamento; 
                ' 09 - Geração; 
                '10 – Distribuição.
                '
                COMANDO_SQL += "        CASE WHEN MID(`nf`.`ta`, 3, 2) IN ('B') AND `nf`.`tarifa_branca` = 0 THEN '01' -- 01 - Convencional Monômia; " + vbNewLine
                COMANDO_SQL += "             WHEN 1 = 2 THEN '02' -- 02 - Convencional Binômia; " + vbNewLine + vbNewLine


                COMANDO_SQL += "             WHEN MID(`nf`.`ta`, 3, 2) IN ('AA') THEN '03' -- 03 - Horária Azul; " + vbNewLine
                ' The APE variants are chosen when the two items summed here are non-zero.
                ' livre_verde picks blue (0) or green (1) for 'AL', and 'A3' is tested only on the
                ' blue side.
                COMANDO_SQL += "             WHEN MID(`nf`.`ta`, 3, 2) IN ('A3', 'AL') AND `nf`.`livre_verde` = 0 AND (`BUSCAVALORITEM`(`nf`.`itensserv`, '0302010068') + `BUSCAVALORITEM`(`nf`.`itensserv`, '0302010069')) =  0 THEN '03' -- 03 - Horária Azul; " + vbNewLine
                COMANDO_SQL += "             WHEN MID(`nf`.`ta`, 3, 2) IN ('A3', 'AL') AND `nf`.`livre_verde` = 0 AND (`BUSCAVALORITEM`(`nf`.`itensserv`, '0302010068') + `BUSCAVALORITEM`(`nf`.`itensserv`, '0302010069')) <> 0 THEN '04' -- 04 - Horária Azul APE; " + vbNewLine + vbNewLine

                COMANDO_SQL += "             WHEN MID(`nf`.`ta`, 3, 2) IN ('AV') THEN '05' -- 05 - Horária Verde; " + vbNewLine
                COMANDO_SQL += "             WHEN MID(`nf`.`ta`, 3, 2) IN ('AL') AND `nf`.`livre_verde` = 1 AND (`BUSCAVALORITEM`(`nf`.`itensserv`, '0302010068') + `BUSCAVALORITEM`(`nf`.`itensserv`, '0302010069')) =  0 THEN '05' -- 05 - Horária Verde; " + vbNewLine
                COMANDO_SQL += "             WHEN MID(`nf`.`ta`, 3, 2) IN ('AL') AND `nf`.`livre_verde` = 1 AND (`BUSCAVALORITEM`(`nf`.`itensserv`, '0302010068') + `BUSCAVALORITEM`(`nf`.`itensserv`, '0302010069')) <> 0 THEN '06' -- 06 - Horária Verde APE; " + vbNewLine + vbNewLine

                ' The white-tariff test comes after the group A tests. An 'AV' invoice with
                ' tarifa_branca = 1 still gets '05'.
                COMANDO_SQL += "             WHEN `nf`.`tarifa_branca` = 1 THEN '07' -- 07 - Horária Branca; " + vbNewLine
                COMANDO_SQL += "             WHEN 1 = 2 THEN '08' -- 08 - Pré-pagamento; " + vbNewLine
                COMANDO_SQL += "             WHEN MID(`nf`.`ta`, 3, 2) IN ('AG') THEN '09' -- 09 - Geração; " + vbNewLine
                COMANDO_SQL += "             WHEN 1 = 2 THEN '10' -- 10 – Distribuição. " + vbNewLine
                ' Any invoice not matched above gets '01'.
                COMANDO_SQL += "             ELSE '01'" + vbNewLine
                COMANDO_SQL += "        END AS `tpModTar`, " + vbNewLine + vbNewLine

                ' Latitude and longitude are always the fixed text '0.000000'.
                COMANDO_SQL += "        '0.000000' AS `latGPS`, " + vbNewLine
                COMANDO_SQL += "        '0.000000' AS `longGPS`, " + vbNewLine
                ' codRoteiroLeitura is always NULL.
                COMANDO_SQL += "        NULL AS `codRoteiroLeitura` " + vbNewLine
                ' This query joins only uc_faturamento, and the WHERE below uses the unqualified
                ' numnf and anomes_fat.
                COMANDO_SQL += string.Format(" FROM `{0}` `nf` ", tabelaNota) + vbNewLine
                COMANDO_SQL += " LEFT JOIN `uc_faturamento` ON `nf`.`unid_id` = `uc_faturamento`.`id` " + vbNewLine
                COMANDO_SQL += " WHERE 1 = 1 " + vbNewLine
                COMANDO_SQL += string.Format("   AND `numnf` = '{0}' ", numnf) + vbNewLine
                COMANDO_SQL += string.Format("   AND `anomes_fat` = '{0}' ", anomes_fat) + vbNewLine

                '=================================================================================================================================
                'identificação dos contratos da NF3e/ NFCom...
                '=================================================================================================================================
            Case "contratos"

                ' Each invoice yields up to four candidate contracts, one per union member below,
                ' built from item values stored in itensserv.
                COMANDO_SQL += " SELECT `numnf`, " + vbNewLine
                COMANDO_SQL += "        `ta`," + vbNewLine
                COMANDO_SQL += "        `livre_verde`, " + vbNewLine
                COMANDO_SQL += "        `tpGrContrat`, " + vbNewLine
                ' Codes outside 1 to 4 are labelled 'Indefinido'.
                COMANDO_SQL += "        CASE `tpGrContrat` WHEN '1' THEN 'Demanda' WHEN '2' THEN 'Musd' WHEN '3' THEN 'Reserva' WHEN '4' THEN 'Energia' ELSE 'Indefinido' END AS `ds_tpGrContrat`, " + vbNewLine
                COMANDO_SQL += "        `tpPosTar`, " + vbNewLine

                ' Codes outside 0 to 2 are labelled 'Indefinido'.
                COMANDO_SQL += "        CASE `tpPosTar` WHEN '0' THEN 'Único' WHEN '1' THEN 'Ponta' WHEN '2' THEN 'Fora Ponta' ELSE 'Indefinido' END AS `ds_tpPosTar`, " + vbNewLine
                ' The quantity is cast to six decimals, the scale used for contracted units.
                COMANDO_SQL += "        CAST(`qUnidContrat` AS DECIMAL(19,6)) AS `qUnidContrat`, " + vbNewLine

                ' MySQL evaluates window functions after HAVING, so only contracts with a non-zero
                ' quantity are numbered and the numbers have no gaps. If three of the five
                ' candidate rows are kept, nContrat is '01', '02' and '03'. The order follows
                ' tpGrContrat and then tpPosTar, both one-character strings, so the text order
                ' matches the numeric order.
                COMANDO_SQL += "        CAST(LPAD(ROW_NUMBER() OVER (PARTITION BY `numnf` ORDER BY `tpGrContrat`, `tpPosTar`), 2, '0') AS CHAR(2)) AS `nContrat` " + vbNewLine
                COMANDO_SQL += " FROM ( " + vbNewLine
                ' The first member is demand at posto '1'. Each member reads one item code, and
                ' that code decides the quantity.
                COMANDO_SQL += string.Format(" SELECT `numnf`, `ta`, `livre_verde`, '1' AS `tpGrContrat`, '1' AS `tpPosTar`, `BUSCAVALORITEM`(`itensserv`, '0302010020') AS `qUnidContrat` FROM `{0}` `nf` WHERE 1 = 1  AND `numnf` = '{1}' AND `anomes_fat` = '{2}' ", tabelaNota, numnf, anomes_fat) + vbNewLine
                COMANDO_SQL += " UNION ALL " + vbNewLine
                ' The second demand row has posto '0' for 'AV' invoices and for 'AL' with
                ' livre_verde '1', and posto '2' in all other cases.
                COMANDO_SQL += string.Format(" SELECT `numnf`, `ta`, `livre_verde`, '1' AS `tpGrContrat`, CASE WHEN MID(`ta`, 3, 2) IN ('AV') THEN '0' WHEN MID(`ta`, 3, 2) IN ('AL') AND `livre_verde` = '1' THEN '0' ELSE '2' END AS `tpPosTar`, `BUSCAVALORITEM`(`itensserv`, '0302010024') AS `qUnidContrat` FROM `{0}` `nf` WHERE 1 = 1 AND `numnf` = '{1}' AND `anomes_fat` = '{2}' ", tabelaNota, numnf, anomes_fat) + vbNewLine
                COMANDO_SQL += " UNION ALL " + vbNewLine
                ' MUSD is always posto '0'.
                COMANDO_SQL += string.Format(" SELECT `numnf`, `ta`, `livre_verde`, '2' AS `tpGrContrat`, '0' AS `tpPosTar`, `BUSCAVALORITEM`(`itensserv`, '0302010032') AS `qUnidContrat` FROM `{0}` `nf` WHERE 1 = 1 AND `numnf` = '{1}' AND `anomes_fat` = '{2}' ", tabelaNota, numnf, anomes_fat) + vbNewLine
                COMANDO_SQL += " UNION ALL " + vbNewLine
                ' Contracted energy is always posto '0'.
                COMANDO_SQL += string.Format(" SELECT `numnf`, `ta`, `livre_verde`, '4' AS `tpGrContrat`, '0' AS `tpPosTar`, `BUSCAVALORITEM`(`itensserv`, '0302040030') AS `qUnidContrat` FROM `{0}` `nf` WHERE 1 = 1 AND `numnf` = '{1}' AND `anomes_fat` = '{2}' ", tabelaNota, numnf, anomes_fat) + vbNewLine
                COMANDO_SQL += " ) `contratos` " + vbNewLine
                ' HAVING without GROUP BY acts here as a row filter on the outer alias
                ' qUnidContrat. A contract whose item value is 0 or NULL is dropped, because NULL
                ' <> 0 is not true.
                COMANDO_SQL += " HAVING `qUnidContrat` <> 0 " + vbNewLine
                ' All rows share one numnf, so this ordering does not set the contract order.
                ' nContrat does.
                COMANDO_SQL += " ORDER BY `numnf`; " + vbNewLine

                '=================================================================================================================================
                'informações de medições...
                '=================================================================================================================================
            Case "medidores"

                ' The meter id falls back from the invoice, to the unit's num, to its eletr, and
                ' finally to 'S/M'. Empty strings count as missing at each step.
                COMANDO_SQL += " SELECT COALESCE(NULLIF(`nf`.`num_med`, ''), NULLIF(`uc_faturamento`.`num`, ''), NULLIF(`uc_faturamento`.`eletr`, ''), 'S/M') AS `idMedidor`, " + vbNewLine
                COMANDO_SQL += "        DATE_FORMAT(`nf`.`dataleitant`, '%Y-%m-%d') AS `dMedAnt`, " + vbNewLine
                COMANDO_SQL += "        DATE_FORMAT(`nf`.`dataleit`, '%Y-%m-%d') AS `dMedAtu`, " + vbNewLine
                ' No ORDER BY is given in the window. With more than one row for the invoice,
                ' which one becomes '01' is not fixed.
                COMANDO_SQL += "        CAST(LPAD(ROW_NUMBER() OVER (PARTITION BY `numnf`), 2, '0') AS CHAR(2)) AS `nMed` " + vbNewLine
                COMANDO_SQL += string.Format(" FROM `{0}` `nf` ", tabelaNota) + vbNewLine
                COMANDO_SQL += " LEFT JOIN `uc_faturamento` ON `nf`.`unid_id` = `uc_faturamento`.`id` " + vbNewLine
                COMANDO_SQL += " WHERE 1 = 1  " + vbNewLine
                COMANDO_SQL += string.Format("   AND `numnf` = '{0}' ", numnf) + vbNewLine
                COMANDO_SQL += string.Format("   AND `anomes_fat` = '{0}'; ", anomes_fat) + vbNewLine

                '=================================================================================================================================
                'itens do faturamento...
                '=================================================================================================================================
            Case "itens"

                COMANDO_SQL = ""
                COMANDO_SQL += " SELECT `nf`.`dataleitant`                         AS `dataleitant`, " + vbNewLine
                COMANDO_SQL += "        `nf`.`dataleit`                            AS `dataleit`, " + vbNewLine
                COMANDO_SQL += "        `nf`.`dataem`                              AS `dataem`, " + vbNewLine
                COMANDO_SQL += "        `nf`.`grupo`                               AS `grupo`, " + vbNewLine
                COMANDO_SQL += "        `nf`.`codclas`                             AS `codclas`, " + vbNewLine
                COMANDO_SQL += "        `nf3e_item`.`n_item`                       AS `nItem`, " + vbNewLine
                COMANDO_SQL += "        `nf3e_item`.`ind_origem_qtd`               AS `indOrigemQtd`, " + vbNewLine
                COMANDO_SQL += "        `nf3e_item`.`prod_c_prod`                  AS `cProd`, " + vbNewLine
                COMANDO_SQL += "        `nf3e_item`.`prod_x_prod`                  AS `xProd`, " + vbNewLine
                COMANDO_SQL += "        `nf3e_item`.`prod_c_class`                 AS `cClass`, " + vbNewLine
                COMANDO_SQL += "        `nf3e_item`.`prod_cfop`                    AS `CFOP`, " + vbNewLine
                COMANDO_SQL += "        `nf3e_item`.`prod_u_med`                   AS `uMed`, " + vbNewLine
                ' ABS removes the sign from every quantity and value, so credit items come out
                ' positive. Any direction has to be read from the non-numeric columns. The casts
                ' fix the scale: DECIMAL(15,4) holds 11 integer and 4 decimal digits, and
                ' DECIMAL(5,2) tops out at 999.99.
                COMANDO_SQL += "        CAST(ABS(`nf3e_item`.`prod_q_faturada`) AS DECIMAL(15,4)) AS `qFaturada`, " + vbNewLine
                COMANDO_SQL += "        CAST(ABS(`nf3e_item`.`prod_v_item`) AS DECIMAL(23,10)) AS `vItem`, " + vbNewLine
                COMANDO_SQL += "        CAST(ABS(`nf3e_item`.`prod_v_prod`) AS DECIMAL(23,10)) AS `vProd`, " + vbNewLine
                COMANDO_SQL += "        `nf3e_item`.`prod_ind_devolucao`           AS `indDevolucao`, " + vbNewLine
                COMANDO_SQL += "        `nf3e_item`.`prod_ind_preco_acl`           AS `indPrecoACL`, " + vbNewLine
                COMANDO_SQL += "        `nf3e_item`.`med_tp_gr_med`                AS `tpGrMed`, " + vbNewLine
                COMANDO_SQL += "        `nf3e_item`.`med_c_pos_tarif`              AS `cPosTarif`, " + vbNewLine
                COMANDO_SQL += "        `nf3e_item`.`med_u_med`                    AS `uMedMed`, " + vbNewLine
                COMANDO_SQL += "        CAST(ABS(`nf3e_item`.`med_v_med_ant`) AS DECIMAL(17,4)) AS `vMedAnt`, " + vbNewLine
                COMANDO_SQL += "        CAST(ABS(`nf3e_item`.`med_v_med_atu`) AS DECIMAL(17,4)) AS `vMedAtu`, " + vbNewLine
                COMANDO_SQL += "        CAST(ABS(`nf3e_item`.`med_v_const`) AS DECIMAL(19,6)) AS `vConst`, " + vbNewLine
                COMANDO_SQL += "        CAST(ABS(`nf3e_item`.`med_v_med`) AS DECIMAL(17,4)) AS `vMed`, " + vbNewLine
                COMANDO_SQL += "        CAST(ABS(`nf3e_item`.`med_p_perda_tran`) AS DECIMAL(5,2)) AS `pPerdaTran`, " + vbNewLine
                COMANDO_SQL += "        CAST(ABS(`nf3e_item`.`med_v_med_perda_tran`) AS DECIMAL(17,4)) AS `vMedPerdaTran`, " + vbNewLine
                COMANDO_SQL += "        CAST(ABS(`nf3e_item`.`med_v_med_perda_tec`) AS DECIMAL(17,4)) AS `vMedPerdaTec`, " + vbNewLine
                COMANDO_SQL += "        `nf3e_item`.`med_tp_mot_nao_leitura`       AS `tpMotNaoLeitura`, " + vbNewLine
                COMANDO_SQL += "        `nf3e_item`.`tarifa_valor`                 AS `vTarifHom`, " + vbNewLine
                COMANDO_SQL += "        `nf3e_item`.`tarifa_tusd_valor`            AS `vTarifTUSD`, " + vbNewLine
                COMANDO_SQL += "        `nf3e_item`.`tarifa_te_valor`              AS `vTarifTE`, " + vbNewLine
                COMANDO_SQL += "        `nf3e_item`.`icms_cst`                     AS `CST`, " + vbNewLine
                COMANDO_SQL += "        `nf3e_item`.`icms_ind_sem_cst`             AS `indSemCST`, " + vbNewLine
                COMANDO_SQL += "        CAST(ABS(`nf3e_item`.`icms_v_bc`) AS DECIMAL(15,2)) AS `vBC`, " + vbNewLine
                COMANDO_SQL += "        CAST(ABS(`nf3e_item`.`icms_p_icms`) AS DECIMAL(5,2)) AS `pICMS`, " + vbNewLine
                COMANDO_SQL += "        CAST(ABS(`nf3e_item`.`icms_v_icms`) AS DECIMAL(15,2)) AS `vICMS`, " + vbNewLine
                COMANDO_SQL += "        CAST(ABS(`nf3e_item`.`icms_p_red_bc`) AS DECIMAL(5,2)) AS `pRedBC`, " + vbNewLine
                COMANDO_SQL += "        CAST(ABS(`nf3e_item`.`icms_v_icms_deson`) AS DECIMAL(15,2)) AS `vICMSDeson`, " + vbNewLine
                COMANDO_SQL += "        `nf3e_item`.`icms_c_benef`                 AS `cBenef`, " + vbNewLine
                COMANDO_SQL += "        CAST(ABS(`nf3e_item`.`icms_p_fcp`) AS DECIMAL(5,2)) AS `pFCP`, " + vbNewLine
                COMANDO_SQL += "        CAST(ABS(`nf3e_item`.`icms_v_fcp`) AS DECIMAL(15,2)) AS `vFCP`, " + vbNewLine
                COMANDO_SQL += "        CAST(ABS(`nf3e_item`.`icms_v_bc_st`) AS DECIMAL(15,2)) AS `vBCST`, " + vbNewLine
                COMANDO_SQL += "        CAST(ABS(`nf3e_item`.`icms_p_icms_st`) AS DECIMAL(5,2)) AS `pICMSST`, " + vbNewLine
                COMANDO_SQL += "        CAST(ABS(`nf3e_item`.`icms_v_icms_st`) AS DECIMAL(15,2)) AS `vICMSST`, " + vbNewLine
                COMANDO_SQL += "        CAST(ABS(`nf3e_item`.`icms_p_fcp_st`) AS DECIMAL(5,2)) AS `pFCPST`, " + vbNewLine
                COMANDO_SQL += "        CAST(ABS(`nf3e_item`.`icms_v_fcp_st`) AS DECIMAL(15,2)) AS `vFCPST`, " + vbNewLine
                COMANDO_SQL += "        CAST(ABS(`nf3e_item`.`icms_v_bc_st_ret`) AS DECIMAL(15,2)) AS `vBCSTRet`, " + vbNewLine
                COMANDO_SQL += "        CAST(ABS(`nf3e_item`.`icms_p_icms_st_ret`) AS DECIMAL(5,2)) AS `pICMSSTRet`, " + vbNewLine
                COMANDO_SQL += "        CAST(ABS(`nf3e_item`.`icms_v_icms_substituto`) AS DECIMAL(15,2)) AS `vICMSSubstituto`, " + vbNewLine
                COMANDO_SQL += "        CAST(ABS(`nf3e_item`.`icms_v_icms_st_ret`) AS DECIMAL(15,2)) AS `vICMSSTRet`, " + vbNewLine
                COMANDO_SQL += "        CAST(ABS(`nf3e_item`.`icms_v_bc_fcp_st_ret`) AS DECIMAL(15,2)) AS `vBCFCPSTRet`, " + vbNewLine
                COMANDO_SQL += "        CAST(ABS(`nf3e_item`.`icms_p_fcp_st_ret`) AS DECIMAL(5,2)) AS `pFCPSTRet`, " + vbNewLine
                COMANDO_SQL += "        CAST(ABS(`nf3e_item`.`icms_v_fcp_st_ret`) AS DECIMAL(15,2)) AS `vFCPSTRet`, " + vbNewLine
                COMANDO_SQL += "        CAST(ABS(`nf3e_item`.`icms_p_red_bc_efet`) AS DECIMAL(5,2)) AS `pRedBCEfet`, " + vbNewLine
                COMANDO_SQL += "        CAST(ABS(`nf3e_item`.`icms_v_bc_efet`) AS DECIMAL(15,2)) AS `vBCEfet`, " + vbNewLine
                COMANDO_SQL += "        CAST(ABS(`nf3e_item`.`icms_p_icms_efet`) AS DECIMAL(5,2)) AS `pICMSEfet`, " + vbNewLine
                COMANDO_SQL += "        CAST(ABS(`nf3e_item`.`icms_v_icms_efet`) AS DECIMAL(15,2)) AS `vICMSEfet`, " + vbNewLine
                COMANDO_SQL += "        `nf3e_item`.`pis_cst`                      AS `PISCST`, " + vbNewLine
                COMANDO_SQL += "        CAST(ABS(`nf3e_item`.`pis_v_bc`) AS DECIMAL(15,2)) AS `PISvBC`, " + vbNewLine
                COMANDO_SQL += "        CAST(ABS(`nf3e_item`.`pis_p_pis`) AS DECIMAL(5,2)) AS `pPIS`, " + vbNewLine
                COMANDO_SQL += "        CAST(ABS(`nf3e_item`.`pis_v_pis`) AS DECIMAL(15,2)) AS `vPIS`, " + vbNewLine
                COMANDO_SQL += "        CAST(ABS(`nf3e_item`.`pis_efet_v_bc`) AS DECIMAL(15,2)) AS `PISEfetvBC`, " + vbNewLine
                COMANDO_SQL += "        CAST(ABS(`nf3e_item`.`pis_efet_p_pis`) AS DECIMAL(5,2)) AS `PISEfetpPIS`, " + vbNewLine
                COMANDO_SQL += "        CAST(ABS(`nf3e_item`.`pis_efet_v_pis`) AS DECIMAL(15,2)) AS `PISEfetvPIS`, " + vbNewLine
                COMANDO_SQL += "        `nf3e_item`.`cofins_cst`                   AS `COFINSCST`, " + vbNewLine
                COMANDO_SQL += "        CAST(ABS(`nf3e_item`.`cofins_v_bc`) AS DECIMAL(15,2)) AS `COFINSvBC`, " + vbNewLine
                COMANDO_SQL += "        CAST(ABS(`nf3e_item`.`cofins_p_cofins`) AS DECIMAL(5,2)) AS `pCOFINS`, " + vbNewLine
                COMANDO_SQL += "        CAST(ABS(`nf3e_item`.`cofins_v_cofins`) AS DECIMAL(15,2)) AS `vCOFINS`, " + vbNewLine
                COMANDO_SQL += "        CAST(ABS(`nf3e_item`.`cofins_efet_v_bc`) AS DECIMAL(15,2)) AS `COFINSEfetvBC`, " + vbNewLine
                COMANDO_SQL += "        CAST(ABS(`nf3e_item`.`cofins_efet_p_cofins`) AS DECIMAL(5,2)) AS `COFINSEfetpCOFINS`, " + vbNewLine
                COMANDO_SQL += "        CAST(ABS(`nf3e_item`.`cofins_efet_v_cofins`) AS DECIMAL(15,2)) AS `COFINSEfetvCOFINS`, " + vbNewLine
                COMANDO_SQL += "        CAST(ABS(`nf3e_item`.`ret_v_pis`) AS DECIMAL(21,8)) AS `vRetPIS`, " + vbNewLine
                COMANDO_SQL += "        CAST(ABS(`nf3e_item`.`ret_v_cofins`) AS DECIMAL(21,8)) AS `vRetCOFINS`, " + vbNewLine
                COMANDO_SQL += "        CAST(ABS(`nf3e_item`.`ret_v_csll`) AS DECIMAL(21,8)) AS `vRetCSLL`, " + vbNewLine
                COMANDO_SQL += "        CAST(ABS(`nf3e_item`.`ret_v_bc_irrf`) AS DECIMAL(21,8)) AS `vBCIRRF`, " + vbNewLine
                COMANDO_SQL += "        CAST(ABS(`nf3e_item`.`ret_v_irrf`) AS DECIMAL(21,8)) AS `vIRRF`, " + vbNewLine
                COMANDO_SQL += "        `nf3e_item`.`ibscbs_cst`                   AS `IBSCBSCST`, " + vbNewLine
                COMANDO_SQL += "        `nf3e_item`.`ibscbs_c_class_trib`          AS `cClassTrib`, " + vbNewLine
                COMANDO_SQL += "        `nf3e_item`.`ibscbs_ind_doacao`            AS `indDoacao`, " + vbNewLine
                COMANDO_SQL += "        CAST(ABS(`nf3e_item`.`ibscbs_v_bc`) AS DECIMAL(15,2)) AS `IBSCBSvBC`, " + vbNewLine

                COMANDO_SQL += "        CAST(ABS(`nf3e_item`.`ibs_uf_p_ibs`) AS DECIMAL(7,4)) AS `pIBSUF`, " + vbNewLine
                COMANDO_SQL += "        CAST(ABS(`nf3e_item`.`ibs_uf_p_dif`) AS DECIMAL(7,4)) AS `IBSUFpDif`, " + vbNewLine
                COMANDO_SQL += "        CAST(ABS(`nf3e_item`.`ibs_uf_v_dif`) AS DECIMAL(15,2)) AS `IBSUFvDif`, " + vbNewLine
                COMANDO_SQL += "        `nf3e_item`.`ibs_uf_p_dev_trib`            AS `IBSUFpDevTrib`, " + vbNewLine
                COMANDO_SQL += "        CAST(ABS(`nf3e_item`.`ibs_uf_v_dev_trib`) AS DECIMAL(15,2)) AS `IBSUFvDevTrib`, " + vbNewLine
                COMANDO_SQL += "        CAST(ABS(`nf3e_item`.`ibs_uf_p_red_aliq`) AS DECIMAL(7,4)) AS `IBSUFpRedAliq`, " + vbNewLine
                COMANDO_SQL += "        CAST(ABS(`nf3e_item`.`ibs_uf_p_aliq_efet`) AS DECIMAL(7,4)) AS `IBSUFpAliqEfet`, " + vbNewLine
                COMANDO_SQL += "        CAST(ABS(`nf3e_item`.`ibs_uf_v_ibs`) AS DECIMAL(15,2)) AS `vIBSUF`, " + vbNewLine
                COMANDO_SQL += "        CAST(ABS(`nf3e_item`.`ibs_mun_p_ibs`) AS DECIMAL(7,4)) AS `pIBSMun`, " + vbNewLine
                COMANDO_SQL += "        CAST(ABS(`nf3e_item`.`ibs_mun_p_dif`) AS DECIMAL(7,4)) AS `IBSMunpDif`, " + vbNewLine
                COMANDO_SQL += "        CAST(ABS(`nf3e_item`.`ibs_mun_v_dif`) AS DECIMAL(15,2)) AS `IBSMunvDif`, " + vbNewLine
                COMANDO_SQL += "        `nf3e_item`.`ibs_mun_p_dev_trib`           AS `IBSMunpDevTrib`, " + vbNewLine
                COMANDO_SQL += "        CAST(ABS(`nf3e_item`.`ibs_mun_v_dev_trib`) AS DECIMAL(15,2)) AS `IBSMunvDevTrib`, " + vbNewLine
                COMANDO_SQL += "        CAST(ABS(`nf3e_item`.`ibs_mun_p_red_aliq`) AS DECIMAL(7,4)) AS `IBSMunpRedAliq`, " + vbNewLine
                COMANDO_SQL += "        CAST(ABS(`nf3e_item`.`ibs_mun_p_aliq_efet`) AS DECIMAL(7,4)) AS `IBSMunpAliqEfet`, " + vbNewLine
                COMANDO_SQL += "        CAST(ABS(`nf3e_item`.`ibs_mun_v_ibs`) AS DECIMAL(15,2)) AS `vIBSMun`, " + vbNewLine
                COMANDO_SQL += "        CAST(ABS(`nf3e_item`.`ibscbs_v_ibs`) AS DECIMAL(15,2)) AS `vIBS`, " + vbNewLine
                COMANDO_SQL += "        CAST(ABS(`nf3e_item`.`cbs_p_cbs`) AS DECIMAL(7,4)) AS `pCBS`, " + vbNewLine
                COMANDO_SQL += "        CAST(ABS(`nf3e_item`.`cbs_p_dif`) AS DECIMAL(7,4)) AS `CBSpDif`, " + vbNewLine
                COMANDO_SQL += "        CAST(ABS(`nf3e_item`.`cbs_v_dif`) AS DECIMAL(15,2)) AS `CBSvDif`, " + vbNewLine
                COMANDO_SQL += "        `nf3e_item`.`cbs_p_dev_trib`               AS `CBSpDevTrib`, " + vbNewLine
                COMANDO_SQL += "        CAST(ABS(`nf3e_item`.`cbs_v_dev_trib`) AS DECIMAL(15,2)) AS `CBSvDevTrib`, " + vbNewLine
                COMANDO_SQL += "        CAST(ABS(`nf3e_item`.`cbs_p_red_aliq`) AS DECIMAL(7,4)) AS `CBSpRedAliq`, " + vbNewLine
                COMANDO_SQL += "        CAST(ABS(`nf3e_item`.`cbs_p_aliq_efet`) AS DECIMAL(7,4)) AS `CBSpAliqEfet`, " + vbNewLine
                COMANDO_SQL += "        CAST(ABS(`nf3e_item`.`cbs_alczfm_p_aliq_efet_reg`) AS DECIMAL(7,4)) AS `ALCZFMCBSpAliqEfetRegCBS`, " + vbNewLine
                COMANDO_SQL += "        CAST(ABS(`nf3e_item`.`cbs_alczfm_v_trib_reg`) AS DECIMAL(15,2)) AS `ALCZFMCBSvTribRegCBS`, " + vbNewLine
                COMANDO_SQL += "        CAST(ABS(`nf3e_item`.`cbs_v_cbs`) AS DECIMAL(15,2)) AS `vCBS`, " + vbNewLine
                COMANDO_SQL += "        `nf3e_item`.`trib_reg_cst`                 AS `CSTReg`, " + vbNewLine
                COMANDO_SQL += "        `nf3e_item`.`trib_reg_c_class_trib`        AS `cClassTribReg`, " + vbNewLine
                COMANDO_SQL += "        CAST(ABS(`nf3e_item`.`trib_reg_p_aliq_ibs_uf`) AS DECIMAL(7,4)) AS `pAliqEfetRegIBSUF`, " + vbNewLine
                COMANDO_SQL += "        CAST(ABS(`nf3e_item`.`trib_reg_v_ibs_uf`) AS DECIMAL(15,2)) AS `vTribRegIBSUF`, " + vbNewLine
                COMANDO_SQL += "        CAST(ABS(`nf3e_item`.`trib_reg_p_aliq_ibs_mun`) AS DECIMAL(7,4)) AS `pAliqEfetRegIBSMun`, " + vbNewLine
                COMANDO_SQL += "        CAST(ABS(`nf3e_item`.`trib_reg_v_ibs_mun`) AS DECIMAL(15,2)) AS `vTribRegIBSMun`, " + vbNewLine
                COMANDO_SQL += "        CAST(ABS(`nf3e_item`.`trib_reg_p_aliq_cbs`) AS DECIMAL(7,4)) AS `pAliqEfetRegCBS`, " + vbNewLine
                COMANDO_SQL += "        CAST(ABS(`nf3e_item`.`trib_reg_v_cbs`) AS DECIMAL(15,2)) AS `vTribRegCBS`, " + vbNewLine
                COMANDO_SQL += "        CAST(ABS(`nf3e_item`.`compra_gov_p_ibs_uf`) AS DECIMAL(7,4)) AS `pAliqIBSUFCompraGov`, " + vbNewLine
                COMANDO_SQL += "        CAST(ABS(`nf3e_item`.`compra_gov_v_ibs_uf`) AS DECIMAL(15,2)) AS `vIBSUFCompraGov`, " + vbNewLine
                COMANDO_SQL += "        CAST(ABS(`nf3e_item`.`compra_gov_p_ibs_mun`) AS DECIMAL(7,4)) AS `pAliqIBSMunCompraGov`, " + vbNewLine
                COMANDO_SQL += "        CAST(ABS(`nf3e_item`.`compra_gov_v_ibs_mun`) AS DECIMAL(15,2)) AS `vIBSMunCompraGov`, " + vbNewLine
                COMANDO_SQL += "        CAST(ABS(`nf3e_item`.`compra_gov_p_cbs`) AS DECIMAL(7,4)) AS `pAliqCBSCompraGov`, " + vbNewLine
                COMANDO_SQL += "        CAST(ABS(`nf3e_item`.`compra_gov_v_cbs`) AS DECIMAL(15,2)) AS `vCBSCompraGov`, " + vbNewLine
                COMANDO_SQL += "        CAST(ABS(`nf3e_item`.`estorno_v_ibs`) AS DECIMAL(15,2)) AS `vIBSEstCred`, " + vbNewLine
                COMANDO_SQL += "        CAST(ABS(`nf3e_item`.`estorno_v_cbs`) AS DECIMAL(15,2)) AS `vCBSEstCred` " + vbNewLine
                COMANDO_SQL += string.Format(" FROM `{0}` `nf` ", tabelaNota) + vbNewLine
                ' LEFT JOIN keeps one row for an invoice with no items, with every item column
                ' NULL. Callers must expect an empty nItem.
                COMANDO_SQL += " LEFT JOIN `nf3e_item` " + vbNewLine
                COMANDO_SQL += "        ON `nf`.`numnf` = `nf3e_item`.`numnf` " + vbNewLine
                COMANDO_SQL += "       AND `nf`.`anomes_fat` = `nf3e_item`.`anomes_fat` " + vbNewLine
                COMANDO_SQL += string.Format(" WHERE `nf`.`numnf` = '{0}' ", numnf) + vbNewLine
                COMANDO_SQL += string.Format("   AND `nf`.`anomes_fat` = '{0}' ", anomes_fat) + vbNewLine
                ' Rows follow n_item, and the NULL n_item of an item-less invoice sorts first.
                COMANDO_SQL += " ORDER BY `nf3e_item`.`n_item` "

                '=================================================================================================================================
                'total de impostos....
                '=================================================================================================================================
            Case "total"

                COMANDO_SQL = ""
                COMANDO_SQL += " SELECT " + vbNewLine
                ' Totals apply ABS after SUM, while the "itens" query applies ABS to each item.
                ' For items of +100.00 and -30.00, this vProd is 70.00, but the item rows show
                ' 100.00 and 30.00.
                COMANDO_SQL += "        CAST(ABS(COALESCE(SUM(`nf3e_item`.`prod_v_prod`), 0)) AS DECIMAL(15,2)) AS `vProd`, " + vbNewLine
                ' Items with ICMS CST '40' add nothing to the base-of-calculation total, even when
                ' icms_v_bc is filled. A NULL CST counts as '' and is included.
                COMANDO_SQL += "        CAST(ABS(COALESCE(SUM(IF(IFNULL(`nf3e_item`.`icms_CST`, '') = '40', 0, `nf3e_item`.`icms_v_bc`)), 0)) AS DECIMAL(15,2)) AS `vBC`, " + vbNewLine
                COMANDO_SQL += "        CAST(ABS(COALESCE(SUM(`nf3e_item`.`icms_v_icms`), 0)) AS DECIMAL(15,2)) AS `vICMS`, " + vbNewLine
                COMANDO_SQL += "        CAST(ABS(COALESCE(SUM(`nf3e_item`.`icms_v_icms_deson`), 0)) AS DECIMAL(15,2)) AS `vICMSDeson`, " + vbNewLine
                COMANDO_SQL += "        CAST(ABS(COALESCE(SUM(`nf3e_item`.`icms_v_fcp`), 0)) AS DECIMAL(15,2)) AS `vFCP`, " + vbNewLine
                COMANDO_SQL += "        CAST(ABS(COALESCE(SUM(`nf3e_item`.`icms_v_bc_st`), 0)) AS DECIMAL(15,2)) AS `vBCST`, " + vbNewLine
                COMANDO_SQL += "        CAST(ABS(COALESCE(SUM(`nf3e_item`.`icms_v_icms_st`), 0)) AS DECIMAL(15,2)) AS `vST`, " + vbNewLine
                COMANDO_SQL += "        CAST(ABS(COALESCE(SUM(`nf3e_item`.`icms_v_fcp_st`), 0)) AS DECIMAL(15,2)) AS `vFCPST`, " + vbNewLine
                COMANDO_SQL += "        CAST(ABS(COALESCE(SUM(`nf3e_item`.`pis_v_pis`), 0)) AS DECIMAL(15,2)) AS `vPIS`, " + vbNewLine
                COMANDO_SQL += "        CAST(ABS(COALESCE(SUM(`nf3e_item`.`pis_efet_v_pis`), 0)) AS DECIMAL(15,2)) AS `vPISEfet`, " + vbNewLine
                COMANDO_SQL += "        CAST(ABS(COALESCE(SUM(`nf3e_item`.`cofins_v_cofins`), 0)) AS DECIMAL(15,2)) AS `vCOFINS`, " + vbNewLine
                COMANDO_SQL += "        CAST(ABS(COALESCE(SUM(`nf3e_item`.`cofins_efet_v_cofins`), 0)) AS DECIMAL(15,2)) AS `vCOFINSEfet`, " + vbNewLine
                COMANDO_SQL += "        CAST(ABS(COALESCE(SUM(`nf3e_item`.`ret_v_pis`), 0)) AS DECIMAL(15,2)) AS `vRetPIS`, " + vbNewLine
                COMANDO_SQL += "        CAST(ABS(COALESCE(SUM(`nf3e_item`.`ret_v_cofins`), 0)) AS DECIMAL(15,2)) AS `vRetCofins`, " + vbNewLine
                COMANDO_SQL += "        CAST(ABS(COALESCE(SUM(`nf3e_item`.`ret_v_csll`), 0)) AS DECIMAL(15,2)) AS `vRetCSLL`, " + vbNewLine
                COMANDO_SQL += "        CAST(ABS(COALESCE(SUM(`nf3e_item`.`ret_v_irrf`), 0)) AS DECIMAL(15,2)) AS `vIRRF`, " + vbNewLine
                ' vNF is taken from the invoice's net value and is not passed through ABS, unlike
                ' every summed column.
                COMANDO_SQL += "        CAST(`nf`.`valorliq` AS DECIMAL(15,2)) AS `vNF`, " + vbNewLine
                COMANDO_SQL += "        CAST(ABS(COALESCE(SUM(`nf3e_item`.`ibscbs_v_bc`), 0)) AS DECIMAL(15,2)) AS `vBCIBSCBS`, " + vbNewLine
                COMANDO_SQL += "        CAST(ABS(COALESCE(SUM(`nf3e_item`.`ibs_uf_v_dif`), 0)) AS DECIMAL(15,2)) AS `IBSUFvDif`, " + vbNewLine
                COMANDO_SQL += "        CAST(ABS(COALESCE(SUM(`nf3e_item`.`ibs_uf_v_dev_trib`), 0)) AS DECIMAL(15,2)) AS `IBSUFvDevTrib`, " + vbNewLine
                COMANDO_SQL += "        CAST(ABS(COALESCE(SUM(`nf3e_item`.`ibs_uf_v_ibs`), 0)) AS DECIMAL(15,2)) AS `vIBSUF`, " + vbNewLine
                COMANDO_SQL += "        CAST(ABS(COALESCE(SUM(`nf3e_item`.`ibs_mun_v_dif`), 0)) AS DECIMAL(15,2)) AS `IBSMunvDif`, " + vbNewLine
                COMANDO_SQL += "        CAST(ABS(COALESCE(SUM(`nf3e_item`.`ibs_mun_v_dev_trib`), 0)) AS DECIMAL(15,2)) AS `IBSMunvDevTrib`, " + vbNewLine
                COMANDO_SQL += "        CAST(ABS(COALESCE(SUM(`nf3e_item`.`ibs_mun_v_ibs`), 0)) AS DECIMAL(15,2)) AS `vIBSMun`, " + vbNewLine
                ' This vIBS is the state part plus the municipal part summed per item. The "itens"
                ' query instead reads ibscbs_v_ibs directly for each item.
                COMANDO_SQL += "        CAST(ABS(" + vbNewLine
                COMANDO_SQL += "              COALESCE(SUM(`nf3e_item`.`ibs_uf_v_ibs`), 0) " + vbNewLine
                COMANDO_SQL += "            + COALESCE(SUM(`nf3e_item`.`ibs_mun_v_ibs`), 0) " + vbNewLine
                COMANDO_SQL += "        ) AS DECIMAL(15,2)) AS `vIBS`, " + vbNewLine
                COMANDO_SQL += "        CAST(ABS(COALESCE(SUM(`nf3e_item`.`cbs_v_dif`), 0)) AS DECIMAL(15,2)) AS `CBSvDif`, " + vbNewLine
                COMANDO_SQL += "        CAST(ABS(COALESCE(SUM(`nf3e_item`.`cbs_v_dev_trib`), 0)) AS DECIMAL(15,2)) AS `CBSvDevTrib`, " + vbNewLine
                COMANDO_SQL += "        CAST(ABS(COALESCE(SUM(`nf3e_item`.`cbs_v_cbs`), 0)) AS DECIMAL(15,2)) AS `vCBS`, " + vbNewLine
                COMANDO_SQL += "        CAST(ABS(COALESCE(SUM(`nf3e_item`.`estorno_v_ibs`), 0)) AS DECIMAL(15,2)) AS `vIBSEstCred`, " + vbNewLine
                COMANDO_SQL += "        CAST(ABS(COALESCE(SUM(`nf3e_item`.`estorno_v_cbs`), 0)) AS DECIMAL(15,2)) AS `vCBSEstCred`, " + vbNewLine
                ' vTotDFe is product value minus the four withholdings. For example, 1,000.00 -
                ' 6.50 - 30.00 - 10.00 - 15.00 = 938.50. Each term goes through ABS first and the
                ' result goes through ABS again, so the value is never negative.
                COMANDO_SQL += "        CAST(ABS(" + vbNewLine
                COMANDO_SQL += "              ABS(COALESCE(SUM(`nf3e_item`.`prod_v_prod`), 0)) " + vbNewLine
                COMANDO_SQL += "            - ABS(COALESCE(SUM(`nf3e_item`.`ret_v_pis`), 0)) " + vbNewLine
                COMANDO_SQL += "            - ABS(COALESCE(SUM(`nf3e_item`.`ret_v_cofins`), 0)) " + vbNewLine
                COMANDO_SQL += "            - ABS(COALESCE(SUM(`nf3e_item`.`ret_v_csll`), 0)) " + vbNewLine
                COMANDO_SQL += "            - ABS(COALESCE(SUM(`nf3e_item`.`ret_v_irrf`), 0)) " + vbNewLine
                COMANDO_SQL += "        ) AS DECIMAL(15,2)) AS `vTotDFe` " + vbNewLine
                ' The aggregate always returns exactly one row. With no nf3e_item rows for the
                ' invoice, every sum comes out 0 through COALESCE, but vNF is NULL because no nf
                ' row joins. The join names the `nf` table directly and does not use tabelanf.
                COMANDO_SQL += " FROM `nf3e_item` " & vbNewLine

                COMANDO_SQL += " LEFT JOIN `nf` ON `nf3e_item`.`numnf` = `nf`.`numnf` AND `nf3e_item`.`anomes_fat` = `nf`.`anomes_fat` " + vbNewLine
                COMANDO_SQL += string.Format(" WHERE `nf3e_item`.`numnf` = '{0}' ", numnf) + vbNewLine
                COMANDO_SQL += string.Format("   AND `nf3e_item`.`anomes_fat` = '{0}' ", anomes_fat)

                '=================================================================================================================================
                'Faturas anteriores...
                '=================================================================================================================================
            Case "fat"

                COMANDO_SQL = ""
                COMANDO_SQL += " SELECT `nf`.`anomes_fat` AS `CompetFat`, " + vbNewLine
                COMANDO_SQL += "        DATE_FORMAT(`nf`.`datavenc`, '%Y-%m-%d') AS `dVencFat`, " + vbNewLine
                COMANDO_SQL += "        DATE_FORMAT(`nf`.`dataapr`, '%Y-%m-%d') AS `dApresFat`, " + vbNewLine
                COMANDO_SQL += "        DATE_FORMAT(`nf`.`dataproxleit`, '%Y-%m-%d') AS `dProxLeitura`, " + vbNewLine
                COMANDO_SQL += "        `nf`.`numnf` AS `nFat`, " + vbNewLine
                ' The image barcode is used only when the 'codigo.barras.consumo' setting holds
                ' 'True'. A missing setting gives NULL, which selects codbarra.
                COMANDO_SQL += "        IF(`configuracoes`.`valor` = 'True', `nf`.`codbarra_imagem`, `nf`.`codbarra`) AS `codBarras`, " + vbNewLine
                COMANDO_SQL += "        '0' AS `codDebAuto`, " + vbNewLine
                COMANDO_SQL += "        NULL AS `codBanco`, " + vbNewLine
                COMANDO_SQL += "        NULL AS `codAgencia`, " + vbNewLine

                ' Delivery fields are blanked only when entrega is exactly 0. With entrega NULL,
                ' the comparison is not true, so the delivery address is still returned.
                COMANDO_SQL += "        IF(`uc_faturamento`.`entrega` = 0, NULL, `uc_faturamento`.`end_entrega`) AS `xLgr`, " + vbNewLine
                COMANDO_SQL += "        IF(`uc_faturamento`.`entrega` = 0, NULL, IFNULL(NULLIF(`uc_faturamento`.`num_entrega`, ''), 'S/N')) AS `nro`, " + vbNewLine
                COMANDO_SQL += "        IF(`uc_faturamento`.`entrega` = 0, NULL, NULLIF(`uc_faturamento`.`compl_entrega`, '')) AS `xCpl`, " + vbNewLine
                COMANDO_SQL += "        IF(`uc_faturamento`.`entrega` = 0, NULL, `uc_faturamento`.`bai_entrega`) AS `xBairro`, " + vbNewLine
                COMANDO_SQL += "        IF(`uc_faturamento`.`entrega` = 0, NULL, `munic`.`ibge`) AS `cMun`, " + vbNewLine
                COMANDO_SQL += "        IF(`uc_faturamento`.`entrega` = 0, NULL, `munic`.`nome`) AS `xMun`, " + vbNewLine
                COMANDO_SQL += "        IF(`uc_faturamento`.`entrega` = 0, NULL, `uc_faturamento`.`cep_entrega`) AS `CEP`, " + vbNewLine
                COMANDO_SQL += "        IF(`uc_faturamento`.`entrega` = 0, NULL, `uc_faturamento`.`uf_entrega`) AS `UF`, " + vbNewLine
                COMANDO_SQL += "        NULL AS `fone`, " + vbNewLine
                COMANDO_SQL += "        NULL AS `email`, " + vbNewLine
                COMANDO_SQL += "        `nfpix`.`pixleitura` AS `urlQRCodePIX` " + vbNewLine
                COMANDO_SQL += string.Format(" FROM `{0}` `nf` ", tabelaNota) + vbNewLine
                ' The PIX row is matched on numnf and mesano, not on anomes_fat as in the invoice
                ' filter. The invoice shows no PIX code when nfpix has no row.
                COMANDO_SQL += " LEFT JOIN `nfpix` ON `nf`.`numnf` = `nfpix`.`numnf` AND `nf`.`mesano` = `nfpix`.`mesano` " + vbNewLine
                COMANDO_SQL += " LEFT JOIN `uc_faturamento` ON `nf`.`unid_id` = `uc_faturamento`.`id` " + vbNewLine
                ' Unlike "dest", this join uses only the delivery address code. Without it, cMun
                ' and xMun are NULL even when entrega is set.
                COMANDO_SQL += " LEFT JOIN `logra` ON `uc_faturamento`.`codend_entrega` = `logra`.`cod` " + vbNewLine
                COMANDO_SQL += " LEFT JOIN `munic` ON `logra`.`codcid` = `munic`.`cod` " + vbNewLine

                ' The settings row is joined to every result row. A second 'codigo.barras.consumo'
                ' row would double the output.
                COMANDO_SQL += " LEFT JOIN `configuracoes` ON `configuracoes`.`nome` = 'codigo.barras.consumo' " + vbNewLine
                COMANDO_SQL += string.Format(" WHERE `nf`.`numnf` = '{0}' ", numnf) + vbNewLine
                COMANDO_SQL += string.Format("   AND `nf`.`anomes_fat` = '{0}' ", anomes_fat)


                '=================================================================================================================================
                'histórico de consumo do cliente...
                '=================================================================================================================================
            Case "aneel"
                ' The derived table of offsets 0 to 12 is inserted into every union member below.
                ' Changing its range changes how many months each history group covers.
                Dim comandoSQLmeses As String = ""
                comandoSQLmeses += " ( SELECT 0 AS n " + vbNewLine
                comandoSQLmeses += " UNION ALL SELECT  1 " + vbNewLine
                comandoSQLmeses += " UNION ALL SELECT  2 " + vbNewLine
                comandoSQLmeses += " UNION ALL SELECT  3 " + vbNewLine
                comandoSQLmeses += " UNION ALL SELECT  4 " + vbNewLine
                comandoSQLmeses += " UNION ALL SELECT  5 " + vbNewLine
                comandoSQLmeses += " UNION ALL SELECT  6 " + vbNewLine
                comandoSQLmeses += " UNION ALL SELECT  7 " + vbNewLine
                comandoSQLmeses += " UNION ALL SELECT  8 " + vbNewLine
                comandoSQLmeses += " UNION ALL SELECT  9 " + vbNewLine
                comandoSQLmeses += " UNION ALL SELECT 10 " + vbNewLine
                comandoSQLmeses += " UNION ALL SELECT 11 " + vbNewLine
                comandoSQLmeses += " UNION ALL SELECT 12 ) "

                COMANDO_SQL = ""
                COMANDO_SQL += " SELECT * " + vbNewLine
                COMANDO_SQL += " FROM ( " + vbNewLine

                ' Each union member sits in parentheses and has its own FROM, join and WHERE on
                ' numnf and anomes_fat. A changed filter has to be repeated in all fifteen
                ' members.
                COMANDO_SQL += "(" + vbNewLine
                COMANDO_SQL += " SELECT 1 AS `grupo`, " + vbNewLine
                COMANDO_SQL += "        1 AS `ordem_grupo`, " + vbNewLine
                COMANDO_SQL += "        'Consumo Ponta' AS `xGrandFat`, " + vbNewLine
                ' CompetFat is the billing month moved back n months. anomes_fat (YYYYMM) gets
                ' '01' appended, is parsed as the first day of that month, has n months
                ' subtracted, and is formatted back to YYYYMM. n = 0 is the invoice's own month
                ' and n = 12 is the same month one year earlier.
                COMANDO_SQL += "        DATE_FORMAT(DATE_SUB(STR_TO_DATE(CONCAT(`nf`.`anomes_fat`, '01'), '%Y%m%d'), INTERVAL `meses`.`n` MONTH), '%Y%m') AS `CompetFat`, " + vbNewLine
                COMANDO_SQL += "        CAST(IFNULL(IF(`hist`.`grupo` = 'A', " + vbNewLine
                COMANDO_SQL += "                `BUSCAVALORITEM`(`hist`.`itensserv`, '0302010010') - `BUSCAVALORITEM`(`hist`.`itensserv`, '0302012020'), " + vbNewLine
                COMANDO_SQL += "                IF(`hist`.`tarifa_branca` = 1, " + vbNewLine
                COMANDO_SQL += "                   `BUSCAVALORITEM`(`hist`.`itensserv`, '0302010190'), " + vbNewLine
                COMANDO_SQL += "                   `BUSCAVALORITEM`(`hist`.`itensserv`, '0000000000'))), 0) AS DECIMAL(12,4)) AS `vFat`, " + vbNewLine
                COMANDO_SQL += "        '2' AS `uMed`, " + vbNewLine
                ' Without a history invoice, the day count falls back to the length of that
                ' calendar month through LAST_DAY. For example, a February in a non-leap year
                ' gives 28. vFat then falls back to 0 through IFNULL.
                COMANDO_SQL += "        IFNULL(`hist`.`dias`, DAY(LAST_DAY(DATE_SUB(STR_TO_DATE(CONCAT(`nf`.`anomes_fat`, '01'), '%Y%m%d'), INTERVAL `meses`.`n` MONTH)))) AS `qtdDias`, " + vbNewLine
                ' Group 1 is printed for group A invoices not flagged as usina, and for any
                ' white-tariff invoice.
                COMANDO_SQL += "        IF(`nf`.`grupo` = 'A' AND `nf`.`usina` = 0, 1, IF(`nf`.`tarifa_branca` = 1, 1, 0)) AS `imprime` " + vbNewLine
                COMANDO_SQL += string.Format(" FROM `{0}` `nf` ", tabelaNota) + vbNewLine
                ' Each of the 15 groups is crossed with the 13 values of n (0 to 12), so the union
                ' holds up to 195 rows before the imprime filter.
                COMANDO_SQL += string.Format(" CROSS JOIN {0} `meses` ", comandoSQLmeses) + vbNewLine
                ' History rows come from the `nf` table by name whatever tabelanf is. A month
                ' matches when get_anomes_original of the older invoice equals CompetFat for the
                ' same unit and consumer, with flgst 'C' and 'S' left out. Two such invoices in
                ' one month produce two rows for that month.
                COMANDO_SQL += " LEFT JOIN `nf` `hist` ON `hist`.`unid_id` = `nf`.`unid_id` " + vbNewLine
                COMANDO_SQL += "                       AND `hist`.`cons_id` = `nf`.`cons_id` " + vbNewLine
                COMANDO_SQL += "                       AND `hist`.`flgst` NOT IN ('C', 'S') " + vbNewLine
                COMANDO_SQL += "                       AND `get_anomes_original`(`hist`.`numnf`, `hist`.`mesano`) = DATE_FORMAT(DATE_SUB(STR_TO_DATE(CONCAT(`nf`.`anomes_fat`, '01'), '%Y%m%d'), INTERVAL `meses`.`n` MONTH), '%Y%m') " + vbNewLine
                COMANDO_SQL += string.Format(" WHERE `nf`.`numnf` = '{0}' ", numnf) + vbNewLine
                COMANDO_SQL += string.Format("   AND `nf`.`anomes_fat` = '{0}' ", anomes_fat) + vbNewLine
                COMANDO_SQL += ") " + vbNewLine

                COMANDO_SQL += " UNION ALL " + vbNewLine


                COMANDO_SQL += "(" + vbNewLine
                COMANDO_SQL += " SELECT 2 AS `grupo`, 2 AS `ordem_grupo`, " + vbNewLine
                COMANDO_SQL += "        'Consumo Intermediário' AS `xGrandFat`, " + vbNewLine
                COMANDO_SQL += "        DATE_FORMAT(DATE_SUB(STR_TO_DATE(CONCAT(`nf`.`anomes_fat`, '01'), '%Y%m%d'), INTERVAL `meses`.`n` MONTH), '%Y%m') AS `CompetFat`, " + vbNewLine
                COMANDO_SQL += "        CAST(IFNULL(IF(`hist`.`grupo` = 'A', " + vbNewLine
                COMANDO_SQL += "                `BUSCAVALORITEM`(`hist`.`itensserv`, '0000000000'), " + vbNewLine
                COMANDO_SQL += "                IF(`hist`.`tarifa_branca` = 1, `BUSCAVALORITEM`(`hist`.`itensserv`, '0302010290'), `BUSCAVALORITEM`(`hist`.`itensserv`, '0000000000'))), 0) AS DECIMAL(12,4)) AS `vFat`, " + vbNewLine
                COMANDO_SQL += "        '2' AS `uMed`, " + vbNewLine
                COMANDO_SQL += "        IFNULL(`hist`.`dias`, DAY(LAST_DAY(DATE_SUB(STR_TO_DATE(CONCAT(`nf`.`anomes_fat`, '01'), '%Y%m%d'), INTERVAL `meses`.`n` MONTH)))) AS `qtdDias`, " + vbNewLine
                COMANDO_SQL += "        IF(`nf`.`tarifa_branca` = 1, 1, 0) AS `imprime` " + vbNewLine
                COMANDO_SQL += string.Format(" FROM `{0}` `nf` CROSS JOIN {1} `meses` ", tabelaNota, comandoSQLmeses) + vbNewLine
                COMANDO_SQL += " LEFT JOIN `nf` `hist` ON `hist`.`unid_id`=`nf`.`unid_id` AND `hist`.`cons_id`=`nf`.`cons_id` AND `hist`.`flgst` NOT IN ('C','S') " + vbNewLine
                COMANDO_SQL += " AND `get_anomes_original`(`hist`.`numnf`,`hist`.`mesano`) = DATE_FORMAT(DATE_SUB(STR_TO_DATE(CONCAT(`nf`.`anomes_fat`,'01'),'%Y%m%d'),INTERVAL `meses`.`n` MONTH),'%Y%m') " + vbNewLine
                COMANDO_SQL += string.Format(" WHERE `nf`.`numnf`='{0}' AND `nf`.`anomes_fat`='{1}' ", numnf, anomes_fat) + vbNewLine
                COMANDO_SQL += ") " + vbNewLine

                COMANDO_SQL += " UNION ALL " + vbNewLine

                COMANDO_SQL += "(" + vbNewLine
                COMANDO_SQL += " SELECT 3 AS `grupo`, 3 AS `ordem_grupo`, " + vbNewLine
                ' Group 3 has the general 'Consumo' label for invoices that are neither group A
                ' nor white-tariff. Its imprime depends only on usina, so it is the group that
                ' prints for most invoices.
                COMANDO_SQL += "        IF(`nf`.`grupo`='A' OR `nf`.`tarifa_branca`=1,'Consumo Fora Ponta','Consumo') AS `xGrandFat`, " + vbNewLine
                COMANDO_SQL += "        DATE_FORMAT(DATE_SUB(STR_TO_DATE(CONCAT(`nf`.`anomes_fat`,'01'),'%Y%m%d'),INTERVAL `meses`.`n` MONTH),'%Y%m') AS `CompetFat`, " + vbNewLine
                COMANDO_SQL += "        CAST(IFNULL(IF(`hist`.`grupo`='A', " + vbNewLine
                COMANDO_SQL += "             `BUSCAVALORITEM`(`hist`.`itensserv`,'0302010011') - `BUSCAVALORITEM`(`hist`.`itensserv`,'0302012027'), " + vbNewLine
                COMANDO_SQL += "             IF(`hist`.`tarifa_branca`=1 AND `BUSCAVALORITEM`(`hist`.`itensserv`,'0307010090')<>0, " + vbNewLine
                COMANDO_SQL += "                `BUSCAVALORITEM`(`hist`.`itensserv`,'0302010390'), `BUSCAVALORITEM`(`hist`.`itensserv`,'030201009'))),0) AS DECIMAL(12,4)) AS `vFat`, " + vbNewLine
                COMANDO_SQL += "        '2' AS `uMed`, " + vbNewLine
                COMANDO_SQL += "        IFNULL(`hist`.`dias`,DAY(LAST_DAY(DATE_SUB(STR_TO_DATE(CONCAT(`nf`.`anomes_fat`,'01'),'%Y%m%d'),INTERVAL `meses`.`n` MONTH)))) AS `qtdDias`, " + vbNewLine
                ' Group 3 prints unless the invoice is flagged as usina.
                COMANDO_SQL += "        IF(`nf`.`usina`=1,0,1) AS `imprime` " + vbNewLine
                COMANDO_SQL += string.Format(" FROM `{0}` `nf` CROSS JOIN {1} `meses` ", tabelaNota, comandoSQLmeses) + vbNewLine
                COMANDO_SQL += " LEFT JOIN `nf` `hist` ON `hist`.`unid_id`=`nf`.`unid_id` AND `hist`.`cons_id`=`nf`.`cons_id` AND `hist`.`flgst` NOT IN ('C','S') " + vbNewLine
                COMANDO_SQL += " AND `get_anomes_original`(`hist`.`numnf`,`hist`.`mesano`)=DATE_FORMAT(DATE_SUB(STR_TO_DATE(CONCAT(`nf`.`anomes_fat`,'01'),'%Y%m%d'),INTERVAL `meses`.`n` MONTH),'%Y%m') " + vbNewLine
                COMANDO_SQL += string.Format(" WHERE `nf`.`numnf`='{0}' AND `nf`.`anomes_fat`='{1}' ", numnf, anomes_fat) + vbNewLine
                COMANDO_SQL += ") " + vbNewLine


                COMANDO_SQL += " UNION ALL " + vbNewLine


                COMANDO_SQL += "(" + vbNewLine
                COMANDO_SQL += " SELECT 4 AS `grupo`, 4 AS `ordem_grupo`, 'Consumo Reservado Ponta' AS `xGrandFat`, " + vbNewLine
                COMANDO_SQL += "        DATE_FORMAT(DATE_SUB(STR_TO_DATE(CONCAT(`nf`.`anomes_fat`,'01'),'%Y%m%d'),INTERVAL `meses`.`n` MONTH),'%Y%m') AS `CompetFat`, " + vbNewLine
                COMANDO_SQL += "        CAST(IFNULL(`BUSCAVALORITEM`(`hist`.`itensserv`,'0000000000'),0) AS DECIMAL(12,4)) AS `vFat`, " + vbNewLine
                COMANDO_SQL += "        '2' AS `uMed`, IFNULL(`hist`.`dias`,DAY(LAST_DAY(DATE_SUB(STR_TO_DATE(CONCAT(`nf`.`anomes_fat`,'01'),'%Y%m%d'),INTERVAL `meses`.`n` MONTH)))) AS `qtdDias`, " + vbNewLine
                COMANDO_SQL += "        IF(`nf`.`irrigacao_aquicultura`=1 AND (`nf`.`grupo`='A' OR `nf`.`tarifa_branca`=1) AND `nf`.`usina`=0,1,0) AS `imprime` " + vbNewLine
                COMANDO_SQL += string.Format(" FROM `{0}` `nf` CROSS JOIN {1} `meses` ", tabelaNota, comandoSQLmeses) + vbNewLine
                COMANDO_SQL += " LEFT JOIN `nf` `hist` ON `hist`.`unid_id`=`nf`.`unid_id` AND `hist`.`cons_id`=`nf`.`cons_id` AND `hist`.`flgst` NOT IN ('C','S') AND `get_anomes_original`(`hist`.`numnf`,`hist`.`mesano`)=DATE_FORMAT(DATE_SUB(STR_TO_DATE(CONCAT(`nf`.`anomes_fat`,'01'),'%Y%m%d'),INTERVAL `meses`.`n` MONTH),'%Y%m') " + vbNewLine
                COMANDO_SQL += string.Format(" WHERE `nf`.`numnf`='{0}' AND `nf`.`anomes_fat`='{1}' ", numnf, anomes_fat) + vbNewLine
                COMANDO_SQL += ") " + vbNewLine

                COMANDO_SQL += " UNION ALL " + vbNewLine

                COMANDO_SQL += "(" + vbNewLine
                COMANDO_SQL += " SELECT 5 AS `grupo`, 5 AS `ordem_grupo`, 'Consumo Reservado Intermediário' AS `xGrandFat`, " + vbNewLine
                COMANDO_SQL += "        DATE_FORMAT(DATE_SUB(STR_TO_DATE(CONCAT(`nf`.`anomes_fat`,'01'),'%Y%m%d'),INTERVAL `meses`.`n` MONTH),'%Y%m') AS `CompetFat`, " + vbNewLine
                COMANDO_SQL += "        CAST(IFNULL(`BUSCAVALORITEM`(`hist`.`itensserv`,'0000000000'),0) AS DECIMAL(12,4)) AS `vFat`, " + vbNewLine
                COMANDO_SQL += "        '2' AS `uMed`, IFNULL(`hist`.`dias`,DAY(LAST_DAY(DATE_SUB(STR_TO_DATE(CONCAT(`nf`.`anomes_fat`,'01'),'%Y%m%d'),INTERVAL `meses`.`n` MONTH)))) AS `qtdDias`, " + vbNewLine
                COMANDO_SQL += "        IF(`nf`.`irrigacao_aquicultura`=1 AND `nf`.`tarifa_branca`=1,1,0) AS `imprime` " + vbNewLine
                COMANDO_SQL += string.Format(" FROM `{0}` `nf` CROSS JOIN {1} `meses` ", tabelaNota, comandoSQLmeses) + vbNewLine
                COMANDO_SQL += " LEFT JOIN `nf` `hist` ON `hist`.`unid_id`=`nf`.`unid_id` AND `hist`.`cons_id`=`nf`.`cons_id` AND `hist`.`flgst` NOT IN ('C','S') AND `get_anomes_original`(`hist`.`numnf`,`hist`.`mesano`)=DATE_FORMAT(DATE_SUB(STR_TO_DATE(CONCAT(`nf`.`anomes_fat`,'01'),'%Y%m%d'),INTERVAL `meses`.`n` MONTH),'%Y%m') " + vbNewLine
                COMANDO_SQL += string.Format(" WHERE `nf`.`numnf`='{0}' AND `nf`.`anomes_fat`='{1}' ", numnf, anomes_fat) + vbNewLine
                COMANDO_SQL += ") " + vbNewLine

                COMANDO_SQL += " UNION ALL " + vbNewLine

                COMANDO_SQL += "(" + vbNewLine
                COMANDO_SQL += " SELECT 6 AS `grupo`, 6 AS `ordem_grupo`, " + vbNewLine
                COMANDO_SQL += "        IF(`nf`.`grupo`='A' OR `nf`.`tarifa_branca`=1,'Consumo Reservado Fora Ponta','Consumo Reservado') AS `xGrandFat`, " + vbNewLine
                COMANDO_SQL += "        DATE_FORMAT(DATE_SUB(STR_TO_DATE(CONCAT(`nf`.`anomes_fat`,'01'),'%Y%m%d'),INTERVAL `meses`.`n` MONTH),'%Y%m') AS `CompetFat`, " + vbNewLine
                COMANDO_SQL += "        CAST(IFNULL(IF(`hist`.`grupo`='A',`BUSCAVALORITEM`(`hist`.`itensserv`,'0000000000'),IF(`hist`.`tarifa_branca`=1,`BUSCAVALORITEM`(`hist`.`itensserv`,'0000000000'),`BUSCAVALORITEM`(`hist`.`itensserv`,'0302990054'))),0) AS DECIMAL(12,4)) AS `vFat`, " + vbNewLine
                COMANDO_SQL += "        '2' AS `uMed`, IFNULL(`hist`.`dias`,DAY(LAST_DAY(DATE_SUB(STR_TO_DATE(CONCAT(`nf`.`anomes_fat`,'01'),'%Y%m%d'),INTERVAL `meses`.`n` MONTH)))) AS `qtdDias`, " + vbNewLine
                COMANDO_SQL += "        IF(`nf`.`irrigacao_aquicultura`=1 AND `nf`.`usina`=0,1,0) AS `imprime` " + vbNewLine
                COMANDO_SQL += string.Format(" FROM `{0}` `nf` CROSS JOIN {1} `meses` ", tabelaNota, comandoSQLmeses) + vbNewLine
                COMANDO_SQL += " LEFT JOIN `nf` `hist` ON `hist`.`unid_id`=`nf`.`unid_id` AND `hist`.`cons_id`=`nf`.`cons_id` AND `hist`.`flgst` NOT IN ('C','S') AND `get_anomes_original`(`hist`.`numnf`,`hist`.`mesano`)=DATE_FORMAT(DATE_SUB(STR_TO_DATE(CONCAT(`nf`.`anomes_fat`,'01'),'%Y%m%d'),INTERVAL `meses`.`n` MONTH),'%Y%m') " + vbNewLine
                COMANDO_SQL += string.Format(" WHERE `nf`.`numnf`='{0}' AND `nf`.`anomes_fat`='{1}' ", numnf, anomes_fat) + vbNewLine
                COMANDO_SQL += ") " + vbNewLine

                COMANDO_SQL += " UNION ALL " + vbNewLine

                COMANDO_SQL += "(" + vbNewLine
                COMANDO_SQL += " SELECT 7 AS `grupo`, 7 AS `ordem_grupo`, 'Energia Compensada Ponta' AS `xGrandFat`, " + vbNewLine
                COMANDO_SQL += "        DATE_FORMAT(DATE_SUB(STR_TO_DATE(CONCAT(`nf`.`anomes_fat`,'01'),'%Y%m%d'),INTERVAL `meses`.`n` MONTH),'%Y%m') AS `CompetFat`, " + vbNewLine
                COMANDO_SQL += "        CAST(IFNULL(IF(`hist`.`grupo`='A',`BUSCAVALORITEM`(`hist`.`itensserv`,'0302012020'),IF(`hist`.`tarifa_branca`=1,`BUSCAVALORITEM`(`hist`.`itensserv`,'0303010190'),0)),0) AS DECIMAL(12,4)) AS `vFat`, " + vbNewLine
                COMANDO_SQL += "        '2' AS `uMed`, IFNULL(`hist`.`dias`,DAY(LAST_DAY(DATE_SUB(STR_TO_DATE(CONCAT(`nf`.`anomes_fat`,'01'),'%Y%m%d'),INTERVAL `meses`.`n` MONTH)))) AS `qtdDias`, " + vbNewLine
                COMANDO_SQL += "        IF((`nf`.`micro_geracao`=1 OR `nf`.`micro_geracao_distribuida`=1) AND (`nf`.`grupo`='A' OR `nf`.`tarifa_branca`=1) AND `nf`.`usina`=0,1,0) AS `imprime` " + vbNewLine
                COMANDO_SQL += string.Format(" FROM `{0}` `nf` CROSS JOIN {1} `meses` ", tabelaNota, comandoSQLmeses) + vbNewLine
                COMANDO_SQL += " LEFT JOIN `nf` `hist` ON `hist`.`unid_id`=`nf`.`unid_id` AND `hist`.`cons_id`=`nf`.`cons_id` AND `hist`.`flgst` NOT IN ('C','S') AND `get_anomes_original`(`hist`.`numnf`,`hist`.`mesano`)=DATE_FORMAT(DATE_SUB(STR_TO_DATE(CONCAT(`nf`.`anomes_fat`,'01'),'%Y%m%d'),INTERVAL `meses`.`n` MONTH),'%Y%m') " + vbNewLine
                COMANDO_SQL += string.Format(" WHERE `nf`.`numnf`='{0}' AND `nf`.`anomes_fat`='{1}' ", numnf, anomes_fat) + vbNewLine
                COMANDO_SQL += ") " + vbNewLine

                COMANDO_SQL += " UNION ALL " + vbNewLine

                COMANDO_SQL += "(" + vbNewLine
                COMANDO_SQL += " SELECT 8 AS `grupo`, 8 AS `ordem_grupo`, 'Energia Compensada Intermediário' AS `xGrandFat`, " + vbNewLine
                COMANDO_SQL += "        DATE_FORMAT(DATE_SUB(STR_TO_DATE(CONCAT(`nf`.`anomes_fat`,'01'),'%Y%m%d'),INTERVAL `meses`.`n` MONTH),'%Y%m') AS `CompetFat`, " + vbNewLine
                COMANDO_SQL += "        CAST(IFNULL(IF(`hist`.`grupo`='A',`BUSCAVALORITEM`(`hist`.`itensserv`,'0000000000'),IF(`hist`.`tarifa_branca`=1,`BUSCAVALORITEM`(`hist`.`itensserv`,'0303010290'),0)),0) AS DECIMAL(12,4)) AS `vFat`, " + vbNewLine
                COMANDO_SQL += "        '2' AS `uMed`, IFNULL(`hist`.`dias`,DAY(LAST_DAY(DATE_SUB(STR_TO_DATE(CONCAT(`nf`.`anomes_fat`,'01'),'%Y%m%d'),INTERVAL `meses`.`n` MONTH)))) AS `qtdDias`, " + vbNewLine
                COMANDO_SQL += "        IF((`nf`.`micro_geracao`=1 OR `nf`.`micro_geracao_distribuida`=1) AND `nf`.`tarifa_branca`=1,1,0) AS `imprime` " + vbNewLine
                COMANDO_SQL += string.Format(" FROM `{0}` `nf` CROSS JOIN {1} `meses` ", tabelaNota, comandoSQLmeses) + vbNewLine
                COMANDO_SQL += " LEFT JOIN `nf` `hist` ON `hist`.`unid_id`=`nf`.`unid_id` AND `hist`.`cons_id`=`nf`.`cons_id` AND `hist`.`flgst` NOT IN ('C','S') AND `get_anomes_original`(`hist`.`numnf`,`hist`.`mesano`)=DATE_FORMAT(DATE_SUB(STR_TO_DATE(CONCAT(`nf`.`anomes_fat`,'01'),'%Y%m%d'),INTERVAL `meses`.`n` MONTH),'%Y%m') " + vbNewLine
                COMANDO_SQL += string.Format(" WHERE `nf`.`numnf`='{0}' AND `nf`.`anomes_fat`='{1}' ", numnf, anomes_fat) + vbNewLine
                COMANDO_SQL += ") " + vbNewLine

                COMANDO_SQL += " UNION ALL " + vbNewLine

                COMANDO_SQL += "(" + vbNewLine
                COMANDO_SQL += " SELECT 9 AS `grupo`, 9 AS `ordem_grupo`, " + vbNewLine
                COMANDO_SQL += "        IF(`nf`.`grupo`='A' OR `nf`.`tarifa_branca`=1,'Energia Compensada Fora Ponta','Energia Compensada') AS `xGrandFat`, " + vbNewLine
                COMANDO_SQL += "        DATE_FORMAT(DATE_SUB(STR_TO_DATE(CONCAT(`nf`.`anomes_fat`,'01'),'%Y%m%d'),INTERVAL `meses`.`n` MONTH),'%Y%m') AS `CompetFat`, " + vbNewLine
                COMANDO_SQL += "        CAST(IFNULL(IF(`hist`.`grupo`='A',`BUSCAVALORITEM`(`hist`.`itensserv`,'0302012027'),IF(`hist`.`tarifa_branca`=1,`BUSCAVALORITEM`(`hist`.`itensserv`,'0303010390'),`BUSCAVALORITEM`(`hist`.`itensserv`,'0302020992'))),0) AS DECIMAL(12,4)) AS `vFat`, " + vbNewLine
                COMANDO_SQL += "        '2' AS `uMed`, IFNULL(`hist`.`dias`,DAY(LAST_DAY(DATE_SUB(STR_TO_DATE(CONCAT(`nf`.`anomes_fat`,'01'),'%Y%m%d'),INTERVAL `meses`.`n` MONTH)))) AS `qtdDias`, " + vbNewLine
                COMANDO_SQL += "        IF((`nf`.`micro_geracao`=1 OR `nf`.`micro_geracao_distribuida`=1) AND `nf`.`usina`=0,1,0) AS `imprime` " + vbNewLine
                COMANDO_SQL += string.Format(" FROM `{0}` `nf` CROSS JOIN {1} `meses` ", tabelaNota, comandoSQLmeses) + vbNewLine
                COMANDO_SQL += " LEFT JOIN `nf` `hist` ON `hist`.`unid_id`=`nf`.`unid_id` AND `hist`.`cons_id`=`nf`.`cons_id` AND `hist`.`flgst` NOT IN ('C','S') AND `get_anomes_original`(`hist`.`numnf`,`hist`.`mesano`)=DATE_FORMAT(DATE_SUB(STR_TO_DATE(CONCAT(`nf`.`anomes_fat`,'01'),'%Y%m%d'),INTERVAL `meses`.`n` MONTH),'%Y%m') " + vbNewLine
                COMANDO_SQL += string.Format(" WHERE `nf`.`numnf`='{0}' AND `nf`.`anomes_fat`='{1}' ", numnf, anomes_fat) + vbNewLine
                COMANDO_SQL += ") " + vbNewLine

                COMANDO_SQL += " UNION ALL " + vbNewLine

                COMANDO_SQL += "(" + vbNewLine
                COMANDO_SQL += " SELECT 10 AS `grupo`, 10 AS `ordem_grupo`, 'Demanda Ponta' AS `xGrandFat`, " + vbNewLine
                COMANDO_SQL += "        DATE_FORMAT(DATE_SUB(STR_TO_DATE(CONCAT(`nf`.`anomes_fat`,'01'),'%Y%m%d'),INTERVAL `meses`.`n` MONTH),'%Y%m') AS `CompetFat`, " + vbNewLine
                ' Peak demand adds two item values, and invoices outside group A get 0. The same
                ' ta and livre_verde test as in imprime appears in groups 10, 11, 14 and 15.
                COMANDO_SQL += "        CAST(IFNULL(IF(`hist`.`grupo`='A',`BUSCAVALORITEM`(`hist`.`itensserv`,'0302010021') + `BUSCAVALORITEM`(`hist`.`itensserv`,'0302010121'),0),0) AS DECIMAL(12,4)) AS `vFat`, " + vbNewLine
                COMANDO_SQL += "        '1' AS `uMed`, IFNULL(`hist`.`dias`,DAY(LAST_DAY(DATE_SUB(STR_TO_DATE(CONCAT(`nf`.`anomes_fat`,'01'),'%Y%m%d'),INTERVAL `meses`.`n` MONTH)))) AS `qtdDias`, " + vbNewLine
                ' Peak demand prints only for group A invoices that are blue-tariff, meaning 'AA',
                ' or 'A3'/'AL' with livre_verde 0.
                COMANDO_SQL += "        IF(`nf`.`grupo`='A' AND ((MID(`nf`.`ta`,3,2) IN ('A3','AL') AND `nf`.`livre_verde`=0) OR MID(`nf`.`ta`,3,2) IN ('AA')),1,0) AS `imprime` " + vbNewLine
                COMANDO_SQL += string.Format(" FROM `{0}` `nf` CROSS JOIN {1} `meses` ", tabelaNota, comandoSQLmeses) + vbNewLine
                COMANDO_SQL += " LEFT JOIN `nf` `hist` ON `hist`.`unid_id`=`nf`.`unid_id` AND `hist`.`cons_id`=`nf`.`cons_id` AND `hist`.`flgst` NOT IN ('C','S') AND `get_anomes_original`(`hist`.`numnf`,`hist`.`mesano`)=DATE_FORMAT(DATE_SUB(STR_TO_DATE(CONCAT(`nf`.`anomes_fat`,'01'),'%Y%m%d'),INTERVAL `meses`.`n` MONTH),'%Y%m') " + vbNewLine
                COMANDO_SQL += string.Format(" WHERE `nf`.`numnf`='{0}' AND `nf`.`anomes_fat`='{1}' ", numnf, anomes_fat) + vbNewLine
                COMANDO_SQL += ") " + vbNewLine

                COMANDO_SQL += " UNION ALL " + vbNewLine

                COMANDO_SQL += "(" + vbNewLine
                COMANDO_SQL += " SELECT 11 AS `grupo`, 11 AS `ordem_grupo`, " + vbNewLine
                COMANDO_SQL += "        IF((MID(`nf`.`ta`,3,2) IN ('A3','AL') AND `nf`.`livre_verde`=0) OR MID(`nf`.`ta`,3,2) IN ('AA'),'Demanda Ponta','Demanda') AS `xGrandFat`, " + vbNewLine
                COMANDO_SQL += "        DATE_FORMAT(DATE_SUB(STR_TO_DATE(CONCAT(`nf`.`anomes_fat`,'01'),'%Y%m%d'),INTERVAL `meses`.`n` MONTH),'%Y%m') AS `CompetFat`, " + vbNewLine
                COMANDO_SQL += "        CAST(IFNULL(IF(`hist`.`grupo`='A',`BUSCAVALORITEM`(`hist`.`itensserv`,'0302010025') + `BUSCAVALORITEM`(`hist`.`itensserv`,'0302010123'),0),0) AS DECIMAL(12,4)) AS `vFat`, " + vbNewLine
                COMANDO_SQL += "        '1' AS `uMed`, IFNULL(`hist`.`dias`,DAY(LAST_DAY(DATE_SUB(STR_TO_DATE(CONCAT(`nf`.`anomes_fat`,'01'),'%Y%m%d'),INTERVAL `meses`.`n` MONTH)))) AS `qtdDias`, " + vbNewLine
                COMANDO_SQL += "        IF(`nf`.`grupo`='A',1,0) AS `imprime` " + vbNewLine
                COMANDO_SQL += string.Format(" FROM `{0}` `nf` CROSS JOIN {1} `meses` ", tabelaNota, comandoSQLmeses) + vbNewLine
                COMANDO_SQL += " LEFT JOIN `nf` `hist` ON `hist`.`unid_id`=`nf`.`unid_id` AND `hist`.`cons_id`=`nf`.`cons_id` AND `hist`.`flgst` NOT IN ('C','S') AND `get_anomes_original`(`hist`.`numnf`,`hist`.`mesano`)=DATE_FORMAT(DATE_SUB(STR_TO_DATE(CONCAT(`nf`.`anomes_fat`,'01'),'%Y%m%d'),INTERVAL `meses`.`n` MONTH),'%Y%m') " + vbNewLine
                COMANDO_SQL += string.Format(" WHERE `nf`.`numnf`='{0}' AND `nf`.`anomes_fat`='{1}' ", numnf, anomes_fat) + vbNewLine
                COMANDO_SQL += ") " + vbNewLine

                COMANDO_SQL += " UNION ALL " + vbNewLine

                COMANDO_SQL += "(" + vbNewLine
                COMANDO_SQL += " SELECT 12 AS `grupo`, 12 AS `ordem_grupo`, 'Energia Reativa Ponta' AS `xGrandFat`, " + vbNewLine
                COMANDO_SQL += "        DATE_FORMAT(DATE_SUB(STR_TO_DATE(CONCAT(`nf`.`anomes_fat`,'01'),'%Y%m%d'),INTERVAL `meses`.`n` MONTH),'%Y%m') AS `CompetFat`, " + vbNewLine
                COMANDO_SQL += "        CAST(IFNULL(IF(`hist`.`grupo`='A',`BUSCAVALORITEM`(`hist`.`itensserv`,'0302010013'),0),0) AS DECIMAL(12,4)) AS `vFat`, " + vbNewLine
                COMANDO_SQL += "        '4' AS `uMed`, IFNULL(`hist`.`dias`,DAY(LAST_DAY(DATE_SUB(STR_TO_DATE(CONCAT(`nf`.`anomes_fat`,'01'),'%Y%m%d'),INTERVAL `meses`.`n` MONTH)))) AS `qtdDias`, " + vbNewLine
                COMANDO_SQL += "        IF(`nf`.`grupo`='A',1,0) AS `imprime` " + vbNewLine
                COMANDO_SQL += string.Format(" FROM `{0}` `nf` CROSS JOIN {1} `meses` ", tabelaNota, comandoSQLmeses) + vbNewLine
                COMANDO_SQL += " LEFT JOIN `nf` `hist` ON `hist`.`unid_id`=`nf`.`unid_id` AND `hist`.`cons_id`=`nf`.`cons_id` AND `hist`.`flgst` NOT IN ('C','S') AND `get_anomes_original`(`hist`.`numnf`,`hist`.`mesano`)=DATE_FORMAT(DATE_SUB(STR_TO_DATE(CONCAT(`nf`.`anomes_fat`,'01'),'%Y%m%d'),INTERVAL `meses`.`n` MONTH),'%Y%m') " + vbNewLine
                COMANDO_SQL += string.Format(" WHERE `nf`.`numnf`='{0}' AND `nf`.`anomes_fat`='{1}' ", numnf, anomes_fat) + vbNewLine

                COMANDO_SQL += ") " + vbNewLine

                COMANDO_SQL += " UNION ALL " + vbNewLine

                COMANDO_SQL += "(" + vbNewLine
                COMANDO_SQL += " SELECT 13 AS `grupo`, 13 AS `ordem_grupo`, 'Energia Reativa Fora Ponta' AS `xGrandFat`, " + vbNewLine
                COMANDO_SQL += "        DATE_FORMAT(DATE_SUB(STR_TO_DATE(CONCAT(`nf`.`anomes_fat`,'01'),'%Y%m%d'),INTERVAL `meses`.`n` MONTH),'%Y%m') AS `CompetFat`, " + vbNewLine
                COMANDO_SQL += "        CAST(IFNULL(IF(`hist`.`grupo`='A',`BUSCAVALORITEM`(`hist`.`itensserv`,'0302010014'),0),0) AS DECIMAL(12,4)) AS `vFat`, " + vbNewLine
                COMANDO_SQL += "        '4' AS `uMed`, IFNULL(`hist`.`dias`,DAY(LAST_DAY(DATE_SUB(STR_TO_DATE(CONCAT(`nf`.`anomes_fat`,'01'),'%Y%m%d'),INTERVAL `meses`.`n` MONTH)))) AS `qtdDias`, " + vbNewLine
                COMANDO_SQL += "        IF(`nf`.`grupo`='A',1,0) AS `imprime` " + vbNewLine
                COMANDO_SQL += string.Format(" FROM `{0}` `nf` CROSS JOIN {1} `meses` ", tabelaNota, comandoSQLmeses) + vbNewLine
                COMANDO_SQL += " LEFT JOIN `nf` `hist` ON `hist`.`unid_id`=`nf`.`unid_id` AND `hist`.`cons_id`=`nf`.`cons_id` AND `hist`.`flgst` NOT IN ('C','S') AND `get_anomes_original`(`hist`.`numnf`,`hist`.`mesano`)=DATE_FORMAT(DATE_SUB(STR_TO_DATE(CONCAT(`nf`.`anomes_fat`,'01'),'%Y%m%d'),INTERVAL `meses`.`n` MONTH),'%Y%m') " + vbNewLine
                COMANDO_SQL += string.Format(" WHERE `nf`.`numnf`='{0}' AND `nf`.`anomes_fat`='{1}' ", numnf, anomes_fat) + vbNewLine

                COMANDO_SQL += ") " + vbNewLine

                COMANDO_SQL += " UNION ALL " + vbNewLine

                COMANDO_SQL += "(" + vbNewLine
                COMANDO_SQL += " SELECT 14 AS `grupo`, 14 AS `ordem_grupo`, 'Demanda Reativa Ponta' AS `xGrandFat`, " + vbNewLine
                COMANDO_SQL += "        DATE_FORMAT(DATE_SUB(STR_TO_DATE(CONCAT(`nf`.`anomes_fat`,'01'),'%Y%m%d'),INTERVAL `meses`.`n` MONTH),'%Y%m') AS `CompetFat`, " + vbNewLine
                COMANDO_SQL += "        CAST(IFNULL(IF(`hist`.`grupo`='A',`BUSCAVALORITEM`(`hist`.`itensserv`,'0302010027'),0),0) AS DECIMAL(12,4)) AS `vFat`, " + vbNewLine
                COMANDO_SQL += "        '3' AS `uMed`, IFNULL(`hist`.`dias`,DAY(LAST_DAY(DATE_SUB(STR_TO_DATE(CONCAT(`nf`.`anomes_fat`,'01'),'%Y%m%d'),INTERVAL `meses`.`n` MONTH)))) AS `qtdDias`, " + vbNewLine
                COMANDO_SQL += "        IF(`nf`.`grupo`='A' AND ((MID(`nf`.`ta`,3,2) IN ('A3','AL') AND `nf`.`livre_verde`=0) OR MID(`nf`.`ta`,3,2) IN ('AA')),1,0) AS `imprime` " + vbNewLine
                COMANDO_SQL += string.Format(" FROM `{0}` `nf` CROSS JOIN {1} `meses` ", tabelaNota, comandoSQLmeses) + vbNewLine
                COMANDO_SQL += " LEFT JOIN `nf` `hist` ON `hist`.`unid_id`=`nf`.`unid_id` AND `hist`.`cons_id`=`nf`.`cons_id` AND `hist`.`flgst` NOT IN ('C','S') AND `get_anomes_original`(`hist`.`numnf`,`hist`.`mesano`)=DATE_FORMAT(DATE_SUB(STR_TO_DATE(CONCAT(`nf`.`anomes_fat`,'01'),'%Y%m%d'),INTERVAL `meses`.`n` MONTH),'%Y%m') " + vbNewLine
                COMANDO_SQL += string.Format(" WHERE `nf`.`numnf`='{0}' AND `nf`.`anomes_fat`='{1}' ", numnf, anomes_fat) + vbNewLine
                COMANDO_SQL += ") " + vbNewLine

                COMANDO_SQL += " UNION ALL " + vbNewLine

                COMANDO_SQL += "(" + vbNewLine
                COMANDO_SQL += " SELECT 15 AS `grupo`, 15 AS `ordem_grupo`, " + vbNewLine
                COMANDO_SQL += "        IF((MID(`nf`.`ta`,3,2) IN ('A3','AL') AND `nf`.`livre_verde`=0) OR MID(`nf`.`ta`,3,2) IN ('AA'),'Demanda Reativa Fora Ponta','Demanda Reativa') AS `xGrandFat`, " + vbNewLine
                COMANDO_SQL += "        DATE_FORMAT(DATE_SUB(STR_TO_DATE(CONCAT(`nf`.`anomes_fat`,'01'),'%Y%m%d'),INTERVAL `meses`.`n` MONTH),'%Y%m') AS `CompetFat`, " + vbNewLine
                COMANDO_SQL += "        CAST(IFNULL(IF(`hist`.`grupo`='A',`BUSCAVALORITEM`(`hist`.`itensserv`,'0302010028'),0),0) AS DECIMAL(12,4)) AS `vFat`, " + vbNewLine
                COMANDO_SQL += "        '3' AS `uMed`, IFNULL(`hist`.`dias`,DAY(LAST_DAY(DATE_SUB(STR_TO_DATE(CONCAT(`nf`.`anomes_fat`,'01'),'%Y%m%d'),INTERVAL `meses`.`n` MONTH)))) AS `qtdDias`, " + vbNewLine
                COMANDO_SQL += "        IF(`nf`.`grupo`='A',1,0) AS `imprime` " + vbNewLine
                COMANDO_SQL += string.Format(" FROM `{0}` `nf` CROSS JOIN {1} `meses` ", tabelaNota, comandoSQLmeses) + vbNewLine
                COMANDO_SQL += " LEFT JOIN `nf` `hist` ON `hist`.`unid_id`=`nf`.`unid_id` AND `hist`.`cons_id`=`nf`.`cons_id` AND `hist`.`flgst` NOT IN ('C','S') AND `get_anomes_original`(`hist`.`numnf`,`hist`.`mesano`)=DATE_FORMAT(DATE_SUB(STR_TO_DATE(CONCAT(`nf`.`anomes_fat`,'01'),'%Y%m%d'),INTERVAL `meses`.`n` MONTH),'%Y%m') " + vbNewLine
                COMANDO_SQL += string.Format(" WHERE `nf`.`numnf`='{0}' AND `nf`.`anomes_fat`='{1}' ", numnf, anomes_fat) + vbNewLine
                COMANDO_SQL += ") " + vbNewLine

                ' The union is wrapped as derived table `historico` so imprime can be filtered and
                ' the rows sorted as one set.
                COMANDO_SQL += " ) `historico` " + vbNewLine

                ' imprime depends only on the current invoice, never on the history row. Each
                ' group therefore shows all 13 months or none of them.
                COMANDO_SQL += " WHERE `historico`.`imprime` = 1 " + vbNewLine

                ' CompetFat is YYYYMM text, so the descending text order is also
                ' newest-month-first order.
                COMANDO_SQL += " ORDER BY `historico`.`ordem_grupo`, `historico`.`CompetFat` DESC "

                '=================================================================================================================================
                'leituras-check itens...
                '=================================================================================================================================
            Case "leituras"

                COMANDO_SQL = ""
                ' The CTE holds the invoice's itensserv once. If the invoice does not exist, the
                ' CTE is empty and the whole query returns no rows instead of fifteen empty ones.
                COMANDO_SQL += " WITH `dados` AS ( " + vbNewLine
                COMANDO_SQL += "     SELECT `nf`.`itensserv` " + vbNewLine
                COMANDO_SQL += string.Format("     FROM `{0}` `nf` ", tabelaNota) + vbNewLine
                COMANDO_SQL += string.Format("     WHERE `nf`.`numnf` = '{0}' ", numnf) + vbNewLine
                COMANDO_SQL += string.Format("       AND `nf`.`anomes_fat` = '{0}' ", anomes_fat) + vbNewLine
                COMANDO_SQL += " ) " + vbNewLine
                ' A UNION takes its column names from this first member only. Every later member
                ' must list its nine values in the same positions: grupo, grandeza,
                ' posto_tarifario, leitura_anterior, leitura_atual, constante, perdas, residuo,
                ' consumo.
                COMANDO_SQL += " SELECT 1 AS `grupo`, " + vbNewLine
                COMANDO_SQL += "        'Consumo Ativo' AS `grandeza`, " + vbNewLine
                COMANDO_SQL += "        'Ponta' AS `posto_tarifario`, " + vbNewLine
                COMANDO_SQL += "        `BUSCAVALORITEM`(`itensserv`, '0302040007') AS `leitura_anterior`, " + vbNewLine
                COMANDO_SQL += "        `BUSCAVALORITEM`(`itensserv`, '0302040008') AS `leitura_atual`, " + vbNewLine
                COMANDO_SQL += "        `BUSCAVALORITEM`(`itensserv`, 'CON_KWH_PO') AS `constante`, " + vbNewLine
                COMANDO_SQL += "        `BUSCAVALORITEM`(`itensserv`, 'PERDATRANS') AS `perdas`, " + vbNewLine
                COMANDO_SQL += "        `BUSCAVALORITEM`(`itensserv`, 'RES_KWH_PO') AS `residuo`, " + vbNewLine
                COMANDO_SQL += "        `BUSCAVALORITEM`(`itensserv`, '0302010010') AS `consumo` " + vbNewLine
                COMANDO_SQL += " FROM `dados` " + vbNewLine
                COMANDO_SQL += " UNION ALL " + vbNewLine
                ' The all-NULL rows keep the grid at fifteen lines, numbered like the history
                ' groups, even where no reading exists for that tariff post.
                COMANDO_SQL += " SELECT 2, " + vbNewLine
                COMANDO_SQL += "        'Consumo Ativo', " + vbNewLine
                COMANDO_SQL += "        'Intermediário', " + vbNewLine
                COMANDO_SQL += "        NULL, NULL, NULL, NULL, NULL, NULL " + vbNewLine
                COMANDO_SQL += " FROM `dados` " + vbNewLine
                COMANDO_SQL += " UNION ALL " + vbNewLine
                COMANDO_SQL += " SELECT 3, " + vbNewLine
                COMANDO_SQL += "        'Consumo Ativo', " + vbNewLine
                COMANDO_SQL += "        'Fora Ponta', " + vbNewLine
                COMANDO_SQL += "        `BUSCAVALORITEM`(`itensserv`, '0302040009'), " + vbNewLine
                COMANDO_SQL += "        `BUSCAVALORITEM`(`itensserv`, '0302040010'), " + vbNewLine
                COMANDO_SQL += "        `BUSCAVALORITEM`(`itensserv`, 'CON_KWH_FP'), " + vbNewLine
                COMANDO_SQL += "        `BUSCAVALORITEM`(`itensserv`, 'PERDATRANS'), " + vbNewLine
                COMANDO_SQL += "        `BUSCAVALORITEM`(`itensserv`, 'RES_KWH_FP'), " + vbNewLine
                COMANDO_SQL += "        `BUSCAVALORITEM`(`itensserv`, '0302010011') " + vbNewLine
                COMANDO_SQL += " FROM `dados` " + vbNewLine
                COMANDO_SQL += " UNION ALL " + vbNewLine
                COMANDO_SQL += " SELECT 4, " + vbNewLine
                COMANDO_SQL += "        'Consumo Reservado', " + vbNewLine
                COMANDO_SQL += "        'Ponta', " + vbNewLine
                COMANDO_SQL += "        NULL, NULL, NULL, NULL, NULL, NULL " + vbNewLine
                COMANDO_SQL += " FROM `dados` " + vbNewLine
                COMANDO_SQL += " UNION ALL " + vbNewLine
                COMANDO_SQL += " SELECT 5, " + vbNewLine
                COMANDO_SQL += "        'Consumo Reservado', " + vbNewLine
                COMANDO_SQL += "        'Intermediário', " + vbNewLine
                COMANDO_SQL += "        NULL, NULL, NULL, NULL, NULL, NULL " + vbNewLine
                COMANDO_SQL += " FROM `dados` " + vbNewLine
                COMANDO_SQL += " UNION ALL " + vbNewLine
                COMANDO_SQL += " SELECT 6, " + vbNewLine
                COMANDO_SQL += "        'Consumo Reservado', " + vbNewLine
                COMANDO_SQL += "        'Fora Ponta', " + vbNewLine
                COMANDO_SQL += "        NULL, NULL, NULL, NULL, NULL, NULL " + vbNewLine
                COMANDO_SQL += " FROM `dados` " + vbNewLine
                COMANDO_SQL += " UNION ALL " + vbNewLine
                COMANDO_SQL += " SELECT 7, " + vbNewLine
                COMANDO_SQL += "        'Energia Reversa', " + vbNewLine
                COMANDO_SQL += "        'Ponta', " + vbNewLine
                COMANDO_SQL += "        `BUSCAVALORITEM`(`itensserv`, '0302040021'), " + vbNewLine
                COMANDO_SQL += "        `BUSCAVALORITEM`(`itensserv`, '0302040022'), " + vbNewLine
                COMANDO_SQL += "        `BUSCAVALORITEM`(`itensserv`, 'CON_KWH_PO'), " + vbNewLine
                COMANDO_SQL += "        `BUSCAVALORITEM`(`itensserv`, 'PERDATRANS'), " + vbNewLine
                COMANDO_SQL += "        `BUSCAVALORITEM`(`itensserv`, 'RES_INJ_PO'), " + vbNewLine
                COMANDO_SQL += "        `BUSCAVALORITEM`(`itensserv`, '0302012010') " + vbNewLine
                COMANDO_SQL += " FROM `dados` " + vbNewLine
                COMANDO_SQL += " UNION ALL " + vbNewLine
                COMANDO_SQL += " SELECT 8, " + vbNewLine
                COMANDO_SQL += "        'Energia Reversa', " + vbNewLine
                COMANDO_SQL += "        'Intermediário', " + vbNewLine
                COMANDO_SQL += "        NULL, NULL, NULL, NULL, NULL, NULL " + vbNewLine
                COMANDO_SQL += " FROM `dados` " + vbNewLine
                COMANDO_SQL += " UNION ALL " + vbNewLine
                COMANDO_SQL += " SELECT 9, " + vbNewLine
                COMANDO_SQL += "        'Energia Reversa', " + vbNewLine
                COMANDO_SQL += "        'Fora Ponta', " + vbNewLine
                COMANDO_SQL += "        `BUSCAVALORITEM`(`itensserv`, '0302040023'), " + vbNewLine
                COMANDO_SQL += "        `BUSCAVALORITEM`(`itensserv`, '0302040024'), " + vbNewLine
                COMANDO_SQL += "        `BUSCAVALORITEM`(`itensserv`, 'CON_KWH_FP'), " + vbNewLine
                COMANDO_SQL += "        `BUSCAVALORITEM`(`itensserv`, 'PERDATRANS'), " + vbNewLine
                COMANDO_SQL += "        `BUSCAVALORITEM`(`itensserv`, 'RES_INJ_FP'), " + vbNewLine
                COMANDO_SQL += "        `BUSCAVALORITEM`(`itensserv`, '0302012011') " + vbNewLine
                COMANDO_SQL += " FROM `dados` " + vbNewLine
                COMANDO_SQL += " UNION ALL " + vbNewLine
                COMANDO_SQL += " SELECT 10, " + vbNewLine
                COMANDO_SQL += "        'Demanda', " + vbNewLine
                COMANDO_SQL += "        'Ponta', " + vbNewLine
                COMANDO_SQL += "        `BUSCAVALORITEM`(`itensserv`, '0302040011'), " + vbNewLine
                COMANDO_SQL += "        `BUSCAVALORITEM`(`itensserv`, '0302040012'), " + vbNewLine
                COMANDO_SQL += "        `BUSCAVALORITEM`(`itensserv`, 'CON_KW_PON'), " + vbNewLine
                COMANDO_SQL += "        `BUSCAVALORITEM`(`itensserv`, 'PERDATRANS'), " + vbNewLine
                COMANDO_SQL += "        `BUSCAVALORITEM`(`itensserv`, '0000000000'), " + vbNewLine
                COMANDO_SQL += "        `BUSCAVALORITEM`(`itensserv`, '0302010019') " + vbNewLine
                COMANDO_SQL += " FROM `dados` " + vbNewLine
                COMANDO_SQL += " UNION ALL " + vbNewLine
                COMANDO_SQL += " SELECT 11, " + vbNewLine
                COMANDO_SQL += "        'Demanda', " + vbNewLine
                COMANDO_SQL += "        'Fora Ponta', " + vbNewLine
                COMANDO_SQL += "        `BUSCAVALORITEM`(`itensserv`, '0302040013'), " + vbNewLine
                COMANDO_SQL += "        `BUSCAVALORITEM`(`itensserv`, '0302040014'), " + vbNewLine
                COMANDO_SQL += "        `BUSCAVALORITEM`(`itensserv`, 'CON_KW_FPT'), " + vbNewLine
                COMANDO_SQL += "        `BUSCAVALORITEM`(`itensserv`, 'PERDATRANS'), " + vbNewLine
                COMANDO_SQL += "        `BUSCAVALORITEM`(`itensserv`, '0000000000'), " + vbNewLine
                COMANDO_SQL += "        `BUSCAVALORITEM`(`itensserv`, '0302010023') " + vbNewLine
                COMANDO_SQL += " FROM `dados` " + vbNewLine
                COMANDO_SQL += " UNION ALL " + vbNewLine
                COMANDO_SQL += " SELECT 12, " + vbNewLine
                COMANDO_SQL += "        'Consumo Reativo', " + vbNewLine
                COMANDO_SQL += "        'Ponta', " + vbNewLine
                COMANDO_SQL += "        `BUSCAVALORITEM`(`itensserv`, '0302040015'), " + vbNewLine
                COMANDO_SQL += "        `BUSCAVALORITEM`(`itensserv`, '0302040016'), " + vbNewLine
                COMANDO_SQL += "        `BUSCAVALORITEM`(`itensserv`, 'C_KVARH_PO'), " + vbNewLine
                COMANDO_SQL += "        `BUSCAVALORITEM`(`itensserv`, 'PERDATRANS'), " + vbNewLine
                COMANDO_SQL += "        `BUSCAVALORITEM`(`itensserv`, 'R_KVARH_PO'), " + vbNewLine
                COMANDO_SQL += "        `BUSCAVALORITEM`(`itensserv`, 'L_KVARH_PO') " + vbNewLine
                COMANDO_SQL += " FROM `dados` " + vbNewLine
                COMANDO_SQL += " UNION ALL " + vbNewLine
                COMANDO_SQL += " SELECT 13, " + vbNewLine
                COMANDO_SQL += "        'Consumo Reativo', " + vbNewLine
                COMANDO_SQL += "        'Fora Ponta', " + vbNewLine
                COMANDO_SQL += "        `BUSCAVALORITEM`(`itensserv`, '0302040017'), " + vbNewLine
                COMANDO_SQL += "        `BUSCAVALORITEM`(`itensserv`, '0302040018'), " + vbNewLine
                COMANDO_SQL += "        `BUSCAVALORITEM`(`itensserv`, 'C_KVARH_FP'), " + vbNewLine
                COMANDO_SQL += "        `BUSCAVALORITEM`(`itensserv`, 'PERDATRANS'), " + vbNewLine
                COMANDO_SQL += "        `BUSCAVALORITEM`(`itensserv`, 'R_KVARH_FP'), " + vbNewLine
                COMANDO_SQL += "        `BUSCAVALORITEM`(`itensserv`, 'L_KVARH_FP') " + vbNewLine
                COMANDO_SQL += " FROM `dados` " + vbNewLine
                COMANDO_SQL += " UNION ALL " + vbNewLine
                COMANDO_SQL += " SELECT 14, " + vbNewLine
                COMANDO_SQL += "        'Demanda Reativa', " + vbNewLine
                COMANDO_SQL += "        'Ponta', " + vbNewLine
                COMANDO_SQL += "        `BUSCAVALORITEM`(`itensserv`, 'AN_KVAR_PO'), " + vbNewLine
                COMANDO_SQL += "        `BUSCAVALORITEM`(`itensserv`, 'AT_KVAR_PO'), " + vbNewLine
                COMANDO_SQL += "        `BUSCAVALORITEM`(`itensserv`, 'CO_KVAR_PO'), " + vbNewLine
                COMANDO_SQL += "        `BUSCAVALORITEM`(`itensserv`, 'PERDATRANS'), " + vbNewLine
                COMANDO_SQL += "        `BUSCAVALORITEM`(`itensserv`, 'RE_KVAR_PO'), " + vbNewLine
                COMANDO_SQL += "        `BUSCAVALORITEM`(`itensserv`, 'LE_KVAR_PO') " + vbNewLine
                COMANDO_SQL += " FROM `dados` " + vbNewLine
                COMANDO_SQL += " UNION ALL " + vbNewLine
                COMANDO_SQL += " SELECT 15, " + vbNewLine
                COMANDO_SQL += "        'Demanda Reativa', " + vbNewLine
                COMANDO_SQL += "        'Fora Ponta', " + vbNewLine
                COMANDO_SQL += "        `BUSCAVALORITEM`(`itensserv`, 'AN_KVAR_FP'), " + vbNewLine
                COMANDO_SQL += "        `BUSCAVALORITEM`(`itensserv`, 'AT_KVAR_FP'), " + vbNewLine
                COMANDO_SQL += "        `BUSCAVALORITEM`(`itensserv`, 'CO_KVAR_FP'), " + vbNewLine
                COMANDO_SQL += "        `BUSCAVALORITEM`(`itensserv`, 'PERDATRANS'), " + vbNewLine
                COMANDO_SQL += "        `BUSCAVALORITEM`(`itensserv`, 'RE_KVAR_FP'), " + vbNewLine
                COMANDO_SQL += "        `BUSCAVALORITEM`(`itensserv`, 'LE_KVAR_FP') " + vbNewLine
                COMANDO_SQL += " FROM `dados` " + vbNewLine
                COMANDO_SQL += " ORDER BY `grupo` " + vbNewLine

                '=================================================================================================================================
                'definição das relações das contas de e-mail...
                '=================================================================================================================================
            Case "config"

                COMANDO_SQL = ""
                ' This query ignores numnf and anomes_fat. It returns the logo URL setting with
                ' the dark-colour setting beside it.
                COMANDO_SQL += " SELECT `cnf`.`valor` AS `logotipo`, " + vbNewLine
                COMANDO_SQL += "        `config`.`valor` " + vbNewLine
                COMANDO_SQL += " FROM `configuracoes_envio_email` `cnf` " + vbNewLine
                ' The colour is joined on its parameter name alone. Without that row, valor is
                ' NULL, and without the logo row the result is empty.
                COMANDO_SQL += " LEFT JOIN `configuracoes_envio_email` `config` ON `config`.`parametro` = 'corpo.email.cor.escura' " + vbNewLine
                COMANDO_SQL += " WHERE `cnf`.`parametro` = 'url.logo.cabecalho' "


            ' An unknown tipo leaves COMANDO_SQL empty, and the empty text is what goes to
            ' Consultar2.
            Case Else

        End Select

        '--------------------------------------------------------------------------------------------------------------------------------------
        ' Preenche o comando sql... 
        '--------------------------------------------------------------------------------------------------------------------------------------
        ENTIDADE.QUERY_NAME = COMANDO_SQL

        '--------------------------------------------------------------------------------------------------------------------------------------
        ' Executar a consulta...
        '--------------------------------------------------------------------------------------------------------------------------------------
        _retorno_funcao = REPOSITORIO.Consultar2(ENTIDADE)

        '--------------------------------------------------------------------------------------------------------------------------------------
        ' vamos verificar a chaveNFe...
        '--------------------------------------------------------------------------------------------------------------------------------------
        If _existechave And _retorno_funcao.Rows.Count > 0 Then
            ' The key is the text "NF3e" followed by chNF3e from the first row. MySQL CONCAT
            ' returns NULL when any argument is NULL, so a missing empresa row, state code or CNPJ
            ' makes chNF3e DBNull. DBNull interpolates as an empty string, and chave then comes
            ' back as just "NF3e".
            chave = $"NF3e{_retorno_funcao.Rows(0)("chNF3e")}"
        End If

        '--------------------------------------------------------------------------------------------------------------------------------------
        ' Retorna o valor para a função...
        '--------------------------------------------------------------------------------------------------------------------------------------
        Return _retorno_funcao

    End Function


End Module
