' Turns every row of a temporary table into one worksheet row with a fixed layout of 135 columns.
' The table's fields hold billed energy, demand, tax and charge amounts. An ordered SELECT is
' built from the table name in istrTabTemp and passed to a repository inside an entity's TABLE
' property. The repository returns the rows as a DataTable, which is walked in query order. Each
' field goes to a set column position, with a default in place of null. BarraProgresso is primed
' once with the row total and then advanced once for each written row, so its count matches the
' rows written.
Imports dalmera.BLL.Repositorio
Imports dalmera.ENTIDADE

Partial Public Class frmRelEFechamentoVw
    Inherits Form

    ''' <summary>
    ''' Writes a header row in sheet row 1, then one sheet row per row of the temporary closing
    ''' table named by istrTabTemp, starting at row 2. The sheet must already be open in
    ''' ExcelPlanilha. Any exception stops the export partway: rows already written stay in the
    ''' sheet, and the user sees a message box.
    ''' </summary>
    Private Sub sGeraPlan()

        ' dt_ordem holds the query result. The empty table created for it here is replaced before
        ' any row is read, so the loop never sees it.
        Dim dt_Distribuidora, dt_leitura, dt_ordem As DataTable
        dt_Distribuidora = New DataTable()
        dt_leitura = New DataTable()
        dt_ordem = New DataTable()

        Dim dtMontaRel As DataTable
        dtMontaRel = New DataTable

        Dim ultimafaixa As Boolean

        Dim i As Integer

        Dim sSQLConsumo As String

        Dim qde_diasFat As Integer

        Dim sSituacao As String
        Dim sSQLtabTemp As String
        Dim sSql As String

        Dim otbTempRecbtos As New entidadeTempRecbtos
        Dim rpTempRecbtos As New repositorioTempRecbtos

        ' This entity and repository pair runs the row query. The entity only carries the SQL
        ' text, and the repository's Execute_2 returns the rows as a DataTable.
        Dim otbTempRecbtosItensContabilidade As New entidadeTempRecbtosItensContabilidade
        Dim rpTempRecbtosItensContabilidade As New repositorioTempRecbtosItensContabilidade
        Dim dt_rpItensContabilidade As DataTable

        Dim sRegio As String

        Dim iCodPosto As Integer

        Dim Distribuidora As String
        Dim iTempFatIgual As Integer
        Dim sCodPosto As String
        Dim Aberto As Integer
        Dim strSQL As String
        Dim sValor As String

        Dim sGrupo As String
        Dim iLin As Integer
        Dim descricao As String

        Dim dKwhTarifa As Double
        Dim dSomatoriaTotP As Double
        Dim iCodCons As Integer

        'Consumo Medido Faturado
        Dim CMedidoFatU As Double

        Dim vezes

        ' Sheet row counter shared by the header and the loop. It is 1 while the header is written
        ' and is raised before each data row, so source row n lands on sheet row n + 1.
        Dim i_linhas As Integer

        ' One Try covers both the header and the data rows. A failure in any cell write or column
        ' lookup ends the whole export at that point, and nothing is rethrown to the caller.
        Try

            'Popula o Excel
            i_linhas = 1

            ' Header labels and data values are matched only by column number. Adding, removing or
            ' moving a field means renumbering both this block and the matching block inside the
            ' loop, or labels and values will drift apart.
            ExcelPlanilha.Cells(i_linhas, 1).value = "grupo_tarifario"
            ' Each header cell is written by its own call, so 135 separate writes happen before
            ' the first data row.
            ExcelPlanilha.Cells(i_linhas, 2).value = "grupo"
            ExcelPlanilha.Cells(i_linhas, 3).value = "codigo_classe"
            ExcelPlanilha.Cells(i_linhas, 4).value = "classe_faturada"
            ExcelPlanilha.Cells(i_linhas, 5).value = "descricao_classe"
            ExcelPlanilha.Cells(i_linhas, 6).value = "zona"
            ExcelPlanilha.Cells(i_linhas, 7).value = "livro"
            ExcelPlanilha.Cells(i_linhas, 8).value = "conta"
            ExcelPlanilha.Cells(i_linhas, 9).value = "matricula"
            ExcelPlanilha.Cells(i_linhas, 10).value = "nome"
            ExcelPlanilha.Cells(i_linhas, 11).value = "numero_fatura"
            ExcelPlanilha.Cells(i_linhas, 12).value = "mesano_fatura"
            ExcelPlanilha.Cells(i_linhas, 13).value = "mesano_referencia"
            ExcelPlanilha.Cells(i_linhas, 14).value = "anomes_fat"
            ExcelPlanilha.Cells(i_linhas, 15).value = "data_emissao"
            ExcelPlanilha.Cells(i_linhas, 16).value = "data_apresentacao"
            ExcelPlanilha.Cells(i_linhas, 17).value = "data_vencimento"
            ExcelPlanilha.Cells(i_linhas, 18).value = "data_leitura_atual"
            ExcelPlanilha.Cells(i_linhas, 19).value = "data_leitura_anterior"
            ' Columns 20 to 25 hold the reactive amounts. The loop fills them from VCONREAT and
            ' VDEMREAT: the two totals first, then the ponta and fora_ponta splits of consumption,
            ' then those of demand.
            ExcelPlanilha.Cells(i_linhas, 20).value = "valor_consumo_reativo"
            ExcelPlanilha.Cells(i_linhas, 21).value = "valor_demanda_reativo"
            ExcelPlanilha.Cells(i_linhas, 22).value = "valor_consumo_reativo_ponta"
            ExcelPlanilha.Cells(i_linhas, 23).value = "valor_consumo_reativo_fora_ponta"
            ExcelPlanilha.Cells(i_linhas, 24).value = "valor_demanda_reativo_ponta"
            ExcelPlanilha.Cells(i_linhas, 25).value = "valor_demanda_reativo_fora_ponta"
            ' Columns 26 to 51 come in pairs: a quantity in an even column and its value in the
            ' next odd column. The loop fills each pair from a Q field and the V field with the
            ' same suffix.
            ExcelPlanilha.Cells(i_linhas, 26).value = "kwh_faturado"
            ExcelPlanilha.Cells(i_linhas, 27).value = "vlr_kwh_faturado"
            ExcelPlanilha.Cells(i_linhas, 28).value = "kwh_faturado_ponta"
            ExcelPlanilha.Cells(i_linhas, 29).value = "valor_kwh_faturado_ponta"
            ExcelPlanilha.Cells(i_linhas, 30).value = "kwh_faturado_fora_ponta"
            ExcelPlanilha.Cells(i_linhas, 31).value = "valor_kwh_faturado_fora_ponta"
            ExcelPlanilha.Cells(i_linhas, 32).value = "kwh_devolvido_ponta"
            ExcelPlanilha.Cells(i_linhas, 33).value = "valor_kwh_devolvido_ponta"
            ExcelPlanilha.Cells(i_linhas, 34).value = "kwh_devolvido_fora_ponta"
            ' These labels are written exactly as given, including trailing spaces and, for 109
            ' and 110, a trailing tab character. Anything that reads the sheet by header text has
            ' to match them exactly.
            ExcelPlanilha.Cells(i_linhas, 35).value = "valor_kwh_devolvido_fora_ponta"
            ExcelPlanilha.Cells(i_linhas, 36).value = "kwh_ultrapassado_ponta"
            ExcelPlanilha.Cells(i_linhas, 37).value = "valor_kwh_ultrapassado_ponta"
            ExcelPlanilha.Cells(i_linhas, 38).value = "kwh_ultrapassado_fora_ponta"
            ExcelPlanilha.Cells(i_linhas, 39).value = "valor_kwh_ultrapassado_fora_ponta"
            ExcelPlanilha.Cells(i_linhas, 40).value = "kw_faturado"
            ExcelPlanilha.Cells(i_linhas, 41).value = "valor_kw_faturado"
            ExcelPlanilha.Cells(i_linhas, 42).value = "kw_faturado_ponta"
            ExcelPlanilha.Cells(i_linhas, 43).value = "valor_kw_faturado_ponta"
            ExcelPlanilha.Cells(i_linhas, 44).value = "kw_faturado_fora_ponta"
            ExcelPlanilha.Cells(i_linhas, 45).value = "valor_kw_faturado_fora_ponta"
            ' kw_ultrapassado and its value column are not read from single fields. The loop adds
            ' the ponta and fora_ponta parts, which also appear on their own in columns 48 to 51.
            ExcelPlanilha.Cells(i_linhas, 46).value = "kw_ultrapassado"
            ExcelPlanilha.Cells(i_linhas, 47).value = "valor_kw_ultrapassado"
            ExcelPlanilha.Cells(i_linhas, 48).value = "kw_ultrapassagem_ponta"
            ExcelPlanilha.Cells(i_linhas, 49).value = "valor_kw_ultrapassagem_ponta"
            ExcelPlanilha.Cells(i_linhas, 50).value = "kw_ultrapassado_fora_ponta"
            ExcelPlanilha.Cells(i_linhas, 51).value = "valor_kw_ultrapassado_fora_ponta"
            ' Columns 52 to 55 take VKW_DSC_PROV, VKW_DSC_REAL, VKWH_DEV_CCEE and VKWH_COB_CCEE,
            ' in that order.
            ExcelPlanilha.Cells(i_linhas, 52).value = "valor_desconto_provisorio"
            ExcelPlanilha.Cells(i_linhas, 53).value = "valor_desconto_realizado"
            ExcelPlanilha.Cells(i_linhas, 54).value = "valor_devolucao_diferenca_ccee"
            ExcelPlanilha.Cells(i_linhas, 55).value = "valor_cobranca_diferenca_ccee"
            ExcelPlanilha.Cells(i_linhas, 56).value = "valor_convenios"
            ExcelPlanilha.Cells(i_linhas, 57).value = "valor_diversos"
            ExcelPlanilha.Cells(i_linhas, 58).value = "valor_taxados"
            ExcelPlanilha.Cells(i_linhas, 59).value = "valor_devolucao"
            ExcelPlanilha.Cells(i_linhas, 60).value = "valor_encargos_financeiros"
            ExcelPlanilha.Cells(i_linhas, 61).value = "valor_retencao"
            ExcelPlanilha.Cells(i_linhas, 62).value = "valor_cip"
            ExcelPlanilha.Cells(i_linhas, 63).value = "valor_juros_ece"
            ExcelPlanilha.Cells(i_linhas, 64).value = "valor_diferenca_ece"
            ExcelPlanilha.Cells(i_linhas, 65).value = "valor_ece"
            ExcelPlanilha.Cells(i_linhas, 66).value = "valor_must"
            ExcelPlanilha.Cells(i_linhas, 67).value = "valor_icms"
            ExcelPlanilha.Cells(i_linhas, 68).value = "valor_pis"
            ExcelPlanilha.Cells(i_linhas, 69).value = "valor_cofins"
            ExcelPlanilha.Cells(i_linhas, 70).value = "valor_total"
            ExcelPlanilha.Cells(i_linhas, 71).value = "valor_liquido"
            ExcelPlanilha.Cells(i_linhas, 72).value = "demanda_contratada_convencional"
            ExcelPlanilha.Cells(i_linhas, 73).value = "demanda_contratada_ponta"
            ExcelPlanilha.Cells(i_linhas, 74).value = "demanda_contratada_fora_ponta"
            ' Columns 75 to 82 are four quantities followed by four values, so vlr_fxN sits four
            ' columns right of qtde_fxN. For example, qtde_fx2 is column 76 and vlr_fx2 is column
            ' 80.
            ExcelPlanilha.Cells(i_linhas, 75).value = "qtde_fx1"
            ExcelPlanilha.Cells(i_linhas, 76).value = "qtde_fx2"
            ExcelPlanilha.Cells(i_linhas, 77).value = "qtde_fx3"
            ExcelPlanilha.Cells(i_linhas, 78).value = "qtde_fx4"
            ExcelPlanilha.Cells(i_linhas, 79).value = "vlr_fx1"
            ExcelPlanilha.Cells(i_linhas, 80).value = "vlr_fx2"
            ExcelPlanilha.Cells(i_linhas, 81).value = "vlr_fx3"
            ExcelPlanilha.Cells(i_linhas, 82).value = "vlr_fx4"
            ExcelPlanilha.Cells(i_linhas, 83).value = "kwh_lido"
            ExcelPlanilha.Cells(i_linhas, 84).value = "fase"
            ' The ICMS detail is two triplets of base, rate and value, in columns 85 to 87 and 88
            ' to 90. They are separate from the single icms total in column 67.
            ExcelPlanilha.Cells(i_linhas, 85).value = "base_icms_1"
            ExcelPlanilha.Cells(i_linhas, 86).value = "aliquota_icms_1"
            ExcelPlanilha.Cells(i_linhas, 87).value = "valor_icms_1"
            ExcelPlanilha.Cells(i_linhas, 88).value = "base_icms_2"
            ExcelPlanilha.Cells(i_linhas, 89).value = "aliquota_icms_2"
            ExcelPlanilha.Cells(i_linhas, 90).value = "valor_icms_2"
            ExcelPlanilha.Cells(i_linhas, 91).value = "base_pis"
            ' The parentheses are part of the label text here and in column 94; nothing is called.
            ExcelPlanilha.Cells(i_linhas, 92).value = "Aliquota_PIS()"
            ExcelPlanilha.Cells(i_linhas, 93).value = "base_cofins"
            ExcelPlanilha.Cells(i_linhas, 94).value = "Aliquota_COFINS()"
            ExcelPlanilha.Cells(i_linhas, 95).value = "receitas_financeiras"
            ExcelPlanilha.Cells(i_linhas, 96).value = "ressarcimento_idqual"
            ExcelPlanilha.Cells(i_linhas, 97).value = "valor_encargo_uso_sis_trans"
            ExcelPlanilha.Cells(i_linhas, 98).value = "desconto_must"
            ExcelPlanilha.Cells(i_linhas, 99).value = "encargo_kwh_faturado_ponta"
            ExcelPlanilha.Cells(i_linhas, 100).value = "encargo_valor_kwh_faturado_ponta"
            ExcelPlanilha.Cells(i_linhas, 101).value = "encargo_kwh_faturado_fora_ponta"
            ExcelPlanilha.Cells(i_linhas, 102).value = "encargo_valor_kwh_faturado_fora_ponta"
            ExcelPlanilha.Cells(i_linhas, 103).value = "mwh_medio"
            ExcelPlanilha.Cells(i_linhas, 104).value = "mwh_medio_horas"
            ExcelPlanilha.Cells(i_linhas, 105).value = "micro_geracao"
            ' Columns 106 to 111 use upper-case labels with spaces, unlike the underscore style
            ' around them. The loop fills them from VALOR_REVERSO, VALOR_REVERSO_BAN,
            ' REVERSO_PONTA, REVERSO_PONTA_BANDEIRA, REVERSO_FORA_DE_PONTA and
            ' REVERSO_FORA_DE_PONTA_BANDEIRA.
            ExcelPlanilha.Cells(i_linhas, 106).value = "VALOR REVERSO   "
            ExcelPlanilha.Cells(i_linhas, 107).value = "VALOR REVERSO BAN"
            ExcelPlanilha.Cells(i_linhas, 108).value = "REVERSO PONTA   "
            ExcelPlanilha.Cells(i_linhas, 109).value = "REVERSO PONTA BANDEIRA" & vbTab & ""
            ExcelPlanilha.Cells(i_linhas, 110).value = "REVERSO FORA DE PONTA" & vbTab & ""
            ExcelPlanilha.Cells(i_linhas, 111).value = "REVERSO FORA DE PONTA BANDEIRA"
            ExcelPlanilha.Cells(i_linhas, 112).value = "bandeira_vlr_kwh_fat"
            ExcelPlanilha.Cells(i_linhas, 113).value = "bandeira_valor_kwh_fat_ponta"
            ExcelPlanilha.Cells(i_linhas, 114).value = "bandeira_valor_kwh_fat_fora_ponta"
            ExcelPlanilha.Cells(i_linhas, 115).value = "valor_energia_desconto_provisorio"
            ExcelPlanilha.Cells(i_linhas, 116).value = "valor_energia_desconto_realizado"
            ExcelPlanilha.Cells(i_linhas, 117).value = "valor_energia_devolucao_diferenca_ccee"
            ExcelPlanilha.Cells(i_linhas, 118).value = "valor_energia_cobranca_diferenca_ccee"
            ' From here to column 128, each label is the same text as the source field name the
            ' loop reads for that column.
            ExcelPlanilha.Cells(i_linhas, 119).value = "CONSUMO_PONTA"
            ExcelPlanilha.Cells(i_linhas, 120).value = "CONSUMO_FORA_PONTA"
            ExcelPlanilha.Cells(i_linhas, 121).value = "REVERSO_FORA_PONTA"
            ExcelPlanilha.Cells(i_linhas, 122).value = "REVERSO_RESIDUO_FORA_PONTA"
            ExcelPlanilha.Cells(i_linhas, 123).value = "TUSD"
            ExcelPlanilha.Cells(i_linhas, 124).value = "CONSUMO_MEDIDO"
            ExcelPlanilha.Cells(i_linhas, 125).value = "REVERSO_LIDO"
            ExcelPlanilha.Cells(i_linhas, 126).value = "flgst"
            ExcelPlanilha.Cells(i_linhas, 127).value = "datast"
            ExcelPlanilha.Cells(i_linhas, 128).value = "data_pagamento"
            ' This label matches the source field name exactly. Column 110 reads the same field
            ' under the spaced label REVERSO FORA DE PONTA with a tab.
            ExcelPlanilha.Cells(i_linhas, 129).value = "REVERSO_FORA_DE_PONTA"
            ' kwh_faturado_Ponta and kwh_faturado_Fora_Ponta differ from the labels of columns 28
            ' and 30 only in letter case. A reader that matches headers without regard to case can
            ' therefore find two candidates for each.
            ExcelPlanilha.Cells(i_linhas, 130).value = "kwh_faturado_Ponta"
            ExcelPlanilha.Cells(i_linhas, 131).value = "kwh_faturado_Intermediaria"
            ExcelPlanilha.Cells(i_linhas, 132).value = "kwh_faturado_Fora_Ponta"
            ExcelPlanilha.Cells(i_linhas, 133).value = "valor_dif_dem_contr"
            ' The header ends at column 135, the same last column the loop writes. A new column
            ' belongs after this one in both blocks so the existing positions stay put.
            ExcelPlanilha.Cells(i_linhas, 134).value = "Leitura Anterior"
            ExcelPlanilha.Cells(i_linhas, 135).value = "Leitura Atual"

            dKwhTarifa = 0
            dSomatoriaTotP = 0
            iCodCons = 0

            ' The sort sets the order of the sheet rows: by Nome, then Zona, Livro and Conta, all
            ' ascending. The table name comes straight from istrTabTemp, so it must hold the name
            ' of an existing table that has every column read below.
            sSql = "SELECT *  FROM " & istrTabTemp & " Order by Nome, Zona, Livro, Conta asc "
            ' TABLE receives the whole SELECT statement, not just a table name. Execute_2 gets the
            ' entity that carries it.
            otbTempRecbtosItensContabilidade.TABLE = sSql
            ' If the query fails, for example because istrTabTemp names no table or a column in
            ' the sort is missing, control goes straight to the Catch. Only the header row is left
            ' in the sheet.
            dt_ordem = rpTempRecbtosItensContabilidade.Execute_2(otbTempRecbtosItensContabilidade)

            ' With an empty table only the header row is written, and the progress bar and labels
            ' are left as they were.
            If dt_ordem.Rows.Count > 0 Then

                ' This text is set before the progress display starts, so the user sees it while
                ' the rows are being written.
                lblInfo.Text = "Populando a planilha com os dados...Aguarde !"

                ' Starts the progress display with the total row count. The per-row call at the
                ' end of the loop advances it by one, so the number of those calls matches the
                ' total passed here.
                BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, dt_ordem.Rows.Count, "")

                ' Each source row produces 135 separate cell writes, one per column.
                For Each Rs As DataRow In dt_ordem.Rows

                    ' Raising the row before the writes keeps the header alone on row 1. The first
                    ' data row goes to row 2, and with 500 source rows the last one lands on row
                    ' 501.
                    i_linhas = i_linhas + 1

                    ' A null field is written as 0. Only columns 4, 5, 12 and 13 get an empty
                    ' string instead. Text and date fields such as nome and the data_ columns also
                    ' get 0 when null, not a blank cell. A column name missing from the table
                    ' throws an exception, which ends the export through the Catch below.
                    ExcelPlanilha.Cells(i_linhas, 1).value = IIf(IsDBNull(Rs("grupo_tarifario")), 0, Rs("grupo_tarifario"))
                    ' IIf is an ordinary function, so both of its branches are evaluated. Each
                    ' field is therefore read twice, and the null test gives no protection against
                    ' a missing column, which throws on the first read.
                    ExcelPlanilha.Cells(i_linhas, 2).value = IIf(IsDBNull(Rs("grupo")), 0, Rs("grupo"))
                    ' Source column names often differ from the header labels, as with classe
                    ' under codigo_classe. Position alone decides where each value goes.
                    ExcelPlanilha.Cells(i_linhas, 3).value = IIf(IsDBNull(Rs("classe")), 0, Rs("classe"))
                    ExcelPlanilha.Cells(i_linhas, 4).value = IIf(IsDBNull(Rs("classe_faturada")), "", Rs("classe_faturada"))
                    ExcelPlanilha.Cells(i_linhas, 5).value = IIf(IsDBNull(Rs("descricao_classe")), "", Rs("descricao_classe"))
                    ' zona, livro and conta are the sort keys after nome. Sheet rows that share a
                    ' nome therefore appear in ascending order of these three columns.
                    ExcelPlanilha.Cells(i_linhas, 6).value = IIf(IsDBNull(Rs("zona")), 0, Rs("zona"))
                    ExcelPlanilha.Cells(i_linhas, 7).value = IIf(IsDBNull(Rs("livro")), 0, Rs("livro"))
                    ExcelPlanilha.Cells(i_linhas, 8).value = IIf(IsDBNull(Rs("conta")), 0, Rs("conta"))
                    ExcelPlanilha.Cells(i_linhas, 9).value = IIf(IsDBNull(Rs("matricula")), 0, Rs("matricula"))
                    ExcelPlanilha.Cells(i_linhas, 10).value = IIf(IsDBNull(Rs("nome")), 0, Rs("nome"))
                    ' numnf from the source fills the numero_fatura column.
                    ExcelPlanilha.Cells(i_linhas, 11).value = IIf(IsDBNull(Rs("numnf")), 0, Rs("numnf"))
                    ' The source field mesano fills mesano_fatura. It defaults to an empty string,
                    ' not 0.
                    ExcelPlanilha.Cells(i_linhas, 12).value = IIf(IsDBNull(Rs("mesano")), "", Rs("mesano"))
                    ExcelPlanilha.Cells(i_linhas, 13).value = IIf(IsDBNull(Rs("mesano_referencia")), "", Rs("mesano_referencia"))
                    ExcelPlanilha.Cells(i_linhas, 14).value = IIf(IsDBNull(Rs("anomes_fat")), 0, Rs("anomes_fat"))
                    ' Non-null dates are passed to the cell as the DataRow returns them; no
                    ' formatting is applied here.
                    ExcelPlanilha.Cells(i_linhas, 15).value = IIf(IsDBNull(Rs("data_emissao")), 0, Rs("data_emissao"))
                    ExcelPlanilha.Cells(i_linhas, 16).value = IIf(IsDBNull(Rs("data_apresentacao")), 0, Rs("data_apresentacao"))
                    ExcelPlanilha.Cells(i_linhas, 17).value = IIf(IsDBNull(Rs("data_vencimento")), 0, Rs("data_vencimento"))
                    ExcelPlanilha.Cells(i_linhas, 18).value = IIf(IsDBNull(Rs("data_leitura_atual")), 0, Rs("data_leitura_atual"))
                    ExcelPlanilha.Cells(i_linhas, 19).value = IIf(IsDBNull(Rs("data_leitura_anterior")), 0, Rs("data_leitura_anterior"))
                    ' DataRow lookup by name ignores letter case when only one column matches. The
                    ' upper-case names used from here on need not match the table's exact casing.
                    ExcelPlanilha.Cells(i_linhas, 20).value = IIf(IsDBNull(Rs("VCONREAT")), 0, Rs("VCONREAT"))
                    ExcelPlanilha.Cells(i_linhas, 21).value = IIf(IsDBNull(Rs("VDEMREAT")), 0, Rs("VDEMREAT"))
                    ExcelPlanilha.Cells(i_linhas, 22).value = IIf(IsDBNull(Rs("VCONREAT_P")), 0, Rs("VCONREAT_P"))
                    ExcelPlanilha.Cells(i_linhas, 23).value = IIf(IsDBNull(Rs("VCONREAT_FP")), 0, Rs("VCONREAT_FP"))
                    ExcelPlanilha.Cells(i_linhas, 24).value = IIf(IsDBNull(Rs("VDEMREAT_P")), 0, Rs("VDEMREAT_P"))
                    ExcelPlanilha.Cells(i_linhas, 25).value = IIf(IsDBNull(Rs("VDEMREAT_FP")), 0, Rs("VDEMREAT_FP"))
                    ' Quantity fields start with Q and value fields with V. The kw fields further
                    ' down follow the same prefix rule, which keeps each pair on its even and odd
                    ' columns.
                    ExcelPlanilha.Cells(i_linhas, 26).value = IIf(IsDBNull(Rs("QKWH_FAT")), 0, Rs("QKWH_FAT"))
                    ExcelPlanilha.Cells(i_linhas, 27).value = IIf(IsDBNull(Rs("VKWH_FAT")), 0, Rs("VKWH_FAT"))
                    ExcelPlanilha.Cells(i_linhas, 28).value = IIf(IsDBNull(Rs("QKWH_FAT_P")), 0, Rs("QKWH_FAT_P"))
                    ExcelPlanilha.Cells(i_linhas, 29).value = IIf(IsDBNull(Rs("VKWH_FAT_P")), 0, Rs("VKWH_FAT_P"))
                    ExcelPlanilha.Cells(i_linhas, 30).value = IIf(IsDBNull(Rs("QKWH_FAT_FP")), 0, Rs("QKWH_FAT_FP"))
                    ExcelPlanilha.Cells(i_linhas, 31).value = IIf(IsDBNull(Rs("VKWH_FAT_FP")), 0, Rs("VKWH_FAT_FP"))
                    ExcelPlanilha.Cells(i_linhas, 32).value = IIf(IsDBNull(Rs("QKWH_DEV_P")), 0, Rs("QKWH_DEV_P"))
                    ExcelPlanilha.Cells(i_linhas, 33).value = IIf(IsDBNull(Rs("VKWH_DEV_P")), 0, Rs("VKWH_DEV_P"))
                    ExcelPlanilha.Cells(i_linhas, 34).value = IIf(IsDBNull(Rs("QKWH_DEV_FP")), 0, Rs("QKWH_DEV_FP"))
                    ExcelPlanilha.Cells(i_linhas, 35).value = IIf(IsDBNull(Rs("VKWH_DEV_FP")), 0, Rs("VKWH_DEV_FP"))
                    ExcelPlanilha.Cells(i_linhas, 36).value = IIf(IsDBNull(Rs("QKWH_UTR_P")), 0, Rs("QKWH_UTR_P"))
                    ExcelPlanilha.Cells(i_linhas, 37).value = IIf(IsDBNull(Rs("VKWH_UTR_P")), 0, Rs("VKWH_UTR_P"))
                    ExcelPlanilha.Cells(i_linhas, 38).value = IIf(IsDBNull(Rs("QKWH_UTR_FP")), 0, Rs("QKWH_UTR_FP"))
                    ExcelPlanilha.Cells(i_linhas, 39).value = IIf(IsDBNull(Rs("VKWH_UTR_FP")), 0, Rs("VKWH_UTR_FP"))
                    ExcelPlanilha.Cells(i_linhas, 40).value = IIf(IsDBNull(Rs("QKW_FAT")), 0, Rs("QKW_FAT"))
                    ExcelPlanilha.Cells(i_linhas, 41).value = IIf(IsDBNull(Rs("VKW_FAT")), 0, Rs("VKW_FAT"))
                    ExcelPlanilha.Cells(i_linhas, 42).value = IIf(IsDBNull(Rs("QKW_FAT_P")), 0, Rs("QKW_FAT_P"))
                    ExcelPlanilha.Cells(i_linhas, 43).value = IIf(IsDBNull(Rs("VKW_FAT_P")), 0, Rs("VKW_FAT_P"))
                    ExcelPlanilha.Cells(i_linhas, 44).value = IIf(IsDBNull(Rs("QKW_FAT_FP")), 0, Rs("QKW_FAT_FP"))
                    ExcelPlanilha.Cells(i_linhas, 45).value = IIf(IsDBNull(Rs("VKW_FAT_FP")), 0, Rs("VKW_FAT_FP"))
                    ' Column 46 adds QKW_FATU_P and QKW_FATU_FP after each null becomes 0. With 12
                    ' and 8 it writes 20; with a null ponta part and 8 it writes 8. The same two
                    ' parts go to columns 48 and 50, so column 46 equals their sum on every row.
                    ExcelPlanilha.Cells(i_linhas, 46).value = IIf(IsDBNull(Rs("QKW_FATU_P")), 0, Rs("QKW_FATU_P")) + IIf(IsDBNull(Rs("QKW_FATU_FP")), 0, Rs("QKW_FATU_FP"))
                    ' Column 47 is built the same way from the V fields. With 150.50 and 80.25 it
                    ' writes 230.75, and columns 49 and 51 hold the two parts.
                    ExcelPlanilha.Cells(i_linhas, 47).value = IIf(IsDBNull(Rs("VKW_FATU_P")), 0, Rs("VKW_FATU_P")) + IIf(IsDBNull(Rs("VKW_FATU_FP")), 0, Rs("VKW_FATU_FP"))
                    ExcelPlanilha.Cells(i_linhas, 48).value = IIf(IsDBNull(Rs("QKW_FATU_P")), 0, Rs("QKW_FATU_P"))
                    ExcelPlanilha.Cells(i_linhas, 49).value = IIf(IsDBNull(Rs("VKW_FATU_P")), 0, Rs("VKW_FATU_P"))
                    ExcelPlanilha.Cells(i_linhas, 50).value = IIf(IsDBNull(Rs("QKW_FATU_FP")), 0, Rs("QKW_FATU_FP"))
                    ExcelPlanilha.Cells(i_linhas, 51).value = IIf(IsDBNull(Rs("VKW_FATU_FP")), 0, Rs("VKW_FATU_FP"))
                    ' The two desconto columns read VKW_DSC fields, while the two CCEE columns
                    ' after them read VKWH fields.
                    ExcelPlanilha.Cells(i_linhas, 52).value = IIf(IsDBNull(Rs("VKW_DSC_PROV")), 0, Rs("VKW_DSC_PROV"))
                    ExcelPlanilha.Cells(i_linhas, 53).value = IIf(IsDBNull(Rs("VKW_DSC_REAL")), 0, Rs("VKW_DSC_REAL"))
                    ExcelPlanilha.Cells(i_linhas, 54).value = IIf(IsDBNull(Rs("VKWH_DEV_CCEE")), 0, Rs("VKWH_DEV_CCEE"))
                    ExcelPlanilha.Cells(i_linhas, 55).value = IIf(IsDBNull(Rs("VKWH_COB_CCEE")), 0, Rs("VKWH_COB_CCEE"))
                    ' CONVENIOS through RETENCAO are copied one to one into columns 56 to 61, in
                    ' the same order as their labels.
                    ExcelPlanilha.Cells(i_linhas, 56).value = IIf(IsDBNull(Rs("CONVENIOS")), 0, Rs("CONVENIOS"))
                    ExcelPlanilha.Cells(i_linhas, 57).value = IIf(IsDBNull(Rs("DIVERSOS")), 0, Rs("DIVERSOS"))
                    ExcelPlanilha.Cells(i_linhas, 58).value = IIf(IsDBNull(Rs("TAXADOS")), 0, Rs("TAXADOS"))
                    ExcelPlanilha.Cells(i_linhas, 59).value = IIf(IsDBNull(Rs("DEVOLUCOES")), 0, Rs("DEVOLUCOES"))
                    ExcelPlanilha.Cells(i_linhas, 60).value = IIf(IsDBNull(Rs("ENC_FINAN")), 0, Rs("ENC_FINAN"))
                    ExcelPlanilha.Cells(i_linhas, 61).value = IIf(IsDBNull(Rs("RETENCAO")), 0, Rs("RETENCAO"))
                    ' The source column tip fills the valor_cip column.
                    ExcelPlanilha.Cells(i_linhas, 62).value = IIf(IsDBNull(Rs("tip")), 0, Rs("tip"))
                    ' The three ece fields have the same names as their labels.
                    ExcelPlanilha.Cells(i_linhas, 63).value = IIf(IsDBNull(Rs("valor_juros_ece")), 0, Rs("valor_juros_ece"))
                    ExcelPlanilha.Cells(i_linhas, 64).value = IIf(IsDBNull(Rs("valor_diferenca_ece")), 0, Rs("valor_diferenca_ece"))
                    ExcelPlanilha.Cells(i_linhas, 65).value = IIf(IsDBNull(Rs("valor_ece")), 0, Rs("valor_ece"))
                    ' MUST fills valor_must. desconto_must in column 98 comes from its own field
                    ' and is not derived from this one.
                    ExcelPlanilha.Cells(i_linhas, 66).value = IIf(IsDBNull(Rs("MUST")), 0, Rs("MUST"))
                    ' icms, pis and cofins are single total fields. This loop does not compare
                    ' them with the base and rate columns further right.
                    ExcelPlanilha.Cells(i_linhas, 67).value = IIf(IsDBNull(Rs("icms")), 0, Rs("icms"))
                    ExcelPlanilha.Cells(i_linhas, 68).value = IIf(IsDBNull(Rs("pis")), 0, Rs("pis"))
                    ExcelPlanilha.Cells(i_linhas, 69).value = IIf(IsDBNull(Rs("cofins")), 0, Rs("cofins"))
                    ' TOTAL from the source fills valor_total.
                    ExcelPlanilha.Cells(i_linhas, 70).value = IIf(IsDBNull(Rs("TOTAL")), 0, Rs("TOTAL"))
                    ' valor_liquido is copied as stored; nothing here computes it from TOTAL or
                    ' from the deductions.
                    ExcelPlanilha.Cells(i_linhas, 71).value = IIf(IsDBNull(Rs("valor_liquido")), 0, Rs("valor_liquido"))
                    ' The QKW_CONTR fields fill the three demanda_contratada columns, 72 to 74.
                    ExcelPlanilha.Cells(i_linhas, 72).value = IIf(IsDBNull(Rs("QKW_CONTR")), 0, Rs("QKW_CONTR"))
                    ExcelPlanilha.Cells(i_linhas, 73).value = IIf(IsDBNull(Rs("QKW_CONTR_P")), 0, Rs("QKW_CONTR_P"))
                    ExcelPlanilha.Cells(i_linhas, 74).value = IIf(IsDBNull(Rs("QKW_CONTR_FP")), 0, Rs("QKW_CONTR_FP"))
                    ' The four faixa quantities and four values are read independently. Nothing
                    ' here ties vlr_fxN to qtde_fxN.
                    ExcelPlanilha.Cells(i_linhas, 75).value = IIf(IsDBNull(Rs("qtde_fx1")), 0, Rs("qtde_fx1"))
                    ExcelPlanilha.Cells(i_linhas, 76).value = IIf(IsDBNull(Rs("qtde_fx2")), 0, Rs("qtde_fx2"))
                    ExcelPlanilha.Cells(i_linhas, 77).value = IIf(IsDBNull(Rs("qtde_fx3")), 0, Rs("qtde_fx3"))
                    ExcelPlanilha.Cells(i_linhas, 78).value = IIf(IsDBNull(Rs("qtde_fx4")), 0, Rs("qtde_fx4"))
                    ExcelPlanilha.Cells(i_linhas, 79).value = IIf(IsDBNull(Rs("vlr_fx1")), 0, Rs("vlr_fx1"))
                    ExcelPlanilha.Cells(i_linhas, 80).value = IIf(IsDBNull(Rs("vlr_fx2")), 0, Rs("vlr_fx2"))
                    ExcelPlanilha.Cells(i_linhas, 81).value = IIf(IsDBNull(Rs("vlr_fx3")), 0, Rs("vlr_fx3"))
                    ExcelPlanilha.Cells(i_linhas, 82).value = IIf(IsDBNull(Rs("vlr_fx4")), 0, Rs("vlr_fx4"))
                    ' kwh_lido and FASE default to 0 when null, like the numeric fields around
                    ' them.
                    ExcelPlanilha.Cells(i_linhas, 83).value = IIf(IsDBNull(Rs("kwh_lido")), 0, Rs("kwh_lido"))
                    ExcelPlanilha.Cells(i_linhas, 84).value = IIf(IsDBNull(Rs("FASE")), 0, Rs("FASE"))
                    ' The two ICMS triplets read fields whose names match their labels exactly.
                    ExcelPlanilha.Cells(i_linhas, 85).value = IIf(IsDBNull(Rs("base_icms_1")), 0, Rs("base_icms_1"))
                    ExcelPlanilha.Cells(i_linhas, 86).value = IIf(IsDBNull(Rs("aliquota_icms_1")), 0, Rs("aliquota_icms_1"))
                    ExcelPlanilha.Cells(i_linhas, 87).value = IIf(IsDBNull(Rs("valor_icms_1")), 0, Rs("valor_icms_1"))
                    ExcelPlanilha.Cells(i_linhas, 88).value = IIf(IsDBNull(Rs("base_icms_2")), 0, Rs("base_icms_2"))
                    ExcelPlanilha.Cells(i_linhas, 89).value = IIf(IsDBNull(Rs("aliquota_icms_2")), 0, Rs("aliquota_icms_2"))
                    ExcelPlanilha.Cells(i_linhas, 90).value = IIf(IsDBNull(Rs("valor_icms_2")), 0, Rs("valor_icms_2"))
                    ' basepis and basecofins are the source names for the base_pis and base_cofins
                    ' columns.
                    ExcelPlanilha.Cells(i_linhas, 91).value = IIf(IsDBNull(Rs("basepis")), 0, Rs("basepis"))
                    ' The source field has no parentheses, while the header label does; the same
                    ' holds for Aliquota_COFINS two columns later.
                    ExcelPlanilha.Cells(i_linhas, 92).value = IIf(IsDBNull(Rs("Aliquota_PIS")), 0, Rs("Aliquota_PIS"))
                    ExcelPlanilha.Cells(i_linhas, 93).value = IIf(IsDBNull(Rs("basecofins")), 0, Rs("basecofins"))
                    ExcelPlanilha.Cells(i_linhas, 94).value = IIf(IsDBNull(Rs("Aliquota_COFINS")), 0, Rs("Aliquota_COFINS"))
                    ' Columns 95 to 105 read fields whose names are identical to their labels.
                    ExcelPlanilha.Cells(i_linhas, 95).value = IIf(IsDBNull(Rs("receitas_financeiras")), 0, Rs("receitas_financeiras"))
                    ExcelPlanilha.Cells(i_linhas, 96).value = IIf(IsDBNull(Rs("ressarcimento_idqual")), 0, Rs("ressarcimento_idqual"))
                    ExcelPlanilha.Cells(i_linhas, 97).value = IIf(IsDBNull(Rs("valor_encargo_uso_sis_trans")), 0, Rs("valor_encargo_uso_sis_trans"))
                    ExcelPlanilha.Cells(i_linhas, 98).value = IIf(IsDBNull(Rs("desconto_must")), 0, Rs("desconto_must"))
                    ExcelPlanilha.Cells(i_linhas, 99).value = IIf(IsDBNull(Rs("encargo_kwh_faturado_ponta")), 0, Rs("encargo_kwh_faturado_ponta"))
                    ExcelPlanilha.Cells(i_linhas, 100).value = IIf(IsDBNull(Rs("encargo_valor_kwh_faturado_ponta")), 0, Rs("encargo_valor_kwh_faturado_ponta"))
                    ExcelPlanilha.Cells(i_linhas, 101).value = IIf(IsDBNull(Rs("encargo_kwh_faturado_fora_ponta")), 0, Rs("encargo_kwh_faturado_fora_ponta"))
                    ExcelPlanilha.Cells(i_linhas, 102).value = IIf(IsDBNull(Rs("encargo_valor_kwh_faturado_fora_ponta")), 0, Rs("encargo_valor_kwh_faturado_fora_ponta"))
                    ExcelPlanilha.Cells(i_linhas, 103).value = IIf(IsDBNull(Rs("mwh_medio")), 0, Rs("mwh_medio"))
                    ExcelPlanilha.Cells(i_linhas, 104).value = IIf(IsDBNull(Rs("mwh_medio_horas")), 0, Rs("mwh_medio_horas"))
                    ExcelPlanilha.Cells(i_linhas, 105).value = IIf(IsDBNull(Rs("micro_geracao")), 0, Rs("micro_geracao"))
                    ' REVERSO_FORA_DE_PONTA, read for column 110, is read again for column 129.
                    ' REVERSO_FORA_PONTA in column 121 is a different field.
                    ExcelPlanilha.Cells(i_linhas, 106).value = IIf(IsDBNull(Rs("VALOR_REVERSO")), 0, Rs("VALOR_REVERSO"))
                    ExcelPlanilha.Cells(i_linhas, 107).value = IIf(IsDBNull(Rs("VALOR_REVERSO_BAN")), 0, Rs("VALOR_REVERSO_BAN"))
                    ExcelPlanilha.Cells(i_linhas, 108).value = IIf(IsDBNull(Rs("REVERSO_PONTA")), 0, Rs("REVERSO_PONTA"))
                    ExcelPlanilha.Cells(i_linhas, 109).value = IIf(IsDBNull(Rs("REVERSO_PONTA_BANDEIRA")), 0, Rs("REVERSO_PONTA_BANDEIRA"))
                    ExcelPlanilha.Cells(i_linhas, 110).value = IIf(IsDBNull(Rs("REVERSO_FORA_DE_PONTA")), 0, Rs("REVERSO_FORA_DE_PONTA"))
                    ExcelPlanilha.Cells(i_linhas, 111).value = IIf(IsDBNull(Rs("REVERSO_FORA_DE_PONTA_BANDEIRA")), 0, Rs("REVERSO_FORA_DE_PONTA_BANDEIRA"))
                    ' bandeira_vlr_kwh_fat uses vlr, while the two fields after it use valor. A
                    ' lookup by the wrong spelling throws and ends the export.
                    ExcelPlanilha.Cells(i_linhas, 112).value = IIf(IsDBNull(Rs("bandeira_vlr_kwh_fat")), 0, Rs("bandeira_vlr_kwh_fat"))
                    ExcelPlanilha.Cells(i_linhas, 113).value = IIf(IsDBNull(Rs("bandeira_valor_kwh_fat_ponta")), 0, Rs("bandeira_valor_kwh_fat_ponta"))
                    ExcelPlanilha.Cells(i_linhas, 114).value = IIf(IsDBNull(Rs("bandeira_valor_kwh_fat_fora_ponta")), 0, Rs("bandeira_valor_kwh_fat_fora_ponta"))
                    ' Columns 115 to 118 follow the wording of columns 52 to 55 but read separate
                    ' valor_energia fields.
                    ExcelPlanilha.Cells(i_linhas, 115).value = IIf(IsDBNull(Rs("valor_energia_desconto_provisorio")), 0, Rs("valor_energia_desconto_provisorio"))
                    ExcelPlanilha.Cells(i_linhas, 116).value = IIf(IsDBNull(Rs("valor_energia_desconto_realizado")), 0, Rs("valor_energia_desconto_realizado"))
                    ExcelPlanilha.Cells(i_linhas, 117).value = IIf(IsDBNull(Rs("valor_energia_devolucao_diferenca_ccee")), 0, Rs("valor_energia_devolucao_diferenca_ccee"))
                    ExcelPlanilha.Cells(i_linhas, 118).value = IIf(IsDBNull(Rs("valor_energia_cobranca_diferenca_ccee")), 0, Rs("valor_energia_cobranca_diferenca_ccee"))
                    ExcelPlanilha.Cells(i_linhas, 119).value = IIf(IsDBNull(Rs("CONSUMO_PONTA")), 0, Rs("CONSUMO_PONTA"))
                    ExcelPlanilha.Cells(i_linhas, 120).value = IIf(IsDBNull(Rs("CONSUMO_FORA_PONTA")), 0, Rs("CONSUMO_FORA_PONTA"))
                    ExcelPlanilha.Cells(i_linhas, 121).value = IIf(IsDBNull(Rs("REVERSO_FORA_PONTA")), 0, Rs("REVERSO_FORA_PONTA"))
                    ExcelPlanilha.Cells(i_linhas, 122).value = IIf(IsDBNull(Rs("REVERSO_RESIDUO_FORA_PONTA")), 0, Rs("REVERSO_RESIDUO_FORA_PONTA"))
                    ExcelPlanilha.Cells(i_linhas, 123).value = IIf(IsDBNull(Rs("TUSD")), 0, Rs("TUSD"))
                    ExcelPlanilha.Cells(i_linhas, 124).value = IIf(IsDBNull(Rs("CONSUMO_MEDIDO")), 0, Rs("CONSUMO_MEDIDO"))
                    ExcelPlanilha.Cells(i_linhas, 125).value = IIf(IsDBNull(Rs("REVERSO_LIDO")), 0, Rs("REVERSO_LIDO"))
                    ' flgst and datast are copied like the rest, with 0 for null. This routine
                    ' does not filter or skip rows on them.
                    ExcelPlanilha.Cells(i_linhas, 126).value = IIf(IsDBNull(Rs("flgst")), 0, Rs("flgst"))
                    ExcelPlanilha.Cells(i_linhas, 127).value = IIf(IsDBNull(Rs("datast")), 0, Rs("datast"))
                    ' A null data_pagamento also gives 0, so a row without a payment date shows 0
                    ' in this column rather than a blank cell.
                    ExcelPlanilha.Cells(i_linhas, 128).value = IIf(IsDBNull(Rs("data_pagamento")), 0, Rs("data_pagamento"))
                    ' Reads the same source field as column 110, so both columns always hold the
                    ' same value.
                    ExcelPlanilha.Cells(i_linhas, 129).value = IIf(IsDBNull(Rs("REVERSO_FORA_DE_PONTA")), 0, Rs("REVERSO_FORA_DE_PONTA"))
                    ' Columns 130 to 135 are always 0 for every row, whatever the source row
                    ' holds.
                    ExcelPlanilha.Cells(i_linhas, 130).value = 0
                    ExcelPlanilha.Cells(i_linhas, 131).value = 0
                    ExcelPlanilha.Cells(i_linhas, 132).value = 0
                    ExcelPlanilha.Cells(i_linhas, 133).value = 0
                    ' Leitura Anterior and Leitura Atual are not read from data_leitura_anterior
                    ' or data_leitura_atual. Those fields fill columns 19 and 18.
                    ExcelPlanilha.Cells(i_linhas, 134).value = 0
                    ExcelPlanilha.Cells(i_linhas, 135).value = 0

                    ' Called once per written row, after all of its cells are set.
                    BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, "")

                Next

            End If

        Catch ex As Exception
            ' Err.Description holds the message of the exception caught here. The routine name is
            ' added so the user can report where the failure happened. The error is not passed on,
            ' so the caller cannot tell a partial export from a complete one.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: sGeraPlan", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

End Class
