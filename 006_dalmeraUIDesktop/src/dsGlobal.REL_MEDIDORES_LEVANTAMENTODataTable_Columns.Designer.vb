Partial Public Class dsGlobal
    Inherits Global.System.Data.DataSet
    
    <Global.System.Serializable(),  _
     Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema")>  _
    Partial Public Class REL_MEDIDORES_LEVANTAMENTODataTable
        Inherits Global.System.Data.TypedTableBase(Of REL_MEDIDORES_LEVANTAMENTORow)
        
        Private columnZONA As Global.System.Data.DataColumn
        
        Private columnLIVRO As Global.System.Data.DataColumn
        
        Private columnCONTA As Global.System.Data.DataColumn
        
        Private columnROTA As Global.System.Data.DataColumn
        
        Private columnINSTAL As Global.System.Data.DataColumn
        
        Private columnENTREGA As Global.System.Data.DataColumn
        
        Private columnBANCO As Global.System.Data.DataColumn
        
        Private columnAGENC As Global.System.Data.DataColumn
        
        Private columnCC As Global.System.Data.DataColumn
        
        Private columnGRUPO As Global.System.Data.DataColumn
        
        Private columnCLAS As Global.System.Data.DataColumn
        
        Private columnFASE As Global.System.Data.DataColumn
        
        Private columnNUM As Global.System.Data.DataColumn
        
        Private columnMARCA As Global.System.Data.DataColumn
        
        Private columnDTAFABMEDIDOR As Global.System.Data.DataColumn
        
        Private columnDTAINSTMEDIDOR As Global.System.Data.DataColumn
        
        Private columnCONST As Global.System.Data.DataColumn
        
        Private columnSITUACAO As Global.System.Data.DataColumn
        
        Private columnULTLEIT As Global.System.Data.DataColumn
        
        Private columnULTCONS As Global.System.Data.DataColumn
        
        Private columnILUM As Global.System.Data.DataColumn
        
        Private columnLEIT As Global.System.Data.DataColumn
        
        Private columnFINAL As Global.System.Data.DataColumn
        
        Private columnMEDKVARH As Global.System.Data.DataColumn
        
        Private columnULTKVARH As Global.System.Data.DataColumn
        
        Private columnCONSTFP As Global.System.Data.DataColumn
        
        Private columnKVARH As Global.System.Data.DataColumn
        
        Private columnCICE As Global.System.Data.DataColumn
        
        Private columnDATA_LIGACAO As Global.System.Data.DataColumn
        
        Private columnDATA_RELIGACAO As Global.System.Data.DataColumn
        
        Private columnDATA_DESLIGAMENTO As Global.System.Data.DataColumn
        
        Private columnDATA_ENTRADA As Global.System.Data.DataColumn
        
        Private columnDATA_CORTE As Global.System.Data.DataColumn
        
        Private columnTENSAO As Global.System.Data.DataColumn
        
        Private columnCARGA As Global.System.Data.DataColumn
        
        Private columnTRANSF As Global.System.Data.DataColumn
        
        Private columnFASELIG As Global.System.Data.DataColumn
        
        Private columnELETROBRAS As Global.System.Data.DataColumn
        
        Private columnFPFIXO As Global.System.Data.DataColumn
        
        Private columnCODEND As Global.System.Data.DataColumn
        
        Private columnEND As Global.System.Data.DataColumn
        
        Private columnCOMPLEMENT As Global.System.Data.DataColumn
        
        Private columnBAIRRO As Global.System.Data.DataColumn
        
        Private columnCIDADE As Global.System.Data.DataColumn
        
        Private columnUF As Global.System.Data.DataColumn
        
        Private columnQUADRA As Global.System.Data.DataColumn
        
        Private columnLOTE As Global.System.Data.DataColumn
        
        Private columnNUMERO As Global.System.Data.DataColumn
        
        Private columnCONS_ID As Global.System.Data.DataColumn
        
        Private columnCONSLOC_ID As Global.System.Data.DataColumn
        
        Private columnFLGRES As Global.System.Data.DataColumn
        
        Private columnUNID_ID As Global.System.Data.DataColumn
        
        Private columnITENSESP As Global.System.Data.DataColumn
        
        Private columnTIPOUC As Global.System.Data.DataColumn
        
        Private columnCEP As Global.System.Data.DataColumn
        
        Private columnTA As Global.System.Data.DataColumn
        
        Private columnARREDONDA As Global.System.Data.DataColumn
        
        Private columnARREDONDA_ANT As Global.System.Data.DataColumn
        
        Private columnHISTORICO As Global.System.Data.DataColumn
        
        Private columnDIAVENC As Global.System.Data.DataColumn
        
        Private columnFORMULA_CIP As Global.System.Data.DataColumn
        
        Private columnSOCIAL As Global.System.Data.DataColumn
        
        Private columnIDCNAE As Global.System.Data.DataColumn
        
        Private columnLOCALIDADE As Global.System.Data.DataColumn
        
        Private columnCODEND_ENTREGA As Global.System.Data.DataColumn
        
        Private columnEND_ENTREGA As Global.System.Data.DataColumn
        
        Private columnNUM_ENTREGA As Global.System.Data.DataColumn
        
        Private columnBAI_ENTREGA As Global.System.Data.DataColumn
        
        Private columnCOMPL_ENTREGA As Global.System.Data.DataColumn
        
        Private columnDIS_ENTREGA As Global.System.Data.DataColumn
        
        Private columnCID_ENTREGA As Global.System.Data.DataColumn
        
        Private columnUF_ENTREGA As Global.System.Data.DataColumn
        
        Private columnQUA_ENTREGA As Global.System.Data.DataColumn
        
        Private columnLOT_ENTREGA As Global.System.Data.DataColumn
        
        Private columnCEP_ENTREGA As Global.System.Data.DataColumn
        
        Private columnCPF_CNPJ As Global.System.Data.DataColumn
        
        Private columnRG As Global.System.Data.DataColumn
        
        Private columnINSC As Global.System.Data.DataColumn
        
        Private columnPESSOA As Global.System.Data.DataColumn
        
        Private columnNOME As Global.System.Data.DataColumn
        
        Private columnCIRCUITO As Global.System.Data.DataColumn
        
        Private columnDISJUNTOR As Global.System.Data.DataColumn
        
        Private columnDISTRITO As Global.System.Data.DataColumn
        
        Private columnAREA As Global.System.Data.DataColumn
        
        Private columnLACRE As Global.System.Data.DataColumn
        
        Private columnRESIDUO_CONSUMO As Global.System.Data.DataColumn
        
        Private columnDECAP_NUM As Global.System.Data.DataColumn
        
        Private columnDECAP_DATA As Global.System.Data.DataColumn
        
        Private columnBANARREC As Global.System.Data.DataColumn
        
        Private columnAP_SAUDE As Global.System.Data.DataColumn
        
        Private columnLUZ_TODOS As Global.System.Data.DataColumn
        
        Private columnRES694 As Global.System.Data.DataColumn
        
        Private columnISENTO As Global.System.Data.DataColumn
        
        Private columnALTA_TENSAO As Global.System.Data.DataColumn
        
        Private columnTP_LIGACAO As Global.System.Data.DataColumn
        
        Private columnSOLICITANTE As Global.System.Data.DataColumn
        
        Private columnAGRUPA As Global.System.Data.DataColumn
        
        Private columnAGRUPA_ZONA As Global.System.Data.DataColumn
        
        Private columnAGRUPA_LIVRO As Global.System.Data.DataColumn
        
        Private columnAGRUPA_CONTA As Global.System.Data.DataColumn
        
        Private columnBXRENDA As Global.System.Data.DataColumn
        
        Private columnREGIAO As Global.System.Data.DataColumn
        
        Private columnSGDENVIO As Global.System.Data.DataColumn
        
        Private columnBX0402 As Global.System.Data.DataColumn
        
        Private columnPAGTO_DUVIDOSO As Global.System.Data.DataColumn
        
        Private columnID_BCO_ANT As Global.System.Data.DataColumn
        
        Private columnID_BCO_ATUAL As Global.System.Data.DataColumn
        
        Private columnCOMPROVANTE_RURAL As Global.System.Data.DataColumn
        
        Private columnJUL2010 As Global.System.Data.DataColumn
        
        Private columnIDTIPO_MEDIDOR As Global.System.Data.DataColumn
        
        Private columnMODELO As Global.System.Data.DataColumn
        
        Private columnIDCONDUTOR As Global.System.Data.DataColumn
        
        Private columnCOMPRIMENTO_FIO As Global.System.Data.DataColumn
        
        Private columnCOD_TIPO_MEDICAO As Global.System.Data.DataColumn
        
        Private columnTIPO_MEDICAO As Global.System.Data.DataColumn
        
        Private columnIDTIPO_PADRAO_MEDICAO As Global.System.Data.DataColumn
        
        Private columnTC_RELACAO_PRIMARIA As Global.System.Data.DataColumn
        
        Private columnTC_RELACAO_SECUNDARIA As Global.System.Data.DataColumn
        
        Private columnTP_RELACAO_PRIMARIA As Global.System.Data.DataColumn
        
        Private columnTP_RELACAO_SECUNDARIA As Global.System.Data.DataColumn
        
        Private columnIDALIMENTADOR As Global.System.Data.DataColumn
        
        Private columnIDCORRENTE As Global.System.Data.DataColumn
        
        Private columnESTUFA As Global.System.Data.DataColumn
        
        Private columnRAMAL As Global.System.Data.DataColumn
        
        Private columnDATA_RAMAL As Global.System.Data.DataColumn
        
        Private columnCLIENTEPENDENTE As Global.System.Data.DataColumn
        
        Private columnFLG_AVISO_DEBITO As Global.System.Data.DataColumn
        
        Private columnIDMEDIDOR As Global.System.Data.DataColumn
        
        Private columnCAP As Global.System.Data.DataColumn
        
        Private columnCFOP As Global.System.Data.DataColumn
        
        Private columnDAP As Global.System.Data.DataColumn
        
        Private columnENCARGO As Global.System.Data.DataColumn
        
        Private columnFLG_SAZONAL As Global.System.Data.DataColumn
        
        Private columnFONE As Global.System.Data.DataColumn
        
        Private columnMAIOR As Global.System.Data.DataColumn
        
        Private columnMAXIMO As Global.System.Data.DataColumn
        
        Private columnPERC As Global.System.Data.DataColumn
        
        Private columnPERC_RETENCAO As Global.System.Data.DataColumn
        
        Private columnQH As Global.System.Data.DataColumn
        
        Private columnCONST_CONS_FP As Global.System.Data.DataColumn
        
        Private columnCONST_CONS_P As Global.System.Data.DataColumn
        
        Private columnCONST_CONSUMO As Global.System.Data.DataColumn
        
        Private columnCONST_DEMANDA As Global.System.Data.DataColumn
        
        Private columnCONST_DEMANDA_FP As Global.System.Data.DataColumn
        
        Private columnCONST_KVARH As Global.System.Data.DataColumn
        
        Private columnCONST_KVARH_FP As Global.System.Data.DataColumn
        
        Private columnCONST_KVARH_P As Global.System.Data.DataColumn
        
        Private columnCONST_RESERVADO As Global.System.Data.DataColumn
        
        Private columnCONSTKVFP As Global.System.Data.DataColumn
        
        Private columnCONSTKVP As Global.System.Data.DataColumn
        
        Private columnDATA_CONTRATO_DEMANDA As Global.System.Data.DataColumn
        
        Private columnDEM_CONTR_FP As Global.System.Data.DataColumn
        
        Private columnDEM_CONTR_PONTA As Global.System.Data.DataColumn
        
        Private columnDEMALIDA As Global.System.Data.DataColumn
        
        Private columnDEMANDA As Global.System.Data.DataColumn
        
        Private columnDEMANDA_CONTR As Global.System.Data.DataColumn
        
        Private columnDEMANDAANT As Global.System.Data.DataColumn
        
        Private columnDMCR As Global.System.Data.DataColumn
        
        Private columnDP12 As Global.System.Data.DataColumn
        
        Private columnELETR As Global.System.Data.DataColumn
        
        Private columnICMS_DEMANDA_LIDA As Global.System.Data.DataColumn
        
        Private columnICMS_DIFERIDO As Global.System.Data.DataColumn
        
        Private columnICMS_ISENTO_DEMANDA As Global.System.Data.DataColumn
        
        Private columnKVAR As Global.System.Data.DataColumn
        
        Private columnKVARHFPN As Global.System.Data.DataColumn
        
        Private columnKVARHPN As Global.System.Data.DataColumn
        
        Private columnKVARKN As Global.System.Data.DataColumn
        
        Private columnKVARKNANT As Global.System.Data.DataColumn
        
        Private columnLEITANT As Global.System.Data.DataColumn
        
        Private columnLEITDEMA As Global.System.Data.DataColumn
        
        Private columnLEITREATIVO As Global.System.Data.DataColumn
        
        Private columnLIVREESPECIAL As Global.System.Data.DataColumn
        
        Private columnMEDKW As Global.System.Data.DataColumn
        
        Private columnCNAE As Global.System.Data.DataColumn
        
        Private columnIDCCEE As Global.System.Data.DataColumn
        
        Private columnULTLEIT_REVERSO As Global.System.Data.DataColumn
        
        Private columnULTLEIT_REVERSO_P As Global.System.Data.DataColumn
        
        Private columnULTLEIT_REVERSO_I As Global.System.Data.DataColumn
        
        Private columnULTLEIT_REVERSO_FP As Global.System.Data.DataColumn
        
        Private columnMICRO_GERACAO As Global.System.Data.DataColumn
        
        Private columnKWH_REVERSO_RES As Global.System.Data.DataColumn
        
        Private columnKWH_REVERSO_RES_P As Global.System.Data.DataColumn
        
        Private columnKWH_REVERSO_RES_I As Global.System.Data.DataColumn
        
        Private columnKWH_REVERSO_RES_FP As Global.System.Data.DataColumn
        
        Private columnPARCIALMENTE_CATIVO As Global.System.Data.DataColumn
        
        Private columnDEMANDA_CONTR_ANTERIOR As Global.System.Data.DataColumn
        
        Private columnDEM_CONTR_PONTA_ANTERIOR As Global.System.Data.DataColumn
        
        Private columnDEM_CONTR_FP_ANTERIOR As Global.System.Data.DataColumn
        
        Private columnPERIODO_TESTE As Global.System.Data.DataColumn
        
        Private columnMEDKVARK As Global.System.Data.DataColumn
        
        Private columnANTRESERV As Global.System.Data.DataColumn
        
        Private columnARREDONDA_TEMP As Global.System.Data.DataColumn
        
        Private columnATURESERV As Global.System.Data.DataColumn
        
        Private columnCOD_TIPO_MEDIDOR As Global.System.Data.DataColumn
        
        Private columnDTAUTODEC As Global.System.Data.DataColumn
        
        Private columnFLG_ALIQUOTADIF As Global.System.Data.DataColumn
        
        Private columnISENTOREATIVO As Global.System.Data.DataColumn
        
        Private columnMEDIMEC As Global.System.Data.DataColumn
        
        Private columnNOVAMECA As Global.System.Data.DataColumn
        
        Private columnNUM_UNIVERSALIZACAO As Global.System.Data.DataColumn
        
        Private columnOBSERVACAO As Global.System.Data.DataColumn
        
        Private columnPAGTO_GOVERNO As Global.System.Data.DataColumn
        
        Private columnRG_ORGAO As Global.System.Data.DataColumn
        
        Private columnRG_UF As Global.System.Data.DataColumn
        
        Private columnTIPO_MEDIDOR As Global.System.Data.DataColumn
        
        Private columnUNIVERSALIZACAO As Global.System.Data.DataColumn
        
        Private columnVECTOPROXMES As Global.System.Data.DataColumn
        
        Private columnVIP_COMERCIAL As Global.System.Data.DataColumn
        
        Private columnVIP_TECNICO As Global.System.Data.DataColumn
        
        Private columnIRRIGACAO_AQUICULTURA As Global.System.Data.DataColumn
        
        Private columnULTLEIT_IRRIGANTE As Global.System.Data.DataColumn
        
        Private columnKWH_IRRIGANTE_RES As Global.System.Data.DataColumn
        
        Private columnLIVRE_VERDE As Global.System.Data.DataColumn
        
        Private columnULTLEIT_DESLIGAMENTO As Global.System.Data.DataColumn
        
        Private columnLIVRE_LEITURA_CONSUMO As Global.System.Data.DataColumn
        
        Private columnINI_PERIODO_TESTE As Global.System.Data.DataColumn
        
        Private columnFIM_PERIODO_TESTE As Global.System.Data.DataColumn
        
        Private columnULT_LEIT_CORTE As Global.System.Data.DataColumn
        
        Private columnLATITUDE As Global.System.Data.DataColumn
        
        Private columnLONGITUDE As Global.System.Data.DataColumn
        
        Private columnIRR_HR_INI As Global.System.Data.DataColumn
        
        Private columnIRR_HR_FIM As Global.System.Data.DataColumn
        
        Private columnTARIFA_BRANCA As Global.System.Data.DataColumn
        
        Private columnREATIVO As Global.System.Data.DataColumn
        
        Private columnISENTO_ICMS_TUSD As Global.System.Data.DataColumn
        
        Private columnENVIO_COB_JUDICIAL As Global.System.Data.DataColumn
        
        Private columnBLOQUEA_SEG_VIA_FAT As Global.System.Data.DataColumn
        
        Private columnBLOQUEA_RELIGACAO As Global.System.Data.DataColumn
        
        Private columnULT_LEIT_KWH_P As Global.System.Data.DataColumn
        
        Private columnULT_LEIT_KWH_I As Global.System.Data.DataColumn
        
        Private columnULT_LEIT_KWH_FP As Global.System.Data.DataColumn
        
        Private columnULT_LEIT_KW_P As Global.System.Data.DataColumn
        
        Private columnULT_LEIT_KW_FP As Global.System.Data.DataColumn
        
        Private columnULT_LEIT_KVARH_P As Global.System.Data.DataColumn
        
        Private columnULT_LEIT_KVARH_I As Global.System.Data.DataColumn
        
        Private columnULT_LEIT_KVARH_FP As Global.System.Data.DataColumn
        
        Private columnULT_CONS_KWH_P As Global.System.Data.DataColumn
        
        Private columnULT_CONS_KWH_I As Global.System.Data.DataColumn
        
        Private columnULT_CONS_KWH_FP As Global.System.Data.DataColumn
        
        Private columnULT_CONS_KW_P As Global.System.Data.DataColumn
        
        Private columnULT_CONS_KW_FP As Global.System.Data.DataColumn
        
        Private columnULT_CONS_KVARH_P As Global.System.Data.DataColumn
        
        Private columnULT_CONS_KVARH_I As Global.System.Data.DataColumn
        
        Private columnULT_CONS_KVARH_FP As Global.System.Data.DataColumn
        
        Private columnKWH_RES_P As Global.System.Data.DataColumn
        
        Private columnKWH_RES_I As Global.System.Data.DataColumn
        
        Private columnKWH_RES_FP As Global.System.Data.DataColumn
        
        Private columnULT_LEIT_IRRIGANTE_P As Global.System.Data.DataColumn
        
        Private columnULT_LEIT_IRRIGANTE_I As Global.System.Data.DataColumn
        
        Private columnULT_LEIT_IRRIGANTE_FP As Global.System.Data.DataColumn
        
        Private columnKWH_IRRIGANTE_RES_P As Global.System.Data.DataColumn
        
        Private columnKWH_IRRIGANTE_RES_I As Global.System.Data.DataColumn
        
        Private columnKWH_IRRIGANTE_RES_FP As Global.System.Data.DataColumn
        
        Private columnULT_LEIT_DESLIGAMENTO_P As Global.System.Data.DataColumn
        
        Private columnULT_LEIT_DESLIGAMENTO_I As Global.System.Data.DataColumn
        
        Private columnULT_LEIT_DESLIGAMENTO_FP As Global.System.Data.DataColumn
        
        Private columnULT_LEIT_CORTE_P As Global.System.Data.DataColumn
        
        Private columnULT_LEIT_CORTE_I As Global.System.Data.DataColumn
        
        Private columnULT_LEIT_CORTE_FP As Global.System.Data.DataColumn
        
        Private columnCONST_KWH_P As Global.System.Data.DataColumn
        
        Private columnCONST_KWH_I As Global.System.Data.DataColumn
        
        Private columnCONST_KWH_FP As Global.System.Data.DataColumn
        
        Private columnCONST_KW_P As Global.System.Data.DataColumn
        
        Private columnCONST_KW_FP As Global.System.Data.DataColumn
        
        Private columnCONST_KVARH_I As Global.System.Data.DataColumn
        
        Private columnCONJUGE_FATURA As Global.System.Data.DataColumn
        
        Private columnCADERNO As Global.System.Data.DataColumn
        
        Private columnSEQUENCIA As Global.System.Data.DataColumn
        
        Private columnIMAGE As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "REL_MEDIDORES_LEVANTAMENTO"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New
            Me.TableName = table.TableName
            If (table.CaseSensitive <> table.DataSet.CaseSensitive) Then
                Me.CaseSensitive = table.CaseSensitive
            End If
            If (table.Locale.ToString <> table.DataSet.Locale.ToString) Then
                Me.Locale = table.Locale
            End If
            If (table.Namespace <> table.DataSet.Namespace) Then
                Me.Namespace = table.Namespace
            End If
            Me.Prefix = table.Prefix
            Me.MinimumCapacity = table.MinimumCapacity
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property ZONAColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnZONA
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property LIVROColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnLIVRO
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property CONTAColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCONTA
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property ROTAColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnROTA
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property INSTALColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnINSTAL
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property ENTREGAColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnENTREGA
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property BANCOColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBANCO
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property AGENCColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAGENC
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property CCColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCC
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property GRUPOColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnGRUPO
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property CLASColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCLAS
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property FASEColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnFASE
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property NUMColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnNUM
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property MARCAColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnMARCA
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property DTAFABMEDIDORColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDTAFABMEDIDOR
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property DTAINSTMEDIDORColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDTAINSTMEDIDOR
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property CONSTColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCONST
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property SITUACAOColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSITUACAO
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property ULTLEITColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnULTLEIT
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property ULTCONSColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnULTCONS
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property ILUMColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnILUM
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property LEITColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnLEIT
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property FINALColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnFINAL
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property MEDKVARHColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnMEDKVARH
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property ULTKVARHColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnULTKVARH
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property CONSTFPColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCONSTFP
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property KVARHColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnKVARH
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property CICEColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCICE
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property DATA_LIGACAOColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDATA_LIGACAO
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property DATA_RELIGACAOColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDATA_RELIGACAO
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property DATA_DESLIGAMENTOColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDATA_DESLIGAMENTO
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property DATA_ENTRADAColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDATA_ENTRADA
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property DATA_CORTEColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDATA_CORTE
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property TENSAOColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTENSAO
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property CARGAColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCARGA
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property TRANSFColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTRANSF
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property FASELIGColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnFASELIG
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property ELETROBRASColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnELETROBRAS
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property FPFIXOColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnFPFIXO
            End Get
        End Property
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event REL_MEDIDORES_LEVANTAMENTORowChanging As REL_MEDIDORES_LEVANTAMENTORowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event REL_MEDIDORES_LEVANTAMENTORowChanged As REL_MEDIDORES_LEVANTAMENTORowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event REL_MEDIDORES_LEVANTAMENTORowDeleting As REL_MEDIDORES_LEVANTAMENTORowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event REL_MEDIDORES_LEVANTAMENTORowDeleted As REL_MEDIDORES_LEVANTAMENTORowChangeEventHandler
        
    End Class
    
End Class
