' Translates two-character occurrence codes read from bank return files into readable Portuguese
' descriptions for the frmRecArq form. A single private function picks one of four code tables by
' its optional type argument. An empty type selects automatic-debit returns, "C" and "I" select
' two collection-return layouts, and any other value selects a further collection table. The same
' code string means different things in each table, so callers must pass the type that matches the
' file being read. Codes absent from the chosen table yield Nothing rather than an error text.
Imports dalmera.BLL
Imports dalmera.Util.AppConfig
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared


Partial Friend Class frmRecArq
    Inherits System.Windows.Forms.Form

#Region " DbCodToDescri "

    ''' <summary>
    ''' Returns the description for astrDbCod within the table chosen by sTipo. The match is on the
    ''' exact string, with no trimming or padding, so "1" or "01 " find nothing while "01" does.
    ''' When no Case matches, the function's return variable is never assigned and the caller
    ''' receives Nothing. Example: "02" yields the unregistered-account text with sTipo empty, the
    ''' manual write-off text with "C", the entry-confirmed-with-message text with "I", and "Entrada
    ''' Confirmada" with any other type.
    ''' </summary>
    Private Function DbCodToDescri(ByVal astrDbCod As String, Optional ByVal sTipo As String = "") As String

        ' On any exception the error is shown in a message box and the function falls through to
        ' return Nothing, so the caller gets no description and the user sees the dialog instead
        ' of a propagated exception.
        Try

            ' The default of the optional argument routes here. Because Visual Basic string
            ' equality treats Nothing as equal to an empty string, passing Nothing as the type
            ' also selects the automatic-debit table.
            If sTipo = "" Then
                ' 20160516 - Retorno de Débito Automático em Conta - Outros Bancos
                Select Case astrDbCod
                    ' Codes "01" to "30" all carry the same not-performed prefix, which sets those
                    ' rejections apart from "00" and "31", both of which report a debit that was
                    ' made.
                    Case "00" : DbCodToDescri = "Débito efetuado"
                    Case "01" : DbCodToDescri = "Déb. Não Efet. - Insuficiência de fundos"
                    Case "02" : DbCodToDescri = "Déb. Não Efet. - Conta corrente não cadastrada"
                    Case "04" : DbCodToDescri = "Déb. Não Efet. - Outras restrições"
                    Case "05" : DbCodToDescri = "Déb. Não Efet. - Valor excedente"
                    Case "10" : DbCodToDescri = "Déb. Não Efet. - Agência em encerramento"
                    Case "12" : DbCodToDescri = "Déb. Não Efet. - Valor inválido"
                    Case "13" : DbCodToDescri = "Déb. Não Efet. - Data de lançamento inválida"
                    Case "14" : DbCodToDescri = "Déb. Não Efet. - Agência inválida"
                    Case "15" : DbCodToDescri = "Déb. Não Efet. - Conta corrente inválida"
                    Case "18" : DbCodToDescri = "Déb. Não Efet. - Data do débito anterior à do processamento"
                    Case "30" : DbCodToDescri = "Déb. Não Efet. - Sem contrato de débito automático"
                    ' Unlike the rejections above, this code reports a completed debit whose
                    ' posting date differs from the one requested, so a check for "00" alone would
                    ' not count it as a debit made.
                    Case "31" : DbCodToDescri = "Débito efetuado em data diferente da data informada - feriado na praça de débito"

                    ' Codes "96" to "99" concern registration maintenance and cancellation
                    ' requests rather than debit outcomes. Gaps in the numbering such as "03" or
                    ' "11" have no entry and return Nothing.
                    Case "96" : DbCodToDescri = "Manutenção no cadastro"
                    Case "97" : DbCodToDescri = "Cancelamento - Não encontrado"
                    Case "98" : DbCodToDescri = "Cancelamento - Não efetuado, fora de tempo hábil"
                    Case "99" : DbCodToDescri = "Cancelamento - Cancelado conforme solicitação"
                End Select
            ElseIf sTipo = "C" Then
                ' Retorno de Cobrnaça - Caixa
                Select Case astrDbCod
                    ' Collection-return table for type "C". Its numbering differs from the "I"
                    ' table: for example, "06" is a normal settlement there, while here it means
                    ' the company-use field was changed.
                    Case "01" : DbCodToDescri = "Entrada Confirmada"
                    Case "02" : DbCodToDescri = "Baixa Manual Confirmada"
                    Case "03" : DbCodToDescri = "Abatimento Concedido"
                    Case "04" : DbCodToDescri = "Abatimento Cancelado"
                    Case "05" : DbCodToDescri = "Vencimento Alterado"
                    Case "06" : DbCodToDescri = "Uso da Empresa Alterado"
                    Case "07" : DbCodToDescri = "Prazo de Protesto Alterado"
                    Case "08" : DbCodToDescri = "Prazo de Devolução Alterado"
                    Case "09" : DbCodToDescri = "Alteração Confirmada"
                    Case "10" : DbCodToDescri = "Alteração com reemissão de boleto confirmada"
                    Case "11" : DbCodToDescri = "Alteração da opção de Protesto para Devolução Confirmada"
                    Case "12" : DbCodToDescri = "Alteração da opção de Devolução para Protesto Confirmada"
                    Case "14" : DbCodToDescri = "Alteração de carteira confirmada"


                    ' Codes from "20" upward describe title movements such as settlement,
                    ' write-off and protest. "24" is not listed, so it returns Nothing in this
                    ' table.
                    Case "20" : DbCodToDescri = "Em Serviço"
                    Case "21" : DbCodToDescri = "Liquidação"
                    Case "22" : DbCodToDescri = "Liquidação em Cartório"
                    Case "23" : DbCodToDescri = "Baixa por Devolução"
                    Case "25" : DbCodToDescri = "Baixa por Protesto"
                    Case "26" : DbCodToDescri = "Título enviado para Cartório"
                    Case "27" : DbCodToDescri = "Sustação de Protesto"
                    Case "28" : DbCodToDescri = "Estorno de Protesto"
                    Case "29" : DbCodToDescri = "Estorno de Sustação de Protesto"
                    Case "30" : DbCodToDescri = "Alteração de Título"
                    Case "31" : DbCodToDescri = "Tarifa sobre Título Vencido"
                    Case "32" : DbCodToDescri = "Outras Tarifas de Alteração"
                    Case "33" : DbCodToDescri = "Estorno de Baixa / Liquidação"
                    Case "34" : DbCodToDescri = "Tarifas Diversas - valor total das tarifas cobradas, exceto a de liquidação."
                    Case "35" : DbCodToDescri = "Liquidação On-line"
                    Case "36" : DbCodToDescri = "Estorno de Liquidação On-line"
                    Case "37" : DbCodToDescri = "Transferência para a cobrança simples"
                    Case "38" : DbCodToDescri = "Transferência para a cobrança descontada"

                    ' Codes "51" to "53" report the payer's response to a DDA title. The same
                    ' codes in the last table carry slightly different wording, so the texts are
                    ' not interchangeable between types.
                    Case "51" : DbCodToDescri = "Reconhecido pelo pagador DDA"
                    Case "52" : DbCodToDescri = "Não reconhecido pelo pagador DDA"
                    Case "53" : DbCodToDescri = "Recusado no DDA"

                    ' 20161006
                    Case "99" : DbCodToDescri = "Rejeição do Título – Código rejeição informado nas pos 80 a 82"
                    ' 20180606
                    Case "A4" : DbCodToDescri = "Pagador DDA"

                    ' These codes, like "A4" above, are alphanumeric rather than two digits. A
                    ' caller that converts the code to a number before calling would never reach
                    ' them.
                    Case "PC" : DbCodToDescri = "PIX alterado - Verificar payload pela URL"
                    Case "P1" : DbCodToDescri = "Registrado com QR Code PIX"
                    Case "P2" : DbCodToDescri = "Registrado sem QR Code PIX"
                    Case "P3" : DbCodToDescri = "Registrado com QR Code PIX e Código de Barras"
                End Select
            ElseIf sTipo = "I" Then
                ' Retorno de Cobrnaça - Outros Bancos
                Select Case astrDbCod
                    ' Collection-return table for type "I". Many of its texts refer to a companion
                    ' rejection table ("NOTA 20 – TABELA n"). This function returns only the
                    ' occurrence text and does not look up that secondary code.
                    Case "02" : DbCodToDescri = "ENTRADA CONFIRMADA COM POSSIBILIDADE DE MENSAGEM (NOTA 20 – TABELA 10)"
                    Case "03" : DbCodToDescri = "ENTRADA REJEITADA(NOTA 20 - TABELA 1)"
                    Case "04" : DbCodToDescri = "ALTERAÇÃO DE DADOS - NOVA ENTRADA"
                    Case "05" : DbCodToDescri = "ALTERAÇÃO DE DADOS – BAIXA"
                    Case "06" : DbCodToDescri = "LIQUIDAÇÃO NORMAL"
                    Case "07" : DbCodToDescri = "LIQUIDAÇÃO PARCIAL – COBRANÇA INTELIGENTE (B2B)"
                    Case "08" : DbCodToDescri = "LIQUIDAÇÃO EM CARTÓRIO"
                    Case "09" : DbCodToDescri = "BAIXA SIMPLES"
                    ' Code "10" covers settlement through a write-off instruction or a payment by
                    ' PIX, so it marks a paid title even though its wording starts with a
                    ' write-off.
                    Case "10" : DbCodToDescri = "BAIXA POR TER SIDO LIQUIDADO (ENVIO DE OCORRÊNCIA 34 NA REMESSA OU LIQUIDAÇÃO DEBOLETO POR PIX) **"
                    Case "11" : DbCodToDescri = "EM SER(SÓ NO RETORNO MENSAL)"
                    Case "12" : DbCodToDescri = "ABATIMENTO CONCEDIDO"
                    Case "13" : DbCodToDescri = "ABATIMENTO CANCELADO"
                    Case "14" : DbCodToDescri = "VENCIMENTO ALTERADO"
                    Case "15" : DbCodToDescri = "BAIXAS REJEITADAS(NOTA 20 - TABELA 4)"
                    Case "16" : DbCodToDescri = "INSTRUÇÕES REJEITADAS(NOTA 20 - TABELA 3)"
                    Case "17" : DbCodToDescri = "ALTERAÇÃO DE DADOS REJEITADOS (NOTA 20 - TABELA 2)"
                    Case "18" : DbCodToDescri = "COBRANÇA CONTRATUAL - INSTRUÇÕES / ALTERAÇÕES REJEITADAS/PENDENTES (NOTA 20 -TABELA 5)"
                    Case "19" : DbCodToDescri = "CONFIRMA RECEBIMENTO DE INSTRUÇÃO DE PROTESTO"
                    Case "20" : DbCodToDescri = "CONFIRMA RECEBIMENTO DE INSTRUÇÃO DE SUSTAÇÃO DE PROTESTO /TARIFA"
                    Case "21" : DbCodToDescri = "CONFIRMA RECEBIMENTO DE INSTRUÇÃO DE NÃO PROTESTAR"

                    Case "23" : DbCodToDescri = "TÍTULO ENVIADO A CARTÓRIO/TARIFA"

                    Case "24" : DbCodToDescri = "INSTRUÇÃO DE PROTESTO REJEITADA / SUSTADA / PENDENTE (NOTA 20 - TABELA 7)"
                    Case "25" : DbCodToDescri = "ALEGAÇÕES DO PAGADOR (NOTA 20 - TABELA 6)"
                    Case "26" : DbCodToDescri = "TARIFA DE AVISO DE COBRANÇA"
                    Case "27" : DbCodToDescri = "TARIFA DE EXTRATO POSIÇÃO (B40X)"
                    Case "28" : DbCodToDescri = "TARIFA DE RELAÇÃO DAS LIQUIDAÇÕES"
                    Case "29" : DbCodToDescri = "TARIFA DE MANUTENÇÃO DE TÍTULOS VENCIDOS"
                    Case "30" : DbCodToDescri = "DÉBITO MENSAL DE TARIFAS (PARA ENTRADAS E BAIXAS)"

                    Case "32" : DbCodToDescri = "BAIXA POR TER SIDO PROTESTADO"

                    Case "33" : DbCodToDescri = "CUSTAS DE PROTESTO"
                    Case "34" : DbCodToDescri = "CUSTAS DE SUSTAÇÃO"
                    Case "35" : DbCodToDescri = "CUSTAS DE CARTÓRIO DISTRIBUIDOR"
                    Case "36" : DbCodToDescri = "CUSTAS DE EDITAL"

                    Case "37" : DbCodToDescri = "TARIFA DE EMISSÃO DE BOLETO/TARIFA DE ENVIO DE DUPLICATA"
                    Case "38" : DbCodToDescri = "TARIFA DE INSTRUÇÃO"
                    Case "39" : DbCodToDescri = "TARIFA DE OCORRÊNCIAS"
                    Case "40" : DbCodToDescri = "TARIFA MENSAL DE EMISSÃO DE BOLETO/TARIFA MENSAL DE ENVIO DE DUPLICATA"
                    Case "41" : DbCodToDescri = "DÉBITO MENSAL DE TARIFAS – EXTRATO DE POSIÇÃO (B4EP/B4OX)"
                    Case "42" : DbCodToDescri = "DÉBITO MENSAL DE TARIFAS – OUTRAS INSTRUÇÕES"
                    Case "43" : DbCodToDescri = "DÉBITO MENSAL DE TARIFAS – MANUTENÇÃO DE TÍTULOS VENCIDOS"
                    Case "44" : DbCodToDescri = "DÉBITO MENSAL DE TARIFAS – OUTRAS OCORRÊNCIAS"
                    Case "45" : DbCodToDescri = "DÉBITO MENSAL DE TARIFAS – PROTESTO"
                    Case "46" : DbCodToDescri = "DÉBITO MENSAL DE TARIFAS – SUSTAÇÃO DE PROTESTO"
                    Case "47" : DbCodToDescri = "BAIXA COM TRANSFERÊNCIA PARA DESCONTO"
                    Case "48" : DbCodToDescri = "CUSTAS DE SUSTAÇÃO JUDICIAL"

                    Case "51" : DbCodToDescri = "TARIFA MENSAL REF A ENTRADAS BANCOS CORRESPONDENTES NA CARTEIRA"
                    Case "52" : DbCodToDescri = "TARIFA MENSAL BAIXAS NA CARTEIRA"
                    Case "53" : DbCodToDescri = "TARIFA MENSAL BAIXAS EM BANCOS CORRESPONDENTES NA CARTEIRA"
                    Case "54" : DbCodToDescri = "TARIFA MENSAL DE LIQUIDAÇÕES NA CARTEIRA"
                    Case "55" : DbCodToDescri = "TARIFA MENSAL DE LIQUIDAÇÕES EM BANCOS CORRESPONDENTES NA CARTEIRA"
                    Case "56" : DbCodToDescri = "CUSTAS DE IRREGULARIDADE"
                    Case "57" : DbCodToDescri = "INSTRUÇÃO CANCELADA(NOTA 20 – TABELA 8)"
                    Case "59" : DbCodToDescri = "BAIXA POR CRÉDITO EM C/C"
                    Case "60" : DbCodToDescri = "ENTRADA REJEITADA CARNÊ (NOTA 20 – TABELA 1)"

                    Case "61" : DbCodToDescri = "TARIFA EMISSÃO AVISO DE MOVIMENTAÇÃO DE TÍTULOS (2154)"
                    Case "62" : DbCodToDescri = "DÉBITO MENSAL DE TARIFA - AVISO DE MOVIMENTAÇÃO DE TÍTULOS (2154)"
                    Case "63" : DbCodToDescri = "TÍTULO SUSTADO JUDICIALMENTE"
                    Case "64" : DbCodToDescri = "ENTRADA CONFIRMADA COM RATEIO DE CRÉDITO"
                    ' Codes "65" and "69" both concern cheque payments: the first is still
                    ' awaiting clearing and the second was returned, so neither confirms funds
                    ' received.
                    Case "65" : DbCodToDescri = "PAGAMENTO COM CHEQUE – AGUARDANDO COMPENSAÇÃO"
                    Case "69" : DbCodToDescri = "CHEQUE DEVOLVIDO"
                    Case "72" : DbCodToDescri = "BAIXA POR CRÉDITO EM C/C SEM TÍTULO CORRESPONDENTE"
                    Case "73" : DbCodToDescri = "CONFIRMAÇÃO DE ENTRADA NA COBRANÇA SIMPLES – ENTRADA NÃO ACEITA NA COBRANÇA CONTRATUAL"
                    Case "74" : DbCodToDescri = "INSTRUÇÃO DE NEGATIVAÇÃO EXPRESSA REJEITADA (NOTA 20 – TABELA 11)"
                    Case "75" : DbCodToDescri = "CONFIRMA O RECEBIMENTO DE INSTRUÇÃO DE ENTRADA EM NEGATIVAÇÃO EXPRESSA"
                    Case "77" : DbCodToDescri = "CONFIRMA O RECEBIMENTO DE INTRUÇÃO DE EXCLUSÃO DE ENTRADA EM NEGATIVAÇÃO EXPRESSA"
                    Case "78" : DbCodToDescri = "CONFIRMA O RECEBIMENTO DE INSTRUÇÃO DE CANCELAMENTO DE NEGATIVAÇÃO EXPRESSA"
                    Case "79" : DbCodToDescri = "NEGATIVAÇÃO EXPRESSA INFORMACIONAL (NOTA 20 – TABELA 12)"
                    Case "80" : DbCodToDescri = "CONFIRMA DE ENTRADA EM NEGATIVAÇÃO EXPRESSA / TARIFA"
                    Case "81" : DbCodToDescri = "CONFIRMA EXCLUSÃO DE ENTRADA EM NEGATIVAÇÃO EXPRESSA / TARIFA"
                    Case "82" : DbCodToDescri = "CONFIRMA O CANCELAMENTO EM NEGATIVAÇÃO EXPRESSA / TARIFA"
                    Case "83" : DbCodToDescri = "CONFIRMA EXCLUSÃO DE ENTRADA EM NEGATIVAÇÃO EXPRESSA POR LIQUIDAÇÃO / TARIFA"
                    Case "84" : DbCodToDescri = "TARIFA MENSAL DE ENTRADA EM NEGATIVAÇÃO EXPRESSA"

                    Case "85" : DbCodToDescri = "TARIFA PACOTE COBRANÇA ATIVA ELETRÔNICA"
                    Case "86" : DbCodToDescri = "TARIFA E - MAIL COBRANÇA ATIVA ELETRÔNICA"
                    Case "87" : DbCodToDescri = "TARIFA SMS COBRANÇA ATIVA ELETRÔNICA"
                    Case "88" : DbCodToDescri = "TARIFA MENSAL PACOTE COBRANÇA ATIVA ELETRÔNICA"
                    Case "89" : DbCodToDescri = "TARIFA MENSAL E-MAIL COBRANÇA ATIVA ELETRÔNICA"
                    Case "90" : DbCodToDescri = "TARIFA MENSAL SMS COBRANÇA ATIVA ELETRÔNICA"
                    Case "91" : DbCodToDescri = "TARIFA MENSAL DE EXCLUSÃO DE ENTRADA EM NEGATIVAÇÃO EXPRESSA"
                    Case "92" : DbCodToDescri = "TARIFA MENSAL DE CANCELAMENTO DE NEGATIVAÇÃO EXPRESSA"
                    Case "93" : DbCodToDescri = "TARIFA MENSAL DE EXCLUSÃO DE NEGATIVAÇÃO EXPRESSA POR LIQUIDAÇÃO"

                    Case "94" : DbCodToDescri = "CONFIRMA RECEBIMENTO DE INSTRUÇÃO DE NÃO NEGATIVAR"

                    ' Last code in the "I" table. Anything above "95", and gaps such as "22", "31"
                    ' or "49", return Nothing.
                    Case "95" : DbCodToDescri = "BAIXA OPERACIONAL (*)"
                End Select
            Else
                ' Fallback table for any type other than empty, "C" or "I", including unexpected
                ' values such as "X". A misspelled type therefore silently yields this table's
                ' texts instead of an error.
                Select Case astrDbCod
                    ' Codes "00" and "01" are listed but return an empty string, which differs
                    ' from the Nothing returned for unlisted codes. Visual Basic's = operator
                    ' treats the two alike, while an Is Nothing test tells them apart.
                    Case "00" : DbCodToDescri = ""
                    Case "01" : DbCodToDescri = ""
                    Case "02" : DbCodToDescri = "Entrada Confirmada"
                    Case "03" : DbCodToDescri = "Entrada Rejeitada"


                    Case "04" : DbCodToDescri = "Transferência de Carteira/Entrada"
                    Case "05" : DbCodToDescri = "Transferência de Carteira/Baixa"

                    Case "06" : DbCodToDescri = "Liquidação"
                    Case "07" : DbCodToDescri = "Confirmação do Recebimento da Instrução de Desconto"
                    Case "08" : DbCodToDescri = "Confirmação do Recebimento do Cancelamento do Desconto"
                    Case "09" : DbCodToDescri = "Baixa Cancelada"

                    Case "11" : DbCodToDescri = "Títulos em Carteira (Em Ser)"

                    Case "12" : DbCodToDescri = "Confirmação Recebimento Instrução de Abatimento"

                    Case "13" : DbCodToDescri = "Confirmação Recebimento Instrução de Cancelamento Abatimento"
                    Case "14" : DbCodToDescri = "Confirmação Recebimento Instrução Alteração de Vencimento"


                    Case "15" : DbCodToDescri = "Franco de Pagamento"
                    ' Code "17" reports money received for a title already written off or never
                    ' registered, so reconciling this occurrence cannot assume a matching open
                    ' title exists.
                    Case "17" : DbCodToDescri = "Liquidação Após Baixa ou Liquidação Título Não Registrado"

                    Case "19" : DbCodToDescri = "Confirmação Recebimento Instrução de Protesto"
                    Case "20" : DbCodToDescri = "Confirmação Recebimento Instrução de Sustação/Cancelamento de Protesto"

                    Case "23" : DbCodToDescri = "Remessa a Cartório (Aponte em Cartório)"
                    Case "24" : DbCodToDescri = "Retirada de Cartório e Manutenção em Carteira"
                    Case "25" : DbCodToDescri = "Protestado e Baixado (Baixa por Ter Sido Protestado)"

                    Case "26" : DbCodToDescri = "Instrução Rejeitada"

                    Case "27" : DbCodToDescri = "Confirmação do Pedido de Alteração de Outros Dados"

                    Case "28" : DbCodToDescri = "Débito de Tarifas/Custas"
                    Case "29" : DbCodToDescri = "Ocorrências do Pagador"
                    Case "30" : DbCodToDescri = "Alteração de Dados Rejeitada"
                    ' No entries exist for "31" and "32", for "61" to "79", or for "81" to "84",
                    ' so those codes return Nothing here.
                    Case "33" : DbCodToDescri = "Confirmação da Alteração dos Dados do Rateio de Crédito"
                    Case "34" : DbCodToDescri = "Confirmação do Cancelamento dos Dados do Rateio de Crédito"
                    Case "35" : DbCodToDescri = "Confirmação do Desagendamento do Débito Automático"
                    Case "36" : DbCodToDescri = "Confirmação de envio de e-mail/SMS"
                    Case "37" : DbCodToDescri = "Envio de e-mail/SMS rejeitado"
                    Case "38" : DbCodToDescri = "Confirmação de alteração do Prazo Limite de Recebimento (a data deve ser"
                    Case "39" : DbCodToDescri = "Confirmação de Dispensa de Prazo Limite de Recebimento"
                    Case "40" : DbCodToDescri = "Confirmação da alteração do número do título dado pelo beneficiário"
                    Case "41" : DbCodToDescri = "Confirmação da alteração do número controle do Participante"
                    Case "42" : DbCodToDescri = "Confirmação da alteração dos dados do Pagador"
                    Case "43" : DbCodToDescri = "Confirmação da alteração dos dados do Sacador/Avalista"

                    ' Codes "44", "45" and "50" all concern titles paid by cheque. Only "45" says
                    ' the cheque cleared.
                    Case "44" : DbCodToDescri = "Título pago com cheque devolvido"
                    Case "45" : DbCodToDescri = "Título pago com cheque compensado"
                    Case "46" : DbCodToDescri = "Instrução para cancelar protesto confirmada"
                    Case "47" : DbCodToDescri = "Instrução para protesto para fins falimentares confirmada"
                    Case "48" : DbCodToDescri = "Confirmação de instrução de transferência de carteira/modalidade de cobrança"
                    Case "49" : DbCodToDescri = "Alteração de contrato de cobrança"

                    Case "50" : DbCodToDescri = "Título pago com cheque pendente de liquidação"

                    Case "51" : DbCodToDescri = "Título DDA reconhecido pelo pagador"
                    Case "52" : DbCodToDescri = "Título DDA não reconhecido pelo pagador"
                    Case "53" : DbCodToDescri = "Título DDA recusado pela CIP"

                    Case "54" : DbCodToDescri = "Confirmação da Instrução de Baixa/Cancelamento de Título Negativado sem Protesto"

                    Case "55" : DbCodToDescri = "Confirmação de Pedido de Dispensa de Multa"
                    Case "56" : DbCodToDescri = "Confirmação do Pedido de Cobrança de Multa"
                    Case "57" : DbCodToDescri = "Confirmação do Pedido de Alteração de Cobrança de Juros"
                    Case "58" : DbCodToDescri = "Confirmação do Pedido de Alteração do Valor/Data de Desconto"
                    Case "59" : DbCodToDescri = "Confirmação do Pedido de Alteração do Beneficiário do Título"
                    Case "60" : DbCodToDescri = "Confirmação do Pedido de Dispensa de Juros de Mora"

                    Case "80" : DbCodToDescri = "Confirmação da instrução de negativação"
                    Case "85" : DbCodToDescri = "Confirmação de Desistência de Protesto"
                    Case "86" : DbCodToDescri = "Confirmação de cancelamento do Protesto"
                End Select
            End If

        Catch ex As Exception
            ' Err.Description holds the text of the caught exception. The dialog names the routine
            ' so the user can report where it failed, and the function then returns Nothing
            ' because no value is assigned in this block.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: DbCodToDescri" & "", "Aviso de Erro",
                            MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function

#End Region

End Class
