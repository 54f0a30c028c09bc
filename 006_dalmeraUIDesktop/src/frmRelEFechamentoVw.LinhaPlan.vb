' Fills a spreadsheet one invoice at a time. The method here takes every field of one invoice as a
' separate argument and writes them across one row of ExcelPlanilha, at the row held by LinhaPlan.
' Both of those are state kept outside the method. The sheet object must therefore exist, and
' LinhaPlan must point at the last filled row, before the first call; successive calls then add
' rows downward in call order. Errors during a write are shown in a dialog and swallowed, so the
' caller never learns that a row is incomplete.
#Region " Imports "

Imports System.Net.Mail
Imports MimeKit
Imports System.Net.Mime.MediaTypeNames

#End Region


Partial Public Class frmRelEFechamentoVw
    Inherits System.Windows.Forms.Form

#Region " Metodos "

    ''' <summary>
    ''' Writes one invoice as the next row of the spreadsheet. Each argument has a fixed column, in
    ''' the same order as the parameter list, running from column 1 to column 135. Anything that
    ''' reads the sheet by column position must change together with this method.
    ''' </summary>
    Private Sub sGeraPlan_(ByVal grupo_tarifario As String, ByVal grupo As String, ByVal codigo_classe As String, ByVal classe_faturada As String, ByVal descricao_classe As String, ByVal zona As String, ByVal livro As String, ByVal conta As String, ByVal matricula As String, ByVal nome As String, ByVal numero_fatura As Double, ByVal mesano_fatura As String, ByVal mesano_referencia As String, ByVal anomes_fat As String, ByVal data_emissao As Date, ByVal data_apresentacao As Date, ByVal data_vencimento As Date, ByVal data_leitura_atual As Date, ByVal data_leitura_anterior As Date, ByVal valor_consumo_reativo As Double, ByVal valor_demanda_reativo As Double, ByVal valor_consumo_reativo_ponta As Double, ByVal valor_consumo_reativo_fora_ponta As Double, ByVal valor_demanda_reativo_ponta As Double, ByVal valor_demanda_reativo_fora_ponta As Double, ByVal kwh_faturado As Double, ByVal vlr_kwh_faturado As Double, ByVal kwh_faturado_ponta As Double, ByVal valor_kwh_faturado_ponta As Double, ByVal kwh_faturado_fora_ponta As Double, ByVal valor_kwh_faturado_fora_ponta As Double, ByVal kwh_devolvido_ponta As Double, ByVal valor_kwh_devolvido_ponta As Double, ByVal kwh_devolvido_fora_ponta As Double, ByVal valor_kwh_devolvido_fora_ponta As Double, ByVal kwh_ultrapassado_ponta As Double, ByVal valor_kwh_ultrapassado_ponta As Double, ByVal kwh_ultrapassado_fora_ponta As Double, ByVal valor_kwh_ultrapassado_fora_ponta As Double, ByVal kw_faturado As Double, ByVal valor_kw_faturado As Double, ByVal kw_faturado_ponta As Double, ByVal valor_kw_faturado_ponta As Double, ByVal kw_faturado_fora_ponta As Double, ByVal valor_kw_faturado_fora_ponta As Double, ByVal kw_ultrapassado As Double, ByVal valor_kw_ultrapassado As Double, ByVal kw_ultrapassagem_ponta As Double, ByVal valor_kw_ultrapassagem_ponta As Double, ByVal kw_ultrapassado_fora_ponta As Double, ByVal valor_kw_ultrapassado_fora_ponta As Double, ByVal valor_desconto_provisorio As Double, ByVal valor_desconto_realizado As Double, ByVal valor_devolucao_diferenca_ccee As Double, ByVal valor_cobranca_diferenca_ccee As Double, ByVal valor_convenios As Double, ByVal valor_diversos As Double, ByVal valor_taxados As Double, ByVal valor_devolucao As Double, ByVal valor_encargos_financeiros As Double, ByVal valor_retencao As Double, ByVal valor_cip As Double, ByVal valor_juros_ece As Double, ByVal valor_diferenca_ece As Double, ByVal valor_ece As Double, ByVal valor_must As Double, ByVal valor_icms As Double, ByVal valor_pis As Double, ByVal valor_cofins As Double, ByVal valor_total As Double, ByVal valor_liquido As Double, ByVal demanda_contratada_convencional As Double, ByVal demanda_contratada_ponta As Double, ByVal demanda_contratada_fora_ponta As Double, ByVal qtde_fx1 As Double, ByVal qtde_fx2 As Double, ByVal qtde_fx3 As Double, ByVal qtde_fx4 As Double, ByVal vlr_fx1 As Double, ByVal vlr_fx2 As Double, ByVal vlr_fx3 As Double, ByVal vlr_fx4 As Double, ByVal kwh_lido As Double, ByVal fase As String, ByVal base_icms_1 As Double, ByVal aliquota_icms_1 As Double, ByVal valor_icms_1 As Double, ByVal base_icms_2 As Double, ByVal aliquota_icms_2 As Double, ByVal valor_icms_2 As Double, ByVal base_pis As Double, ByVal Aliquota_PIS As Double, ByVal base_cofins As Double, ByVal Aliquota_COFINS As Double, ByVal receitas_financeiras As Double, ByVal ressarcimento_idqual As Double, ByVal valor_encargo_uso_sis_trans As Double, ByVal desconto_must As Double, ByVal encargo_kwh_faturado_ponta As Double, ByVal encargo_valor_kwh_faturado_ponta As Double, ByVal encargo_kwh_faturado_fora_ponta As Double, ByVal encargo_valor_kwh_faturado_fora_ponta As Double, ByVal mwh_medio As Double, ByVal mwh_medio_horas As Double, ByVal micro_geracao As Double, ByVal VALOR_REVERSO As Double, ByVal VALOR_REVERSO_BAN As Double, ByVal REVERSO_PONTA As Double, ByVal REVERSO_PONTA_BANDEIRA As Double, ByVal REVERSO_FORA_DE_PONTA As Double, ByVal REVERSO_FORA_DE_PONTA_BANDEIRA As Double, ByVal bandeira_vlr_kwh_fat As Double, ByVal bandeira_valor_kwh_fat_ponta As Double, ByVal bandeira_valor_kwh_fat_fora_ponta As Double, ByVal valor_energia_desconto_provisorio As Double, ByVal valor_energia_desconto_realizado As Double, ByVal valor_energia_devolucao_diferenca_ccee As Double, ByVal valor_energia_cobranca_diferenca_ccee As Double, ByVal CONSUMO_PONTA As Double, ByVal CONSUMO_FORA_PONTA As Double, ByVal REVERSO_FORA_PONTA As Double, ByVal REVERSO_RESIDUO_FORA_PONTA As Double, ByVal TUSD As Double, ByVal CONSUMO_MEDIDO As Double, ByVal REVERSO_LIDO As Double, ByVal flgst As String, ByVal datast As Date, ByVal data_pagamento As Date, ByVal kwh_faturado_Intermediaria As Double)
        Dim dt_class As New DataTable
        Dim dt_flag As New DataTable
        Dim dt_total_flag As New DataTable


        ' Only the cell writes sit inside the Try. If an exception stops the sequence at, say,
        ' column 84, then columns 85 to 135 of that row are never written, including the zero fill
        ' at the end. A broken row therefore shows empty cells at its right end while its earlier
        ' columns hold data.
        Try

            ' The shared row counter moves forward before any cell is written, so LinhaPlan always
            ' holds the last row used. If a write below fails, the counter has already moved. The
            ' partial row stays in the sheet and the next call starts on a new row instead of
            ' overwriting it.
            LinhaPlan = LinhaPlan + 1

            ' Cells takes (row, column), and both start at 1. Column numbers must stay unique
            ' within the row, because a second write to the same column replaces the first value.
            ExcelPlanilha.Cells(LinhaPlan, 1).value = grupo_tarifario
            ' Columns 1 to 10 hold the identifying text fields of the invoice as passed in. The
            ' method does no trimming, formatting or validation on any argument, so whatever the
            ' caller sends is what lands in the sheet. Each assignment is a separate call on the
            ' sheet object, which makes 135 calls per invoice.
            ExcelPlanilha.Cells(LinhaPlan, 2).value = grupo
            ExcelPlanilha.Cells(LinhaPlan, 3).value = codigo_classe
            ExcelPlanilha.Cells(LinhaPlan, 4).value = classe_faturada
            ExcelPlanilha.Cells(LinhaPlan, 5).value = descricao_classe
            ExcelPlanilha.Cells(LinhaPlan, 6).value = zona
            ExcelPlanilha.Cells(LinhaPlan, 7).value = livro
            ExcelPlanilha.Cells(LinhaPlan, 8).value = conta
            ExcelPlanilha.Cells(LinhaPlan, 9).value = matricula
            ExcelPlanilha.Cells(LinhaPlan, 10).value = nome
            ' numero_fatura is a Double, so the invoice number reaches the sheet as a number, not
            ' as text.
            ExcelPlanilha.Cells(LinhaPlan, 11).value = numero_fatura
            ' Columns 12 to 14 take the billing and reference periods as strings, exactly as the
            ' caller formats them; nothing here converts them to dates.
            ExcelPlanilha.Cells(LinhaPlan, 12).value = mesano_fatura
            ExcelPlanilha.Cells(LinhaPlan, 13).value = mesano_referencia
            ExcelPlanilha.Cells(LinhaPlan, 14).value = anomes_fat
            ' The five dates in columns 15 to 19 are Date parameters, a value type, so they can
            ' never arrive as Nothing. A caller passing Nothing gets Date's default value written
            ' here instead of an empty cell. The same holds for datast and data_pagamento in
            ' columns 127 and 128.
            ExcelPlanilha.Cells(LinhaPlan, 15).value = data_emissao
            ExcelPlanilha.Cells(LinhaPlan, 16).value = data_apresentacao
            ExcelPlanilha.Cells(LinhaPlan, 17).value = data_vencimento
            ExcelPlanilha.Cells(LinhaPlan, 18).value = data_leitura_atual
            ExcelPlanilha.Cells(LinhaPlan, 19).value = data_leitura_anterior
            ' Every Double parameter behaves the same way on missing data: Nothing becomes 0. A
            ' zero in the numeric columns from here on therefore cannot tell an absent amount from
            ' a real zero.
            ExcelPlanilha.Cells(LinhaPlan, 20).value = valor_consumo_reativo
            ExcelPlanilha.Cells(LinhaPlan, 21).value = valor_demanda_reativo
            ExcelPlanilha.Cells(LinhaPlan, 22).value = valor_consumo_reativo_ponta
            ExcelPlanilha.Cells(LinhaPlan, 23).value = valor_consumo_reativo_fora_ponta
            ExcelPlanilha.Cells(LinhaPlan, 24).value = valor_demanda_reativo_ponta
            ExcelPlanilha.Cells(LinhaPlan, 25).value = valor_demanda_reativo_fora_ponta
            ' From column 26 to column 51 the columns come in pairs, a quantity followed by its
            ' amount. For example, kwh_faturado_ponta goes to column 28 and its value to column
            ' 29, and kw_faturado goes to column 40 with its value in 41. Inserting a column
            ' anywhere in this run shifts every pair after it.
            ExcelPlanilha.Cells(LinhaPlan, 26).value = kwh_faturado
            ExcelPlanilha.Cells(LinhaPlan, 27).value = vlr_kwh_faturado
            ExcelPlanilha.Cells(LinhaPlan, 28).value = kwh_faturado_ponta
            ExcelPlanilha.Cells(LinhaPlan, 29).value = valor_kwh_faturado_ponta
            ExcelPlanilha.Cells(LinhaPlan, 30).value = kwh_faturado_fora_ponta
            ExcelPlanilha.Cells(LinhaPlan, 31).value = valor_kwh_faturado_fora_ponta
            ExcelPlanilha.Cells(LinhaPlan, 32).value = kwh_devolvido_ponta
            ExcelPlanilha.Cells(LinhaPlan, 33).value = valor_kwh_devolvido_ponta
            ExcelPlanilha.Cells(LinhaPlan, 34).value = kwh_devolvido_fora_ponta
            ExcelPlanilha.Cells(LinhaPlan, 35).value = valor_kwh_devolvido_fora_ponta
            ExcelPlanilha.Cells(LinhaPlan, 36).value = kwh_ultrapassado_ponta
            ExcelPlanilha.Cells(LinhaPlan, 37).value = valor_kwh_ultrapassado_ponta
            ExcelPlanilha.Cells(LinhaPlan, 38).value = kwh_ultrapassado_fora_ponta
            ExcelPlanilha.Cells(LinhaPlan, 39).value = valor_kwh_ultrapassado_fora_ponta
            ExcelPlanilha.Cells(LinhaPlan, 40).value = kw_faturado
            ExcelPlanilha.Cells(LinhaPlan, 41).value = valor_kw_faturado
            ExcelPlanilha.Cells(LinhaPlan, 42).value = kw_faturado_ponta
            ExcelPlanilha.Cells(LinhaPlan, 43).value = valor_kw_faturado_ponta
            ExcelPlanilha.Cells(LinhaPlan, 44).value = kw_faturado_fora_ponta
            ExcelPlanilha.Cells(LinhaPlan, 45).value = valor_kw_faturado_fora_ponta
            ExcelPlanilha.Cells(LinhaPlan, 46).value = kw_ultrapassado
            ExcelPlanilha.Cells(LinhaPlan, 47).value = valor_kw_ultrapassado
            ExcelPlanilha.Cells(LinhaPlan, 48).value = kw_ultrapassagem_ponta
            ExcelPlanilha.Cells(LinhaPlan, 49).value = valor_kw_ultrapassagem_ponta
            ExcelPlanilha.Cells(LinhaPlan, 50).value = kw_ultrapassado_fora_ponta
            ExcelPlanilha.Cells(LinhaPlan, 51).value = valor_kw_ultrapassado_fora_ponta
            ' Columns 52 to 71 are single amounts with no quantity beside them, so the pairing
            ' stops here. valor_total and valor_liquido sit at 70 and 71 and are written as given;
            ' no sum is computed from the columns before them.
            ExcelPlanilha.Cells(LinhaPlan, 52).value = valor_desconto_provisorio
            ExcelPlanilha.Cells(LinhaPlan, 53).value = valor_desconto_realizado
            ExcelPlanilha.Cells(LinhaPlan, 54).value = valor_devolucao_diferenca_ccee
            ExcelPlanilha.Cells(LinhaPlan, 55).value = valor_cobranca_diferenca_ccee
            ExcelPlanilha.Cells(LinhaPlan, 56).value = valor_convenios
            ExcelPlanilha.Cells(LinhaPlan, 57).value = valor_diversos
            ExcelPlanilha.Cells(LinhaPlan, 58).value = valor_taxados
            ExcelPlanilha.Cells(LinhaPlan, 59).value = valor_devolucao
            ExcelPlanilha.Cells(LinhaPlan, 60).value = valor_encargos_financeiros
            ExcelPlanilha.Cells(LinhaPlan, 61).value = valor_retencao
            ExcelPlanilha.Cells(LinhaPlan, 62).value = valor_cip
            ExcelPlanilha.Cells(LinhaPlan, 63).value = valor_juros_ece
            ExcelPlanilha.Cells(LinhaPlan, 64).value = valor_diferenca_ece
            ExcelPlanilha.Cells(LinhaPlan, 65).value = valor_ece
            ExcelPlanilha.Cells(LinhaPlan, 66).value = valor_must
            ExcelPlanilha.Cells(LinhaPlan, 67).value = valor_icms
            ExcelPlanilha.Cells(LinhaPlan, 68).value = valor_pis
            ExcelPlanilha.Cells(LinhaPlan, 69).value = valor_cofins
            ExcelPlanilha.Cells(LinhaPlan, 70).value = valor_total
            ExcelPlanilha.Cells(LinhaPlan, 71).value = valor_liquido
            ExcelPlanilha.Cells(LinhaPlan, 72).value = demanda_contratada_convencional
            ExcelPlanilha.Cells(LinhaPlan, 73).value = demanda_contratada_ponta
            ExcelPlanilha.Cells(LinhaPlan, 74).value = demanda_contratada_fora_ponta
            ' The four bands are not interleaved. Quantities fill columns 75 to 78 and their
            ' amounts fill 79 to 82, so each band's amount sits four columns to the right of its
            ' quantity, e.g. qtde_fx2 in 76 and vlr_fx2 in 80.
            ExcelPlanilha.Cells(LinhaPlan, 75).value = qtde_fx1
            ExcelPlanilha.Cells(LinhaPlan, 76).value = qtde_fx2
            ExcelPlanilha.Cells(LinhaPlan, 77).value = qtde_fx3
            ExcelPlanilha.Cells(LinhaPlan, 78).value = qtde_fx4
            ExcelPlanilha.Cells(LinhaPlan, 79).value = vlr_fx1
            ExcelPlanilha.Cells(LinhaPlan, 80).value = vlr_fx2
            ExcelPlanilha.Cells(LinhaPlan, 81).value = vlr_fx3
            ExcelPlanilha.Cells(LinhaPlan, 82).value = vlr_fx4
            ExcelPlanilha.Cells(LinhaPlan, 83).value = kwh_lido
            ' fase is the only String among columns 20 to 125, placed at column 84 between
            ' kwh_lido and the ICMS block.
            ExcelPlanilha.Cells(LinhaPlan, 84).value = fase
            ' ICMS is written as two triples of base, rate and value, in columns 85 to 87 and 88
            ' to 90. The single ICMS total from the caller was already placed at column 67, and
            ' nothing here checks that the two parts agree with it.
            ExcelPlanilha.Cells(LinhaPlan, 85).value = base_icms_1
            ExcelPlanilha.Cells(LinhaPlan, 86).value = aliquota_icms_1
            ExcelPlanilha.Cells(LinhaPlan, 87).value = valor_icms_1
            ExcelPlanilha.Cells(LinhaPlan, 88).value = base_icms_2
            ExcelPlanilha.Cells(LinhaPlan, 89).value = aliquota_icms_2
            ExcelPlanilha.Cells(LinhaPlan, 90).value = valor_icms_2
            ' PIS and COFINS get only a base and a rate here, in columns 91 to 94; their values
            ' were written earlier at columns 68 and 69.
            ExcelPlanilha.Cells(LinhaPlan, 91).value = base_pis
            ExcelPlanilha.Cells(LinhaPlan, 92).value = Aliquota_PIS
            ExcelPlanilha.Cells(LinhaPlan, 93).value = base_cofins
            ExcelPlanilha.Cells(LinhaPlan, 94).value = Aliquota_COFINS
            ExcelPlanilha.Cells(LinhaPlan, 95).value = receitas_financeiras
            ExcelPlanilha.Cells(LinhaPlan, 96).value = ressarcimento_idqual
            ExcelPlanilha.Cells(LinhaPlan, 97).value = valor_encargo_uso_sis_trans
            ExcelPlanilha.Cells(LinhaPlan, 98).value = desconto_must
            ExcelPlanilha.Cells(LinhaPlan, 99).value = encargo_kwh_faturado_ponta
            ExcelPlanilha.Cells(LinhaPlan, 100).value = encargo_valor_kwh_faturado_ponta
            ExcelPlanilha.Cells(LinhaPlan, 101).value = encargo_kwh_faturado_fora_ponta
            ExcelPlanilha.Cells(LinhaPlan, 102).value = encargo_valor_kwh_faturado_fora_ponta
            ExcelPlanilha.Cells(LinhaPlan, 103).value = mwh_medio
            ExcelPlanilha.Cells(LinhaPlan, 104).value = mwh_medio_horas
            ExcelPlanilha.Cells(LinhaPlan, 105).value = micro_geracao
            ' Columns 106 to 111 take the REVERSO arguments in pairs. Each even column holds the
            ' plain figure and the following odd column holds the matching _BAN or _BANDEIRA
            ' figure, e.g. REVERSO_PONTA in 108 and REVERSO_PONTA_BANDEIRA in 109.
            ExcelPlanilha.Cells(LinhaPlan, 106).value = VALOR_REVERSO
            ExcelPlanilha.Cells(LinhaPlan, 107).value = VALOR_REVERSO_BAN
            ExcelPlanilha.Cells(LinhaPlan, 108).value = REVERSO_PONTA
            ExcelPlanilha.Cells(LinhaPlan, 109).value = REVERSO_PONTA_BANDEIRA
            ExcelPlanilha.Cells(LinhaPlan, 110).value = REVERSO_FORA_DE_PONTA
            ExcelPlanilha.Cells(LinhaPlan, 111).value = REVERSO_FORA_DE_PONTA_BANDEIRA
            ExcelPlanilha.Cells(LinhaPlan, 112).value = bandeira_vlr_kwh_fat
            ExcelPlanilha.Cells(LinhaPlan, 113).value = bandeira_valor_kwh_fat_ponta
            ExcelPlanilha.Cells(LinhaPlan, 114).value = bandeira_valor_kwh_fat_fora_ponta
            ' Columns 115 to 118 repeat the four headings of columns 52 to 55 with the
            ' valor_energia_ prefix. They are separate arguments, so the two groups can hold
            ' different numbers.
            ExcelPlanilha.Cells(LinhaPlan, 115).value = valor_energia_desconto_provisorio
            ExcelPlanilha.Cells(LinhaPlan, 116).value = valor_energia_desconto_realizado
            ExcelPlanilha.Cells(LinhaPlan, 117).value = valor_energia_devolucao_diferenca_ccee
            ExcelPlanilha.Cells(LinhaPlan, 118).value = valor_energia_cobranca_diferenca_ccee
            ExcelPlanilha.Cells(LinhaPlan, 119).value = CONSUMO_PONTA
            ExcelPlanilha.Cells(LinhaPlan, 120).value = CONSUMO_FORA_PONTA
            ' REVERSO_FORA_PONTA in column 121 is a different argument from REVERSO_FORA_DE_PONTA
            ' in column 110. The names differ only by DE, so check the parameter name rather than
            ' the heading when moving either one.
            ExcelPlanilha.Cells(LinhaPlan, 121).value = REVERSO_FORA_PONTA
            ExcelPlanilha.Cells(LinhaPlan, 122).value = REVERSO_RESIDUO_FORA_PONTA
            ExcelPlanilha.Cells(LinhaPlan, 123).value = TUSD
            ExcelPlanilha.Cells(LinhaPlan, 124).value = CONSUMO_MEDIDO
            ExcelPlanilha.Cells(LinhaPlan, 125).value = REVERSO_LIDO
            ' flgst is passed through unchanged as text. Like the other strings, it is not checked
            ' against any set of allowed values.
            ExcelPlanilha.Cells(LinhaPlan, 126).value = flgst
            ExcelPlanilha.Cells(LinhaPlan, 127).value = datast
            ExcelPlanilha.Cells(LinhaPlan, 128).value = data_pagamento
            ExcelPlanilha.Cells(LinhaPlan, 129).value = REVERSO_FORA_DE_PONTA
            ' Columns 130 to 135 receive zero on every row, whatever the arguments, so each
            ' written row always spans exactly 135 columns.
            ExcelPlanilha.Cells(LinhaPlan, 130).value = 0
            ' Writing the literal 0 stores a numeric zero, not an empty cell. Formulas or filters
            ' that count blanks will therefore not see these six columns as empty on any row that
            ' completed.
            ExcelPlanilha.Cells(LinhaPlan, 131).value = 0
            ExcelPlanilha.Cells(LinhaPlan, 132).value = 0
            ExcelPlanilha.Cells(LinhaPlan, 133).value = 0
            ExcelPlanilha.Cells(LinhaPlan, 134).value = 0
            ExcelPlanilha.Cells(LinhaPlan, 135).value = 0

        Catch ex As Exception
            ' The exception is not rethrown, so control goes back to the caller normally after the
            ' dialog closes. A batch that calls this once per invoice shows one modal message box
            ' for each failing row and waits on each one. Visual Basic fills Err when the Catch
            ' block is entered, so Err.Description carries the same message as ex.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: sGeraPlan" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub


#End Region

End Class
