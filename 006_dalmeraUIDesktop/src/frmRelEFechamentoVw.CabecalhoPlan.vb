' Fills the first row of the form's Excel worksheet, ExcelPlanilha, with 135 fixed text titles,
' one per column from 1 through 135. The form's other code is expected to use ExcelPlanilha with
' these same column positions. The positions are hard-coded and contiguous, so inserting, removing
' or reordering a title here shifts the meaning of every later column for any code that writes
' values by column number. The method reads nothing and returns nothing. Its only effect is on the
' worksheet object the form already holds, which must be assigned before this is called.
Partial Class frmRelEFechamentoVw
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Writes each title with its own indexed assignment rather than in a loop or an array. Every
    ''' cell is therefore a separate call through the worksheet object, and any one title can be
    ''' edited in place without touching the others.
    ''' </summary>
    Private Sub sCabecalhoPlan()


        ' itemp is the target row for every assignment below. It is set once and never changed, so
        ' all 135 titles land in the same row.
        Dim itemp As Integer
        ' Excel row and column indexes start at 1, so this is the sheet's top row. Setting itemp
        ' to 3, for example, would move the whole header to row 3 and leave rows 1 and 2 empty.
        itemp = 1

        ' Cells(row, column) takes numeric indexes, and .value is resolved on the returned object
        ' at run time. Column 1 is sheet column A; column 26 further down is Z, and column 27 is
        ' AA.
        ExcelPlanilha.Cells(itemp, 1).value = "grupo_tarifario"
        ExcelPlanilha.Cells(itemp, 2).value = "grupo"
        ExcelPlanilha.Cells(itemp, 3).value = "codigo_classe"
        ExcelPlanilha.Cells(itemp, 4).value = "classe_faturada"
        ExcelPlanilha.Cells(itemp, 5).value = "descricao_classe"
        ExcelPlanilha.Cells(itemp, 6).value = "zona"
        ExcelPlanilha.Cells(itemp, 7).value = "livro"
        ExcelPlanilha.Cells(itemp, 8).value = "conta"
        ' Titles are plain strings copied verbatim into the cell. No case folding or trimming is
        ' applied, so each title appears exactly as spelled here.
        ExcelPlanilha.Cells(itemp, 9).value = "matricula"
        ExcelPlanilha.Cells(itemp, 10).value = "nome"
        ExcelPlanilha.Cells(itemp, 11).value = "numero_fatura"
        ExcelPlanilha.Cells(itemp, 12).value = "mesano_fatura"
        ExcelPlanilha.Cells(itemp, 13).value = "mesano_referencia"
        ExcelPlanilha.Cells(itemp, 14).value = "anomes_fat"
        ExcelPlanilha.Cells(itemp, 15).value = "data_emissao"
        ExcelPlanilha.Cells(itemp, 16).value = "data_apresentacao"
        ExcelPlanilha.Cells(itemp, 17).value = "data_vencimento"
        ExcelPlanilha.Cells(itemp, 18).value = "data_leitura_atual"
        ExcelPlanilha.Cells(itemp, 19).value = "data_leitura_anterior"
        ' Columns 20 to 51 come in paired titles: a quantity followed by its "valor_" or "vlr_"
        ' counterpart, split by "ponta" and "fora_ponta" where applicable. Keeping each pair
        ' adjacent means column n and n+1 belong together throughout this block.
        ExcelPlanilha.Cells(itemp, 20).value = "valor_consumo_reativo"
        ExcelPlanilha.Cells(itemp, 21).value = "valor_demanda_reativo"
        ExcelPlanilha.Cells(itemp, 22).value = "valor_consumo_reativo_ponta"
        ExcelPlanilha.Cells(itemp, 23).value = "valor_consumo_reativo_fora_ponta"
        ExcelPlanilha.Cells(itemp, 24).value = "valor_demanda_reativo_ponta"
        ExcelPlanilha.Cells(itemp, 25).value = "valor_demanda_reativo_fora_ponta"
        ExcelPlanilha.Cells(itemp, 26).value = "kwh_faturado"
        ExcelPlanilha.Cells(itemp, 27).value = "vlr_kwh_faturado"
        ExcelPlanilha.Cells(itemp, 28).value = "kwh_faturado_ponta"
        ExcelPlanilha.Cells(itemp, 29).value = "valor_kwh_faturado_ponta"
        ExcelPlanilha.Cells(itemp, 30).value = "kwh_faturado_fora_ponta"
        ExcelPlanilha.Cells(itemp, 31).value = "valor_kwh_faturado_fora_ponta"
        ExcelPlanilha.Cells(itemp, 32).value = "kwh_devolvido_ponta"
        ExcelPlanilha.Cells(itemp, 33).value = "valor_kwh_devolvido_ponta"
        ExcelPlanilha.Cells(itemp, 34).value = "kwh_devolvido_fora_ponta"
        ExcelPlanilha.Cells(itemp, 35).value = "valor_kwh_devolvido_fora_ponta"
        ExcelPlanilha.Cells(itemp, 36).value = "kwh_ultrapassado_ponta"
        ExcelPlanilha.Cells(itemp, 37).value = "valor_kwh_ultrapassado_ponta"
        ExcelPlanilha.Cells(itemp, 38).value = "kwh_ultrapassado_fora_ponta"
        ExcelPlanilha.Cells(itemp, 39).value = "valor_kwh_ultrapassado_fora_ponta"
        ExcelPlanilha.Cells(itemp, 40).value = "kw_faturado"
        ExcelPlanilha.Cells(itemp, 41).value = "valor_kw_faturado"
        ExcelPlanilha.Cells(itemp, 42).value = "kw_faturado_ponta"
        ExcelPlanilha.Cells(itemp, 43).value = "valor_kw_faturado_ponta"
        ExcelPlanilha.Cells(itemp, 44).value = "kw_faturado_fora_ponta"
        ExcelPlanilha.Cells(itemp, 45).value = "valor_kw_faturado_fora_ponta"
        ExcelPlanilha.Cells(itemp, 46).value = "kw_ultrapassado"
        ExcelPlanilha.Cells(itemp, 47).value = "valor_kw_ultrapassado"
        ExcelPlanilha.Cells(itemp, 48).value = "kw_ultrapassagem_ponta"
        ExcelPlanilha.Cells(itemp, 49).value = "valor_kw_ultrapassagem_ponta"
        ExcelPlanilha.Cells(itemp, 50).value = "kw_ultrapassado_fora_ponta"
        ExcelPlanilha.Cells(itemp, 51).value = "valor_kw_ultrapassado_fora_ponta"
        ' Columns 52 to 74 switch from quantity/value pairs to single-value titles. The strict
        ' pairing of the previous block does not apply from here on.
        ExcelPlanilha.Cells(itemp, 52).value = "valor_desconto_provisorio"
        ExcelPlanilha.Cells(itemp, 53).value = "valor_desconto_realizado"
        ExcelPlanilha.Cells(itemp, 54).value = "valor_devolucao_diferenca_ccee"
        ExcelPlanilha.Cells(itemp, 55).value = "valor_cobranca_diferenca_ccee"
        ExcelPlanilha.Cells(itemp, 56).value = "valor_convenios"
        ExcelPlanilha.Cells(itemp, 57).value = "valor_diversos"
        ExcelPlanilha.Cells(itemp, 58).value = "valor_taxados"
        ExcelPlanilha.Cells(itemp, 59).value = "valor_devolucao"
        ExcelPlanilha.Cells(itemp, 60).value = "valor_encargos_financeiros"
        ExcelPlanilha.Cells(itemp, 61).value = "valor_retencao"
        ExcelPlanilha.Cells(itemp, 62).value = "valor_cip"
        ExcelPlanilha.Cells(itemp, 63).value = "valor_juros_ece"
        ' Columns 75 to 78 and 79 to 82 are two parallel runs, fx1 through fx4. Column 75
        ' corresponds to 79, 76 to 80, and so on, a fixed offset of 4.
        ExcelPlanilha.Cells(itemp, 64).value = "valor_diferenca_ece"
        ExcelPlanilha.Cells(itemp, 65).value = "valor_ece"
        ExcelPlanilha.Cells(itemp, 66).value = "valor_must"
        ExcelPlanilha.Cells(itemp, 67).value = "valor_icms"
        ExcelPlanilha.Cells(itemp, 68).value = "valor_pis"
        ExcelPlanilha.Cells(itemp, 69).value = "valor_cofins"
        ExcelPlanilha.Cells(itemp, 70).value = "valor_total"
        ExcelPlanilha.Cells(itemp, 71).value = "valor_liquido"
        ExcelPlanilha.Cells(itemp, 72).value = "demanda_contratada_convencional"
        ExcelPlanilha.Cells(itemp, 73).value = "demanda_contratada_ponta"
        ' The two ICMS groups repeat the same base, aliquota, valor pattern in three consecutive
        ' columns each: 85 to 87 and 88 to 90.
        ExcelPlanilha.Cells(itemp, 74).value = "demanda_contratada_fora_ponta"
        ExcelPlanilha.Cells(itemp, 75).value = "qtde_fx1"
        ExcelPlanilha.Cells(itemp, 76).value = "qtde_fx2"
        ExcelPlanilha.Cells(itemp, 77).value = "qtde_fx3"
        ExcelPlanilha.Cells(itemp, 78).value = "qtde_fx4"
        ExcelPlanilha.Cells(itemp, 79).value = "vlr_fx1"
        ExcelPlanilha.Cells(itemp, 80).value = "vlr_fx2"
        ExcelPlanilha.Cells(itemp, 81).value = "vlr_fx3"
        ExcelPlanilha.Cells(itemp, 82).value = "vlr_fx4"
        ExcelPlanilha.Cells(itemp, 83).value = "kwh_lido"
        ExcelPlanilha.Cells(itemp, 84).value = "fase"
        ExcelPlanilha.Cells(itemp, 85).value = "base_icms_1"
        ExcelPlanilha.Cells(itemp, 86).value = "aliquota_icms_1"
        ExcelPlanilha.Cells(itemp, 87).value = "valor_icms_1"
        ExcelPlanilha.Cells(itemp, 88).value = "base_icms_2"
        ExcelPlanilha.Cells(itemp, 89).value = "aliquota_icms_2"
        ExcelPlanilha.Cells(itemp, 90).value = "valor_icms_2"
        ExcelPlanilha.Cells(itemp, 91).value = "base_pis"
        ' The parentheses here and in column 94 are part of the literal text written to the cell;
        ' nothing is called. Code that matches headers by name must include them.
        ExcelPlanilha.Cells(itemp, 92).value = "Aliquota_PIS()"
        ExcelPlanilha.Cells(itemp, 93).value = "base_cofins"
        ExcelPlanilha.Cells(itemp, 94).value = "Aliquota_COFINS()"
        ExcelPlanilha.Cells(itemp, 95).value = "receitas_financeiras"
        ExcelPlanilha.Cells(itemp, 96).value = "ressarcimento_idqual"
        ExcelPlanilha.Cells(itemp, 97).value = "valor_encargo_uso_sis_trans"
        ExcelPlanilha.Cells(itemp, 98).value = "desconto_must"
        ExcelPlanilha.Cells(itemp, 99).value = "encargo_kwh_faturado_ponta"
        ExcelPlanilha.Cells(itemp, 100).value = "encargo_valor_kwh_faturado_ponta"
        ExcelPlanilha.Cells(itemp, 101).value = "encargo_kwh_faturado_fora_ponta"
        ExcelPlanilha.Cells(itemp, 102).value = "encargo_valor_kwh_faturado_fora_ponta"
        ExcelPlanilha.Cells(itemp, 103).value = "mwh_medio"
        ExcelPlanilha.Cells(itemp, 104).value = "mwh_medio_horas"
        ExcelPlanilha.Cells(itemp, 105).value = "micro_geracao"
        ' Columns 106 to 111 use upper-case titles with spaces. The trailing spaces here and in
        ' column 108, and the tab appended in columns 109 and 110, are stored in the cell text.
        ' Any lookup by header text must reproduce them exactly.
        ExcelPlanilha.Cells(itemp, 106).value = "VALOR REVERSO   "
        ExcelPlanilha.Cells(itemp, 107).value = "VALOR REVERSO BAN"
        ExcelPlanilha.Cells(itemp, 108).value = "REVERSO PONTA   "
        ExcelPlanilha.Cells(itemp, 109).value = "REVERSO PONTA BANDEIRA" & vbTab
        ExcelPlanilha.Cells(itemp, 110).value = "REVERSO FORA DE PONTA" & vbTab
        ExcelPlanilha.Cells(itemp, 111).value = "REVERSO FORA DE PONTA BANDEIRA"
        ExcelPlanilha.Cells(itemp, 112).value = "bandeira_vlr_kwh_fat"
        ExcelPlanilha.Cells(itemp, 113).value = "bandeira_valor_kwh_fat_ponta"
        ExcelPlanilha.Cells(itemp, 114).value = "bandeira_valor_kwh_fat_fora_ponta"
        ExcelPlanilha.Cells(itemp, 115).value = "valor_energia_desconto_provisorio"
        ExcelPlanilha.Cells(itemp, 116).value = "valor_energia_desconto_realizado"
        ExcelPlanilha.Cells(itemp, 117).value = "valor_energia_devolucao_diferenca_ccee"
        ExcelPlanilha.Cells(itemp, 118).value = "valor_energia_cobranca_diferenca_ccee"
        ' Columns 119 to 125 use upper-case, underscore-joined titles. REVERSO_FORA_PONTA in
        ' column 121 and REVERSO_FORA_DE_PONTA in column 129 are separate strings at separate
        ' positions.
        ExcelPlanilha.Cells(itemp, 119).value = "CONSUMO_PONTA"
        ExcelPlanilha.Cells(itemp, 120).value = "CONSUMO_FORA_PONTA"
        ExcelPlanilha.Cells(itemp, 121).value = "REVERSO_FORA_PONTA"
        ExcelPlanilha.Cells(itemp, 122).value = "REVERSO_RESIDUO_FORA_PONTA"
        ExcelPlanilha.Cells(itemp, 123).value = "TUSD"
        ExcelPlanilha.Cells(itemp, 124).value = "CONSUMO_MEDIDO"
        ExcelPlanilha.Cells(itemp, 125).value = "REVERSO_LIDO"
        ExcelPlanilha.Cells(itemp, 126).value = "flgst"
        ExcelPlanilha.Cells(itemp, 127).value = "datast"
        ExcelPlanilha.Cells(itemp, 128).value = "data_pagamento"
        ExcelPlanilha.Cells(itemp, 129).value = "REVERSO_FORA_DE_PONTA"
        ' Columns 130 and 132 carry the same words as columns 28 and 30 but differ in letter case.
        ' Each is still its own column, so a case-insensitive match by title would find two
        ' candidates.
        ExcelPlanilha.Cells(itemp, 130).value = "kwh_faturado_Ponta"
        ExcelPlanilha.Cells(itemp, 131).value = "kwh_faturado_Intermediaria"
        ExcelPlanilha.Cells(itemp, 132).value = "kwh_faturado_Fora_Ponta"
        ExcelPlanilha.Cells(itemp, 133).value = "valor_dif_dem_contr"
        ' Column 135, sheet column EE, is the last title written. Cells to its right in row 1 are
        ' not touched by this method.
        ExcelPlanilha.Cells(itemp, 134).value = "Leitura Anterior"
        ExcelPlanilha.Cells(itemp, 135).value = "Leitura Atual"

    End Sub


End Class
