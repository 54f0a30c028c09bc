Option Strict Off
Option Explicit On

Partial Public Class dsGlobal
    Inherits Global.System.Data.DataSet
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
    Friend Overloads Sub InitVars(ByVal initTable As Boolean)
        Me.tableREL_INDICADOR_CONTINUIDADE = CType(Me.Tables("REL_INDICADOR_CONTINUIDADE"),REL_INDICADOR_CONTINUIDADEDataTable)
        If (initTable = true) Then
            If (Not (Me.tableREL_INDICADOR_CONTINUIDADE) Is Nothing) Then
                Me.tableREL_INDICADOR_CONTINUIDADE.InitVars
            End If
        End If
        Me.tableREL_MEDIDORES_LEVANTAMENTO = CType(Me.Tables("REL_MEDIDORES_LEVANTAMENTO"),REL_MEDIDORES_LEVANTAMENTODataTable)
        If (initTable = true) Then
            If (Not (Me.tableREL_MEDIDORES_LEVANTAMENTO) Is Nothing) Then
                Me.tableREL_MEDIDORES_LEVANTAMENTO.InitVars
            End If
        End If
        Me.tableREL_MEDIDORES_LEVANTAMENTO_TIPO_FASES = CType(Me.Tables("REL_MEDIDORES_LEVANTAMENTO_TIPO_FASES"),REL_MEDIDORES_LEVANTAMENTO_TIPO_FASESDataTable)
        If (initTable = true) Then
            If (Not (Me.tableREL_MEDIDORES_LEVANTAMENTO_TIPO_FASES) Is Nothing) Then
                Me.tableREL_MEDIDORES_LEVANTAMENTO_TIPO_FASES.InitVars
            End If
        End If
        Me.tableREL_MEDIDORES_LEVANTAMENTO_TIPO_MEDIDOR = CType(Me.Tables("REL_MEDIDORES_LEVANTAMENTO_TIPO_MEDIDOR"),REL_MEDIDORES_LEVANTAMENTO_TIPO_MEDIDORDataTable)
        If (initTable = true) Then
            If (Not (Me.tableREL_MEDIDORES_LEVANTAMENTO_TIPO_MEDIDOR) Is Nothing) Then
                Me.tableREL_MEDIDORES_LEVANTAMENTO_TIPO_MEDIDOR.InitVars
            End If
        End If
        Me.tableREL_MEDIDORES_LEVANTAMENTO_TIPO_GRANDEZA_MEDIDA = CType(Me.Tables("REL_MEDIDORES_LEVANTAMENTO_TIPO_GRANDEZA_MEDIDA"),REL_MEDIDORES_LEVANTAMENTO_TIPO_GRANDEZA_MEDIDADataTable)
        If (initTable = true) Then
            If (Not (Me.tableREL_MEDIDORES_LEVANTAMENTO_TIPO_GRANDEZA_MEDIDA) Is Nothing) Then
                Me.tableREL_MEDIDORES_LEVANTAMENTO_TIPO_GRANDEZA_MEDIDA.InitVars
            End If
        End If
        Me.tableREL_FATURAS_CANCELADAS = CType(Me.Tables("REL_FATURAS_CANCELADAS"),REL_FATURAS_CANCELADASDataTable)
        If (initTable = true) Then
            If (Not (Me.tableREL_FATURAS_CANCELADAS) Is Nothing) Then
                Me.tableREL_FATURAS_CANCELADAS.InitVars
            End If
        End If
        Me.tableREL_REATIVOS_DEMANDA_ULTRAPASSAGEM = CType(Me.Tables("REL_REATIVOS_DEMANDA_ULTRAPASSAGEM"),REL_REATIVOS_DEMANDA_ULTRAPASSAGEMDataTable)
        If (initTable = true) Then
            If (Not (Me.tableREL_REATIVOS_DEMANDA_ULTRAPASSAGEM) Is Nothing) Then
                Me.tableREL_REATIVOS_DEMANDA_ULTRAPASSAGEM.InitVars
            End If
        End If
        Me.tableREL_FINALIZAR_ROTAS = CType(Me.Tables("REL_FINALIZAR_ROTAS"),REL_FINALIZAR_ROTASDataTable)
        If (initTable = true) Then
            If (Not (Me.tableREL_FINALIZAR_ROTAS) Is Nothing) Then
                Me.tableREL_FINALIZAR_ROTAS.InitVars
            End If
        End If
        Me.tableREL_RECEITA_BANDEIRA = CType(Me.Tables("REL_RECEITA_BANDEIRA"),REL_RECEITA_BANDEIRADataTable)
        If (initTable = true) Then
            If (Not (Me.tableREL_RECEITA_BANDEIRA) Is Nothing) Then
                Me.tableREL_RECEITA_BANDEIRA.InitVars
            End If
        End If
        Me.tableREL_FATURA_PRITAVEX_GRUPO_B_BARRAS = CType(Me.Tables("REL_FATURA_PRITAVEX_GRUPO_B_BARRAS"),REL_FATURA_PRITAVEX_GRUPO_B_BARRASDataTable)
        If (initTable = true) Then
            If (Not (Me.tableREL_FATURA_PRITAVEX_GRUPO_B_BARRAS) Is Nothing) Then
                Me.tableREL_FATURA_PRITAVEX_GRUPO_B_BARRAS.InitVars
            End If
        End If
        Me.tableREL_FATURA_PRITAVEX_GRUPO_B_VERSO = CType(Me.Tables("REL_FATURA_PRITAVEX_GRUPO_B_VERSO"),REL_FATURA_PRITAVEX_GRUPO_B_VERSODataTable)
        If (initTable = true) Then
            If (Not (Me.tableREL_FATURA_PRITAVEX_GRUPO_B_VERSO) Is Nothing) Then
                Me.tableREL_FATURA_PRITAVEX_GRUPO_B_VERSO.InitVars
            End If
        End If
        Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_B = CType(Me.Tables("REL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_B"),REL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_BDataTable)
        If (initTable = true) Then
            If (Not (Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_B) Is Nothing) Then
                Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_B.InitVars
            End If
        End If
        Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_C = CType(Me.Tables("REL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_C"),REL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_CDataTable)
        If (initTable = true) Then
            If (Not (Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_C) Is Nothing) Then
                Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_C.InitVars
            End If
        End If
        Me.tableREL_FATURA_PRITAVEX_GRUPO_B_B = CType(Me.Tables("REL_FATURA_PRITAVEX_GRUPO_B_B"),REL_FATURA_PRITAVEX_GRUPO_B_BDataTable)
        If (initTable = true) Then
            If (Not (Me.tableREL_FATURA_PRITAVEX_GRUPO_B_B) Is Nothing) Then
                Me.tableREL_FATURA_PRITAVEX_GRUPO_B_B.InitVars
            End If
        End If
        Me.tableREL_LEITURA_MANUAL = CType(Me.Tables("REL_LEITURA_MANUAL"),REL_LEITURA_MANUALDataTable)
        If (initTable = true) Then
            If (Not (Me.tableREL_LEITURA_MANUAL) Is Nothing) Then
                Me.tableREL_LEITURA_MANUAL.InitVars
            End If
        End If
        Me.tableREL_LEITURA_NAO_EFETUADA = CType(Me.Tables("REL_LEITURA_NAO_EFETUADA"),REL_LEITURA_NAO_EFETUADADataTable)
        If (initTable = true) Then
            If (Not (Me.tableREL_LEITURA_NAO_EFETUADA) Is Nothing) Then
                Me.tableREL_LEITURA_NAO_EFETUADA.InitVars
            End If
        End If
        Me.tableREL_RECEBIMENTO_AUTOMATICO = CType(Me.Tables("REL_RECEBIMENTO_AUTOMATICO"),REL_RECEBIMENTO_AUTOMATICODataTable)
        If (initTable = true) Then
            If (Not (Me.tableREL_RECEBIMENTO_AUTOMATICO) Is Nothing) Then
                Me.tableREL_RECEBIMENTO_AUTOMATICO.InitVars
            End If
        End If
        Me.tableREL_LEITURA_GRUPO_A = CType(Me.Tables("REL_LEITURA_GRUPO_A"),REL_LEITURA_GRUPO_ADataTable)
        If (initTable = true) Then
            If (Not (Me.tableREL_LEITURA_GRUPO_A) Is Nothing) Then
                Me.tableREL_LEITURA_GRUPO_A.InitVars
            End If
        End If
        Me.tableREL_RECEBIMENTO_AUTOMATICO_DEB = CType(Me.Tables("REL_RECEBIMENTO_AUTOMATICO_DEB"),REL_RECEBIMENTO_AUTOMATICO_DEBDataTable)
        If (initTable = true) Then
            If (Not (Me.tableREL_RECEBIMENTO_AUTOMATICO_DEB) Is Nothing) Then
                Me.tableREL_RECEBIMENTO_AUTOMATICO_DEB.InitVars
            End If
        End If
        Me.tableREL_TEMP_OCORRENCIAS = CType(Me.Tables("REL_TEMP_OCORRENCIAS"),REL_TEMP_OCORRENCIASDataTable)
        If (initTable = true) Then
            If (Not (Me.tableREL_TEMP_OCORRENCIAS) Is Nothing) Then
                Me.tableREL_TEMP_OCORRENCIAS.InitVars
            End If
        End If
        Me.tableREL_RECEBIMENTO_MANUAL = CType(Me.Tables("REL_RECEBIMENTO_MANUAL"),REL_RECEBIMENTO_MANUALDataTable)
        If (initTable = true) Then
            If (Not (Me.tableREL_RECEBIMENTO_MANUAL) Is Nothing) Then
                Me.tableREL_RECEBIMENTO_MANUAL.InitVars
            End If
        End If
        Me.tableREL_RECIBO_PAGTO_DUPLICIDADE = CType(Me.Tables("REL_RECIBO_PAGTO_DUPLICIDADE"),REL_RECIBO_PAGTO_DUPLICIDADEDataTable)
        If (initTable = true) Then
            If (Not (Me.tableREL_RECIBO_PAGTO_DUPLICIDADE) Is Nothing) Then
                Me.tableREL_RECIBO_PAGTO_DUPLICIDADE.InitVars
            End If
        End If
        Me.tableREL_LISTAGEM_DEVOLUCAO = CType(Me.Tables("REL_LISTAGEM_DEVOLUCAO"),REL_LISTAGEM_DEVOLUCAODataTable)
        If (initTable = true) Then
            If (Not (Me.tableREL_LISTAGEM_DEVOLUCAO) Is Nothing) Then
                Me.tableREL_LISTAGEM_DEVOLUCAO.InitVars
            End If
        End If
        Me.tableREL_AUTORIZACAO_DEBITOS = CType(Me.Tables("REL_AUTORIZACAO_DEBITOS"),REL_AUTORIZACAO_DEBITOSDataTable)
        If (initTable = true) Then
            If (Not (Me.tableREL_AUTORIZACAO_DEBITOS) Is Nothing) Then
                Me.tableREL_AUTORIZACAO_DEBITOS.InitVars
            End If
        End If
        Me.tableREL_FECHAMENTO_FATURAMENTO_2 = CType(Me.Tables("REL_FECHAMENTO_FATURAMENTO_2"),REL_FECHAMENTO_FATURAMENTO_2DataTable)
        If (initTable = true) Then
            If (Not (Me.tableREL_FECHAMENTO_FATURAMENTO_2) Is Nothing) Then
                Me.tableREL_FECHAMENTO_FATURAMENTO_2.InitVars
            End If
        End If
        Me.tableREL_RECLAMACAO = CType(Me.Tables("REL_RECLAMACAO"),REL_RECLAMACAODataTable)
        If (initTable = true) Then
            If (Not (Me.tableREL_RECLAMACAO) Is Nothing) Then
                Me.tableREL_RECLAMACAO.InitVars
            End If
        End If
        Me.tableREL_EXTRATO = CType(Me.Tables("REL_EXTRATO"),REL_EXTRATODataTable)
        If (initTable = true) Then
            If (Not (Me.tableREL_EXTRATO) Is Nothing) Then
                Me.tableREL_EXTRATO.InitVars
            End If
        End If
        Me.tableREL_EXTRATO_FATURAS_ABERTO = CType(Me.Tables("REL_EXTRATO_FATURAS_ABERTO"),REL_EXTRATO_FATURAS_ABERTODataTable)
        If (initTable = true) Then
            If (Not (Me.tableREL_EXTRATO_FATURAS_ABERTO) Is Nothing) Then
                Me.tableREL_EXTRATO_FATURAS_ABERTO.InitVars
            End If
        End If
        Me.tableREL_EXTRATO_ULTIMAS_FATURAS = CType(Me.Tables("REL_EXTRATO_ULTIMAS_FATURAS"),REL_EXTRATO_ULTIMAS_FATURASDataTable)
        If (initTable = true) Then
            If (Not (Me.tableREL_EXTRATO_ULTIMAS_FATURAS) Is Nothing) Then
                Me.tableREL_EXTRATO_ULTIMAS_FATURAS.InitVars
            End If
        End If
        Me.tableREL_EXTRATO_CONSUMO_FATURADOS = CType(Me.Tables("REL_EXTRATO_CONSUMO_FATURADOS"),REL_EXTRATO_CONSUMO_FATURADOSDataTable)
        If (initTable = true) Then
            If (Not (Me.tableREL_EXTRATO_CONSUMO_FATURADOS) Is Nothing) Then
                Me.tableREL_EXTRATO_CONSUMO_FATURADOS.InitVars
            End If
        End If
        Me.tableREL_EXTRATO_FATURAS_RESERVA = CType(Me.Tables("REL_EXTRATO_FATURAS_RESERVA"),REL_EXTRATO_FATURAS_RESERVADataTable)
        If (initTable = true) Then
            If (Not (Me.tableREL_EXTRATO_FATURAS_RESERVA) Is Nothing) Then
                Me.tableREL_EXTRATO_FATURAS_RESERVA.InitVars
            End If
        End If
        Me.tableREL_EXTRATO_CONSUMO_FATURADOS_A = CType(Me.Tables("REL_EXTRATO_CONSUMO_FATURADOS_A"),REL_EXTRATO_CONSUMO_FATURADOS_ADataTable)
        If (initTable = true) Then
            If (Not (Me.tableREL_EXTRATO_CONSUMO_FATURADOS_A) Is Nothing) Then
                Me.tableREL_EXTRATO_CONSUMO_FATURADOS_A.InitVars
            End If
        End If
        Me.tableREL_OS_ARREC = CType(Me.Tables("REL_OS_ARREC"),REL_OS_ARRECDataTable)
        If (initTable = true) Then
            If (Not (Me.tableREL_OS_ARREC) Is Nothing) Then
                Me.tableREL_OS_ARREC.InitVars
            End If
        End If
        Me.tableREL_SOLSERV = CType(Me.Tables("REL_SOLSERV"),REL_SOLSERVDataTable)
        If (initTable = true) Then
            If (Not (Me.tableREL_SOLSERV) Is Nothing) Then
                Me.tableREL_SOLSERV.InitVars
            End If
        End If
        Me.tableREL_OS_CARGA = CType(Me.Tables("REL_OS_CARGA"),REL_OS_CARGADataTable)
        If (initTable = true) Then
            If (Not (Me.tableREL_OS_CARGA) Is Nothing) Then
                Me.tableREL_OS_CARGA.InitVars
            End If
        End If
        Me.tableREL_TIPO_FASES = CType(Me.Tables("REL_TIPO_FASES"),REL_TIPO_FASESDataTable)
        If (initTable = true) Then
            If (Not (Me.tableREL_TIPO_FASES) Is Nothing) Then
                Me.tableREL_TIPO_FASES.InitVars
            End If
        End If
        Me.tableREL_TIPO_MEDIDOR = CType(Me.Tables("REL_TIPO_MEDIDOR"),REL_TIPO_MEDIDORDataTable)
        If (initTable = true) Then
            If (Not (Me.tableREL_TIPO_MEDIDOR) Is Nothing) Then
                Me.tableREL_TIPO_MEDIDOR.InitVars
            End If
        End If
        Me.tableREL_TIPO_GRANDEZA_MEDIDA = CType(Me.Tables("REL_TIPO_GRANDEZA_MEDIDA"),REL_TIPO_GRANDEZA_MEDIDADataTable)
        If (initTable = true) Then
            If (Not (Me.tableREL_TIPO_GRANDEZA_MEDIDA) Is Nothing) Then
                Me.tableREL_TIPO_GRANDEZA_MEDIDA.InitVars
            End If
        End If
        Me.tableREL_REAVISO = CType(Me.Tables("REL_REAVISO"),REL_REAVISODataTable)
        If (initTable = true) Then
            If (Not (Me.tableREL_REAVISO) Is Nothing) Then
                Me.tableREL_REAVISO.InitVars
            End If
        End If
        Me.tableREL_CORTES = CType(Me.Tables("REL_CORTES"),REL_CORTESDataTable)
        If (initTable = true) Then
            If (Not (Me.tableREL_CORTES) Is Nothing) Then
                Me.tableREL_CORTES.InitVars
            End If
        End If
        Me.tableREL_ARRECADACAO_RECEBIMENTO_1 = CType(Me.Tables("REL_ARRECADACAO_RECEBIMENTO_1"),REL_ARRECADACAO_RECEBIMENTO_1DataTable)
        If (initTable = true) Then
            If (Not (Me.tableREL_ARRECADACAO_RECEBIMENTO_1) Is Nothing) Then
                Me.tableREL_ARRECADACAO_RECEBIMENTO_1.InitVars
            End If
        End If
        Me.tableREL_ARRECADACAO_RECEBIMENTO_2 = CType(Me.Tables("REL_ARRECADACAO_RECEBIMENTO_2"),REL_ARRECADACAO_RECEBIMENTO_2DataTable)
        If (initTable = true) Then
            If (Not (Me.tableREL_ARRECADACAO_RECEBIMENTO_2) Is Nothing) Then
                Me.tableREL_ARRECADACAO_RECEBIMENTO_2.InitVars
            End If
        End If
        Me.tableREL_REAVISO_CORTADOS = CType(Me.Tables("REL_REAVISO_CORTADOS"),REL_REAVISO_CORTADOSDataTable)
        If (initTable = true) Then
            If (Not (Me.tableREL_REAVISO_CORTADOS) Is Nothing) Then
                Me.tableREL_REAVISO_CORTADOS.InitVars
            End If
        End If
        Me.tableREL_REAVISO_ESTATISTICO_QTD = CType(Me.Tables("REL_REAVISO_ESTATISTICO_QTD"),REL_REAVISO_ESTATISTICO_QTDDataTable)
        If (initTable = true) Then
            If (Not (Me.tableREL_REAVISO_ESTATISTICO_QTD) Is Nothing) Then
                Me.tableREL_REAVISO_ESTATISTICO_QTD.InitVars
            End If
        End If
        Me.tableREL_REAVISO_ESTATISTICO_VLR = CType(Me.Tables("REL_REAVISO_ESTATISTICO_VLR"),REL_REAVISO_ESTATISTICO_VLRDataTable)
        If (initTable = true) Then
            If (Not (Me.tableREL_REAVISO_ESTATISTICO_VLR) Is Nothing) Then
                Me.tableREL_REAVISO_ESTATISTICO_VLR.InitVars
            End If
        End If
        Me.tableREL_REAVISO_ESTATISTICO_QTD_VLR = CType(Me.Tables("REL_REAVISO_ESTATISTICO_QTD_VLR"),REL_REAVISO_ESTATISTICO_QTD_VLRDataTable)
        If (initTable = true) Then
            If (Not (Me.tableREL_REAVISO_ESTATISTICO_QTD_VLR) Is Nothing) Then
                Me.tableREL_REAVISO_ESTATISTICO_QTD_VLR.InitVars
            End If
        End If
        Me.tableREL_CONSUMIDORES_ABERTO_MES_1 = CType(Me.Tables("REL_CONSUMIDORES_ABERTO_MES_1"),REL_CONSUMIDORES_ABERTO_MES_1DataTable)
        If (initTable = true) Then
            If (Not (Me.tableREL_CONSUMIDORES_ABERTO_MES_1) Is Nothing) Then
                Me.tableREL_CONSUMIDORES_ABERTO_MES_1.InitVars
            End If
        End If
        Me.tableREL_CONSUMIDORES_ABERTO_MES_2 = CType(Me.Tables("REL_CONSUMIDORES_ABERTO_MES_2"),REL_CONSUMIDORES_ABERTO_MES_2DataTable)
        If (initTable = true) Then
            If (Not (Me.tableREL_CONSUMIDORES_ABERTO_MES_2) Is Nothing) Then
                Me.tableREL_CONSUMIDORES_ABERTO_MES_2.InitVars
            End If
        End If
        Me.tableREL_DECLARACAO_DEBITO = CType(Me.Tables("REL_DECLARACAO_DEBITO"),REL_DECLARACAO_DEBITODataTable)
        If (initTable = true) Then
            If (Not (Me.tableREL_DECLARACAO_DEBITO) Is Nothing) Then
                Me.tableREL_DECLARACAO_DEBITO.InitVars
            End If
        End If
        Me.tableREL_DECLARACAO_DEBITO_FATURAS = CType(Me.Tables("REL_DECLARACAO_DEBITO_FATURAS"),REL_DECLARACAO_DEBITO_FATURASDataTable)
        If (initTable = true) Then
            If (Not (Me.tableREL_DECLARACAO_DEBITO_FATURAS) Is Nothing) Then
                Me.tableREL_DECLARACAO_DEBITO_FATURAS.InitVars
            End If
        End If
        Me.tableREL_ICMS_PIS_COFINS = CType(Me.Tables("REL_ICMS_PIS_COFINS"),REL_ICMS_PIS_COFINSDataTable)
        If (initTable = true) Then
            If (Not (Me.tableREL_ICMS_PIS_COFINS) Is Nothing) Then
                Me.tableREL_ICMS_PIS_COFINS.InitVars
            End If
        End If
        Me.tableREL_CONTRATO_LIGACAO = CType(Me.Tables("REL_CONTRATO_LIGACAO"),REL_CONTRATO_LIGACAODataTable)
        If (initTable = true) Then
            If (Not (Me.tableREL_CONTRATO_LIGACAO) Is Nothing) Then
                Me.tableREL_CONTRATO_LIGACAO.InitVars
            End If
        End If
        Me.tableREL_ARRECADACAO_RECEBIMENTO_DIA_BANCO = CType(Me.Tables("REL_ARRECADACAO_RECEBIMENTO_DIA_BANCO"),REL_ARRECADACAO_RECEBIMENTO_DIA_BANCODataTable)
        If (initTable = true) Then
            If (Not (Me.tableREL_ARRECADACAO_RECEBIMENTO_DIA_BANCO) Is Nothing) Then
                Me.tableREL_ARRECADACAO_RECEBIMENTO_DIA_BANCO.InitVars
            End If
        End If
        Me.tableREL_RECEITA_BANDEIRA_TELA = CType(Me.Tables("REL_RECEITA_BANDEIRA_TELA"),REL_RECEITA_BANDEIRA_TELADataTable)
        If (initTable = true) Then
            If (Not (Me.tableREL_RECEITA_BANDEIRA_TELA) Is Nothing) Then
                Me.tableREL_RECEITA_BANDEIRA_TELA.InitVars
            End If
        End If
        Me.tableREL_RECEITA_BANDEIRA_TELA_2 = CType(Me.Tables("REL_RECEITA_BANDEIRA_TELA_2"),REL_RECEITA_BANDEIRA_TELA_2DataTable)
        If (initTable = true) Then
            If (Not (Me.tableREL_RECEITA_BANDEIRA_TELA_2) Is Nothing) Then
                Me.tableREL_RECEITA_BANDEIRA_TELA_2.InitVars
            End If
        End If
        Me.tableREL_RENDA_NAOFATURADA = CType(Me.Tables("REL_RENDA_NAOFATURADA"),REL_RENDA_NAOFATURADADataTable)
        If (initTable = true) Then
            If (Not (Me.tableREL_RENDA_NAOFATURADA) Is Nothing) Then
                Me.tableREL_RENDA_NAOFATURADA.InitVars
            End If
        End If
        Me.tableREL_RENDA_NAOFATURADA_TOTAL = CType(Me.Tables("REL_RENDA_NAOFATURADA_TOTAL"),REL_RENDA_NAOFATURADA_TOTALDataTable)
        If (initTable = true) Then
            If (Not (Me.tableREL_RENDA_NAOFATURADA_TOTAL) Is Nothing) Then
                Me.tableREL_RENDA_NAOFATURADA_TOTAL.InitVars
            End If
        End If
        Me.tableREL_RETENCAO = CType(Me.Tables("REL_RETENCAO"),REL_RETENCAODataTable)
        If (initTable = true) Then
            If (Not (Me.tableREL_RETENCAO) Is Nothing) Then
                Me.tableREL_RETENCAO.InitVars
            End If
        End If
        Me.tableREL_PLANILHA_BXRENDA_TOTAL = CType(Me.Tables("REL_PLANILHA_BXRENDA_TOTAL"),REL_PLANILHA_BXRENDA_TOTALDataTable)
        If (initTable = true) Then
            If (Not (Me.tableREL_PLANILHA_BXRENDA_TOTAL) Is Nothing) Then
                Me.tableREL_PLANILHA_BXRENDA_TOTAL.InitVars
            End If
        End If
        Me.tableREL_CONSUMIDORES_BAIXA_RENDA = CType(Me.Tables("REL_CONSUMIDORES_BAIXA_RENDA"),REL_CONSUMIDORES_BAIXA_RENDADataTable)
        If (initTable = true) Then
            If (Not (Me.tableREL_CONSUMIDORES_BAIXA_RENDA) Is Nothing) Then
                Me.tableREL_CONSUMIDORES_BAIXA_RENDA.InitVars
            End If
        End If
        Me.tableREL_PLANILHA_BAIXA_RENDA = CType(Me.Tables("REL_PLANILHA_BAIXA_RENDA"),REL_PLANILHA_BAIXA_RENDADataTable)
        If (initTable = true) Then
            If (Not (Me.tableREL_PLANILHA_BAIXA_RENDA) Is Nothing) Then
                Me.tableREL_PLANILHA_BAIXA_RENDA.InitVars
            End If
        End If
        Me.tableREL_PLANILHA_BAIXA_RENDA_TOTAL = CType(Me.Tables("REL_PLANILHA_BAIXA_RENDA_TOTAL"),REL_PLANILHA_BAIXA_RENDA_TOTALDataTable)
        If (initTable = true) Then
            If (Not (Me.tableREL_PLANILHA_BAIXA_RENDA_TOTAL) Is Nothing) Then
                Me.tableREL_PLANILHA_BAIXA_RENDA_TOTAL.InitVars
            End If
        End If
        Me.tableREL_SAMP_NOVO_BAIXA_RENDA = CType(Me.Tables("REL_SAMP_NOVO_BAIXA_RENDA"),REL_SAMP_NOVO_BAIXA_RENDADataTable)
        If (initTable = true) Then
            If (Not (Me.tableREL_SAMP_NOVO_BAIXA_RENDA) Is Nothing) Then
                Me.tableREL_SAMP_NOVO_BAIXA_RENDA.InitVars
            End If
        End If
        Me.tableREL_FATURA_PRITAVEX_BOLETO = CType(Me.Tables("REL_FATURA_PRITAVEX_BOLETO"),REL_FATURA_PRITAVEX_BOLETODataTable)
        If (initTable = true) Then
            If (Not (Me.tableREL_FATURA_PRITAVEX_BOLETO) Is Nothing) Then
                Me.tableREL_FATURA_PRITAVEX_BOLETO.InitVars
            End If
        End If
        Me.tableREL_INADIMPLENCIA = CType(Me.Tables("REL_INADIMPLENCIA"),REL_INADIMPLENCIADataTable)
        If (initTable = true) Then
            If (Not (Me.tableREL_INADIMPLENCIA) Is Nothing) Then
                Me.tableREL_INADIMPLENCIA.InitVars
            End If
        End If
        Me.tableREL_ENVIO_E = CType(Me.Tables("REL_ENVIO_E"),REL_ENVIO_EDataTable)
        If (initTable = true) Then
            If (Not (Me.tableREL_ENVIO_E) Is Nothing) Then
                Me.tableREL_ENVIO_E.InitVars
            End If
        End If
        Me.tableREL_UC_SEM_FATURA = CType(Me.Tables("REL_UC_SEM_FATURA"),REL_UC_SEM_FATURADataTable)
        If (initTable = true) Then
            If (Not (Me.tableREL_UC_SEM_FATURA) Is Nothing) Then
                Me.tableREL_UC_SEM_FATURA.InitVars
            End If
        End If
        Me.tableREL_CONS_ABX_ACM_MEDIA = CType(Me.Tables("REL_CONS_ABX_ACM_MEDIA"),REL_CONS_ABX_ACM_MEDIADataTable)
        If (initTable = true) Then
            If (Not (Me.tableREL_CONS_ABX_ACM_MEDIA) Is Nothing) Then
                Me.tableREL_CONS_ABX_ACM_MEDIA.InitVars
            End If
        End If
        Me.tableREL_MOV_MICROG = CType(Me.Tables("REL_MOV_MICROG"),REL_MOV_MICROGDataTable)
        If (initTable = true) Then
            If (Not (Me.tableREL_MOV_MICROG) Is Nothing) Then
                Me.tableREL_MOV_MICROG.InitVars
            End If
        End If
        Me.tableREL_QTD_CONSUMIDORES = CType(Me.Tables("REL_QTD_CONSUMIDORES"),REL_QTD_CONSUMIDORESDataTable)
        If (initTable = true) Then
            If (Not (Me.tableREL_QTD_CONSUMIDORES) Is Nothing) Then
                Me.tableREL_QTD_CONSUMIDORES.InitVars
            End If
        End If
        Me.tableREL_ARRECADACAO_RECEBIMENTO_3 = CType(Me.Tables("REL_ARRECADACAO_RECEBIMENTO_3"),REL_ARRECADACAO_RECEBIMENTO_3DataTable)
        If (initTable = true) Then
            If (Not (Me.tableREL_ARRECADACAO_RECEBIMENTO_3) Is Nothing) Then
                Me.tableREL_ARRECADACAO_RECEBIMENTO_3.InitVars
            End If
        End If
        Me.tableREL_MICRO_X_VINC = CType(Me.Tables("REL_MICRO_X_VINC"),REL_MICRO_X_VINCDataTable)
        If (initTable = true) Then
            If (Not (Me.tableREL_MICRO_X_VINC) Is Nothing) Then
                Me.tableREL_MICRO_X_VINC.InitVars
            End If
        End If
        Me.tableREL_LEITURA_MENSAL = CType(Me.Tables("REL_LEITURA_MENSAL"),REL_LEITURA_MENSALDataTable)
        If (initTable = true) Then
            If (Not (Me.tableREL_LEITURA_MENSAL) Is Nothing) Then
                Me.tableREL_LEITURA_MENSAL.InitVars
            End If
        End If
        Me.tableREL_LOG_LEITURISTA_X_ROTA = CType(Me.Tables("REL_LOG_LEITURISTA_X_ROTA"),REL_LOG_LEITURISTA_X_ROTADataTable)
        If (initTable = true) Then
            If (Not (Me.tableREL_LOG_LEITURISTA_X_ROTA) Is Nothing) Then
                Me.tableREL_LOG_LEITURISTA_X_ROTA.InitVars
            End If
        End If
        Me.tableREL_FATURAS_FILTROS = CType(Me.Tables("REL_FATURAS_FILTROS"),REL_FATURAS_FILTROSDataTable)
        If (initTable = true) Then
            If (Not (Me.tableREL_FATURAS_FILTROS) Is Nothing) Then
                Me.tableREL_FATURAS_FILTROS.InitVars
            End If
        End If
        Me.tableREL_ARRECADACAO_RECEBIMENTO_4 = CType(Me.Tables("REL_ARRECADACAO_RECEBIMENTO_4"),REL_ARRECADACAO_RECEBIMENTO_4DataTable)
        If (initTable = true) Then
            If (Not (Me.tableREL_ARRECADACAO_RECEBIMENTO_4) Is Nothing) Then
                Me.tableREL_ARRECADACAO_RECEBIMENTO_4.InitVars
            End If
        End If
        Me.tableREL_DETALHAMENTO_PDD = CType(Me.Tables("REL_DETALHAMENTO_PDD"),REL_DETALHAMENTO_PDDDataTable)
        If (initTable = true) Then
            If (Not (Me.tableREL_DETALHAMENTO_PDD) Is Nothing) Then
                Me.tableREL_DETALHAMENTO_PDD.InitVars
            End If
        End If
        Me.tableREL_MOV_MICROG_CLASSE = CType(Me.Tables("REL_MOV_MICROG_CLASSE"),REL_MOV_MICROG_CLASSEDataTable)
        If (initTable = true) Then
            If (Not (Me.tableREL_MOV_MICROG_CLASSE) Is Nothing) Then
                Me.tableREL_MOV_MICROG_CLASSE.InitVars
            End If
        End If
        Me.tableREL_FATURAS_PAGAS = CType(Me.Tables("REL_FATURAS_PAGAS"),REL_FATURAS_PAGASDataTable)
        If (initTable = true) Then
            If (Not (Me.tableREL_FATURAS_PAGAS) Is Nothing) Then
                Me.tableREL_FATURAS_PAGAS.InitVars
            End If
        End If
        Me.tableREL_PARCELAMENTO = CType(Me.Tables("REL_PARCELAMENTO"),REL_PARCELAMENTODataTable)
        If (initTable = true) Then
            If (Not (Me.tableREL_PARCELAMENTO) Is Nothing) Then
                Me.tableREL_PARCELAMENTO.InitVars
            End If
        End If
        Me.tableREL_PARCELAMENTO_NOTAS = CType(Me.Tables("REL_PARCELAMENTO_NOTAS"),REL_PARCELAMENTO_NOTASDataTable)
        If (initTable = true) Then
            If (Not (Me.tableREL_PARCELAMENTO_NOTAS) Is Nothing) Then
                Me.tableREL_PARCELAMENTO_NOTAS.InitVars
            End If
        End If
        Me.tableREL_PARCELAMENTO_NOTAS_PARC = CType(Me.Tables("REL_PARCELAMENTO_NOTAS_PARC"),REL_PARCELAMENTO_NOTAS_PARCDataTable)
        If (initTable = true) Then
            If (Not (Me.tableREL_PARCELAMENTO_NOTAS_PARC) Is Nothing) Then
                Me.tableREL_PARCELAMENTO_NOTAS_PARC.InitVars
            End If
        End If
        Me.tableREL_PARCELAMENTO_RESUMO = CType(Me.Tables("REL_PARCELAMENTO_RESUMO"),REL_PARCELAMENTO_RESUMODataTable)
        If (initTable = true) Then
            If (Not (Me.tableREL_PARCELAMENTO_RESUMO) Is Nothing) Then
                Me.tableREL_PARCELAMENTO_RESUMO.InitVars
            End If
        End If
        Me.tableREL_FATURA_REAVISO = CType(Me.Tables("REL_FATURA_REAVISO"),REL_FATURA_REAVISODataTable)
        If (initTable = true) Then
            If (Not (Me.tableREL_FATURA_REAVISO) Is Nothing) Then
                Me.tableREL_FATURA_REAVISO.InitVars
            End If
        End If
        Me.tableREL_FECHAMENTO_FATURAMENTO_1 = CType(Me.Tables("REL_FECHAMENTO_FATURAMENTO_1"),REL_FECHAMENTO_FATURAMENTO_1DataTable)
        If (initTable = true) Then
            If (Not (Me.tableREL_FECHAMENTO_FATURAMENTO_1) Is Nothing) Then
                Me.tableREL_FECHAMENTO_FATURAMENTO_1.InitVars
            End If
        End If
        Me.tableREL_FATURA_PRITAVEX_GRUPO_B_A = CType(Me.Tables("REL_FATURA_PRITAVEX_GRUPO_B_A"),REL_FATURA_PRITAVEX_GRUPO_B_ADataTable)
        If (initTable = true) Then
            If (Not (Me.tableREL_FATURA_PRITAVEX_GRUPO_B_A) Is Nothing) Then
                Me.tableREL_FATURA_PRITAVEX_GRUPO_B_A.InitVars
            End If
        End If
        Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A = CType(Me.Tables("REL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A"),REL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_ADataTable)
        If (initTable = true) Then
            If (Not (Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A) Is Nothing) Then
                Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A.InitVars
            End If
        End If
        Me.tableREL_CONVENIOSTAXASDIVERSOS = CType(Me.Tables("REL_CONVENIOSTAXASDIVERSOS"),REL_CONVENIOSTAXASDIVERSOSDataTable)
        If (initTable = true) Then
            If (Not (Me.tableREL_CONVENIOSTAXASDIVERSOS) Is Nothing) Then
                Me.tableREL_CONVENIOSTAXASDIVERSOS.InitVars
            End If
        End If
        Me.tableREL_CODIGOS_ITENSSERV = CType(Me.Tables("REL_CODIGOS_ITENSSERV"),REL_CODIGOS_ITENSSERVDataTable)
        If (initTable = true) Then
            If (Not (Me.tableREL_CODIGOS_ITENSSERV) Is Nothing) Then
                Me.tableREL_CODIGOS_ITENSSERV.InitVars
            End If
        End If
        Me.tableREL_QTD_UNIDADES_CONSUMIDORAS = CType(Me.Tables("REL_QTD_UNIDADES_CONSUMIDORAS"),REL_QTD_UNIDADES_CONSUMIDORASDataTable)
        If (initTable = true) Then
            If (Not (Me.tableREL_QTD_UNIDADES_CONSUMIDORAS) Is Nothing) Then
                Me.tableREL_QTD_UNIDADES_CONSUMIDORAS.InitVars
            End If
        End If
    End Sub
    
End Class
