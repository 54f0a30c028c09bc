'''<summary>
'''Represents a strongly typed in-memory cache of data.
'''</summary>
<Global.System.Serializable(),  _
 Global.System.ComponentModel.DesignerCategoryAttribute("code"),  _
 Global.System.ComponentModel.ToolboxItem(True),  _
 Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedDataSetSchema"),  _
 Global.System.Xml.Serialization.XmlRootAttribute("dsGlobal"),  _
 Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.DataSet")>  _
Partial Public Class dsGlobal
    Inherits Global.System.Data.DataSet
    
    Private tableREL_INDICADOR_CONTINUIDADE As REL_INDICADOR_CONTINUIDADEDataTable
    
    Private tableREL_MEDIDORES_LEVANTAMENTO As REL_MEDIDORES_LEVANTAMENTODataTable
    
    Private tableREL_MEDIDORES_LEVANTAMENTO_TIPO_FASES As REL_MEDIDORES_LEVANTAMENTO_TIPO_FASESDataTable
    
    Private tableREL_MEDIDORES_LEVANTAMENTO_TIPO_MEDIDOR As REL_MEDIDORES_LEVANTAMENTO_TIPO_MEDIDORDataTable
    
    Private tableREL_MEDIDORES_LEVANTAMENTO_TIPO_GRANDEZA_MEDIDA As REL_MEDIDORES_LEVANTAMENTO_TIPO_GRANDEZA_MEDIDADataTable
    
    Private tableREL_FATURAS_CANCELADAS As REL_FATURAS_CANCELADASDataTable
    
    Private tableREL_REATIVOS_DEMANDA_ULTRAPASSAGEM As REL_REATIVOS_DEMANDA_ULTRAPASSAGEMDataTable
    
    Private tableREL_FINALIZAR_ROTAS As REL_FINALIZAR_ROTASDataTable
    
    Private tableREL_RECEITA_BANDEIRA As REL_RECEITA_BANDEIRADataTable
    
    Private tableREL_FATURA_PRITAVEX_GRUPO_B_BARRAS As REL_FATURA_PRITAVEX_GRUPO_B_BARRASDataTable
    
    Private tableREL_FATURA_PRITAVEX_GRUPO_B_VERSO As REL_FATURA_PRITAVEX_GRUPO_B_VERSODataTable
    
    Private tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_B As REL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_BDataTable
    
    Private tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_C As REL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_CDataTable
    
    Private tableREL_FATURA_PRITAVEX_GRUPO_B_B As REL_FATURA_PRITAVEX_GRUPO_B_BDataTable
    
    Private tableREL_LEITURA_MANUAL As REL_LEITURA_MANUALDataTable
    
    Private tableREL_LEITURA_NAO_EFETUADA As REL_LEITURA_NAO_EFETUADADataTable
    
    Private tableREL_RECEBIMENTO_AUTOMATICO As REL_RECEBIMENTO_AUTOMATICODataTable
    
    Private tableREL_LEITURA_GRUPO_A As REL_LEITURA_GRUPO_ADataTable
    
    Private tableREL_RECEBIMENTO_AUTOMATICO_DEB As REL_RECEBIMENTO_AUTOMATICO_DEBDataTable
    
    Private tableREL_TEMP_OCORRENCIAS As REL_TEMP_OCORRENCIASDataTable
    
    Private tableREL_RECEBIMENTO_MANUAL As REL_RECEBIMENTO_MANUALDataTable
    
    Private tableREL_RECIBO_PAGTO_DUPLICIDADE As REL_RECIBO_PAGTO_DUPLICIDADEDataTable
    
    Private tableREL_LISTAGEM_DEVOLUCAO As REL_LISTAGEM_DEVOLUCAODataTable
    
    Private tableREL_AUTORIZACAO_DEBITOS As REL_AUTORIZACAO_DEBITOSDataTable
    
    Private tableREL_FECHAMENTO_FATURAMENTO_2 As REL_FECHAMENTO_FATURAMENTO_2DataTable
    
    Private tableREL_RECLAMACAO As REL_RECLAMACAODataTable
    
    Private tableREL_EXTRATO As REL_EXTRATODataTable
    
    Private tableREL_EXTRATO_FATURAS_ABERTO As REL_EXTRATO_FATURAS_ABERTODataTable
    
    Private tableREL_EXTRATO_ULTIMAS_FATURAS As REL_EXTRATO_ULTIMAS_FATURASDataTable
    
    Private tableREL_EXTRATO_CONSUMO_FATURADOS As REL_EXTRATO_CONSUMO_FATURADOSDataTable
    
    Private tableREL_EXTRATO_FATURAS_RESERVA As REL_EXTRATO_FATURAS_RESERVADataTable
    
    Private tableREL_EXTRATO_CONSUMO_FATURADOS_A As REL_EXTRATO_CONSUMO_FATURADOS_ADataTable
    
    Private tableREL_OS_ARREC As REL_OS_ARRECDataTable
    
    Private tableREL_SOLSERV As REL_SOLSERVDataTable
    
    Private tableREL_OS_CARGA As REL_OS_CARGADataTable
    
    Private tableREL_TIPO_FASES As REL_TIPO_FASESDataTable
    
    Private tableREL_TIPO_MEDIDOR As REL_TIPO_MEDIDORDataTable
    
    Private tableREL_TIPO_GRANDEZA_MEDIDA As REL_TIPO_GRANDEZA_MEDIDADataTable
    
    Private tableREL_REAVISO As REL_REAVISODataTable
    
    Private tableREL_CORTES As REL_CORTESDataTable
    
    Private tableREL_ARRECADACAO_RECEBIMENTO_1 As REL_ARRECADACAO_RECEBIMENTO_1DataTable
    
    Private tableREL_ARRECADACAO_RECEBIMENTO_2 As REL_ARRECADACAO_RECEBIMENTO_2DataTable
    
    Private tableREL_REAVISO_CORTADOS As REL_REAVISO_CORTADOSDataTable
    
    Private tableREL_REAVISO_ESTATISTICO_QTD As REL_REAVISO_ESTATISTICO_QTDDataTable
    
    Private tableREL_REAVISO_ESTATISTICO_VLR As REL_REAVISO_ESTATISTICO_VLRDataTable
    
    Private tableREL_REAVISO_ESTATISTICO_QTD_VLR As REL_REAVISO_ESTATISTICO_QTD_VLRDataTable
    
    Private tableREL_CONSUMIDORES_ABERTO_MES_1 As REL_CONSUMIDORES_ABERTO_MES_1DataTable
    
    Private tableREL_CONSUMIDORES_ABERTO_MES_2 As REL_CONSUMIDORES_ABERTO_MES_2DataTable
    
    Private tableREL_DECLARACAO_DEBITO As REL_DECLARACAO_DEBITODataTable
    
    Private tableREL_DECLARACAO_DEBITO_FATURAS As REL_DECLARACAO_DEBITO_FATURASDataTable
    
    Private tableREL_ICMS_PIS_COFINS As REL_ICMS_PIS_COFINSDataTable
    
    Private tableREL_CONTRATO_LIGACAO As REL_CONTRATO_LIGACAODataTable
    
    Private tableREL_ARRECADACAO_RECEBIMENTO_DIA_BANCO As REL_ARRECADACAO_RECEBIMENTO_DIA_BANCODataTable
    
    Private tableREL_RECEITA_BANDEIRA_TELA As REL_RECEITA_BANDEIRA_TELADataTable
    
    Private tableREL_RECEITA_BANDEIRA_TELA_2 As REL_RECEITA_BANDEIRA_TELA_2DataTable
    
    Private tableREL_RENDA_NAOFATURADA As REL_RENDA_NAOFATURADADataTable
    
    Private tableREL_RENDA_NAOFATURADA_TOTAL As REL_RENDA_NAOFATURADA_TOTALDataTable
    
    Private tableREL_RETENCAO As REL_RETENCAODataTable
    
    Private tableREL_PLANILHA_BXRENDA_TOTAL As REL_PLANILHA_BXRENDA_TOTALDataTable
    
    Private tableREL_CONSUMIDORES_BAIXA_RENDA As REL_CONSUMIDORES_BAIXA_RENDADataTable
    
    Private tableREL_PLANILHA_BAIXA_RENDA As REL_PLANILHA_BAIXA_RENDADataTable
    
    Private tableREL_PLANILHA_BAIXA_RENDA_TOTAL As REL_PLANILHA_BAIXA_RENDA_TOTALDataTable
    
    Private tableREL_SAMP_NOVO_BAIXA_RENDA As REL_SAMP_NOVO_BAIXA_RENDADataTable
    
    Private tableREL_FATURA_PRITAVEX_BOLETO As REL_FATURA_PRITAVEX_BOLETODataTable
    
    Private tableREL_INADIMPLENCIA As REL_INADIMPLENCIADataTable
    
    Private tableREL_ENVIO_E As REL_ENVIO_EDataTable
    
    Private tableREL_UC_SEM_FATURA As REL_UC_SEM_FATURADataTable
    
    Private tableREL_CONS_ABX_ACM_MEDIA As REL_CONS_ABX_ACM_MEDIADataTable
    
    Private tableREL_MOV_MICROG As REL_MOV_MICROGDataTable
    
    Private tableREL_QTD_CONSUMIDORES As REL_QTD_CONSUMIDORESDataTable
    
    Private tableREL_ARRECADACAO_RECEBIMENTO_3 As REL_ARRECADACAO_RECEBIMENTO_3DataTable
    
    Private tableREL_MICRO_X_VINC As REL_MICRO_X_VINCDataTable
    
    Private tableREL_LEITURA_MENSAL As REL_LEITURA_MENSALDataTable
    
    Private tableREL_LOG_LEITURISTA_X_ROTA As REL_LOG_LEITURISTA_X_ROTADataTable
    
    Private tableREL_FATURAS_FILTROS As REL_FATURAS_FILTROSDataTable
    
    Private tableREL_ARRECADACAO_RECEBIMENTO_4 As REL_ARRECADACAO_RECEBIMENTO_4DataTable
    
    Private tableREL_DETALHAMENTO_PDD As REL_DETALHAMENTO_PDDDataTable
    
    Private tableREL_MOV_MICROG_CLASSE As REL_MOV_MICROG_CLASSEDataTable
    
    Private tableREL_FATURAS_PAGAS As REL_FATURAS_PAGASDataTable
    
    Private tableREL_PARCELAMENTO As REL_PARCELAMENTODataTable
    
    Private tableREL_PARCELAMENTO_NOTAS As REL_PARCELAMENTO_NOTASDataTable
    
    Private tableREL_PARCELAMENTO_NOTAS_PARC As REL_PARCELAMENTO_NOTAS_PARCDataTable
    
    Private tableREL_PARCELAMENTO_RESUMO As REL_PARCELAMENTO_RESUMODataTable
    
    Private tableREL_FATURA_REAVISO As REL_FATURA_REAVISODataTable
    
    Private tableREL_FECHAMENTO_FATURAMENTO_1 As REL_FECHAMENTO_FATURAMENTO_1DataTable
    
    Private tableREL_FATURA_PRITAVEX_GRUPO_B_A As REL_FATURA_PRITAVEX_GRUPO_B_ADataTable
    
    Private tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A As REL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_ADataTable
    
    Private tableREL_CONVENIOSTAXASDIVERSOS As REL_CONVENIOSTAXASDIVERSOSDataTable
    
    Private tableREL_CODIGOS_ITENSSERV As REL_CODIGOS_ITENSSERVDataTable
    
    Private tableREL_QTD_UNIDADES_CONSUMIDORAS As REL_QTD_UNIDADES_CONSUMIDORASDataTable
    
    Private _schemaSerializationMode As Global.System.Data.SchemaSerializationMode = Global.System.Data.SchemaSerializationMode.IncludeSchema
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
    Public Sub New()
        MyBase.New
        Me.BeginInit
        Me.InitClass
        Dim schemaChangedHandler As Global.System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
        AddHandler MyBase.Tables.CollectionChanged, schemaChangedHandler
        AddHandler MyBase.Relations.CollectionChanged, schemaChangedHandler
        Me.EndInit
    End Sub
    
End Class
