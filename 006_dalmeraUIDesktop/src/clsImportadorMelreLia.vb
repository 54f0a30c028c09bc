' Copies reference and customer records from the schema named by gstrBDCMelreLia into the billing
' schema named by gstrDBFatwin, one entity kind at a time. Importar validates units first and then
' calls Insert_Update for each kind. Insert_Update has setParametros fill the shared fields (table
' names, key columns, skip lists and two SELECTs), loads both sides as DynamicEntity lists,
' inserts unlinked rows and writes the new billing id back, then updates rows that differ. For
' consumer units it also seeds readings from service orders and replays holder or meter changes
' through AtualizaLeituras. All methods share the same instance fields and one query object, so
' calls must run one after another.
Imports System.Globalization
Imports dalmera.BLL.Repositorio
Imports dalmera.ENTIDADE
Imports System.ComponentModel
Imports System.Data

Partial Public Class clsImportadorMelreLia

    ''' <summary>
    ''' Single query holder for every statement in the class: each method sets QUERY_NAME and hands
    ''' it to repBancoDados, so a query's text lasts only until the next method overwrites it. The
    ''' write-back batch in Insert_Update and the two CALLs for logradouros are each sent as one
    ''' multi-statement string through this object.
    ''' </summary>
    Private objBancoDados As New entidadeAtualizaBancoDados
    Private repBancoDados As New repositorioAtualizaBancoDados
    ''' <summary>
    ''' Backtick-quoted schema.table names set by setParametros. tabela_fatd is the source table in
    ''' gstrBDCMelreLia that receives the new billing id, and tabela_fatf is the billing table in
    ''' gstrDBFatwin that the INSERT and UPDATE statements target. Monta_Insert_Update strips the
    ''' backticks from tabela_fatf to recognise the nis table.
    ''' </summary>
    Private tabela_fatd As String
    Private tabela_fatf As String
    ''' <summary>
    ''' SELECTs for the two sides, aliased so that a row from either side carries the same property
    ''' names. That shared shape is what lets a source row be compared with, and written as, a
    ''' billing row. Insert_Update appends a WHERE to the consumer and unit queries, which is why
    ''' those two are built without a trailing semicolon or WHERE of their own.
    ''' </summary>
    Public strSql_fatd As String
    Public strSql_fatf As String
    ''' <summary>
    ''' Key roles for each kind. colunas_id_fatd is the source key, with '_melreLia' removed before
    ''' use in the write-back WHERE. colunas_id_fatf is the billing key property present in rows of
    ''' both lists; empty or '0' means not yet linked. colunas_id_fatd_fatf is the source column
    ''' that stores the new billing id. colunas_id_fatf_fatd is the property holding the source id
    ''' for that write-back.
    ''' </summary>
    Public colunas_id_fatd As String
    Public colunas_id_fatf As String
    Public colunas_id_fatd_fatf As String
    Public colunas_id_fatf_fatd As String
    ''' <summary>
    ''' Comma-separated property names left out of the SET list. They are split on commas without
    ''' trimming, and each piece must equal a property name exactly.
    ''' </summary>
    Public colunas_ignorar_Insert As String
    Public colunas_ignorar_Update As String
    ''' <summary>
    ''' Progress form whose pMensagem is updated throughout the import. Importar_Dados_Link_Center
    ''' creates it. Insert_Update creates a bare one when it is still Nothing, but
    ''' VerificaDadosObrigatorios expects it to exist already.
    ''' </summary>
    Private frmBarraProgresso As FrmBarraProgressoGenerica
    ''' <summary>
    ''' Billing period used by Verifica_Se_Tem_Fatura, read once when the instance is built. The
    ''' 'mes.ano.faturamento' setting is converted with CDate and formatted as a four-digit year
    ''' plus a two-digit month, six characters in all. A setting CDate cannot parse makes
    ''' construction itself throw.
    ''' </summary>
    Private anomes_fat As String = CDate(moduleGlobal.GetConfig("mes.ano.faturamento", Nothing, Nothing, "")).ToString("yyyyMM")

    ''' <summary>
    ''' Member names must match the text literals 'Fatura_Em_Arrecadacao' and
    ''' 'Fatura_Em_Faturamento' selected in Verifica_Se_Tem_Fatura, because Enum.Parse turns that
    ''' text back into a member. Renaming one without the other makes the parse throw.
    ''' </summary>
    Public Enum TemFatura
        Sem_Fatura = 0
        Fatura_Em_Faturamento = 1
        Fatura_Em_Arrecadacao = 2
    End Enum

    ''' <summary>
    ''' Entry point from the UI. It wraps Importar in an Action, gives it to the progress form and
    ''' shows that form modally, so the import runs under the form's control while the form is open.
    ''' Any exception is rethrown with the routine name and Err.Description prefixed, with the
    ''' original kept as InnerException.
    ''' </summary>
    Public Sub Importar_Dados_Link_Center()

        Try
            Dim actionImportar = New Action(Sub() Importar())
            frmBarraProgresso = New FrmBarraProgressoGenerica(actionImportar)
            frmBarraProgresso.Label2.Text = "Importando dados do Link Center para Iniciar mês de Faturamento..."
            frmBarraProgresso.ShowDialog()
        Catch ex As Exception
            Throw New Exception("Ocorreu o Erro: " & Err.Description & " - Rotina: Importar_Dados_Link_Center" & "", ex)
        End Try

    End Sub

    ''' <summary>
    ''' Runs the whole import. The kinds go in dependency order because each later source query
    ''' reads id_fatwin values written back by earlier kinds. Districts take codcid from
    ''' municipalities, and streets take codbai and coddist. Consumers take address codes from
    ''' streets, units take cons_id from consumers and agrupa from groupings, and social tariff
    ''' takes unid_id from units. Moving a kind earlier leaves those codes null.
    ''' </summary>
    Public Sub Importar()

        Try
            ' A failed validation has already shown its list of units, so this just returns
            ' without importing anything or setting the start flag.
            If VerificaDadosObrigatorios() = False Then Exit Sub
            Insert_Update("municipios")
            Insert_Update("distritos")
            Insert_Update("bairros")
            Insert_Update("logradouros")
            Insert_Update("agrupamentos")
            Insert_Update("consumidores")
            Insert_Update("unidades consumidoras")
            Insert_Update("tarifa social")

            ' Marks the billing month as started only after all eight kinds have finished. An
            ' exception in any Insert_Update skips this and surfaces through the Catch.
            moduleGlobal.SetConfig("iniciou.faturamento", "Boolean", "True", "False", "", 0)
            MessageBox.Show("Dados Importados com Sucesso!")
        Catch ex As Exception
            Throw New Exception("Ocorreu o Erro: " & Err.Description & " - Rotina: Importar" & "", ex)
        End Try

    End Sub

    ''' <summary>
    ''' Fills every shared field for one kind. Both SELECTs of a kind must expose the same aliases,
    ''' including the key named by colunas_id_fatf, because the two lists are matched property by
    ''' property. A tipo that matches no Case changes nothing, so the fields keep the values from
    ''' the previous call.
    ''' </summary>
    Public Sub setParametros(tipo As String)

        Select Case tipo
            Case "municipios"
                ' On the source side, cod is the municipality's id_fatwin, which stays null until
                ' the first import writes it back; Insert_Update treats that empty key as a new
                ' row. coduf is found by matching descricao_uf against uf.uf as text, and no match
                ' leaves coduf null.
                tabela_fatd = "`" & gstrBDCMelreLia & "`.`logra_municipio`"
                tabela_fatf = "`" & gstrDBFatwin & "`.`munic`"
                colunas_id_fatd = "id"
                colunas_id_fatf = "cod"
                colunas_id_fatd_fatf = "id_fatwin"
                colunas_id_fatf_fatd = "id_melreLia"
                colunas_ignorar_Insert = "id_melreLia,cod"
                colunas_ignorar_Update = "id_melreLia, "

                strSql_fatd = ""
                strSql_fatd &= " SELECT `munic`.`id_fatwin` AS `cod`, " & vbCrLf
                strSql_fatd &= "        `munic`.`id` AS `id_melreLia`, " & vbCrLf
                strSql_fatd &= "        `munic`.`descricao` AS `nome`, " & vbCrLf
                strSql_fatd &= "        `munic`.`zona`," & vbCrLf
                strSql_fatd &= "        `munic`.`ibge`," & vbCrLf
                strSql_fatd &= "        `uf`.`cod` AS`coduf`" & vbCrLf
                strSql_fatd &= " FROM `" & gstrBDCMelreLia & "`.`logra_municipio` `munic`" & vbCrLf
                strSql_fatd &= " LEFT JOIN `" & gstrDBFatwin & "`.`uf` ON `munic`.`descricao_uf` = `uf`.`uf` " & vbCrLf


                ' The billing side joins back to the source through id_fatwin, so each billing row
                ' carries the same id_melreLia as its source row. Billing rows that were never
                ' linked get a null id_melreLia.
                strSql_fatf = ""
                strSql_fatf &= " SELECT `munic`.`cod`,  " & vbCrLf
                strSql_fatf &= "        `municipio`.`id` AS `id_melreLia`, " & vbCrLf
                strSql_fatf &= "        `munic`.`nome`, " & vbCrLf
                strSql_fatf &= "        `munic`.`zona`, " & vbCrLf
                strSql_fatf &= "        `munic`.`ibge`, " & vbCrLf
                strSql_fatf &= "        `munic`.`coduf` " & vbCrLf
                strSql_fatf &= " FROM `" & gstrDBFatwin & "`.`munic` " & vbCrLf
                strSql_fatf &= " LEFT JOIN `" & gstrBDCMelreLia & "`.`logra_municipio` `municipio` ON `munic`.`cod` = `municipio`.`id_fatwin`; " & vbCrLf

            ' codcid is the parent municipality's id_fatwin, so municipalities must be imported
            ' before districts or the column comes out null.
            Case "distritos"
                tabela_fatd = "`" & gstrBDCMelreLia & "`.`logra_distrito`"
                tabela_fatf = "`" & gstrDBFatwin & "`.`distrito`"
                colunas_id_fatd = "id"
                colunas_id_fatf = "cod"
                colunas_id_fatd_fatf = "id_fatwin"
                colunas_id_fatf_fatd = "id_melreLia"
                colunas_ignorar_Insert = "id_melreLia,cod"
                colunas_ignorar_Update = "id_melreLia, "

                strSql_fatd = ""
                strSql_fatd &= " SELECT `dist`.`id_fatwin` AS `cod`, " & vbCrLf
                strSql_fatd &= "        `dist`.`id` AS id_melreLia, " & vbCrLf
                strSql_fatd &= "        `dist`.`descricao` AS `nome`, " & vbCrLf
                strSql_fatd &= "        `municipio`.`id_fatwin` AS `codcid`" & vbCrLf
                strSql_fatd &= " FROM `" & gstrBDCMelreLia & "`.`logra_distrito` `dist`" & vbCrLf
                strSql_fatd &= " LEFT JOIN `" & gstrBDCMelreLia & "`.`logra_municipio` `municipio` ON `dist`.`id_municipio` = `municipio`.`id`;" & vbCrLf

                strSql_fatf = ""
                strSql_fatf &= " SELECT `distrito`.`cod`, " & vbCrLf
                strSql_fatf &= "        `dist`.`id`AS id_melreLia, " & vbCrLf
                strSql_fatf &= "        `distrito`.`nome`, " & vbCrLf
                strSql_fatf &= "        `distrito`.`codcid` " & vbCrLf
                strSql_fatf &= " FROM `" & gstrDBFatwin & "`.`distrito` " & vbCrLf
                strSql_fatf &= " LEFT JOIN `" & gstrBDCMelreLia & "`.`logra_distrito` `dist` ON `distrito`.`cod` = `dist`.`id_fatwin`;" & vbCrLf

            ' coddist comes from the district's id_fatwin. cod is skipped on insert so the billing
            ' table assigns it, and Insert_Update then reads it with LAST_INSERT_ID. On update,
            ' cod stays in the row and becomes the WHERE key.
            Case "bairros"
                tabela_fatd = "`" & gstrBDCMelreLia & "`.`logra_bairro`"
                tabela_fatf = "`" & gstrDBFatwin & "`.`bairro`"
                colunas_id_fatd = "id"
                colunas_id_fatf = "cod"
                colunas_id_fatd_fatf = "id_fatwin"
                colunas_id_fatf_fatd = "id_melreLia"
                colunas_ignorar_Insert = "id_melreLia,cod"
                colunas_ignorar_Update = "id_melreLia"

                strSql_fatd = ""
                strSql_fatd &= " SELECT `logra_bairro`.`id_fatwin` AS `cod`," & vbCrLf
                strSql_fatd &= "        `logra_bairro`.`id` AS `id_melreLia`, " & vbCrLf
                strSql_fatd &= "        `logra_bairro`.`descricao` AS `nome`, " & vbCrLf
                strSql_fatd &= "        `logra_distrito`.`id_fatwin` AS `coddist`, " & vbCrLf
                strSql_fatd &= "        `logra_bairro`.`livro` " & vbCrLf
                strSql_fatd &= " FROM `" & gstrBDCMelreLia & "`.`logra_bairro` " & vbCrLf
                strSql_fatd &= " LEFT JOIN `" & gstrBDCMelreLia & "`.`logra_distrito` ON `logra_bairro`.`id_distrito` = `logra_distrito`.`id`; " & vbCrLf

                strSql_fatf = ""
                strSql_fatf &= " SELECT `bairro`.`cod`, " & vbCrLf
                strSql_fatf &= "        `logra_bairro`.`id` AS id_melreLia, " & vbCrLf
                strSql_fatf &= "        `bairro`.`nome`, " & vbCrLf
                strSql_fatf &= "        `bairro`.`coddist`, " & vbCrLf
                strSql_fatf &= "        `bairro`.`livro` " & vbCrLf
                strSql_fatf &= " FROM `" & gstrDBFatwin & "`.`bairro` " & vbCrLf
                strSql_fatf &= " LEFT JOIN `" & gstrBDCMelreLia & "`.`logra_bairro` ON `bairro`.`cod` = `logra_bairro`.`id_fatwin`;" & vbCrLf

            ' Only streets that are already linked through id_fatwin, or are used as a consumer
            ' address, a unit address or a unit delivery address, are read. An unreferenced new
            ' street is therefore not copied. codcid, codbai and coddist are taken from the
            ' id_fatwin of the related municipality, neighbourhood and district.
            Case "logradouros"
                tabela_fatd = "`" & gstrBDCMelreLia & "`.`logra_rua`"
                tabela_fatf = "`" & gstrDBFatwin & "`.`logra`"
                colunas_id_fatd = "id"
                colunas_id_fatf = "cod"
                colunas_id_fatd_fatf = "id_fatwin"
                colunas_id_fatf_fatd = "id_melreLia"
                colunas_ignorar_Insert = "id_melreLia,cod"
                colunas_ignorar_Update = "id_melreLia"

                strSql_fatd = ""
                strSql_fatd &= " SELECT `logra_rua`.`id_fatwin` AS `cod`, " & vbCrLf
                strSql_fatd &= "        `logra_rua`.`id` AS `id_melreLia`, " & vbCrLf
                strSql_fatd &= "        `logra_rua`.`descricao` AS `nome`, " & vbCrLf
                strSql_fatd &= "        `logra_rua`.`descricao_completa`, " & vbCrLf
                strSql_fatd &= "        `logra_rua`.`cep`, " & vbCrLf
                strSql_fatd &= "        `logra_municipio`.`id_fatwin` AS `codcid`, " & vbCrLf
                strSql_fatd &= "        `logra_bairro`.`id_fatwin` AS `codbai`, " & vbCrLf
                strSql_fatd &= "        `logra_distrito`.`id_fatwin` AS `coddist` " & vbCrLf
                strSql_fatd &= " FROM `" & gstrBDCMelreLia & "`.`logra_rua` " & vbCrLf
                strSql_fatd &= " LEFT JOIN `" & gstrBDCMelreLia & "`.`logra_municipio` ON `logra_rua`.`id_municipio` = `logra_municipio`.`id` " & vbCrLf
                strSql_fatd &= " LEFT JOIN `" & gstrBDCMelreLia & "`.`logra_bairro` ON `logra_rua`.`id_bairro` = `logra_bairro`.`id`" & vbCrLf
                strSql_fatd &= " LEFT JOIN `" & gstrBDCMelreLia & "`.`logra_distrito` ON `logra_rua`.`id_distrito` = `logra_distrito`.`id`" & vbCrLf
                strSql_fatd &= " WHERE (`logra_rua`.`id` IN (SELECT DISTINCT `id_endereco` FROM `" & gstrBDCMelreLia & "`.`consumidor`) " & vbCrLf
                strSql_fatd &= "     OR `logra_rua`.`id` IN (SELECT DISTINCT `id_endereco` FROM `" & gstrBDCMelreLia & "`.`uc`) " & vbCrLf
                strSql_fatd &= "     OR `logra_rua`.`id` IN (SELECT DISTINCT `id_endereco_entrega` FROM `" & gstrBDCMelreLia & "`.`uc`)) " & vbCrLf
                strSql_fatd &= "   OR `logra_rua`.`id_fatwin` IS NOT NULL; "
                strSql_fatd = strSql_fatd & ""

                strSql_fatf = ""
                strSql_fatf &= " SELECT `logra`.`cod`, " & vbCrLf
                strSql_fatf &= "        `logra_rua`.`id` AS `id_melreLia`, " & vbCrLf
                strSql_fatf &= "        `logra`.`nome`, " & vbCrLf
                strSql_fatf &= "        `logra`.`descricao_completa`, " & vbCrLf
                strSql_fatf &= "        `logra`.`cep`, " & vbCrLf
                strSql_fatf &= "        `logra`.`codcid`, " & vbCrLf
                strSql_fatf &= "        `logra`.`codbai`, " & vbCrLf
                strSql_fatf &= "        `logra`.`coddist` " & vbCrLf
                strSql_fatf &= " FROM `" & gstrDBFatwin & "`.`logra` " & vbCrLf
                strSql_fatf &= " LEFT JOIN `" & gstrBDCMelreLia & "`.`logra_rua` ON `logra`.`cod` = `logra_rua`.`id_fatwin`; " & vbCrLf
                strSql_fatf = strSql_fatf & ""

            ' Consumers are keyed by consreg, which on the source side is consreg_fatwin.
            ' id_endereco is selected on both sides but sits in both skip lists, so it takes part
            ' in comparing the two lists and is never written.
            Case "consumidores"
                tabela_fatd = "`" & gstrBDCMelreLia & "`.`consumidor`"
                tabela_fatf = "`" & gstrDBFatwin & "`.`consum`"
                colunas_id_fatd = "id"
                colunas_id_fatf = "consreg"
                colunas_id_fatd_fatf = "consreg_fatwin"
                colunas_id_fatf_fatd = "id_melreLia"
                colunas_ignorar_Insert = "id_melreLia,id_endereco,consreg"
                colunas_ignorar_Update = "id_melreLia,id_endereco"

                strSql_fatd = ""
                strSql_fatd &= " SELECT " & vbCrLf
                strSql_fatd &= " `cons`.`id` AS `id_melreLia`," & vbCrLf
                strSql_fatd &= " `consreg_fatwin` AS `consreg`," & vbCrLf
                ' A null id_antigo becomes 0. matricula is kept only for rows with associado true
                ' and is 0 otherwise. Document numbers lose '.', '/' and '-', and cpf_cnpj is
                ' emitted under both cgc and cpf_cnpj.
                strSql_fatd &= " COALESCE(`id_antigo`, 0) AS `id_antigo`, " & vbCrLf
                strSql_fatd &= " `nome`," & vbCrLf
                strSql_fatd &= " IF(`associado` = true, COALESCE(`matricula`, 0), 0) AS `matricula`," & vbCrLf
                strSql_fatd &= " REGEXP_REPLACE(`cpf_cnpj`,'[./-]','') AS `cgc`," & vbCrLf
                strSql_fatd &= " REGEXP_REPLACE(`cpf_cnpj`,'[./-]','') AS `cpf_cnpj`," & vbCrLf
                strSql_fatd &= " REGEXP_REPLACE(`ie`,'[./-]','') AS `insc`," & vbCrLf
                strSql_fatd &= " REGEXP_REPLACE(`rg`,'[./-]','') AS `rg`," & vbCrLf & vbCrLf
                ' Splits telefone into area code and number. Length is measured after removing
                ' '/', parentheses, spaces and '-'; the second test of each WHEN keeps '/'. Length
                ' 8 or 9 means there is no area code, and 10 or 11 takes the first two digits. A
                ' leading '0' is skipped and the next two digits are taken; anything else takes
                ' the first two. Example: '(011) 91234-5678' strips to '011912345678', which has
                ' length 12 and starts with '0', so dddtel is '11'.
                strSql_fatd &= " CASE" & vbCrLf
                strSql_fatd &= " 	WHEN    LENGTH(REGEXP_REPLACE(`telefone`, '[/() -]', '')) = 9 OR              LENGTH(REGEXP_REPLACE(`telefone`, '[() -]', '')) = 8 THEN ''" & vbCrLf
                strSql_fatd &= " 	WHEN    LENGTH(REGEXP_REPLACE(`telefone`, '[/() -]', '')) = 10 OR             LENGTH(REGEXP_REPLACE(`telefone`, '[() -]', '')) = 11 THEN SUBSTRING(REGEXP_REPLACE(`telefone`, '[() -]', ''), 1, 2)" & vbCrLf
                strSql_fatd &= " 	WHEN SUBSTRING(REGEXP_REPLACE(`telefone`, '[/() -]', ''), 1, 1) = '0' THEN SUBSTRING(REGEXP_REPLACE(`telefone`, '[() -]', ''), 2, 2)" & vbCrLf
                strSql_fatd &= " 	ELSE SUBSTRING(REGEXP_REPLACE(`telefone`, '[/() -]', ''), 1, 2)" & vbCrLf
                strSql_fatd &= " END AS `dddtel`," & vbCrLf & vbCrLf
                ' Counterpart of dddtel: it returns whatever the area-code CASE did not take.
                ' Example: '(11) 3333-4444' strips to '1133334444', length 10, so dddtel is '11'
                ' and telefone is '33334444'; for the earlier 12-digit example the number is
                ' '912345678'.
                strSql_fatd &= " CASE" & vbCrLf
                strSql_fatd &= " 	WHEN    LENGTH(REGEXP_REPLACE(`telefone`, '[/() -]', '')) = 9 OR              LENGTH(REGEXP_REPLACE(`telefone`, '[() -]', '')) = 8  THEN SUBSTRING(REGEXP_REPLACE(`telefone`, '[() -]', ''), 1)" & vbCrLf
                strSql_fatd &= " 	WHEN    LENGTH(REGEXP_REPLACE(`telefone`, '[/() -]', '')) = 10 OR             LENGTH(REGEXP_REPLACE(`telefone`, '[() -]', '')) = 11 THEN SUBSTRING(REGEXP_REPLACE(`telefone`, '[() -]', ''), 3)" & vbCrLf
                strSql_fatd &= "   WHEN SUBSTRING(REGEXP_REPLACE(`telefone`, '[/() -]', ''), 1, 1) = '0' THEN SUBSTRING(REGEXP_REPLACE(`telefone`, '[() -]', ''), 4)" & vbCrLf
                strSql_fatd &= " 	ELSE SUBSTRING(REGEXP_REPLACE(`telefone`, '[/() -]', ''), 3)" & vbCrLf
                strSql_fatd &= " END AS `telefone`," & vbCrLf & vbCrLf
                ' celular and fax repeat the same pair of CASEs. A change to one area-code rule
                ' must be mirrored in its number rule so that the two parts still add up to the
                ' stripped text.
                strSql_fatd &= " CASE" & vbCrLf
                strSql_fatd &= " 	WHEN    LENGTH(REGEXP_REPLACE(`celular`, '[/() -]', '')) = 9 OR              LENGTH(REGEXP_REPLACE(`celular`, '[() -]', '')) = 8 THEN ''" & vbCrLf
                strSql_fatd &= " 	WHEN    LENGTH(REGEXP_REPLACE(`celular`, '[/() -]', '')) = 10 OR            LENGTH(REGEXP_REPLACE(`celular`, '[() -]', '')) = 11 THEN SUBSTRING(REGEXP_REPLACE(`celular`, '[() -]', ''), 1, 2)" & vbCrLf
                strSql_fatd &= " 	WHEN SUBSTRING(REGEXP_REPLACE(`celular`, '[/() -]', ''), 1, 1) = '0' THEN SUBSTRING(REGEXP_REPLACE(`celular`, '[() -]', ''), 2, 2)" & vbCrLf
                strSql_fatd &= " 	ELSE SUBSTRING(REGEXP_REPLACE(`celular`, '[/() -]', ''), 1, 2)" & vbCrLf
                strSql_fatd &= " END AS `dddcel`," & vbCrLf & vbCrLf
                strSql_fatd &= " CASE" & vbCrLf
                strSql_fatd &= " 	WHEN    LENGTH(REGEXP_REPLACE(`celular`, '[/() -]', '')) = 9 OR              LENGTH(REGEXP_REPLACE(`celular`, '[() -]', '')) = 8  THEN SUBSTRING(REGEXP_REPLACE(`celular`, '[() -]', ''), 1)   " & vbCrLf
                strSql_fatd &= " 	WHEN    LENGTH(REGEXP_REPLACE(`celular`, '[/() -]', '')) = 10 OR             LENGTH(REGEXP_REPLACE(`celular`, '[() -]', '')) = 11 THEN SUBSTRING(REGEXP_REPLACE(`celular`, '[() -]', ''), 3)" & vbCrLf
                strSql_fatd &= "   WHEN SUBSTRING(REGEXP_REPLACE(`celular`, '[/() -]', ''), 1, 1) = '0' THEN SUBSTRING(REGEXP_REPLACE(`celular`, '[() -]', ''), 4)" & vbCrLf
                strSql_fatd &= " 	ELSE SUBSTRING(REGEXP_REPLACE(`celular`, '[/() -]', ''), 3)" & vbCrLf
                strSql_fatd &= " END AS `cel`," & vbCrLf & vbCrLf
                strSql_fatd &= " CASE" & vbCrLf
                strSql_fatd &= " 	WHEN    LENGTH(REGEXP_REPLACE(`fax`, '[/() -]', '')) = 9 OR              LENGTH(REGEXP_REPLACE(`fax`, '[() -]', '')) = 8 THEN ''" & vbCrLf
                strSql_fatd &= " 	WHEN    LENGTH(REGEXP_REPLACE(`fax`, '[/() -]', '')) = 10 OR             LENGTH(REGEXP_REPLACE(`fax`, '[() -]', '')) = 11 THEN SUBSTRING(REGEXP_REPLACE(`fax`, '[() -]', ''), 1, 2)" & vbCrLf
                strSql_fatd &= " 	WHEN SUBSTRING(REGEXP_REPLACE(`fax`, '[/() -]', ''), 1, 1) = '0' THEN SUBSTRING(REGEXP_REPLACE(`fax`, '[() -]', ''), 2, 2)" & vbCrLf
                strSql_fatd &= " 	ELSE SUBSTRING(REGEXP_REPLACE(`fax`, '[/() -]', ''), 1, 2)" & vbCrLf
                strSql_fatd &= " END AS `dddfax`," & vbCrLf & vbCrLf
                strSql_fatd &= " CASE" & vbCrLf
                strSql_fatd &= " 	WHEN    LENGTH(REGEXP_REPLACE(`fax`, '[/() -]', '')) = 9 OR              LENGTH(REGEXP_REPLACE(`fax`, '[() -]', '')) = 8  THEN SUBSTRING(REGEXP_REPLACE(`fax`, '[() -]', ''), 1)" & vbCrLf
                strSql_fatd &= " 	WHEN    LENGTH(REGEXP_REPLACE(`fax`, '[/() -]', '')) = 10 OR             LENGTH(REGEXP_REPLACE(`fax`, '[() -]', '')) = 11 THEN SUBSTRING(REGEXP_REPLACE(`fax`, '[() -]', ''), 3)" & vbCrLf
                strSql_fatd &= "   WHEN SUBSTRING(REGEXP_REPLACE(`fax`, '[/() -]', ''), 1, 1) = '0' THEN SUBSTRING(REGEXP_REPLACE(`fax`, '[() -]', ''), 4)" & vbCrLf
                strSql_fatd &= " 	ELSE SUBSTRING(REGEXP_REPLACE(`fax`, '[/() -]', ''), 3)" & vbCrLf
                strSql_fatd &= " END AS `fax`," & vbCrLf & vbCrLf
                strSql_fatd &= " `email`," & vbCrLf
                strSql_fatd &= " `nome_pai` AS `nomepai`," & vbCrLf
                strSql_fatd &= " `nome_mae` AS `nomemae`," & vbCrLf
                strSql_fatd &= " `conjuge`  AS `nome_conjuge`," & vbCrLf
                ' The civil-status row is found by LIKE, with the source text wrapped in '%'. Null
                ' or empty source text searches for 'Outros'. With no match, idestado_civil is 0
                ' and estado_civil falls back to 'O'; otherwise estado_civil is the first letter
                ' of the matched description.
                strSql_fatd &= " COALESCE(`est_civ`.`id`, 0) AS `idestado_civil`, " & vbCrLf
                strSql_fatd &= " COALESCE(LEFT(`est_civ`.`descricao`, 1), 'O') AS `estado_civil`, " & vbCrLf
                strSql_fatd &= " `profissao`," & vbCrLf
                strSql_fatd &= " `data_cadastro` AS `dt_cadastro`," & vbCrLf
                strSql_fatd &= " `data_nascimento` AS `dt_nascto`," & vbCrLf
                strSql_fatd &= " `id_endereco`," & vbCrLf
                ' Address codes are the id_fatwin values of the consumer's street, neighbourhood
                ' and municipality, while the names come from the source tables. Streets must
                ' already be linked for codend to be filled.
                strSql_fatd &= " `logra`.`id_fatwin` AS `codend`," & vbCrLf
                strSql_fatd &= " `logra`.`descricao` AS `end`," & vbCrLf
                strSql_fatd &= " REGEXP_REPLACE(`cons`.`cep`, '[/() -]', '') AS `cep`," & vbCrLf
                strSql_fatd &= " `bairro`.`id_fatwin` AS `cod_bairro`," & vbCrLf
                strSql_fatd &= " `bairro`.`descricao` AS `bairro`," & vbCrLf
                strSql_fatd &= " `municipio`.`id_fatwin` AS `cod_cidade`," & vbCrLf
                strSql_fatd &= " `municipio`.`descricao` AS `cidade`," & vbCrLf
                strSql_fatd &= " `cons`.`uf`," & vbCrLf
                strSql_fatd &= " `numero`," & vbCrLf
                strSql_fatd &= " `complemento` AS `complement`," & vbCrLf
                strSql_fatd &= " `quadra`," & vbCrLf
                strSql_fatd &= " `lote`," & vbCrLf
                strSql_fatd &= " `observacao`" & vbCrLf
                strSql_fatd &= " FROM `" & gstrBDCMelreLia & "`.`consumidor` `cons`" & vbCrLf
                strSql_fatd &= " LEFT JOIN `" & gstrBDCMelreLia & "`.`logra_rua` `logra` ON `cons`.`id_endereco` = `logra`.`id`" & vbCrLf
                strSql_fatd &= " LEFT JOIN `" & gstrBDCMelreLia & "`.`logra_bairro` `bairro` ON `logra`.`id_bairro` = `bairro`.`id`" & vbCrLf
                strSql_fatd &= " LEFT JOIN `" & gstrBDCMelreLia & "`.`logra_municipio` `municipio` ON `logra`.`id_municipio` = `municipio`.`id`" & vbCrLf
                strSql_fatd &= " LEFT JOIN `" & gstrDBFatwin & "`.`estado_civil` `est_civ` ON `est_civ`.`descricao` LIKE CONCAT('%', IF(IFNULL(`cons`.`estado_civil`, '') = '', 'Outros', `cons`.`estado_civil`), '%') " & vbCrLf

                ' Selects the same columns from consum in the same order. id_melreLia and
                ' id_endereco come from the joined source consumer, so both lists carry identical
                ' property names.
                strSql_fatf = ""
                strSql_fatf &= " SELECT 	" & vbCrLf
                strSql_fatf &= " `conslc`.`id` AS `id_melreLia`," & vbCrLf
                strSql_fatf &= " `consum`.`consreg`, " & vbCrLf
                strSql_fatf &= " `consum`.`id_antigo`, " & vbCrLf
                strSql_fatf &= " `consum`.`nome`, " & vbCrLf
                strSql_fatf &= " `consum`.`matricula`, " & vbCrLf
                strSql_fatf &= " `consum`.`cgc`, " & vbCrLf
                strSql_fatf &= " `consum`.`cpf_cnpj`, " & vbCrLf
                strSql_fatf &= " `consum`.`insc`, " & vbCrLf
                strSql_fatf &= " `consum`.`rg`, " & vbCrLf
                strSql_fatf &= " `consum`.`dddtel`, " & vbCrLf
                strSql_fatf &= " `consum`.`telefone`, " & vbCrLf
                strSql_fatf &= " `consum`.`dddcel`, " & vbCrLf
                strSql_fatf &= " `consum`.`cel`, " & vbCrLf
                strSql_fatf &= " `consum`.`dddfax`, " & vbCrLf
                strSql_fatf &= " `consum`.`fax`, " & vbCrLf
                strSql_fatf &= " `consum`.`email`, " & vbCrLf
                strSql_fatf &= " `consum`.`nomepai`, " & vbCrLf
                strSql_fatf &= " `consum`.`nomemae`, " & vbCrLf
                strSql_fatf &= " `consum`.`nome_conjuge`, " & vbCrLf
                strSql_fatf &= " `consum`.`idestado_civil`, " & vbCrLf
                strSql_fatf &= " `consum`.`estado_civil`, " & vbCrLf
                strSql_fatf &= " `consum`.`profissao`, " & vbCrLf
                strSql_fatf &= " `consum`.`dt_cadastro`, " & vbCrLf
                strSql_fatf &= " `consum`.`dt_nascto`, " & vbCrLf
                strSql_fatf &= " `consum`.`cep`, " & vbCrLf
                strSql_fatf &= " `conslc`.`id_endereco`," & vbCrLf
                strSql_fatf &= " `consum`.`codend`, " & vbCrLf
                strSql_fatf &= " `consum`.`end`, " & vbCrLf
                strSql_fatf &= " `consum`.`cod_bairro`, " & vbCrLf
                strSql_fatf &= " `consum`.`bairro`, " & vbCrLf
                strSql_fatf &= " `consum`.`cod_cidade`, " & vbCrLf
                strSql_fatf &= " `consum`.`cidade`, " & vbCrLf
                strSql_fatf &= " `consum`.`uf`, " & vbCrLf
                strSql_fatf &= " `consum`.`numero`, " & vbCrLf
                strSql_fatf &= " `consum`.`complement`, " & vbCrLf
                strSql_fatf &= " `consum`.`quadra`, " & vbCrLf
                strSql_fatf &= " `consum`.`lote`, " & vbCrLf
                strSql_fatf &= " `consum`.`observacao` " & vbCrLf
                strSql_fatf &= " FROM `" & gstrDBFatwin & "`.`consum`"
                strSql_fatf &= " LEFT JOIN `" & gstrBDCMelreLia & "`.`consumidor` `conslc` ON `consum`.`consreg` = `conslc`.`consreg_fatwin` "

            ' For units, colunas_id_fatf is 'id_fatwin', the alias of unid_id_fatwin on the source
            ' side and of uc_faturamento.id on the billing side. Monta_Insert_Update drops
            ' '_fatwin' so the UPDATE filters on id, and the write-back drops '_melreLia' so it
            ' filters uc on id. Updates skip zona, livro, conta and rota, so those keep their
            ' billing values once a unit exists.
            Case "unidades consumidoras"
                tabela_fatd = "`" & gstrBDCMelreLia & "`.`uc`"
                tabela_fatf = "`" & gstrDBFatwin & "`.`uc_faturamento`"
                colunas_id_fatd = "id_melreLia"
                colunas_id_fatf = "id_fatwin"
                colunas_id_fatd_fatf = "unid_id_fatwin"
                colunas_id_fatf_fatd = "id_melreLia"
                colunas_ignorar_Insert = "id_melreLia,unid_id_fatwin"
                colunas_ignorar_Update = "id_melreLia,unid_id_fatwin,zona,livro,conta,rota"

                strSql_fatd = ""
                strSql_fatd &= " SELECT " & vbCrLf
                strSql_fatd &= " `unid_id_fatwin` AS `id_fatwin`, " & vbCrLf
                strSql_fatd &= " `uc_fatd`.`id` AS `id_melreLia`, " & vbCrLf
                ' zlc is split by position: characters 1-3 are zona, 4-5 are livro and the rest is
                ' conta. For example, '123451234' gives '123', '45' and '1234'.
                strSql_fatd &= " SUBSTRING(`uc_fatd`.`zlc`, 1, 3) AS `zona`, " & vbCrLf
                strSql_fatd &= " SUBSTRING(`uc_fatd`.`zlc`, 4, 2) AS `livro`, " & vbCrLf
                strSql_fatd &= " SUBSTRING(`uc_fatd`.`zlc`, 6) AS `conta`, " & vbCrLf
                strSql_fatd &= " `uc_fatd`.`rota`, " & vbCrLf
                strSql_fatd &= " `uc_fatd`.`sequencia`, " & vbCrLf
                strSql_fatd &= " `uc_fatd`.`numero_caixa`, " & vbCrLf
                strSql_fatd &= " `uc_fatd`.`situacao` AS `situacao`, " & vbCrLf
                strSql_fatd &= " COALESCE(`uc_fatd`.`regiao`, 'U') AS `regiao`, " & vbCrLf
                strSql_fatd &= " `uc_fatd`.`grupo` AS `grupo`, " & vbCrLf
                ' clas is id_classe left-padded with zeros to four characters, so 7 becomes
                ' '0007'.
                strSql_fatd &= " LPAD(`uc_fatd`.`id_classe`, 4, '0') AS `clas`, " & vbCrLf
                ' ta is always '01' plus a code plus a two-character suffix. A4 and A3 use the
                ' sub-class code, while B1, B2 and B4 use the class code with '00'. B3 chooses a
                ' suffix from '34' to '38' by searching both descriptions for fixed words, and
                ' '00' otherwise. Any other class, including a unit with no tariff row, gets
                ' '01XX00'. Example: B3 with descriptions containing 'PÚBLICO' and 'FEDERAL' gives
                ' '01B336'.
                strSql_fatd &= " CASE " & vbCrLf
                strSql_fatd &= "	WHEN `tarifa_classe`.`codigo_classe` IN ('A4', 'A3')       THEN CONCAT('01', `tarifa_classe`.`codigo_sub_classe`, '00') " & vbCrLf
                strSql_fatd &= "	WHEN `tarifa_classe`.`codigo_classe` IN ('B1', 'B2', 'B4') THEN CONCAT('01', `tarifa_classe`.`codigo_classe`, '00') " & vbCrLf
                strSql_fatd &= "	WHEN `tarifa_classe`.`codigo_classe` IN ('B3')             THEN" & vbCrLf
                strSql_fatd &= "		CASE " & vbCrLf
                strSql_fatd &= "			WHEN INSTR(`tarifa_classe`.`descricao_classe`, 'PÚBLICO') > 0 AND INSTR(`tarifa_classe`.`descricao_sub_classe`, 'MUNICIPAL') > 0                 THEN CONCAT('01', `tarifa_classe`.`codigo_classe`, '34') " & vbCrLf
                strSql_fatd &= "			WHEN INSTR(`tarifa_classe`.`descricao_classe`, 'PÚBLICO') > 0 AND INSTR(`tarifa_classe`.`descricao_sub_classe`, 'ESTADUAL') > 0                  THEN CONCAT('01', `tarifa_classe`.`codigo_classe`, '35') " & vbCrLf
                strSql_fatd &= "			WHEN INSTR(`tarifa_classe`.`descricao_classe`, 'PÚBLICO') > 0 AND INSTR(`tarifa_classe`.`descricao_sub_classe`, 'FEDERAL') > 0                   THEN CONCAT('01', `tarifa_classe`.`codigo_classe`, '36') " & vbCrLf
                strSql_fatd &= "			WHEN INSTR(`tarifa_classe`.`descricao_classe`, 'PÚBLICO') > 0 AND INSTR(`tarifa_classe`.`descricao_sub_classe`, 'TRAÇÃO ELÉTRICA') > 0           THEN CONCAT('01', `tarifa_classe`.`codigo_classe`, '37') " & vbCrLf
                strSql_fatd &= "			WHEN INSTR(`tarifa_classe`.`descricao_classe`, 'PÚBLICO') > 0 AND INSTR(`tarifa_classe`.`descricao_sub_classe`, 'ÁGUA, ESGOTO E SANEAMENTO') > 0 THEN CONCAT('01', `tarifa_classe`.`codigo_classe`, '38') " & vbCrLf
                strSql_fatd &= "			ELSE CONCAT('01', `tarifa_classe`.`codigo_classe`, '00') " & vbCrLf
                strSql_fatd &= "		END " & vbCrLf
                strSql_fatd &= "	ELSE '01XX00'" & vbCrLf
                strSql_fatd &= " END AS `ta`," & vbCrLf
                ' A null meter id becomes 0 and a null meter number becomes an empty string. The
                ' same number fills num, eletr, medkvarh, medkvark and medkw.
                strSql_fatd &= " COALESCE(`uc_fatd`.`id_medidor`, 0) AS `idmedidor`, " & vbCrLf
                strSql_fatd &= " COALESCE(`uc_fatd`.`numero_medidor`, '') AS `num`, " & vbCrLf
                strSql_fatd &= " COALESCE(`uc_fatd`.`numero_medidor`, '') AS `eletr`, " & vbCrLf
                strSql_fatd &= " COALESCE(`uc_fatd`.`numero_medidor`, '') AS `medkvarh`, " & vbCrLf
                strSql_fatd &= " COALESCE(`uc_fatd`.`numero_medidor`, '') AS `medkvark`, " & vbCrLf
                strSql_fatd &= " COALESCE(`uc_fatd`.`numero_medidor`, '') AS `medkw`, " & vbCrLf
                strSql_fatd &= " `uc_fatd`.`lacre` AS `lacre`, " & vbCrLf
                ' Null fase, faselig and tensao get 'T', 'ABCN' and '380'. Every null date becomes
                ' '1900-01-01', and data_entrada repeats data_ligacao.
                strSql_fatd &= " COALESCE(`uc_fatd`.`tipo_fase`, 'T') AS `fase`, " & vbCrLf
                strSql_fatd &= " COALESCE(`uc_fatd`.`fase_ligacao`, 'ABCN') AS `faselig`, " & vbCrLf
                strSql_fatd &= " COALESCE(`uc_fatd`.`tensao`, '380') AS `tensao`, " & vbCrLf
                strSql_fatd &= " `uc_fatd`.`conjunto` AS `circuito`, " & vbCrLf
                strSql_fatd &= " COALESCE(`uc_fatd`.`data_ligacao`, '1900-01-01') AS `data_ligacao`, " & vbCrLf
                strSql_fatd &= " COALESCE(`uc_fatd`.`data_religacao`, '1900-01-01') AS `data_religacao`, " & vbCrLf
                strSql_fatd &= " COALESCE(`uc_fatd`.`data_desligamento`, '1900-01-01') AS `data_desligamento`, " & vbCrLf
                strSql_fatd &= " COALESCE(`uc_fatd`.`data_ligacao`, '1900-01-01') AS `data_entrada`, " & vbCrLf
                strSql_fatd &= " COALESCE(`uc_fatd`.`data_corte`, '1900-01-01') AS `data_corte`, " & vbCrLf
                strSql_fatd &= " COALESCE(`uc_fatd`.`data_contrato_demanda`, '1900-01-01') AS `data_contrato_demanda`, " & vbCrLf
                ' cons_id is the linked consumer's consreg_fatwin. Insert_Update compares it with
                ' the billing cons_id to detect a change of holder, so consumers must be imported
                ' before units.
                strSql_fatd &= " `consumidor`.`consreg_fatwin` AS `cons_id`, " & vbCrLf
                strSql_fatd &= " `uc_fatd`.`nome` AS `nome`, " & vbCrLf
                strSql_fatd &= " `consumidor`.`tipo` AS `pessoa`, " & vbCrLf
                strSql_fatd &= " REGEXP_REPLACE(`consumidor`.`cpf_cnpj`, '[./-]', '') AS `cpf_cnpj`, " & vbCrLf
                strSql_fatd &= " REGEXP_REPLACE(`consumidor`.`rg`, '[./-]', '') AS `rg`, " & vbCrLf
                strSql_fatd &= " REGEXP_REPLACE(`consumidor`.`ie`, '[./-]', '') AS `insc`, " & vbCrLf
                strSql_fatd &= " `banco`.`id_fatwin` AS `banco`, " & vbCrLf
                strSql_fatd &= " `uc_fatd`.`agencia` AS `agenc`, " & vbCrLf
                strSql_fatd &= " `uc_fatd`.`conta_corrente` AS `cc`, " & vbCrLf
                strSql_fatd &= " LPAD(`uc_fatd`.`dia_vencimento`, 2, '0') AS `diavenc`, " & vbCrLf
                ' Unlike for consumers, the unit address is read from the billing tables reached
                ' through the street's id_fatwin, and uf comes through the municipality's coduf.
                ' The delivery address repeats that chain through id_endereco_entrega.
                strSql_fatd &= " `logra`.`cod` AS `codend`, " & vbCrLf
                strSql_fatd &= " `uf`.`uf` AS `uf`, " & vbCrLf
                strSql_fatd &= " REGEXP_REPLACE(`logra`.`cep`, '[./-]', '') AS `cep`, " & vbCrLf
                strSql_fatd &= " `munic`.`cod` AS `codcidade`, " & vbCrLf
                strSql_fatd &= " `munic`.`nome` AS `cidade`, " & vbCrLf
                strSql_fatd &= " `distrito`.`nome` AS `distrito`, " & vbCrLf
                strSql_fatd &= " `bairro`.`nome` AS `bairro`, " & vbCrLf
                strSql_fatd &= " `logra`.`nome` AS `end`, " & vbCrLf
                strSql_fatd &= " `uc_fatd`.`numero` AS `numero`, " & vbCrLf
                strSql_fatd &= " `uc_fatd`.`complemento` AS `complement`, " & vbCrLf
                strSql_fatd &= " `uc_fatd`.`quadra` AS `quadra`, " & vbCrLf
                strSql_fatd &= " `uc_fatd`.`lote` AS `lote`, " & vbCrLf
                ' entrega is 1 only when a delivery address is set (non-zero) and differs from the
                ' service address.
                strSql_fatd &= " IF(`uc_fatd`.`id_endereco` <> `uc_fatd`.`id_endereco_entrega` AND `uc_fatd`.`id_endereco_entrega` <> 0, 1, 0) AS `entrega`, " & vbCrLf
                strSql_fatd &= " `logra_entrega`.`cod` AS `codend_entrega`, " & vbCrLf
                strSql_fatd &= " `uf_entrega`.`uf` AS `uf_entrega`, " & vbCrLf
                strSql_fatd &= " REGEXP_REPLACE(`logra_entrega`.`cep`, '[./-]', '')   AS `cep_entrega`, " & vbCrLf
                strSql_fatd &= " `munic_entrega`.`nome`  AS `cid_entrega`, " & vbCrLf
                strSql_fatd &= " `dist_entrega`.`nome`  AS `dis_entrega`, " & vbCrLf
                strSql_fatd &= " `bairro_entrega`.`nome` AS `bai_entrega`, " & vbCrLf
                strSql_fatd &= " `logra_entrega`.`nome` AS `end_entrega`, " & vbCrLf
                strSql_fatd &= " `uc_fatd`.`numero_entrega` AS `num_entrega`, " & vbCrLf
                strSql_fatd &= " `uc_fatd`.`complemento_entrega` AS `compl_entrega`, " & vbCrLf
                strSql_fatd &= " `uc_fatd`.`quadra_entrega` AS `qua_entrega`, " & vbCrLf
                strSql_fatd &= " `uc_fatd`.`lote_entrega` AS `lot_entrega`, " & vbCrLf
                strSql_fatd &= " `uc_fatd`.`codigo_cnae` AS `cnae`, " & vbCrLf
                strSql_fatd &= " `uc_fatd`.`demanda_contratada` AS `demanda_contr`, " & vbCrLf
                strSql_fatd &= " `uc_fatd`.`demanda_contratada_ponta` AS `dem_contr_ponta`, " & vbCrLf
                strSql_fatd &= " `uc_fatd`.`demanda_contratada_fp` AS `dem_contr_fp`, " & vbCrLf
                strSql_fatd &= " `uc_fatd`.`perdas` AS `final`, " & vbCrLf
                strSql_fatd &= " `agrupamento`.`agrupamento_fatwin` AS `agrupa`, " & vbCrLf
                strSql_fatd &= " `uc_fatd`.`conjuge_fatura` AS `conjuge_fatura`, " & vbCrLf
                strSql_fatd &= " `uc_fatd`.`pagamento_duvidoso` AS `pagto_duvidoso`, " & vbCrLf
                ' Flags become 'S' or 'N'. ilum is inverted, so a null or 0 isento_iluminacao
                ' gives 'S'. envio_email_fatura is 'S' when the grouping description contains
                ' 'E-MAIL'. Latitude and longitude use a dot as the decimal separator, and null or
                ' zero gives '0.000000'.
                strSql_fatd &= " IF(`uc_fatd`.`aparelho_saude` = 0, 'N', 'S') AS `ap_saude`, " & vbCrLf
                strSql_fatd &= " IF(COALESCE(`uc_fatd`.`isento_iluminacao`, 0) = 0 ,'S','N') AS `ilum`, " & vbCrLf
                strSql_fatd &= " IF(`agrupamento`.`descricao` LIKE '%E-MAIL%', 'S', 'N') AS `envio_email_fatura`, " & vbCrLf
                strSql_fatd &= " IF(IFNULL(`uc_fatd`.`vip_comercial`, 0) = 1, 'S', 'N') AS `vip_comercial`,  " & vbCrLf
                strSql_fatd &= " IF(IFNULL(`uc_fatd`.`vip_tecnico`, 0) = 1, 'S', 'N') AS `vip_tecnico`,  " & vbCrLf
                strSql_fatd &= " IF(IFNULL(`uc_fatd`.`vencimento_prox_mes`, 0) = 1, 'S', 'N') AS `vectoproxmes`,  " & vbCrLf
                strSql_fatd &= " IF(COALESCE(`uc_fatd`.`latitude`,  0) = 0,'0.000000', REPLACE(`uc_fatd`.`latitude`, ',', '.')) AS `latitude`,  " & vbCrLf
                strSql_fatd &= " IF(COALESCE(`uc_fatd`.`longitude`, 0) = 0,'0.000000', REPLACE(`uc_fatd`.`longitude`, ',', '.')) AS `longitude`, " & vbCrLf
                strSql_fatd &= " `uc_fatd`.`isento_taxa_correio`, " & vbCrLf
                ' livre_verde and auto_produtor depend only on the tarifa_classe id being in the
                ' listed values. auto_produtor, like isento_taxa_correio, is written without
                ' quotes by Monta_Insert_Update.
                strSql_fatd &= " IF(`tarifa_classe`.`id` IN ('35', '39'), True, False) AS `livre_verde`, " & vbCrLf
                strSql_fatd &= " IF(`tarifa_classe`.`id` IN ('38', '39'), True, False) AS `auto_produtor`, " & vbCrLf
                strSql_fatd &= " `uc_fatd`.`id_aneel`, " & vbCrLf
                strSql_fatd &= " `uc_fatd`.`id_aneel_m` " & vbCrLf
                strSql_fatd &= " FROM `" & gstrBDCMelreLia & "`.`uc` `uc_fatd` " & vbCrLf
                strSql_fatd &= " LEFT JOIN `" & gstrBDCMelreLia & "`.`consumidor`      ON `uc_fatd`.`id_consumidor`  = `consumidor`.`id` " & vbCrLf
                strSql_fatd &= " LEFT JOIN `" & gstrBDCMelreLia & "`.`banco`           ON `uc_fatd`.`id_banco`       = `banco`.`id` " & vbCrLf
                strSql_fatd &= " LEFT JOIN `" & gstrBDCMelreLia & "`.`agrupamento`     ON `uc_fatd`.`id_agrupamento` = `agrupamento`.`id` " & vbCrLf
                strSql_fatd &= " LEFT JOIN `" & gstrBDCMelreLia & "`.`tarifa_classe`   ON `uc_fatd`.`id_classe_tarifaria` = `tarifa_classe`.`id` " & vbCrLf
                strSql_fatd &= " LEFT JOIN `" & gstrBDCMelreLia & "`.`logra_rua` `rua` ON `uc_fatd`.`id_endereco` = `rua`.`id` " & vbCrLf
                strSql_fatd &= " LEFT JOIN `" & gstrDBFatwin & "`.`logra`           ON `rua`.`id_fatwin`       = `logra`.`cod` " & vbCrLf
                strSql_fatd &= " LEFT JOIN `" & gstrDBFatwin & "`.`bairro`          ON `logra`.`codbai`        = `bairro`.`cod` " & vbCrLf
                strSql_fatd &= " LEFT JOIN `" & gstrDBFatwin & "`.`munic`           ON `logra`.`codcid`        = `munic`.`cod` " & vbCrLf
                strSql_fatd &= " LEFT JOIN `" & gstrDBFatwin & "`.`distrito`        ON `logra`.`coddist`       = `distrito`.`cod` " & vbCrLf
                strSql_fatd &= " LEFT JOIN `" & gstrDBFatwin & "`.`uf`              ON `munic`.`coduf`         = `uf`.`cod` " & vbCrLf
                strSql_fatd &= " LEFT JOIN `" & gstrBDCMelreLia & "`.`logra_rua` `rua_entrega`    ON `uc_fatd`.`id_endereco_entrega` = `rua_entrega`.`id` " & vbCrLf
                strSql_fatd &= " LEFT JOIN `" & gstrDBFatwin & "`.`logra`     `logra_entrega`  ON `rua_entrega`.`id_fatwin`       = `logra_entrega`.`cod` " & vbCrLf
                strSql_fatd &= " LEFT JOIN `" & gstrDBFatwin & "`.`bairro`    `bairro_entrega` ON `logra_entrega`.`codbai`        = `bairro_entrega`.`cod` " & vbCrLf
                strSql_fatd &= " LEFT JOIN `" & gstrDBFatwin & "`.`munic`     `munic_entrega`  ON `logra_entrega`.`codcid`        = `munic_entrega`.`cod` " & vbCrLf
                strSql_fatd &= " LEFT JOIN `" & gstrDBFatwin & "`.`distrito`  `dist_entrega`   ON `logra_entrega`.`coddist`           = `dist_entrega`.`cod`" & vbCrLf
                strSql_fatd &= " LEFT JOIN `" & gstrDBFatwin & "`.`uf` `uf_entrega` ON `munic_entrega`.`coduf`= `uf_entrega`.`cod` " & vbCrLf
                strSql_fatd &= ""

                ' Billing side for units, joined back to the source through unid_id_fatwin to get
                ' id_melreLia. Null vip_comercial, vip_tecnico and vectoproxmes read as 'X', a
                ' value the source side never produces, so such units always count as changed and
                ' are updated.
                strSql_fatf = ""
                strSql_fatf &= " SELECT " & vbCrLf
                strSql_fatf &= " `uc_fatf`.`id` AS `id_fatwin`, " & vbCrLf
                strSql_fatf &= " `uc_fatd`.`id` AS `id_melreLia`, " & vbCrLf
                strSql_fatf &= " `uc_fatf`.`zona`, " & vbCrLf
                strSql_fatf &= " `uc_fatf`.`livro`, " & vbCrLf
                strSql_fatf &= " `uc_fatf`.`conta`, " & vbCrLf
                strSql_fatf &= " `uc_fatf`.`rota`, " & vbCrLf
                strSql_fatf &= " `uc_fatf`.`sequencia`, " & vbCrLf
                strSql_fatf &= " `uc_fatf`.`numero_caixa`, " & vbCrLf
                strSql_fatf &= " `uc_fatf`.`situacao`, " & vbCrLf
                strSql_fatf &= " `uc_fatf`.`regiao`, " & vbCrLf
                strSql_fatf &= " `uc_fatf`.`grupo`, " & vbCrLf
                strSql_fatf &= " `uc_fatf`.`clas`, " & vbCrLf
                strSql_fatf &= " `uc_fatf`.`ta`, " & vbCrLf
                strSql_fatf &= " `uc_fatf`.`idmedidor`, " & vbCrLf
                strSql_fatf &= " `uc_fatf`.`num`, " & vbCrLf
                strSql_fatf &= " `uc_fatf`.`eletr`, " & vbCrLf
                strSql_fatf &= " `uc_fatf`.`medkvarh`, " & vbCrLf
                strSql_fatf &= " `uc_fatf`.`medkvark`, " & vbCrLf
                strSql_fatf &= " `uc_fatf`.`medkw`, " & vbCrLf
                strSql_fatf &= " `uc_fatf`.`lacre`, " & vbCrLf
                strSql_fatf &= " `uc_fatf`.`fase`, " & vbCrLf
                strSql_fatf &= " `uc_fatf`.`faselig`, " & vbCrLf
                strSql_fatf &= " `uc_fatf`.`tensao`, " & vbCrLf
                strSql_fatf &= " `uc_fatf`.`circuito`, " & vbCrLf
                strSql_fatf &= " `uc_fatf`.`data_ligacao`, " & vbCrLf
                strSql_fatf &= " `uc_fatf`.`data_religacao`, " & vbCrLf
                strSql_fatf &= " `uc_fatf`.`data_desligamento`, " & vbCrLf
                strSql_fatf &= " `uc_fatf`.`data_entrada`, " & vbCrLf
                strSql_fatf &= " `uc_fatf`.`data_corte`, " & vbCrLf
                strSql_fatf &= " `uc_fatf`.`data_contrato_demanda`, " & vbCrLf
                strSql_fatf &= " `uc_fatf`.`cons_id`, " & vbCrLf
                strSql_fatf &= " `uc_fatf`.`nome`, " & vbCrLf
                strSql_fatf &= " `uc_fatf`.`pessoa`, " & vbCrLf
                strSql_fatf &= " `uc_fatf`.`cpf_cnpj`, " & vbCrLf
                strSql_fatf &= " `uc_fatf`.`rg`, " & vbCrLf
                strSql_fatf &= " `uc_fatf`.`insc`, " & vbCrLf
                strSql_fatf &= " `uc_fatf`.`banco`, " & vbCrLf
                strSql_fatf &= " `uc_fatf`.`agenc`, " & vbCrLf
                strSql_fatf &= " `uc_fatf`.`cc`, " & vbCrLf
                strSql_fatf &= " `uc_fatf`.`diavenc`, " & vbCrLf
                strSql_fatf &= " `uc_fatf`.`codend`, " & vbCrLf
                strSql_fatf &= " `uc_fatf`.`uf`, " & vbCrLf
                strSql_fatf &= " `uc_fatf`.`cep`, " & vbCrLf
                strSql_fatf &= " `uc_fatf`.`codcidade`, " & vbCrLf
                strSql_fatf &= " `uc_fatf`.`cidade`, " & vbCrLf
                strSql_fatf &= " `uc_fatf`.`distrito`, " & vbCrLf
                strSql_fatf &= " `uc_fatf`.`bairro`, " & vbCrLf
                strSql_fatf &= " `uc_fatf`.`end`, " & vbCrLf
                strSql_fatf &= " `uc_fatf`.`numero`, " & vbCrLf
                strSql_fatf &= " `uc_fatf`.`complement`, " & vbCrLf
                strSql_fatf &= " `uc_fatf`.`quadra`, " & vbCrLf
                strSql_fatf &= " `uc_fatf`.`lote`, " & vbCrLf
                strSql_fatf &= " `uc_fatf`.`entrega`, " & vbCrLf
                strSql_fatf &= " `uc_fatf`.`codend_entrega`, " & vbCrLf
                strSql_fatf &= " `uc_fatf`.`uf_entrega`, " & vbCrLf
                strSql_fatf &= " `uc_fatf`.`cep_entrega`, " & vbCrLf
                strSql_fatf &= " `uc_fatf`.`cid_entrega`, " & vbCrLf
                strSql_fatf &= " `uc_fatf`.`dis_entrega`, " & vbCrLf
                strSql_fatf &= " `uc_fatf`.`bai_entrega`, " & vbCrLf
                strSql_fatf &= " `uc_fatf`.`end_entrega`, " & vbCrLf
                strSql_fatf &= " `uc_fatf`.`num_entrega`, " & vbCrLf
                strSql_fatf &= " `uc_fatf`.`compl_entrega`, " & vbCrLf
                strSql_fatf &= " `uc_fatf`.`qua_entrega`, " & vbCrLf
                strSql_fatf &= " `uc_fatf`.`lot_entrega`, " & vbCrLf
                strSql_fatf &= " `uc_fatf`.`cnae`, " & vbCrLf
                strSql_fatf &= " `uc_fatf`.`demanda_contr`, " & vbCrLf
                strSql_fatf &= " `uc_fatf`.`dem_contr_ponta`, " & vbCrLf
                strSql_fatf &= " `uc_fatf`.`dem_contr_fp`, " & vbCrLf
                strSql_fatf &= " `uc_fatf`.`final`, " & vbCrLf
                strSql_fatf &= " `uc_fatf`.`agrupa`, " & vbCrLf
                strSql_fatf &= " `uc_fatf`.`conjuge_fatura`, " & vbCrLf
                strSql_fatf &= " `uc_fatf`.`pagto_duvidoso`, " & vbCrLf
                strSql_fatf &= " `uc_fatf`.`ap_saude`, " & vbCrLf
                strSql_fatf &= " `uc_fatf`.`ilum`, " & vbCrLf
                strSql_fatf &= " `uc_fatf`.`envio_email_fatura`, " & vbCrLf
                strSql_fatf &= " IFNULL(`uc_fatf`.`vip_comercial`, 'X') AS `vip_comercial`, " & vbCrLf
                strSql_fatf &= " IFNULL(`uc_fatf`.`vip_tecnico`, 'X') AS `vip_tecnico`, " & vbCrLf
                strSql_fatf &= " IFNULL(`uc_fatf`.`vectoproxmes`, 'X') AS `vectoproxmes`, " & vbCrLf
                strSql_fatf &= " `uc_fatf`.`latitude`, " & vbCrLf
                strSql_fatf &= " `uc_fatf`.`longitude`, " & vbCrLf
                strSql_fatf &= " `uc_fatf`.`isento_taxa_correio`, " & vbCrLf
                strSql_fatf &= " `uc_fatf`.`livre_verde`, " & vbCrLf
                strSql_fatf &= " `uc_fatf`.`auto_produtor`, " & vbCrLf
                strSql_fatf &= " `uc_fatf`.`id_aneel`, " & vbCrLf
                strSql_fatf &= " `uc_fatf`.`id_aneel_m` " & vbCrLf
                strSql_fatf &= " FROM `" & gstrDBFatwin & "`.`uc_faturamento` `uc_fatf` " & vbCrLf
                strSql_fatf &= " LEFT JOIN `" & gstrBDCMelreLia & "`.`uc` `uc_fatd` ON `uc_fatf`.`id` = `uc_fatd`.`unid_id_fatwin` " & vbCrLf
                strSql_fatf &= ""

            ' Groupings are keyed by codigo, which is agrupamento_fatwin on the source side. id is
            ' the source id and serves as colunas_id_fatf_fatd for the write-back WHERE, and it is
            ' skipped in both statements.
            Case "agrupamentos"
                tabela_fatd = "`" & gstrBDCMelreLia & "`.`agrupamento`"
                tabela_fatf = "`" & gstrDBFatwin & "`.`agrupa`"
                colunas_id_fatd = "id"
                colunas_id_fatf = "codigo"
                colunas_id_fatd_fatf = "agrupamento_fatwin"
                colunas_id_fatf_fatd = "id"
                colunas_ignorar_Insert = "id, codigo"
                colunas_ignorar_Update = "id, codigo"

                strSql_fatd = ""
                strSql_fatd &= " SELECT `agrupamento`.`id`, `agrupamento`.`agrupamento_fatwin` AS `codigo`, `agrupamento`.`descricao` "
                strSql_fatd &= " FROM `" & gstrBDCMelreLia & "`.`agrupamento`; "

                strSql_fatf = ""
                strSql_fatf &= " SELECT `agrupamento`.`id`, `agrupa`.`codigo`, `agrupa`.`descricao` "
                strSql_fatf &= " FROM `" & gstrDBFatwin & "`.`agrupa` "
                strSql_fatf &= " LEFT JOIN `" & gstrBDCMelreLia & "`.`agrupamento` ON `agrupa`.`codigo` = `agrupamento`.`agrupamento_fatwin`; "

            ' unid_id comes from the unit's unid_id_fatwin and cons_id from the consumer's
            ' consreg_fatwin, so this kind must run after units. tipo_beneficio is spread into one
            ' 'S'/'N' flag per benefit type, and multifamiliar is always 'N'. The billing side
            ' keeps only nis rows linked to a source row through id_fatwin.
            Case "tarifa social"
                tabela_fatd = "`" & gstrBDCMelreLia & "`.`tarifa_social`"
                tabela_fatf = "`" & gstrDBFatwin & "`.`nis`"
                colunas_id_fatd = "id_melreLia"
                colunas_id_fatf = "id_fatwin"
                colunas_id_fatd_fatf = "id_fatwin"
                colunas_id_fatf_fatd = "id_melreLia"
                colunas_ignorar_Insert = "id_melreLia, id_fatwin"
                colunas_ignorar_Update = "id_melreLia, id_fatwin"

                strSql_fatd = ""
                strSql_fatd &= " SELECT `tarifa_social`.`id` AS `id_melreLia`, " & vbCrLf
                strSql_fatd &= "        `tarifa_social`.`id_fatwin`, " & vbCrLf
                strSql_fatd &= "        `consumidor`.`consreg_fatwin` AS `cons_id`, " & vbCrLf
                strSql_fatd &= "        `uc`.`unid_id_fatwin` AS `unid_id`, " & vbCrLf
                strSql_fatd &= "        `uc`.`zona`, " & vbCrLf
                strSql_fatd &= "        `uc`.`livro`, " & vbCrLf
                strSql_fatd &= "        `uc`.`conta`, " & vbCrLf
                strSql_fatd &= "        `tarifa_social`.`nome_beneficiario` AS `nome_nis`, " & vbCrLf
                strSql_fatd &= "        `tarifa_social`.`endereco_beneficiario` AS `endereco_nis`, " & vbCrLf
                strSql_fatd &= "        `tarifa_social`.`ibge` AS `codmunic`, " & vbCrLf
                strSql_fatd &= "        `tarifa_social`.`codigo_familiar` AS `cod_familiar_fam`, " & vbCrLf
                strSql_fatd &= "        `tarifa_social`.`cpf_beneficiario` AS `cpf_nis`, " & vbCrLf
                strSql_fatd &= "        `tarifa_social`.`numero_beneficiario_bpc` AS `numero_beneficio_bpc`, " & vbCrLf
                strSql_fatd &= "        `tarifa_social`.`rani_beneficiario` AS `rani`, " & vbCrLf
                strSql_fatd &= "        IF(`tarifa_social`.`tipo_beneficio` = 'BPC', 'S', 'N') AS `bpc`, " & vbCrLf
                strSql_fatd &= "        IF(`tarifa_social`.`tipo_beneficio` = 'INDIGENA', 'S', 'N') AS `indigena`, " & vbCrLf
                strSql_fatd &= "        IF(`tarifa_social`.`tipo_beneficio` = 'QUILOMBOLA', 'S', 'N') AS `quilombola`, " & vbCrLf
                strSql_fatd &= "        'N' AS `multifamiliar`, " & vbCrLf
                strSql_fatd &= "        IF(`tarifa_social`.`tipo_beneficio` = 'DESCONTO SOCIAL', 'S', 'N') AS `desconto_social`, " & vbCrLf
                strSql_fatd &= "        IF(`tarifa_social`.`aparelho`, 'S', 'N') AS `ap_saude`, " & vbCrLf
                strSql_fatd &= "        `tarifa_social`.`data_cadastro`, " & vbCrLf
                strSql_fatd &= "        `tarifa_social`.`data_desativacao`, " & vbCrLf
                strSql_fatd &= "        `tarifa_social`.`ativo` " & vbCrLf
                strSql_fatd &= " FROM `" & gstrBDCMelreLia & "`.`tarifa_social` " & vbCrLf
                strSql_fatd &= " LEFT JOIN `" & gstrBDCMelreLia & "`.`consumidor` ON `tarifa_social`.`id_consumidor` = `consumidor`.`id` " & vbCrLf
                strSql_fatd &= " LEFT JOIN `" & gstrBDCMelreLia & "`.`uc`         ON `tarifa_social`.`id_uc`         = `uc`.`id`; " & vbCrLf

                strSql_fatf = ""
                strSql_fatf &= " SELECT `tarifa_social`.`id` AS `id_melreLia`, " & vbCrLf
                strSql_fatf &= "        `nis`.`id` AS `id_fatwin`, " & vbCrLf
                strSql_fatf &= "        `nis`.`cons_id`, " & vbCrLf
                strSql_fatf &= "        `nis`.`unid_id`, " & vbCrLf
                strSql_fatf &= "        `nis`.`zona`, " & vbCrLf
                strSql_fatf &= "        `nis`.`livro`, " & vbCrLf
                strSql_fatf &= "        `nis`.`conta`, " & vbCrLf
                strSql_fatf &= "        `nis`.`nome_nis`, " & vbCrLf
                strSql_fatf &= "        `nis`.`endereco_nis`, " & vbCrLf
                strSql_fatf &= "        `nis`.`codmunic`, " & vbCrLf
                strSql_fatf &= "        `nis`.`cod_familiar_fam`, " & vbCrLf
                strSql_fatf &= "        `nis`.`cpf_nis`, " & vbCrLf
                strSql_fatf &= "        `nis`.`numero_beneficio_bpc`, " & vbCrLf
                strSql_fatf &= "        `nis`.`rani`, " & vbCrLf
                strSql_fatf &= "        `nis`.`bpc`, " & vbCrLf
                strSql_fatf &= "        `nis`.`indigena`, " & vbCrLf
                strSql_fatf &= "        `nis`.`quilombola`, " & vbCrLf
                strSql_fatf &= "        `nis`.`multifamiliar`, " & vbCrLf
                strSql_fatf &= "        `nis`.`desconto_social`, " & vbCrLf
                strSql_fatf &= "        `nis`.`ap_saude`, " & vbCrLf
                strSql_fatf &= "        `nis`.`data_cadastro`, " & vbCrLf
                strSql_fatf &= "        `nis`.`data_desativacao`, " & vbCrLf
                strSql_fatf &= "        `nis`.`ativo` " & vbCrLf
                strSql_fatf &= " FROM `" & gstrDBFatwin & "`.`nis` " & vbCrLf
                strSql_fatf &= " LEFT JOIN `" & gstrBDCMelreLia & "`.`tarifa_social` ON `nis`.`id` = `tarifa_social`.`id_fatwin`" & vbCrLf
                strSql_fatf &= " WHERE `tarifa_social`.`id` IS NOT NULL; " & vbCrLf
                strSql_fatf = strSql_fatf & ""


            Case Else
        End Select

    End Sub

    ''' <summary>
    ''' Prepares units for import. If configured, it first assigns the default bank to units without
    ''' one, then looks for units lacking rota, bank or address. When any exist it lists them in one
    ''' message box and returns False; otherwise it returns True.
    ''' </summary>
    Private Function VerificaDadosObrigatorios() As Boolean
        Dim sqlTemDadosInvalidos As String
        Dim sqlUpdate As String
        Dim strMensagem As String = "Antes de realizar a importação dos dados Do Link Center, é necessário que você verifique alguns dados inconsistentes: " & vbCrLf
        ' CBool on the setting runs outside the Try, so an unconvertible value throws unwrapped.
        ' The same holds for the default-bank lookup below.
        Dim configAtualizaBancoDadosPadrao As Boolean = CBool(moduleGlobal.GetConfig("importador.faturamento.atualiza.banco.padrao.automatico", Nothing, Nothing, ""))

        Dim bancoPadraoAtual As Object = moduleGlobal.GetValorTabela("", "", "", "", "", "SELECT `valor` FROM `" & gstrBDCMelreLia & "`.`configuracoes` WHERE `nome` = 'consumidor.bancopadrao';")

        Try
            ' frmBarraProgresso must already exist here, which Importar_Dados_Link_Center ensures
            ' before Importar runs.
            frmBarraProgresso.pMensagem = "Validando dados obrigatórios para inicio da Importação dos dados."

            ' Units whose id_banco is null, 0 or empty get the default bank's id and description.
            ' The bank is joined on the constant id read from configuracoes, and when no bank row
            ' has that id the join yields nulls and those nulls are written.
            If configAtualizaBancoDadosPadrao = True Then
                sqlUpdate = ""
                sqlUpdate &= " UPDATE `" & gstrBDCMelreLia & "`.`uc` " & vbCrLf
                sqlUpdate &= " LEFT JOIN `" & gstrBDCMelreLia & "`.`banco` ON `banco`.`id` = '" & bancoPadraoAtual & "' " & vbCrLf
                sqlUpdate &= " SET `id_banco` = `banco`.`id`," & vbCrLf
                sqlUpdate &= "     `descricao_banco` = `banco`.`descricao` " & vbCrLf
                sqlUpdate &= " WHERE (COALESCE(`uc`.`id_banco`, 0) = 0 OR COALESCE(`uc`.`id_banco`, '') = '')"

                objBancoDados.QUERY_NAME = sqlUpdate
                repBancoDados.Execute(objBancoDados)
            End If

            sqlTemDadosInvalidos = ""
            sqlTemDadosInvalidos &= " SELECT `zona`, " & vbCrLf
            sqlTemDadosInvalidos &= "        `livro`, " & vbCrLf
            sqlTemDadosInvalidos &= "        `conta`, " & vbCrLf
            ' campoInvalido names only the first missing field, in the order rota, bank, address,
            ' so a unit missing several fields still appears only once.
            sqlTemDadosInvalidos &= "        IF(COALESCE(`rota`, 0) = 0, 'Rota', IF(COALESCE(`id_banco`, 0) = 0, 'Banco', IF(COALESCE(`id_endereco`, 0) = 0, 'Endereço', ''))) AS `campoInvalido` " & vbCrLf
            sqlTemDadosInvalidos &= " FROM " & gstrBDCMelreLia & ".`uc`" & vbCrLf
            sqlTemDadosInvalidos &= " WHERE "
            sqlTemDadosInvalidos &= " ((COALESCE(`rota`, 0) = 0 OR `rota` = '') OR (COALESCE(`uc`.`id_banco`, 0) = 0 OR COALESCE(`uc`.`id_banco`, '') = '') OR (`id_endereco` = 0)) " & vbCrLf

            objBancoDados.QUERY_NAME = sqlTemDadosInvalidos
            Dim dataTableDadosInvalidos As DataTable = repBancoDados.Consultar2(objBancoDados)
            Dim registrosInvalidos As Integer

            ' Each offending unit adds a line such as 'Campo: Rota - ZLC: 001.02.0345' to the
            ' message, with zona, livro and conta joined by dots.
            If dataTableDadosInvalidos.Rows.Count > 0 Then
                registrosInvalidos = 0
                Dim rowDadosInvalidos As DataRow

                For Each rowDadosInvalidos In dataTableDadosInvalidos.Rows
                    registrosInvalidos += 1
                    strMensagem = strMensagem & "Campo: " & rowDadosInvalidos("campoInvalido") & " - " & "ZLC: " & rowDadosInvalidos("zona") & "." & rowDadosInvalidos("livro") & "." & rowDadosInvalidos("conta") & vbCrLf
                Next
                MessageBox.Show(strMensagem, "Inconsistencia de Dados", MessageBoxButtons.OK, MessageBoxIcon.Information)

                Return False
            End If

            Return True
        Catch ex As Exception
            Throw New Exception("Ocorreu o Erro: " & Err.Description & " - Rotina: VerificaDadosObrigatorios" & "", ex)
        End Try
    End Function

    ''' <summary>
    ''' Synchronises one entity kind. After setParametros, both SELECTs are loaded and normalised.
    ''' Source rows without a billing key are inserted and linked back, and linked source rows that
    ''' differ from their billing row are updated. Finally, the kind's stored procedures run.
    ''' id_melreLia and id_faturamento narrow consumers or units to one record, and
    ''' importarLeituraas controls whether reading history is replayed for changed units.
    ''' </summary>
    Public Sub Insert_Update(param As String, Optional id_melreLia As String = "", Optional id_faturamento As String = "", Optional importarLeituraas As Boolean = True)
        Dim sqlInsert As String = ""
        Dim sqlUpdate As String = ""
        Dim registros_novos As List(Of DynamicEntity)
        Dim registros_a_atualizar As List(Of DynamicEntity)
        Dim registros_excluidos As Object

        If frmBarraProgresso Is Nothing Then frmBarraProgresso = New FrmBarraProgressoGenerica

        ' Must come first: it overwrites the shared queries and key names, and the filters below
        ' append to the strings it has just built.
        Call setParametros(param)

        ' Filtering applies only to consumers and units; other kinds ignore both ids. An empty
        ' id_faturamento filters the billing side on key 0. If no billing row has that key,
        ' dados_faturamento is empty and the method returns right after the insert loop.
        If Not String.IsNullOrEmpty(id_melreLia) Then
            If param = "consumidores" Then
                strSql_fatd &= " WHERE `cons`.`id` = " & id_melreLia
                strSql_fatf &= " WHERE `consum`.`consreg` = " & If(String.IsNullOrEmpty(id_faturamento), "0", id_faturamento)
            ElseIf param = "unidades consumidoras" Then
                strSql_fatd &= " WHERE `uc_fatd`.`id` = " & id_melreLia
                strSql_fatf &= " WHERE `uc_fatf`.`id` = " & If(String.IsNullOrEmpty(id_faturamento), "0", id_faturamento)
            End If
        End If

        frmBarraProgresso.pMensagem = "Consultando dados de " & param & " do MelreLia ...!"
        ' Both sides pass through GerarListaEntidadesDinamicas, which converts dates, booleans and
        ' comma decimals to one text form, so equal data compares equal whichever schema it came
        ' from.
        objBancoDados.QUERY_NAME = strSql_fatd
        Dim dt_link_center As DataTable = repBancoDados.Consultar2(objBancoDados)
        Dim dados_link_center As List(Of DynamicEntity) = GerarListaEntidadesDinamicas(dt_link_center)

        frmBarraProgresso.pMensagem = "Consultando dados de " & param & " do Faturamento ...!"
        objBancoDados.QUERY_NAME = strSql_fatf
        Dim dt_faturamento As DataTable = repBancoDados.Consultar2(objBancoDados)
        Dim dados_faturamento As List(Of DynamicEntity) = GerarListaEntidadesDinamicas(dt_faturamento)

        frmBarraProgresso.pMensagem = "Verificando se existem novos registros de " & param & " ...!"
        ' A source row is new when its billing key property is empty (null in the database) or
        ' '0'.
        registros_novos = (From e In dados_link_center
            Where (String.IsNullOrEmpty(e.properties(colunas_id_fatf)) OrElse e.properties(colunas_id_fatf) = "0")
        ).ToList

        For Each e In registros_novos
            frmBarraProgresso.pMensagem = "Inserindo  novos registros de " & param & " ...!"
            ' For an insert, the key column lands in the WHERE fragment that Monta_Insert_Update
            ' discards, so the billing table assigns the key.
            sqlInsert = Monta_Insert_Update("I", tabela_fatf, e, True, colunas_id_fatf, colunas_ignorar_Insert)
            sqlInsert = sqlInsert & vbCrLf

            If param = "unidades consumidoras" Then
                ' Each line turns the statement's closing ';' into ',' and appends one more SET
                ' assignment ending in ';'. For example, ... nome = 'X'; becomes ... nome = 'X',
                ' ultleit = '0';. Both readings take BuscarValorLeituraInicial (0 without an
                ' order) and the three constants take BuscarValorConstanteInicial (1 without an
                ' order). Each call queries again, so a new unit costs five lookups.
                sqlInsert = sqlInsert.Replace(";", ",") & " `ultleit` = '" & BuscarValorLeituraInicial(e.properties("id_melreLia")).ToString.Replace(",", ".") & "';"
                sqlInsert = sqlInsert.Replace(";", ",") & " `ult_leit_kwh_fp` = '" & BuscarValorLeituraInicial(e.properties("id_melreLia")).ToString.Replace(",", ".") & "';"
                sqlInsert = sqlInsert.Replace(";", ",") & " `const` = '" & BuscarValorConstanteInicial(e.properties("id_melreLia")).ToString.Replace(",", ".") & "';"
                sqlInsert = sqlInsert.Replace(";", ",") & " `constfp` = '" & BuscarValorConstanteInicial(e.properties("id_melreLia")).ToString.Replace(",", ".") & "';"
                sqlInsert = sqlInsert.Replace(";", ",") & " `const_kwh_fp` = '" & BuscarValorConstanteInicial(e.properties("id_melreLia")).ToString.Replace(",", ".") & "';"
            End If

            'Insert do Registro em Faturamento
            sqlInsert &= " SET @id_fatwin = LAST_INSERT_ID();" & vbCrLf
            ' LAST_INSERT_ID and the @id_fatwin variable belong to the connection session, so the
            ' INSERT, the SET and the write-back UPDATE travel as one batch in a single Execute.
            ' For a unit the tail reads UPDATE ...uc SET unid_id_fatwin = @id_fatwin WHERE id =
            ' <source id>, which links the row so that the next run treats it as an update.
            sqlInsert &= " UPDATE " & tabela_fatd & " SET " & colunas_id_fatd_fatf & " = @id_fatwin WHERE " & colunas_id_fatd.Replace("_melreLia", "") & " = " & e.properties(colunas_id_fatf_fatd).ToString & ";"

            objBancoDados.QUERY_NAME = sqlInsert
            repBancoDados.Execute(objBancoDados)
        Next

        frmBarraProgresso.pMensagem = "Verificando alterações em registros de " & param & " do Link Center para o Faturamento...!"

        '# Trocando titularidade
        If dados_faturamento.Count = 0 Then
            ' With nothing on the billing side there is nothing to compare, and
            ' ExecutaFuncoesBancoDados is skipped as well.
            Exit Sub
        End If

        ' Only source rows that already hold a billing key are candidates for update. Rows
        ' inserted above were loaded before their key was written, so they are not in this list.
        registros_a_atualizar = (From e In dados_link_center
            Where Not String.IsNullOrEmpty(e.properties(colunas_id_fatf)) AndAlso e.properties(colunas_id_fatf) <> "0"
        ).ToList

        ' registros_excluidos holds the rows to update. Except keeps each linked source row for
        ' which DynamicComparer finds no equal row in dados_faturamento, and returns each such row
        ' once.
        registros_excluidos = registros_a_atualizar.Except(dados_faturamento, New DynamicComparer).ToList

        Dim c As Object = 0

        For Each registro As Object In registros_excluidos
            c += 1
            frmBarraProgresso.pMensagem = "Atualizando os registros de " & param & " do Faturamento de acordo com os dados do Link Center ...!"

            ' dr lists the billing rows sharing this key. dr(0), passed to AtualizaLeituras,
            ' assumes that strSql_fatf returned at least one such row.
            Dim dr As Object = (From e In dados_faturamento Where e.properties(colunas_id_fatf) = registro.properties(colunas_id_fatf)).ToList

            If param = "unidades consumidoras" Then
                ' A holder change is a billing row with the same key but a different cons_id, and
                ' a meter change is one with the same key but a different idmedidor. Both compare
                ' the billing state before this update with the incoming source row.
                Dim tem_ucs_do_mesmo_titular As Boolean = (From e In dados_faturamento Where e.properties(colunas_id_fatf).ToString = registro.properties(colunas_id_fatf).ToString AndAlso Not e.properties("cons_id").ToString.Equals(registro.properties("cons_id").ToString)).Any

                Dim tem_troca_de_medidor As Boolean = (From e In dados_faturamento Where e.properties(colunas_id_fatf) = registro.properties(colunas_id_fatf) AndAlso Not e.properties("idmedidor").Equals(registro.properties("idmedidor"))).Any

                ' Readings are replayed only when importarLeituraas is True and the unit's
                ' situacao is neither 'D' nor 'I'. The UPDATE below runs either way.
                If (tem_ucs_do_mesmo_titular Or tem_troca_de_medidor) And importarLeituraas = True Then
                    If registro.properties("situacao").ToString <> "D" And registro.properties("situacao").ToString <> "I" Then

                        AtualizaLeituras(tem_ucs_do_mesmo_titular, tem_troca_de_medidor, dr(0), registro)
                    End If
                End If

            End If

            ' The UPDATE is built after AtualizaLeituras has run. The source row has no ultleit or
            ' const columns, so it does not overwrite the readings just written.
            sqlUpdate = Monta_Insert_Update("U", tabela_fatf, registro, True, colunas_id_fatf, colunas_ignorar_Update)
            sqlUpdate = sqlUpdate & vbCrLf

            objBancoDados.QUERY_NAME = sqlUpdate
            repBancoDados.Execute(objBancoDados)
        Next

        ' Stored procedures run once per kind after all updates, and only when the billing side
        ' returned rows.
        ExecutaFuncoesBancoDados(param)
    End Sub

    ''' <summary>
    ''' Runs follow-up stored procedures for a kind. The municipality, neighbourhood and street
    ''' calls run only when gstrEmpresa_Sigla is one of the two entries in enderecosSGD. Consumers
    ''' and units both call AtualizaTaxasPendentes, and every other kind runs nothing. The street
    ''' case sends two CALLs in one string.
    ''' </summary>
    Public Sub ExecutaFuncoesBancoDados(parametro As String)
        Dim sqlQueryFuncoesBancodados As String
        Dim enderecosSGD = New String() {"PRITAVEX", "NORSAVEL"}

        If parametro = "municipios" And enderecosSGD.Contains(moduleGlobal.gstrEmpresa_Sigla) Then
            sqlQueryFuncoesBancodados = "CALL `AtualizaCodigoSGD_Municipio`();"
        ElseIf parametro = "bairros" And enderecosSGD.Contains(moduleGlobal.gstrEmpresa_Sigla) Then
            sqlQueryFuncoesBancodados = "CALL `AtualizaCodigoSGD_Bairro`();"
        ElseIf parametro = "logradouros" And enderecosSGD.Contains(moduleGlobal.gstrEmpresa_Sigla) Then
            sqlQueryFuncoesBancodados = "CALL `AtualizaCodigoSGD_Logra`(); CALL `AtualizaCodigoSGD_LograRua`();"
        ElseIf parametro = "consumidores" Then
            sqlQueryFuncoesBancodados = "CALL `AtualizaTaxasPendentes`();"
        ElseIf parametro = "unidades consumidoras" Then
            sqlQueryFuncoesBancodados = "CALL `AtualizaTaxasPendentes`();"
        Else
            sqlQueryFuncoesBancodados = ""
        End If

        If sqlQueryFuncoesBancodados <> "" Then
            objBancoDados.QUERY_NAME = sqlQueryFuncoesBancodados
            repBancoDados.Execute(objBancoDados)
        End If

    End Sub

    ''' <summary>
    ''' Reads the kWh reading from the unit's service order of class '30.01' that is not rejected
    ''' and has uc_nova_ligacao = 0, using the first row returned. There is no ORDER BY, so with
    ''' several such orders the database decides which one is used. No order, or a null reading,
    ''' yields 0. The id arrives from Insert_Update as a text property and is converted to Integer
    ''' on the call.
    ''' </summary>
    Public Function BuscarValorLeituraInicial(id_uc_melrelia As Integer) As Double
        Dim strSql As String = ""
        Dim valor_leitura_inicial As Double = 0
        Dim dtResultados As DataTable

        strSql = ""
        strSql &= " SELECT `os_conclusao`.`medidor_leitura_kwh` " & vbCrLf
        strSql &= " FROM `" & gstrBDCMelreLia & "`.`os` " & vbCrLf
        strSql &= " LEFT JOIN `" & gstrBDCMelreLia & "`.`os_conclusao` ON `os`.`id` = `os_conclusao`.`id` And `os`.`id_sub` = `os_conclusao`.`id_sub`" & vbCrLf
        strSql &= " WHERE `os`.`id_class_comercial` = '30.01' " & vbCrLf
        strSql &= "   AND `os`.`id_uc` =  " & id_uc_melrelia.ToString & " " & vbCrLf
        strSql &= "   AND `os`.`data_reprovacao` IS NULL " & vbCrLf
        strSql &= "   AND `os`.`uc_nova_ligacao` =  0;"

        objBancoDados.QUERY_NAME = strSql
        dtResultados = repBancoDados.Consultar2(objBancoDados)

        If dtResultados.Rows.Count > 0 Then

            If Not IsDBNull(dtResultados.Rows(0)("medidor_leitura_kwh")) Then
                valor_leitura_inicial = CDbl(dtResultados.Rows(0)("medidor_leitura_kwh"))
            Else
                valor_leitura_inicial = 0
            End If
        Else
            valor_leitura_inicial = 0
        End If

        Return valor_leitura_inicial
    End Function

    ''' <summary>
    ''' Uses the same order filter as BuscarValorLeituraInicial but reads medidor_constante. Without
    ''' an order, or with a null constant, it returns 1, the same fallback AtualizaLeituras uses for
    ''' const.
    ''' </summary>
    Public Function BuscarValorConstanteInicial(id_uc_melrelia As Integer) As Double
        Dim strSql As String = ""
        Dim valor_constante_inicial As Double = 0
        Dim dtResultados As DataTable

        strSql = ""
        strSql &= " SELECT `os_conclusao`.`medidor_constante` " & vbCrLf
        strSql &= " FROM `" & gstrBDCMelreLia & "`.`os` " & vbCrLf
        strSql &= " LEFT JOIN `" & gstrBDCMelreLia & "`.`os_conclusao` ON `os`.`id` = `os_conclusao`.`id` And `os`.`id_sub` = `os_conclusao`.`id_sub`" & vbCrLf
        strSql &= " WHERE `os`.`id_class_comercial` = '30.01' " & vbCrLf
        strSql &= "   AND `os`.`id_uc` =  " & id_uc_melrelia.ToString & " " & vbCrLf
        strSql &= "   AND `os`.`data_reprovacao` IS NULL " & vbCrLf
        strSql &= "   AND `os`.`uc_nova_ligacao` =  0;"

        objBancoDados.QUERY_NAME = strSql
        dtResultados = repBancoDados.Consultar2(objBancoDados)

        If dtResultados.Rows.Count > 0 Then

            If Not IsDBNull(dtResultados.Rows(0)("medidor_constante")) Then
                valor_constante_inicial = CDbl(dtResultados.Rows(0)("medidor_constante"))
            Else
                valor_constante_inicial = 1
            End If
        Else
            valor_constante_inicial = 1
        End If

        Return valor_constante_inicial
    End Function

    ''' <summary>
    ''' Replays approved service orders for one unit onto uc_faturamento and leitmensal, oldest
    ''' first, writing an audit row for each change. e_fatf is the billing row, e_fatd is the
    ''' incoming source row, and the flags choose which orders are read. With atualizaDados False
    ''' nothing is written; instead, the computed values are added as properties to both entities
    ''' for side-by-side display.
    ''' </summary>
    Public Sub AtualizaLeituras(trnsf_titular As Boolean, troca_medidor As Boolean, ByRef e_fatf As DynamicEntity, ByRef e_fatd As DynamicEntity, Optional atualizaDados As Boolean = True)
        Dim sqlDataTable As String
        Dim sqlDataTableInformacoesAtuais As String
        Dim sqlQueryUpdate As String
        Dim sqlQueryAuditoria As String
        Dim dataTableProcessosAprovados As DataTable
        Dim dataTableInformacoesAtuais As DataTable
        ' The source row's meter id is the meter now installed; the billing row's idmedidor is the
        ' one being replaced.
        Dim idMedidor As Object = e_fatd.properties("idmedidor")
        Dim UltimaLeituraTrnsfTitularidadeSalvar As Double = 0
        Dim UltimaLeituraTrocaMedidorSalvar As Double = 0
        Dim LeituraNovoMedidorTrcMedidorSalvar As Double = 0
        Dim ResiduoSalvar As Double = 0
        Dim UltimaLeituraFaturamento As Double = 0
        Dim UltimaLeituraArrecadacao As Double = 0
        Dim ConstanteAtualSalvar As Double = 0
        Dim ConstanteAnteriorSalvar As Double = 0

        sqlDataTable = ""
        sqlDataTable &= " SELECT `os`.`id`, " & vbCrLf
        sqlDataTable &= "        `os`.`data_conclusao`, " & vbCrLf
        sqlDataTable &= "        `os`.`id_class_comercial`, " & vbCrLf
        sqlDataTable &= "        `os`.`descr_class_comercial`, " & vbCrLf
        sqlDataTable &= "        `os`.`id_consumidor`, " & vbCrLf
        sqlDataTable &= "        `os`.`id_uc`, " & vbCrLf
        sqlDataTable &= "        `os`.`nome`, " & vbCrLf
        sqlDataTable &= "        `os`.`solicitante`, " & vbCrLf
        sqlDataTable &= "        COALESCE(`os`.`medidor_leitura_kwh`, 0)       AS `ult_leit_Transf_Titularidade`, " & vbCrLf
        sqlDataTable &= "        `os_conclusao`.`id_medidor`                   AS `id_novo_medidor_Troca_Medidor`, " & vbCrLf
        sqlDataTable &= "        `os_conclusao`.`medidor_numero`               AS `num_novo_medidor_Troca_Medidor`, " & vbCrLf
        sqlDataTable &= "        `os_conclusao`.`medidor_leitura_kwh`          AS `leitura_novo_medidor_Troca_Medidor`, " & vbCrLf
        sqlDataTable &= "        `os_conclusao`.`medidor_constante`            AS `constante_novo_medidor_Troca_Medidor`, " & vbCrLf
        sqlDataTable &= "        `os_conclusao`.`id_medidor_anterior`          AS `id_medidor_anterior_Troca_Medidor`, " & vbCrLf
        sqlDataTable &= "        `os_conclusao`.`medidor_anterior_leitura_kwh` AS `leitura_medidor_anterior_Troca_Medidor` " & vbCrLf
        sqlDataTable &= " FROM `" & gstrBDCMelreLia & "`.`os` " & vbCrLf
        sqlDataTable &= " LEFT JOIN `" & gstrBDCMelreLia & "`.`os_conclusao` ON `os`.`id` = `os_conclusao`.`id` AND `os`.`id_sub` = `os_conclusao`.`id_sub` " & vbCrLf
        sqlDataTable &= " LEFT JOIN `" & gstrBDCMelreLia & "`.`consumidor` ON `os`.`id_consumidor` = `consumidor`.`id` " & vbCrLf


        ' Spaces anywhere in status_sub are ignored when matching 'Aprovada'.
        sqlDataTable &= " WHERE REPLACE(`os`.`status_sub`,' ', '') = 'Aprovada' " & vbCrLf

        ' For both changes, it takes class '30.12.01' orders, or orders whose previous meter is
        ' the billing meter (empty read as 0) and whose new meter is the source meter.
        If trnsf_titular = True And troca_medidor = True Then
            sqlDataTable += (" AND ((`os`.`id_class_comercial` IN ('30.12.01')) OR (COALESCE(`os_conclusao`.`id_medidor_anterior`, 0) = " & If(e_fatf.properties("idmedidor").ToString = "", "0", e_fatf.properties("idmedidor").ToString) & " AND COALESCE(`os_conclusao`.`id_medidor`, 0) = ") + idMedidor + ")) " + vbCrLf
        ElseIf trnsf_titular = True Then
            sqlDataTable &= " AND `os`.`id_class_comercial` IN ('30.12.01') " & vbCrLf
            sqlDataTable += " AND `consumidor`.`consreg_fatwin` IN (" & e_fatf.properties("cons_id") & ")" & vbCrLf
            sqlDataTable &= " AND `os`.`nome` = (SELECT nome FROM `" & gstrBDCMelreLia & "`.`uc` WHERE `id` = `os`.`id_uc`)" & vbCrLf
        ElseIf troca_medidor = True Then
            sqlDataTable &= If(e_fatf.properties("idmedidor").ToString <> "", " AND COALESCE(`os_conclusao`.`id_medidor_anterior`, 0) = " + If(e_fatf.properties("idmedidor").ToString = "", "0", e_fatf.properties("idmedidor").ToString) & vbCrLf, "")
            sqlDataTable += " AND COALESCE(`os_conclusao`.`id_medidor`, 0) = " + idMedidor + vbCrLf
        End If
        ' The query is restricted to the unit by the id_melreLia carried on the billing row.
        sqlDataTable += " AND `os`.`id_uc` IN (" & e_fatf.properties("id_melreLia") & ")"

        ' Ascending order matters: each order is applied and executed in its own pass, so the most
        ' recent one is what remains in the tables.
        sqlDataTable &= " ORDER BY `os`.`data_conclusao` " & vbCrLf '# --> Ordem Crescente

        objBancoDados.QUERY_NAME = sqlDataTable
        dataTableProcessosAprovados = repBancoDados.Consultar2(objBancoDados)

        If dataTableProcessosAprovados.Rows.Count > 0 Then
            '# Este algoritmo Faz uma aproximação de como o SGD faz para atualizar as leituras do sistema
            '# Percorre a tabela de Processos de Transferencia de Titularidade e Troca de medidor ordenado pela dada de execução
            '# do processo. E atualiza em ordem cronologica e, ao final de cada iteração da variavel 'Registros_dt', para
            '# qual o processo de atualização é executado, pois o ultimo processo realizado deve predominar no cadastro.

            sqlDataTableInformacoesAtuais = ""
            ' Current values are read once: ultleit and const from uc_faturamento, and leit_atual
            ' from leitmensal (0 without a leitmensal row). Rows(0) expects the unit to exist in
            ' the billing table.
            sqlDataTableInformacoesAtuais &= " SELECT `uc_faturamento`.`ultleit`, `uc_faturamento`.`const`, COALESCE(`leitmensal`.`leit_atual`, 0) AS `leit_atual`" & vbCrLf
            sqlDataTableInformacoesAtuais &= " FROM `" & gstrDBFatwin & "`.`uc_faturamento` " & vbCrLf
            sqlDataTableInformacoesAtuais &= " LEFT JOIN `" & gstrDBFatwin & "`.`leitmensal` ON `uc_faturamento`.`id` = `leitmensal`.`unid_id` " & vbCrLf
            sqlDataTableInformacoesAtuais &= " WHERE `id` = " & e_fatf.properties("id_fatwin").ToString & ";"

            objBancoDados.QUERY_NAME = sqlDataTableInformacoesAtuais
            dataTableInformacoesAtuais = repBancoDados.Consultar2(objBancoDados)

            ' These two values are not refreshed after an iteration writes, so every order in the
            ' loop compares against the reading stored before the loop.
            UltimaLeituraArrecadacao = If(IsDBNull(dataTableInformacoesAtuais.Rows(0)("ultleit")), 0, dataTableInformacoesAtuais.Rows(0)("ultleit"))
            UltimaLeituraFaturamento = If(IsDBNull(dataTableInformacoesAtuais.Rows(0)("leit_atual")), 0, dataTableInformacoesAtuais.Rows(0)("leit_atual"))

            For Each Registros_dt As DataRow In dataTableProcessosAprovados.Rows
                sqlQueryUpdate = ""
                sqlQueryAuditoria = ""
                UltimaLeituraTrnsfTitularidadeSalvar = If(IsDBNull(Registros_dt("ult_leit_Transf_Titularidade")), 0, Registros_dt("ult_leit_Transf_Titularidade"))

                If Registros_dt("id_class_comercial").ToString = "30.12.01" Then

                    ' In write mode a transfer never lowers the reading. With ultleit 1500, an
                    ' order reading 1480 is skipped, while 1520 sets ultleit, ult_leit_kwh_fp and
                    ' leit_ant to 1520. In preview mode nothing is skipped.
                    If UltimaLeituraArrecadacao >= UltimaLeituraTrnsfTitularidadeSalvar And atualizaDados = True Then
                        Continue For
                    End If

                    'Atualiza Leituras
                    sqlQueryUpdate &= " UPDATE `" & gstrDBFatwin & "`.`uc_faturamento` " & vbCrLf
                    sqlQueryUpdate &= " LEFT JOIN `" & gstrDBFatwin & "`.`leitmensal` ON `uc_faturamento`.`id` = `leitmensal`.`unid_id` "
                    sqlQueryUpdate &= " SET " & vbCrLf
                    ' Double.ToString follows the current culture, so a comma decimal separator is
                    ' swapped for a dot before the value enters SQL.
                    sqlQueryUpdate &= " `uc_faturamento`.`ultleit` = " & UltimaLeituraTrnsfTitularidadeSalvar.ToString.Replace(",", ".") & ", " & vbCrLf
                    sqlQueryUpdate &= " `uc_faturamento`.`ult_leit_kwh_fp`= " & UltimaLeituraTrnsfTitularidadeSalvar.ToString.Replace(",", ".") & ", " & vbCrLf
                    sqlQueryUpdate &= " `leitmensal`.`leit_ant`= " & UltimaLeituraTrnsfTitularidadeSalvar.ToString.Replace(",", ".") & vbCrLf
                    sqlQueryUpdate += " WHERE `uc_faturamento`.`id` = " + e_fatf.properties("id_fatwin") + ";"

                    'Atualiza Auditoria
                    sqlQueryAuditoria &= " INSERT INTO `" & gstrDBFatwin & "`.`auditoria_importador_gerenciador_leituras` " & vbCrLf
                    sqlQueryAuditoria &= " SET " & vbCrLf
                    sqlQueryAuditoria += " `unid_id` = " + e_fatf.properties("id_fatwin") + ", " + vbCrLf
                    sqlQueryAuditoria += " `zona` = " + e_fatf.properties("zona") + ", " + vbCrLf
                    sqlQueryAuditoria += " `livro` = " + e_fatf.properties("livro") + ", " + vbCrLf
                    sqlQueryAuditoria += " `conta` = " + e_fatf.properties("conta") + ", " + vbCrLf
                    sqlQueryAuditoria &= " `acao` = 'Transf. Titularidade', " & vbCrLf
                    sqlQueryAuditoria &= " `ultima_leitura_antes` = " & UltimaLeituraArrecadacao.ToString.Replace(",", ".") & ", " & vbCrLf
                    sqlQueryAuditoria &= " `ultima_leitura_depois` = " & UltimaLeituraTrnsfTitularidadeSalvar.ToString.Replace(",", ".") & ", " & vbCrLf
                    sqlQueryAuditoria &= " `id_usuario` = " & moduleGlobal.vUsuario.ID.ToString & ", " & vbCrLf
                    sqlQueryAuditoria &= " `data_hora` = NOW(); "

                ElseIf Registros_dt("id_class_comercial").ToString = "30.13.36" Then
                Else
                    ' Any class other than '30.12.01' and '30.13.36' is treated as a meter swap.
                    ' '30.13.36' rows leave sqlQueryUpdate empty, so nothing is executed for them.
                    ' Missing constants fall back to 1 and missing readings to 0.
                    UltimaLeituraTrocaMedidorSalvar = If(IsDBNull(Registros_dt("leitura_medidor_anterior_Troca_Medidor")), 0, Registros_dt("leitura_medidor_anterior_Troca_Medidor"))
                    ConstanteAtualSalvar = If(IsDBNull(dataTableInformacoesAtuais.Rows(0)("const")), 1, dataTableInformacoesAtuais.Rows(0)("const"))
                    ConstanteAnteriorSalvar = If(IsDBNull(Registros_dt("constante_novo_medidor_Troca_Medidor")), 1, Registros_dt("constante_novo_medidor_Troca_Medidor"))
                    ' The residue charges what the removed meter ran past the stored reading, at
                    ' the constant in use before the swap, and is 0 when the removed meter's
                    ' reading is 0. Example: ultleit 1200, removed meter read 1250 and const 2
                    ' give residuo 100. The new meter's reading, say 3, then becomes ultleit and
                    ' leit_ant, and its constant replaces const in both tables.
                    LeituraNovoMedidorTrcMedidorSalvar = If(IsDBNull(Registros_dt("leitura_novo_medidor_Troca_Medidor")), 0, Registros_dt("leitura_novo_medidor_Troca_Medidor"))

                    'Ajusta resíduo do Medidor Retirado
                    ResiduoSalvar = If(UltimaLeituraTrocaMedidorSalvar = 0, 0, ((UltimaLeituraTrocaMedidorSalvar) - UltimaLeituraArrecadacao) * ConstanteAtualSalvar)

                    'Atualiza Leituras
                    sqlQueryUpdate &= " UPDATE `" & gstrDBFatwin & "`.`uc_faturamento` " & vbCrLf
                    sqlQueryUpdate &= " LEFT JOIN `" & gstrDBFatwin & "`.`leitmensal` ON `uc_faturamento`.`id` = `leitmensal`.`unid_id` "
                    sqlQueryUpdate &= " SET " & vbCrLf
                    sqlQueryUpdate &= " `uc_faturamento`.`ultleit`= '" & LeituraNovoMedidorTrcMedidorSalvar.ToString.Replace(",", ".") & "', " & vbCrLf
                    sqlQueryUpdate &= " `uc_faturamento`.`const` = '" & ConstanteAnteriorSalvar.ToString.Replace(",", ".") & "', " & vbCrLf
                    sqlQueryUpdate &= " `uc_faturamento`.`residuo_consumo` = '" & ResiduoSalvar.ToString.Replace(",", ".") & "', " & vbCrLf
                    sqlQueryUpdate &= " `uc_faturamento`.`ult_leit_kwh_fp`= '" & LeituraNovoMedidorTrcMedidorSalvar.ToString.Replace(",", ".") & "', " & vbCrLf
                    sqlQueryUpdate &= " `uc_faturamento`.`kwh_res_fp` = '" & ResiduoSalvar.ToString.Replace(",", ".") & "', " & vbCrLf
                    sqlQueryUpdate &= " `leitmensal`.`leit_ant` = '" & LeituraNovoMedidorTrcMedidorSalvar.ToString.Replace(",", ".") & "', " & vbCrLf
                    sqlQueryUpdate &= " `leitmensal`.`leitura_ant_fora_ponta` = '" & LeituraNovoMedidorTrcMedidorSalvar.ToString.Replace(",", ".") & "', " & vbCrLf
                    sqlQueryUpdate &= " `leitmensal`.`const` = '" & ConstanteAnteriorSalvar.ToString.Replace(",", ".") & "', " & vbCrLf
                    sqlQueryUpdate &= " `leitmensal`.`residuo` = '" & ResiduoSalvar.ToString.Replace(",", ".") & "', " & vbCrLf
                    sqlQueryUpdate &= " `leitmensal`.`residuo_fora_ponta` = '" & ResiduoSalvar.ToString.Replace(",", ".") & "' " & vbCrLf
                    sqlQueryUpdate += " WHERE `uc_faturamento`.`id` = " + e_fatf.properties("id_fatwin") + ";"

                    'Atualiza Auditoria
                    sqlQueryAuditoria &= " INSERT INTO `" & gstrDBFatwin & "`.`auditoria_importador_gerenciador_leituras` " & vbCrLf
                    sqlQueryAuditoria &= " SET " & vbCrLf
                    sqlQueryAuditoria += " `unid_id` = " + e_fatf.properties("id_fatwin") + ", " + vbCrLf
                    sqlQueryAuditoria += " `zona` = " + e_fatf.properties("zona") + ", " + vbCrLf
                    sqlQueryAuditoria += " `livro` = " + e_fatf.properties("livro") + ", " + vbCrLf
                    sqlQueryAuditoria += " `conta` = " + e_fatf.properties("conta") + ", " + vbCrLf
                    sqlQueryAuditoria &= " `acao` = 'Troca de Medidor', " & vbCrLf
                    sqlQueryAuditoria &= " `ultima_leitura_antes` = '" & UltimaLeituraArrecadacao.ToString.Replace(",", ".") & "', " & vbCrLf
                    sqlQueryAuditoria &= " `ultima_leitura_depois` = '" & LeituraNovoMedidorTrcMedidorSalvar.ToString.Replace(",", ".") & "', " & vbCrLf
                    sqlQueryAuditoria &= " `constante_anterior` = '" & ConstanteAtualSalvar.ToString.Replace(",", ".") & "', " & vbCrLf
                    sqlQueryAuditoria &= " `constante_atual` = '" & ConstanteAnteriorSalvar.ToString.Replace(",", ".") & "', " & vbCrLf
                    ' residuo_anterior is recorded as 0, just as the preview shows residuo 0 on
                    ' the billing side.
                    sqlQueryAuditoria &= " `residuo_anterior` = 0, " & vbCrLf
                    sqlQueryAuditoria &= " `residuo_atual` = '" & ResiduoSalvar.ToString.Replace(",", ".") & "', " & vbCrLf
                    sqlQueryAuditoria &= " `ultima_leitura_troca_medidor` = '" & UltimaLeituraTrocaMedidorSalvar.ToString.Replace(",", ".") & "', " & vbCrLf
                    sqlQueryAuditoria &= " `leitura_novo_medidor` = '" & LeituraNovoMedidorTrcMedidorSalvar.ToString.Replace(",", ".") & "', " & vbCrLf
                    sqlQueryAuditoria &= " `id_usuario` = " & moduleGlobal.vUsuario.ID.ToString & ", " & vbCrLf
                    sqlQueryAuditoria &= " `data_hora` = NOW(); "
                End If

                ' In the preview branch, which set of properties is added follows trnsf_titular
                ' rather than the class of the current order. It runs once per order, so the
                ' values reflect the order being processed.
                If atualizaDados = False Then
                    If trnsf_titular Then
                        e_fatd.AddProperty("ultima_leitura", CStr(UltimaLeituraTrnsfTitularidadeSalvar))
                        e_fatf.AddProperty("ultima_leitura", CStr(UltimaLeituraArrecadacao))

                        e_fatd.AddProperty("leitura_atual", "-")
                        e_fatf.AddProperty("leitura_atual", CStr(UltimaLeituraFaturamento))
                    Else
                        e_fatd.AddProperty("leitura_atual", "-")
                        e_fatf.AddProperty("leitura_atual", CStr(UltimaLeituraFaturamento))

                        e_fatd.AddProperty("ultima_leit_troca_medidor", CStr(UltimaLeituraTrocaMedidorSalvar))
                        e_fatf.AddProperty("ultima_leit_troca_medidor", "-")

                        e_fatd.AddProperty("constante_medidor", CStr(ConstanteAnteriorSalvar))
                        e_fatf.AddProperty("constante_medidor", CStr(ConstanteAtualSalvar))

                        e_fatd.AddProperty("ultima_leitura", CStr(LeituraNovoMedidorTrcMedidorSalvar))
                        e_fatf.AddProperty("ultima_leitura", CStr(UltimaLeituraArrecadacao))

                        e_fatd.AddProperty("residuo", CStr(ResiduoSalvar))
                        e_fatf.AddProperty("residuo", CStr(0))
                    End If
                Else
                    ' The audit INSERT is sent only after its UPDATE, and both are skipped when
                    ' the order produced no UPDATE, as with a '30.13.36' order.
                    If Not String.IsNullOrEmpty(sqlQueryUpdate) Then
                        objBancoDados.QUERY_NAME = sqlQueryUpdate
                        repBancoDados.Execute(objBancoDados)

                        objBancoDados.QUERY_NAME = sqlQueryAuditoria
                        repBancoDados.Execute(objBancoDados)
                    End If
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Looks for an open invoice for the unit in the current billing period, in nf (reported as
    ''' Fatura_Em_Arrecadacao) and in nftransicao (Fatura_Em_Faturamento). Each side requires zona,
    ''' livro, conta, unid_id and anomes_fat to match, with flgmedfat 'N', flgst not 'C' and
    ''' fatura_final 0. Values are escaped and quoted.
    ''' </summary>
    Public Function Verifica_Se_Tem_Fatura(e As DynamicEntity) As TemFatura
        Dim sqlDataTable As String = ""

        sqlDataTable &= " SELECT `nf`.`numnf`, 'Fatura_Em_Arrecadacao' AS `TemFatura` FROM `" & gstrDBFatwin & "`.`nf` " & vbCrLf
        sqlDataTable &= " WHERE `zona` = '" & EscaparValorSql(Convert.ToString(e.properties("zona"))) & "'" & vbCrLf
        sqlDataTable &= "   AND `livro` = '" & EscaparValorSql(Convert.ToString(e.properties("livro"))) & "'" & vbCrLf
        sqlDataTable &= "   AND `conta` = '" & EscaparValorSql(Convert.ToString(e.properties("conta"))) & "'" & vbCrLf
        sqlDataTable &= "   AND `unid_id` = '" & EscaparValorSql(Convert.ToString(e.properties("id_fatwin"))) & "'" & vbCrLf
        sqlDataTable &= "   AND `anomes_fat` = '" & anomes_fat & "'" & vbCrLf
        sqlDataTable &= "   AND `flgmedfat` = 'N' " & vbCrLf
        sqlDataTable &= "   AND `flgst` <> 'C'" & vbCrLf
        sqlDataTable &= "   AND `fatura_final` = 0" & vbCrLf
        sqlDataTable &= " UNION ALL " & vbCrLf
        sqlDataTable &= " SELECT `nftransicao`.`numnf`, 'Fatura_Em_Faturamento' AS `TemFatura` FROM `" & gstrDBFatwin & "`.`nftransicao` " & vbCrLf
        sqlDataTable &= " WHERE `zona` = '" & EscaparValorSql(Convert.ToString(e.properties("zona"))) & "'" & vbCrLf
        sqlDataTable &= "   AND `livro` = '" & EscaparValorSql(Convert.ToString(e.properties("livro"))) & "'" & vbCrLf
        sqlDataTable &= "   AND `conta` = '" & EscaparValorSql(Convert.ToString(e.properties("conta"))) & "'" & vbCrLf
        sqlDataTable &= "   AND `unid_id` = '" & EscaparValorSql(Convert.ToString(e.properties("id_fatwin"))) & "'" & vbCrLf
        sqlDataTable &= "   AND `anomes_fat` = '" & anomes_fat & "'" & vbCrLf
        sqlDataTable &= "   AND `flgmedfat` = 'N' " & vbCrLf
        sqlDataTable &= "   AND `flgst` <> 'C'" & vbCrLf
        sqlDataTable &= "   AND `fatura_final` = 0" & vbCrLf

        objBancoDados.QUERY_NAME = sqlDataTable
        Dim dataTableFatura As DataTable = repBancoDados.Consultar2(objBancoDados)

        ' Only the first row decides. Without an ORDER BY, when both tables match, the order of
        ' the UNION ALL result is up to the database. No row means Sem_Fatura.
        If dataTableFatura.Rows.Count > 0 Then
            Return CType([Enum].Parse(GetType(TemFatura), dataTableFatura.Rows(0)("TemFatura").ToString), TemFatura)
        End If

        Return TemFatura.Sem_Fatura
    End Function

    ''' <summary>
    ''' Builds a MySQL INSERT ... SET or UPDATE ... SET statement from an entity's properties, in
    ''' the order they were added. Each property goes through these rules in turn: skip-listed, then
    ''' key (added to a WHERE that INSERT discards), then empty text written as null when
    ''' verifica_nulo is set, then three columns written unquoted, and everything else escaped and
    ''' quoted. The result ends in ';', which the unit insert in Insert_Update relies on.
    ''' </summary>
    Private Function Monta_Insert_Update(tipoQuery As String, nome_tabela As String, entidade As clsImportadorMelreLia.DynamicEntity, verifica_nulo As Boolean,
                                         colunasIds As String, colunasIgnorar As String
                                         ) As String
        Dim c1 As String = ""
        Dim c2 As String = ""
        Dim SQL As String
        ' Starting with 1 = 1 lets every key column be appended the same way, as AND ... .
        Dim SQL_Complemento As String = vbCrLf + " WHERE 1 = 1"

        SQL = ""
        SQL &= If(tipoQuery = "I", " INSERT INTO ", " UPDATE ") & nome_tabela & " SET " & vbCrLf

        For j = 0 To entidade.properties.Count - 1
            ' The skip list is checked before the key list, so a column in both is simply left
            ' out, including from the WHERE.
            If (colunasIgnorar.Split(",")).Contains(entidade.properties.Keys(j)) Then Continue For

            If (colunasIds.Split(",")).Contains(entidade.properties.Keys(j)) Then

                SQL_Complemento &= vbCrLf
                SQL_Complemento &= " AND `"
                ' Key names lose '_fatwin' to form the billing column, so property id_fatwin
                ' filters on id while cod stays cod. The value is escaped and quoted.
                SQL_Complemento &= entidade.properties.Keys(j).ToString.Replace("_fatwin", "")
                SQL_Complemento &= "` = '"
                SQL_Complemento &= EscaparValorSql(entidade.properties.Values(j).ToString)
                SQL_Complemento &= "' "
            Else

                ' Empty text, which includes database nulls after GerarEntidadeDinamica, is
                ' written as SQL null instead of an empty string.
                If String.IsNullOrEmpty(entidade.properties.Values(j)) And verifica_nulo Then

                    c1 &= vbCrLf
                    c1 &= " `"
                    c1 &= entidade.properties.Keys(j)
                    c1 &= "` = "
                    c1 &= "null, "

                Else

                    ' isento_taxa_correio, auto_produtor, and ativo when the target is the nis
                    ' table, are written unquoted so the text reaches the column as is. Only when
                    ' the text contains an apostrophe is it escaped and quoted like the rest.
                    If entidade.properties.Keys(j) = "isento_taxa_correio" Or entidade.properties.Keys(j) = "auto_produtor" Or
                        (entidade.properties.Keys(j) = "ativo" And tabela_fatf.Replace("`", "") = gstrDBFatwin & ".nis") Then
                        c1 &= vbCrLf
                        c1 &= " `"
                        c1 &= entidade.properties.Keys(j)
                        c1 &= If(entidade.properties.Values(j).ToString.Contains("'"), "` = '", "` = ")
                        c1 &= If(entidade.properties.Values(j).ToString.Contains("'"), EscaparValorSql(entidade.properties.Values(j).ToString), entidade.properties.Values(j).ToString)
                        c1 &= If(entidade.properties.Values(j).ToString.Contains("'"), "', ", ", ")
                    Else
                        ' Default path: the value is escaped and wrapped in quotes, so numbers and
                        ' dates are sent as text for MySQL to convert.
                        c1 &= vbCrLf
                        c1 &= " `"
                        c1 &= entidade.properties.Keys(j)
                        c1 &= "` = '"
                        c1 &= EscaparValorSql(entidade.properties.Values(j).ToString)
                        c1 &= "', "
                    End If

                End If
            End If
        Next

        ' Removes the trailing comma of the last assignment. At least one column must survive the
        ' skip and key rules; otherwise c1 is empty and Substring throws.
        c1 = c1.Trim.Substring(0, c1.Trim.Length - 1)

        ' Example for an update of a municipality: UPDATE db.munic SET nome = 'X', zona = 'Y'
        ' WHERE 1 = 1 AND cod = '12'; whereas the insert form stops after the SET list.
        SQL = SQL & " " & c1 & If(tipoQuery = "I", "", SQL_Complemento) & ";"

        Return SQL
    End Function

    ''' <summary>
    ''' Doubles backslashes and apostrophes so that a value stays inside its quotes, and Nothing
    ''' becomes an empty string. For example, d'agua becomes d''agua and a\b becomes a\\b.
    ''' </summary>
    Private Shared Function EscaparValorSql(valor As String) As String
        If valor Is Nothing Then Return ""
        Return valor.Replace("\", "\\").Replace("'", "''")
    End Function

    ''' <summary>
    ''' Copies the unit's cons_id from the source row into leitmensal and into the open nftransicao
    ''' rows of billing unit id_fatwin. The WHERE tests nftransicao columns, so leitmensal is
    ''' changed only when the unit also has an nftransicao row with flgmedfat 'N' and fatura_final
    ''' 0.
    ''' </summary>
    Public Sub AtualizaConsIdLeitMensal_NF(e_fatd As DynamicEntity)
        Dim SQL As String = ""

        SQL &= " UPDATE `" & gstrDBFatwin & "`.`uc_faturamento` " & vbCrLf
        SQL &= " LEFT JOIN `" & gstrDBFatwin & "`.`leitmensal` ON `uc_faturamento`.`id` = `leitmensal`.`unid_id` "
        SQL &= " LEFT JOIN `" & gstrDBFatwin & "`.`nftransicao` ON `uc_faturamento`.`id` = `nftransicao`.`unid_id` "
        SQL &= " SET " & vbCrLf
        SQL &= " `leitmensal`.`cons_id` = " & e_fatd.properties("cons_id").ToString & ", " & vbCrLf
        SQL &= " `nftransicao`.`cons_id`= " & e_fatd.properties("cons_id").ToString & vbCrLf
        SQL &= " WHERE `uc_faturamento`.`id` = " & e_fatd.properties("id_fatwin") & " AND `nftransicao`.`flgmedfat` = 'N' AND `nftransicao`.`fatura_final` = 0;"

        objBancoDados.QUERY_NAME = SQL
        repBancoDados.Execute(objBancoDados)

    End Sub
    ''' <summary>
    ''' Structural equality for two DynamicEntity instances, exposed as shared functions. Entities
    ''' are equal when they have the same number of properties and every key of x exists in y with a
    ''' value that Object.Equals finds equal.
    ''' </summary>
    Public Class DynamicEntityComparer
        Public Shared Function Equals(ByVal x As DynamicEntity, ByVal y As DynamicEntity) As Boolean
            If ReferenceEquals(x, y) Then Return True
            If x Is Nothing OrElse y Is Nothing Then Return False

            ' Verifica se os dicionários têm o mesmo tamanho
            If x.properties.Count <> y.properties.Count Then Return False

            ' Verifica se as chaves e valores são iguais
            For Each key In x.properties.Keys
                ' Object.Equals also compares types, so a Boolean True and the text 'True' differ.
                ' Both entities must come through the same conversion for equal data to match.
                If Not y.properties.ContainsKey(key) OrElse Not Object.Equals(x.properties(key), y.properties(key)) Then
                    Return False
                End If
            Next

            Return True
        End Function

        Public Shared Function GetHashCode(ByVal entity As DynamicEntity) As Integer
            If entity Is Nothing Then Throw New ArgumentNullException(NameOf(entity))

            ' Combines only the values, in key iteration order, starting at 17 and multiplying by
            ' 23 at each step; Nothing contributes 0. The keys themselves are not hashed.
            Dim hash As Integer = 17
            For Each key In entity.properties.Keys
                hash = hash * 23 + If(entity.properties(key) IsNot Nothing, entity.properties(key).GetHashCode(), 0)
            Next key

            Return hash
        End Function
    End Class

    ''' <summary>
    ''' Produces one entity per row, in row order; an empty table yields an empty list.
    ''' </summary>
    Public Shared Function GerarListaEntidadesDinamicas(dt As DataTable) As List(Of DynamicEntity)
        Dim listaEntidades As New List(Of DynamicEntity)

        For Each row As DataRow In dt.Rows
            Dim entidade As Object = GerarEntidadeDinamica(row)
            listaEntidades.Add(entidade)
        Next

        Return listaEntidades
    End Function

    ''' <summary>
    ''' Normalises each column value so that data read from either schema compares equal. The tests
    ''' run in order. Text matching dd/MM/yyyy HH:mm:ss becomes a yyyy-MM-dd string without the
    ''' time, and 'True' or 'False' becomes a Boolean. Text with a comma that parses as Double
    ''' becomes an en-US string with a dot, and anything else becomes text with backslashes removed.
    ''' Database nulls turn into an empty string.
    ''' </summary>
    Public Shared Function GerarEntidadeDinamica(row As DataRow) As Object
        Dim entidade As New DynamicEntity()
        Dim culture As CultureInfo = New CultureInfo("en-US")

        For Each column As DataColumn In row.Table.Columns
            Dim data_convertida As DateTime
            Dim bool_convertido As Boolean
            Dim double_convertido As Double

            ' The date test depends on how the current culture renders a DateTime through
            ' ToString. Under a culture that does not produce this pattern, dates fall through to
            ' the plain-text branch with their time kept.
            If DateTime.TryParseExact(row(column).ToString, "dd/MM/yyyy HH:mm:ss", CultureInfo.InvariantCulture, DateTimeStyles.None, data_convertida) Then
                'Retirando a hora da data
                entidade.AddProperty(column.ColumnName, data_convertida.ToString("yyyy-MM-dd"))
            ElseIf Boolean.TryParse(row(column).ToString(), bool_convertido) Then
                entidade.AddProperty(column.ColumnName, bool_convertido)
            ElseIf row(column).ToString.Contains(",") AndAlso Double.TryParse(row(column), double_convertido) Then
                entidade.AddProperty(column.ColumnName, double_convertido.ToString(culture))
            Else
                ' Backslashes are dropped here, so a value containing one is later written to the
                ' billing side without it.
                entidade.AddProperty(column.ColumnName, row(column).ToString.Replace("\", ""))
            End If
        Next

        Return entidade
    End Function
End Class
