Option Strict Off
Option Explicit On

Partial Public Class dsGlobal
    Inherits Global.System.Data.DataSet
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
    Protected Overrides Sub ReadXmlSerializable(ByVal reader As Global.System.Xml.XmlReader)
        If (Me.DetermineSchemaSerializationMode(reader) = Global.System.Data.SchemaSerializationMode.IncludeSchema) Then
            Me.Reset
            Dim ds As Global.System.Data.DataSet = New Global.System.Data.DataSet()
            ds.ReadXml(reader)
            If (Not (ds.Tables("REL_INDICADOR_CONTINUIDADE")) Is Nothing) Then
                MyBase.Tables.Add(New REL_INDICADOR_CONTINUIDADEDataTable(ds.Tables("REL_INDICADOR_CONTINUIDADE")))
            End If
            If (Not (ds.Tables("REL_MEDIDORES_LEVANTAMENTO")) Is Nothing) Then
                MyBase.Tables.Add(New REL_MEDIDORES_LEVANTAMENTODataTable(ds.Tables("REL_MEDIDORES_LEVANTAMENTO")))
            End If
            If (Not (ds.Tables("REL_MEDIDORES_LEVANTAMENTO_TIPO_FASES")) Is Nothing) Then
                MyBase.Tables.Add(New REL_MEDIDORES_LEVANTAMENTO_TIPO_FASESDataTable(ds.Tables("REL_MEDIDORES_LEVANTAMENTO_TIPO_FASES")))
            End If
            If (Not (ds.Tables("REL_MEDIDORES_LEVANTAMENTO_TIPO_MEDIDOR")) Is Nothing) Then
                MyBase.Tables.Add(New REL_MEDIDORES_LEVANTAMENTO_TIPO_MEDIDORDataTable(ds.Tables("REL_MEDIDORES_LEVANTAMENTO_TIPO_MEDIDOR")))
            End If
            If (Not (ds.Tables("REL_MEDIDORES_LEVANTAMENTO_TIPO_GRANDEZA_MEDIDA")) Is Nothing) Then
                MyBase.Tables.Add(New REL_MEDIDORES_LEVANTAMENTO_TIPO_GRANDEZA_MEDIDADataTable(ds.Tables("REL_MEDIDORES_LEVANTAMENTO_TIPO_GRANDEZA_MEDIDA")))
            End If
            If (Not (ds.Tables("REL_FATURAS_CANCELADAS")) Is Nothing) Then
                MyBase.Tables.Add(New REL_FATURAS_CANCELADASDataTable(ds.Tables("REL_FATURAS_CANCELADAS")))
            End If
            If (Not (ds.Tables("REL_REATIVOS_DEMANDA_ULTRAPASSAGEM")) Is Nothing) Then
                MyBase.Tables.Add(New REL_REATIVOS_DEMANDA_ULTRAPASSAGEMDataTable(ds.Tables("REL_REATIVOS_DEMANDA_ULTRAPASSAGEM")))
            End If
            If (Not (ds.Tables("REL_FINALIZAR_ROTAS")) Is Nothing) Then
                MyBase.Tables.Add(New REL_FINALIZAR_ROTASDataTable(ds.Tables("REL_FINALIZAR_ROTAS")))
            End If
            If (Not (ds.Tables("REL_RECEITA_BANDEIRA")) Is Nothing) Then
                MyBase.Tables.Add(New REL_RECEITA_BANDEIRADataTable(ds.Tables("REL_RECEITA_BANDEIRA")))
            End If
            If (Not (ds.Tables("REL_FATURA_PRITAVEX_GRUPO_B_BARRAS")) Is Nothing) Then
                MyBase.Tables.Add(New REL_FATURA_PRITAVEX_GRUPO_B_BARRASDataTable(ds.Tables("REL_FATURA_PRITAVEX_GRUPO_B_BARRAS")))
            End If
            If (Not (ds.Tables("REL_FATURA_PRITAVEX_GRUPO_B_VERSO")) Is Nothing) Then
                MyBase.Tables.Add(New REL_FATURA_PRITAVEX_GRUPO_B_VERSODataTable(ds.Tables("REL_FATURA_PRITAVEX_GRUPO_B_VERSO")))
            End If
            If (Not (ds.Tables("REL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_B")) Is Nothing) Then
                MyBase.Tables.Add(New REL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_BDataTable(ds.Tables("REL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_B")))
            End If
            If (Not (ds.Tables("REL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_C")) Is Nothing) Then
                MyBase.Tables.Add(New REL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_CDataTable(ds.Tables("REL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_C")))
            End If
            If (Not (ds.Tables("REL_FATURA_PRITAVEX_GRUPO_B_B")) Is Nothing) Then
                MyBase.Tables.Add(New REL_FATURA_PRITAVEX_GRUPO_B_BDataTable(ds.Tables("REL_FATURA_PRITAVEX_GRUPO_B_B")))
            End If
            If (Not (ds.Tables("REL_LEITURA_MANUAL")) Is Nothing) Then
                MyBase.Tables.Add(New REL_LEITURA_MANUALDataTable(ds.Tables("REL_LEITURA_MANUAL")))
            End If
            If (Not (ds.Tables("REL_LEITURA_NAO_EFETUADA")) Is Nothing) Then
                MyBase.Tables.Add(New REL_LEITURA_NAO_EFETUADADataTable(ds.Tables("REL_LEITURA_NAO_EFETUADA")))
            End If
            If (Not (ds.Tables("REL_RECEBIMENTO_AUTOMATICO")) Is Nothing) Then
                MyBase.Tables.Add(New REL_RECEBIMENTO_AUTOMATICODataTable(ds.Tables("REL_RECEBIMENTO_AUTOMATICO")))
            End If
            If (Not (ds.Tables("REL_LEITURA_GRUPO_A")) Is Nothing) Then
                MyBase.Tables.Add(New REL_LEITURA_GRUPO_ADataTable(ds.Tables("REL_LEITURA_GRUPO_A")))
            End If
            If (Not (ds.Tables("REL_RECEBIMENTO_AUTOMATICO_DEB")) Is Nothing) Then
                MyBase.Tables.Add(New REL_RECEBIMENTO_AUTOMATICO_DEBDataTable(ds.Tables("REL_RECEBIMENTO_AUTOMATICO_DEB")))
            End If
            If (Not (ds.Tables("REL_TEMP_OCORRENCIAS")) Is Nothing) Then
                MyBase.Tables.Add(New REL_TEMP_OCORRENCIASDataTable(ds.Tables("REL_TEMP_OCORRENCIAS")))
            End If
            If (Not (ds.Tables("REL_RECEBIMENTO_MANUAL")) Is Nothing) Then
                MyBase.Tables.Add(New REL_RECEBIMENTO_MANUALDataTable(ds.Tables("REL_RECEBIMENTO_MANUAL")))
            End If
            If (Not (ds.Tables("REL_RECIBO_PAGTO_DUPLICIDADE")) Is Nothing) Then
                MyBase.Tables.Add(New REL_RECIBO_PAGTO_DUPLICIDADEDataTable(ds.Tables("REL_RECIBO_PAGTO_DUPLICIDADE")))
            End If
            If (Not (ds.Tables("REL_LISTAGEM_DEVOLUCAO")) Is Nothing) Then
                MyBase.Tables.Add(New REL_LISTAGEM_DEVOLUCAODataTable(ds.Tables("REL_LISTAGEM_DEVOLUCAO")))
            End If
            If (Not (ds.Tables("REL_AUTORIZACAO_DEBITOS")) Is Nothing) Then
                MyBase.Tables.Add(New REL_AUTORIZACAO_DEBITOSDataTable(ds.Tables("REL_AUTORIZACAO_DEBITOS")))
            End If
            If (Not (ds.Tables("REL_FECHAMENTO_FATURAMENTO_2")) Is Nothing) Then
                MyBase.Tables.Add(New REL_FECHAMENTO_FATURAMENTO_2DataTable(ds.Tables("REL_FECHAMENTO_FATURAMENTO_2")))
            End If
            If (Not (ds.Tables("REL_RECLAMACAO")) Is Nothing) Then
                MyBase.Tables.Add(New REL_RECLAMACAODataTable(ds.Tables("REL_RECLAMACAO")))
            End If
            If (Not (ds.Tables("REL_EXTRATO")) Is Nothing) Then
                MyBase.Tables.Add(New REL_EXTRATODataTable(ds.Tables("REL_EXTRATO")))
            End If
            If (Not (ds.Tables("REL_EXTRATO_FATURAS_ABERTO")) Is Nothing) Then
                MyBase.Tables.Add(New REL_EXTRATO_FATURAS_ABERTODataTable(ds.Tables("REL_EXTRATO_FATURAS_ABERTO")))
            End If
            If (Not (ds.Tables("REL_EXTRATO_ULTIMAS_FATURAS")) Is Nothing) Then
                MyBase.Tables.Add(New REL_EXTRATO_ULTIMAS_FATURASDataTable(ds.Tables("REL_EXTRATO_ULTIMAS_FATURAS")))
            End If
            If (Not (ds.Tables("REL_EXTRATO_CONSUMO_FATURADOS")) Is Nothing) Then
                MyBase.Tables.Add(New REL_EXTRATO_CONSUMO_FATURADOSDataTable(ds.Tables("REL_EXTRATO_CONSUMO_FATURADOS")))
            End If
            If (Not (ds.Tables("REL_EXTRATO_FATURAS_RESERVA")) Is Nothing) Then
                MyBase.Tables.Add(New REL_EXTRATO_FATURAS_RESERVADataTable(ds.Tables("REL_EXTRATO_FATURAS_RESERVA")))
            End If
            If (Not (ds.Tables("REL_EXTRATO_CONSUMO_FATURADOS_A")) Is Nothing) Then
                MyBase.Tables.Add(New REL_EXTRATO_CONSUMO_FATURADOS_ADataTable(ds.Tables("REL_EXTRATO_CONSUMO_FATURADOS_A")))
            End If
            If (Not (ds.Tables("REL_OS_ARREC")) Is Nothing) Then
                MyBase.Tables.Add(New REL_OS_ARRECDataTable(ds.Tables("REL_OS_ARREC")))
            End If
            If (Not (ds.Tables("REL_SOLSERV")) Is Nothing) Then
                MyBase.Tables.Add(New REL_SOLSERVDataTable(ds.Tables("REL_SOLSERV")))
            End If
            If (Not (ds.Tables("REL_OS_CARGA")) Is Nothing) Then
                MyBase.Tables.Add(New REL_OS_CARGADataTable(ds.Tables("REL_OS_CARGA")))
            End If
            If (Not (ds.Tables("REL_TIPO_FASES")) Is Nothing) Then
                MyBase.Tables.Add(New REL_TIPO_FASESDataTable(ds.Tables("REL_TIPO_FASES")))
            End If
            If (Not (ds.Tables("REL_TIPO_MEDIDOR")) Is Nothing) Then
                MyBase.Tables.Add(New REL_TIPO_MEDIDORDataTable(ds.Tables("REL_TIPO_MEDIDOR")))
            End If
            If (Not (ds.Tables("REL_TIPO_GRANDEZA_MEDIDA")) Is Nothing) Then
                MyBase.Tables.Add(New REL_TIPO_GRANDEZA_MEDIDADataTable(ds.Tables("REL_TIPO_GRANDEZA_MEDIDA")))
            End If
            If (Not (ds.Tables("REL_REAVISO")) Is Nothing) Then
                MyBase.Tables.Add(New REL_REAVISODataTable(ds.Tables("REL_REAVISO")))
            End If
            If (Not (ds.Tables("REL_CORTES")) Is Nothing) Then
                MyBase.Tables.Add(New REL_CORTESDataTable(ds.Tables("REL_CORTES")))
            End If
            If (Not (ds.Tables("REL_ARRECADACAO_RECEBIMENTO_1")) Is Nothing) Then
                MyBase.Tables.Add(New REL_ARRECADACAO_RECEBIMENTO_1DataTable(ds.Tables("REL_ARRECADACAO_RECEBIMENTO_1")))
            End If
            If (Not (ds.Tables("REL_ARRECADACAO_RECEBIMENTO_2")) Is Nothing) Then
                MyBase.Tables.Add(New REL_ARRECADACAO_RECEBIMENTO_2DataTable(ds.Tables("REL_ARRECADACAO_RECEBIMENTO_2")))
            End If
            If (Not (ds.Tables("REL_REAVISO_CORTADOS")) Is Nothing) Then
                MyBase.Tables.Add(New REL_REAVISO_CORTADOSDataTable(ds.Tables("REL_REAVISO_CORTADOS")))
            End If
            If (Not (ds.Tables("REL_REAVISO_ESTATISTICO_QTD")) Is Nothing) Then
                MyBase.Tables.Add(New REL_REAVISO_ESTATISTICO_QTDDataTable(ds.Tables("REL_REAVISO_ESTATISTICO_QTD")))
            End If
            If (Not (ds.Tables("REL_REAVISO_ESTATISTICO_VLR")) Is Nothing) Then
                MyBase.Tables.Add(New REL_REAVISO_ESTATISTICO_VLRDataTable(ds.Tables("REL_REAVISO_ESTATISTICO_VLR")))
            End If
            If (Not (ds.Tables("REL_REAVISO_ESTATISTICO_QTD_VLR")) Is Nothing) Then
                MyBase.Tables.Add(New REL_REAVISO_ESTATISTICO_QTD_VLRDataTable(ds.Tables("REL_REAVISO_ESTATISTICO_QTD_VLR")))
            End If
            If (Not (ds.Tables("REL_CONSUMIDORES_ABERTO_MES_1")) Is Nothing) Then
                MyBase.Tables.Add(New REL_CONSUMIDORES_ABERTO_MES_1DataTable(ds.Tables("REL_CONSUMIDORES_ABERTO_MES_1")))
            End If
            If (Not (ds.Tables("REL_CONSUMIDORES_ABERTO_MES_2")) Is Nothing) Then
                MyBase.Tables.Add(New REL_CONSUMIDORES_ABERTO_MES_2DataTable(ds.Tables("REL_CONSUMIDORES_ABERTO_MES_2")))
            End If
            If (Not (ds.Tables("REL_DECLARACAO_DEBITO")) Is Nothing) Then
                MyBase.Tables.Add(New REL_DECLARACAO_DEBITODataTable(ds.Tables("REL_DECLARACAO_DEBITO")))
            End If
            If (Not (ds.Tables("REL_DECLARACAO_DEBITO_FATURAS")) Is Nothing) Then
                MyBase.Tables.Add(New REL_DECLARACAO_DEBITO_FATURASDataTable(ds.Tables("REL_DECLARACAO_DEBITO_FATURAS")))
            End If
            If (Not (ds.Tables("REL_ICMS_PIS_COFINS")) Is Nothing) Then
                MyBase.Tables.Add(New REL_ICMS_PIS_COFINSDataTable(ds.Tables("REL_ICMS_PIS_COFINS")))
            End If
            If (Not (ds.Tables("REL_CONTRATO_LIGACAO")) Is Nothing) Then
                MyBase.Tables.Add(New REL_CONTRATO_LIGACAODataTable(ds.Tables("REL_CONTRATO_LIGACAO")))
            End If
            If (Not (ds.Tables("REL_ARRECADACAO_RECEBIMENTO_DIA_BANCO")) Is Nothing) Then
                MyBase.Tables.Add(New REL_ARRECADACAO_RECEBIMENTO_DIA_BANCODataTable(ds.Tables("REL_ARRECADACAO_RECEBIMENTO_DIA_BANCO")))
            End If
            If (Not (ds.Tables("REL_RECEITA_BANDEIRA_TELA")) Is Nothing) Then
                MyBase.Tables.Add(New REL_RECEITA_BANDEIRA_TELADataTable(ds.Tables("REL_RECEITA_BANDEIRA_TELA")))
            End If
            If (Not (ds.Tables("REL_RECEITA_BANDEIRA_TELA_2")) Is Nothing) Then
                MyBase.Tables.Add(New REL_RECEITA_BANDEIRA_TELA_2DataTable(ds.Tables("REL_RECEITA_BANDEIRA_TELA_2")))
            End If
            If (Not (ds.Tables("REL_RENDA_NAOFATURADA")) Is Nothing) Then
                MyBase.Tables.Add(New REL_RENDA_NAOFATURADADataTable(ds.Tables("REL_RENDA_NAOFATURADA")))
            End If
            If (Not (ds.Tables("REL_RENDA_NAOFATURADA_TOTAL")) Is Nothing) Then
                MyBase.Tables.Add(New REL_RENDA_NAOFATURADA_TOTALDataTable(ds.Tables("REL_RENDA_NAOFATURADA_TOTAL")))
            End If
            If (Not (ds.Tables("REL_RETENCAO")) Is Nothing) Then
                MyBase.Tables.Add(New REL_RETENCAODataTable(ds.Tables("REL_RETENCAO")))
            End If
            If (Not (ds.Tables("REL_PLANILHA_BXRENDA_TOTAL")) Is Nothing) Then
                MyBase.Tables.Add(New REL_PLANILHA_BXRENDA_TOTALDataTable(ds.Tables("REL_PLANILHA_BXRENDA_TOTAL")))
            End If
            If (Not (ds.Tables("REL_CONSUMIDORES_BAIXA_RENDA")) Is Nothing) Then
                MyBase.Tables.Add(New REL_CONSUMIDORES_BAIXA_RENDADataTable(ds.Tables("REL_CONSUMIDORES_BAIXA_RENDA")))
            End If
            If (Not (ds.Tables("REL_PLANILHA_BAIXA_RENDA")) Is Nothing) Then
                MyBase.Tables.Add(New REL_PLANILHA_BAIXA_RENDADataTable(ds.Tables("REL_PLANILHA_BAIXA_RENDA")))
            End If
            If (Not (ds.Tables("REL_PLANILHA_BAIXA_RENDA_TOTAL")) Is Nothing) Then
                MyBase.Tables.Add(New REL_PLANILHA_BAIXA_RENDA_TOTALDataTable(ds.Tables("REL_PLANILHA_BAIXA_RENDA_TOTAL")))
            End If
            If (Not (ds.Tables("REL_SAMP_NOVO_BAIXA_RENDA")) Is Nothing) Then
                MyBase.Tables.Add(New REL_SAMP_NOVO_BAIXA_RENDADataTable(ds.Tables("REL_SAMP_NOVO_BAIXA_RENDA")))
            End If
            If (Not (ds.Tables("REL_FATURA_PRITAVEX_BOLETO")) Is Nothing) Then
                MyBase.Tables.Add(New REL_FATURA_PRITAVEX_BOLETODataTable(ds.Tables("REL_FATURA_PRITAVEX_BOLETO")))
            End If
            If (Not (ds.Tables("REL_INADIMPLENCIA")) Is Nothing) Then
                MyBase.Tables.Add(New REL_INADIMPLENCIADataTable(ds.Tables("REL_INADIMPLENCIA")))
            End If
            If (Not (ds.Tables("REL_ENVIO_E")) Is Nothing) Then
                MyBase.Tables.Add(New REL_ENVIO_EDataTable(ds.Tables("REL_ENVIO_E")))
            End If
            If (Not (ds.Tables("REL_UC_SEM_FATURA")) Is Nothing) Then
                MyBase.Tables.Add(New REL_UC_SEM_FATURADataTable(ds.Tables("REL_UC_SEM_FATURA")))
            End If
            If (Not (ds.Tables("REL_CONS_ABX_ACM_MEDIA")) Is Nothing) Then
                MyBase.Tables.Add(New REL_CONS_ABX_ACM_MEDIADataTable(ds.Tables("REL_CONS_ABX_ACM_MEDIA")))
            End If
            If (Not (ds.Tables("REL_MOV_MICROG")) Is Nothing) Then
                MyBase.Tables.Add(New REL_MOV_MICROGDataTable(ds.Tables("REL_MOV_MICROG")))
            End If
            If (Not (ds.Tables("REL_QTD_CONSUMIDORES")) Is Nothing) Then
                MyBase.Tables.Add(New REL_QTD_CONSUMIDORESDataTable(ds.Tables("REL_QTD_CONSUMIDORES")))
            End If
            If (Not (ds.Tables("REL_ARRECADACAO_RECEBIMENTO_3")) Is Nothing) Then
                MyBase.Tables.Add(New REL_ARRECADACAO_RECEBIMENTO_3DataTable(ds.Tables("REL_ARRECADACAO_RECEBIMENTO_3")))
            End If
            If (Not (ds.Tables("REL_MICRO_X_VINC")) Is Nothing) Then
                MyBase.Tables.Add(New REL_MICRO_X_VINCDataTable(ds.Tables("REL_MICRO_X_VINC")))
            End If
            If (Not (ds.Tables("REL_LEITURA_MENSAL")) Is Nothing) Then
                MyBase.Tables.Add(New REL_LEITURA_MENSALDataTable(ds.Tables("REL_LEITURA_MENSAL")))
            End If
            If (Not (ds.Tables("REL_LOG_LEITURISTA_X_ROTA")) Is Nothing) Then
                MyBase.Tables.Add(New REL_LOG_LEITURISTA_X_ROTADataTable(ds.Tables("REL_LOG_LEITURISTA_X_ROTA")))
            End If
            If (Not (ds.Tables("REL_FATURAS_FILTROS")) Is Nothing) Then
                MyBase.Tables.Add(New REL_FATURAS_FILTROSDataTable(ds.Tables("REL_FATURAS_FILTROS")))
            End If
            If (Not (ds.Tables("REL_ARRECADACAO_RECEBIMENTO_4")) Is Nothing) Then
                MyBase.Tables.Add(New REL_ARRECADACAO_RECEBIMENTO_4DataTable(ds.Tables("REL_ARRECADACAO_RECEBIMENTO_4")))
            End If
            If (Not (ds.Tables("REL_DETALHAMENTO_PDD")) Is Nothing) Then
                MyBase.Tables.Add(New REL_DETALHAMENTO_PDDDataTable(ds.Tables("REL_DETALHAMENTO_PDD")))
            End If
            If (Not (ds.Tables("REL_MOV_MICROG_CLASSE")) Is Nothing) Then
                MyBase.Tables.Add(New REL_MOV_MICROG_CLASSEDataTable(ds.Tables("REL_MOV_MICROG_CLASSE")))
            End If
            If (Not (ds.Tables("REL_FATURAS_PAGAS")) Is Nothing) Then
                MyBase.Tables.Add(New REL_FATURAS_PAGASDataTable(ds.Tables("REL_FATURAS_PAGAS")))
            End If
            If (Not (ds.Tables("REL_PARCELAMENTO")) Is Nothing) Then
                MyBase.Tables.Add(New REL_PARCELAMENTODataTable(ds.Tables("REL_PARCELAMENTO")))
            End If
            If (Not (ds.Tables("REL_PARCELAMENTO_NOTAS")) Is Nothing) Then
                MyBase.Tables.Add(New REL_PARCELAMENTO_NOTASDataTable(ds.Tables("REL_PARCELAMENTO_NOTAS")))
            End If
            If (Not (ds.Tables("REL_PARCELAMENTO_NOTAS_PARC")) Is Nothing) Then
                MyBase.Tables.Add(New REL_PARCELAMENTO_NOTAS_PARCDataTable(ds.Tables("REL_PARCELAMENTO_NOTAS_PARC")))
            End If
            If (Not (ds.Tables("REL_PARCELAMENTO_RESUMO")) Is Nothing) Then
                MyBase.Tables.Add(New REL_PARCELAMENTO_RESUMODataTable(ds.Tables("REL_PARCELAMENTO_RESUMO")))
            End If
            If (Not (ds.Tables("REL_FATURA_REAVISO")) Is Nothing) Then
                MyBase.Tables.Add(New REL_FATURA_REAVISODataTable(ds.Tables("REL_FATURA_REAVISO")))
            End If
            If (Not (ds.Tables("REL_FECHAMENTO_FATURAMENTO_1")) Is Nothing) Then
                MyBase.Tables.Add(New REL_FECHAMENTO_FATURAMENTO_1DataTable(ds.Tables("REL_FECHAMENTO_FATURAMENTO_1")))
            End If
            If (Not (ds.Tables("REL_FATURA_PRITAVEX_GRUPO_B_A")) Is Nothing) Then
                MyBase.Tables.Add(New REL_FATURA_PRITAVEX_GRUPO_B_ADataTable(ds.Tables("REL_FATURA_PRITAVEX_GRUPO_B_A")))
            End If
            If (Not (ds.Tables("REL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A")) Is Nothing) Then
                MyBase.Tables.Add(New REL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_ADataTable(ds.Tables("REL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A")))
            End If
            If (Not (ds.Tables("REL_CONVENIOSTAXASDIVERSOS")) Is Nothing) Then
                MyBase.Tables.Add(New REL_CONVENIOSTAXASDIVERSOSDataTable(ds.Tables("REL_CONVENIOSTAXASDIVERSOS")))
            End If
            If (Not (ds.Tables("REL_CODIGOS_ITENSSERV")) Is Nothing) Then
                MyBase.Tables.Add(New REL_CODIGOS_ITENSSERVDataTable(ds.Tables("REL_CODIGOS_ITENSSERV")))
            End If
            If (Not (ds.Tables("REL_QTD_UNIDADES_CONSUMIDORAS")) Is Nothing) Then
                MyBase.Tables.Add(New REL_QTD_UNIDADES_CONSUMIDORASDataTable(ds.Tables("REL_QTD_UNIDADES_CONSUMIDORAS")))
            End If
            Me.DataSetName = ds.DataSetName
            Me.Prefix = ds.Prefix
            Me.Namespace = ds.Namespace
            Me.Locale = ds.Locale
            Me.CaseSensitive = ds.CaseSensitive
            Me.EnforceConstraints = ds.EnforceConstraints
            Me.Merge(ds, false, Global.System.Data.MissingSchemaAction.Add)
            Me.InitVars
        Else
            Me.ReadXml(reader)
            Me.InitVars
        End If
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
    Protected Overrides Function GetSchemaSerializable() As Global.System.Xml.Schema.XmlSchema
        Dim stream As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
        Me.WriteXmlSchema(New Global.System.Xml.XmlTextWriter(stream, Nothing))
        stream.Position = 0
        Return Global.System.Xml.Schema.XmlSchema.Read(New Global.System.Xml.XmlTextReader(stream), Nothing)
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
    Friend Overloads Sub InitVars()
        Me.InitVars(true)
    End Sub
End Class
