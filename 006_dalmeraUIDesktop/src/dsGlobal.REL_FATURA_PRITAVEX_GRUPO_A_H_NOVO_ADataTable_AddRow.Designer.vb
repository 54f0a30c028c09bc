Partial Public Class dsGlobal
    Inherits Global.System.Data.DataSet
    
    Partial Public Class REL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_ADataTable
        Inherits Global.System.Data.TypedTableBase(Of REL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_ARow)
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property EMPRESAFONEColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnEMPRESAFONE
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property EMPRESAEMAILColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnEMPRESAEMAIL
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property EMPRESASITEColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnEMPRESASITE
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property TIPOGDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTIPOGD
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property DECURSOPRAZOColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDECURSOPRAZO
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0"),  _
         Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Default ReadOnly Property Item(ByVal index As Integer) As REL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_ARow
            Get
                Return CType(Me.Rows(index),REL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_ARow)
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overloads Sub AddREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_ARow(ByVal row As REL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_ARow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overloads Function AddREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_ARow(ByVal NUMNF As Integer, ByVal CFOP As Double, ByVal ZONA As String, ByVal LIVRO As String, ByVal CONTA As String, ByVal ROTA As String, ByVal AGENC As String, ByVal CC As String, ByVal VALORTOT As Decimal, ByVal CODCLAS As String, ByVal DESCLASSE As String, ByVal DATAVENC As Date, ByVal BANCO_FATUR As String, ByVal MESANO As String, ByVal NOMECONS As String, ByVal REFCONS As String, ByVal CGC As String, ByVal INSC As String, ByVal RG As String, ByVal CIDADE As String, ByVal DISTRITO As String, ByVal BAIRRO As String, ByVal _END As String, ByVal NUMERO As String, ByVal COMPLEMENT As String, ByVal QUADRA As String, ByVal LOTE As String, ByVal CEP As String, ByVal UF As String, ByVal CID_ENTREGA As String, ByVal DIS_ENTREGA As String, ByVal BAI_ENTREGA As String, ByVal END_ENTREGA As String, ByVal NUM_ENTREGA As String, ByVal COMPL_ENTREGA As String, ByVal QUA_ENTREGA As String, ByVal LOT_ENTREGA As String, ByVal CEP_ENTREGA As String, ByVal UF_ENTREGA As String, ByVal DATAAPR As String, ByVal DATAEMISSAO As Date, ByVal DATAPROXLEIT As Date, ByVal DATALEIT As Date, ByVal DATALEITANT As Date, ByVal TA_CONSP As String, ByVal TA_CONSFP As String, ByVal TA_DEMP As String, ByVal TA_DEMFP As String, ByVal TA_ULTRAP As String, ByVal TA_ULTRAFP As String, ByVal FASE As String, ByVal TA As String, ByVal TENSAO As String, ByVal GRUPO As String, ByVal CODHASH As String, ByVal CONST_DEMANDA As Double, ByVal CONST_DEMANDA_FP As Double, ByVal CONST_CONS_FP As Double, ByVal CONST_CONS_P As Double, ByVal CONST_KVARH_P As Double, ByVal CONST_KVARH_FP As Double, ByVal MEDKW As Double, ByVal MEDKVARK As Double, ByVal ELETR As Double, ByVal PERDA As Double, ByVal FER_P As Double, ByVal FER_FP As Double, ByVal CONSMEDIDOP As Double, ByVal CONSMEDIDOFP As Double, ByVal CONSFATURADOP As Double, ByVal CONSFATURADOFP As Double, ByVal CONSCONTRP As Double, ByVal CONSCONTRFP As Double, ByVal DEMMEDIDAP As Double, ByVal DEMMEDIDAFP As Double, ByVal DEMCONTRP As Double, ByVal DEMCONTRFP As Double, ByVal DEMCONTRPANTERIOR As Double, ByVal DEMCONTRFPANTERIOR As Double, ByVal PERIODO_TESTE As Integer, ByVal DEMFATURP As Double, ByVal DEMFATURFP As Double, ByVal BASE_ICMS As Double, ByVal ALIQ_ICMS As Double, ByVal VLR_ICMS As Double, ByVal CODBARRA As String, ByVal DVCODBARRA As String, ByVal LINHADIGITAVEL As String, ByVal DEC_META As Double, ByVal FEC_META As Double, ByVal DIC_META As Double, ByVal FIC_META As Double, ByVal DEC_REA As Double, ByVal FEC_REA As Double, ByVal DIC_REA As Double, ByVal FIC_REA As Double, ByVal DMIC As Double, ByVal DMIC_REA As Double, ByVal DMICM As Double, ByVal REFINDICADOR As String, ByVal CONST_KVARH As Double, ByVal LEIT_KVARH_ATUAL As Double, ByVal LEIT_KVARH_ANT As Double, ByVal CONST_KW As Double, ByVal LEIT_KW_ATUAL As Double, ByVal LEIT_KW_ANT As Double, ByVal CONST_KWH As Double, ByVal LEIT_KWH_ATUAL As Double, ByVal LEIT_KWH_ANT As Double, ByVal KWH_MED As Double, ByVal KWH_FAT As Double, ByVal KW_MED As Double, ByVal KW_FAT As Double, ByVal KW_ULTRA As Double, ByVal KW_CONT As Double, ByVal KVARH_MED As Double, ByVal KVARH_FAT As Double, ByVal KVARH_FPOT As Double, ByVal CARGA As Double, ByVal MENSAGEM As String, ByVal ALIQPIS As Double, ByVal BASEPIS As Double, ByVal VLRPIS As Double, ByVal ALIQCOFINS As Double, ByVal BASECOFINS As Double, ByVal VLRCOFINS As Double, ByVal FAT_PENDENTES As Integer, ByVal CONJUNTO As String, ByVal MESREF As String, ByVal LEIT_KWH_P As Double, ByVal LEIT_KWH_FP As Double, ByVal LEIT_KW_P As Double, ByVal LEIT_KW_FP As Double, ByVal LEIT_KVARH_P As Double, ByVal LEIT_KVARH_FP As Double, ByVal LEIT_KVAR_P As Double, ByVal LEIT_KVAR_FP As Double, ByVal LEITANT_KWH_P As Double, ByVal LEITANT_KWH_FP As Double, ByVal LEITANT_KW_P As Double, ByVal LEITANT_KW_FP As Double, ByVal LEITANT_KVARH_P As Double, ByVal LEITANT_KVARH_FP As Double, ByVal LEITANT_KWH_RES As Double, ByVal LEIT_KWH_RES As Double, ByVal CONSRESERVADO As Double, ByVal ULTRAP As Double, ByVal ULTRAFP As Double, ByVal RET_PIS As Double, ByVal RET_CSLL As Double, ByVal RET_COFINS As Double, ByVal RET_IRPJC As Double, ByVal RET_IRPJD As Double, ByVal RET_CSLLD As Double, ByVal RET_COFINSD As Double, ByVal RET_PISD As Double, ByVal VALORLIQ As Decimal, ByVal SEGVIA As Integer, ByVal NOMEMAQUINA As String, ByVal COMP_ENERGIA As Double, ByVal COMP_TRANSMISSAO As Double, ByVal COMP_DISTRIBUICAO As Double, ByVal COMP_ENCARGOS_SETORIAIS As Double, ByVal COMP_PERDAS As Double, ByVal COMP_TRIBUTOS As Double, ByVal COMP_OUTROS As Double, ByVal BASE_ICMS2 As Double, ByVal ALIQ_ICMS2 As Double, ByVal VLR_ICMS2 As Double, ByVal BANDEIRA As Integer, ByVal BASE_ICMS_ST As Double, ByVal ALIQ_ICMS_ST As Double, ByVal VLR_ICMS_ST As Double, ByVal ALIQPIS_ST As Double, ByVal BASEPIS_ST As Double, ByVal VLRPIS_ST As Double, ByVal ALIQCOFINS_ST As Double, ByVal BASECOFINS_ST As Double, ByVal VLRCOFINS_ST As Double, ByVal VLRENERGIA_ST As Double, ByVal VLRPCMEDIO_ST As Double, ByVal VLRCONSUMO_ST As Double, ByVal REFERENCIA_ST As String, ByVal MENSAGEM_BANDEIRA As String, ByVal FRENTEVERSO As Boolean, ByVal LIVRE_VERDE As Integer, ByVal MESANOREF As Integer, ByVal PARC_CATIVO As Integer, ByVal LEIT_REVERSO_P As Double, ByVal LEIT_REVERSO_FP As Double, ByVal LEITANT_REVERSO_P As Double, ByVal LEITANT_REVERSO_FP As Double, ByVal KWH_REVERSO_P As Double, ByVal KWH_REVERSO_FP As Double, ByVal KWH_REVERSO_REC_P As Double, ByVal KWH_REVERSO_REC_FP As Double, ByVal MICRO_GERACAO As Integer, ByVal IRRIGACAO_AQUICULTURA As Integer, ByVal KWH_REVERSO_RES_P As Double, ByVal KWH_REVERSO_RES_FP As Double, ByVal KWH_ENVIADO As Double, ByVal KWH_SALDO As Double, ByVal ITENSIMP As String, ByVal ANOMES_FAT As Integer, ByVal FLGST As String, ByVal MATRICULA As Integer, ByVal IMAGE_BARCODE() As Byte, ByVal IMAGE_PIX() As Byte, ByVal IMAGEEMPRESA() As Byte, ByVal ENVIAEMAIL As String, ByVal EMPRESANOME As String, ByVal EMPRESASIGLA As String, ByVal EMPRESACNPJ As String, ByVal EMPRESAENDERECO As String, ByVal EMPRESAMUNICIPIO As String, ByVal EMPRESAUF As String, ByVal EMPRESACEP As String, ByVal EMPRESA0800 As String, ByVal EMPRESAFAX As String, ByVal EMPRESAFONE As String, ByVal EMPRESAEMAIL As String, ByVal EMPRESASITE As String, ByVal TIPOGD As String, ByVal DECURSOPRAZO As String) As REL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_ARow
            Dim rowREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_ARow As REL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_ARow = CType(Me.NewRow,REL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_ARow)
            Dim columnValuesArray() As Object = New Object() {NUMNF, CFOP, ZONA, LIVRO, CONTA, ROTA, AGENC, CC, VALORTOT, CODCLAS, DESCLASSE, DATAVENC, BANCO_FATUR, MESANO, NOMECONS, REFCONS, CGC, INSC, RG, CIDADE, DISTRITO, BAIRRO, _END, NUMERO, COMPLEMENT, QUADRA, LOTE, CEP, UF, CID_ENTREGA, DIS_ENTREGA, BAI_ENTREGA, END_ENTREGA, NUM_ENTREGA, COMPL_ENTREGA, QUA_ENTREGA, LOT_ENTREGA, CEP_ENTREGA, UF_ENTREGA, DATAAPR, DATAEMISSAO, DATAPROXLEIT, DATALEIT, DATALEITANT, TA_CONSP, TA_CONSFP, TA_DEMP, TA_DEMFP, TA_ULTRAP, TA_ULTRAFP, FASE, TA, TENSAO, GRUPO, CODHASH, CONST_DEMANDA, CONST_DEMANDA_FP, CONST_CONS_FP, CONST_CONS_P, CONST_KVARH_P, CONST_KVARH_FP, MEDKW, MEDKVARK, ELETR, PERDA, FER_P, FER_FP, CONSMEDIDOP, CONSMEDIDOFP, CONSFATURADOP, CONSFATURADOFP, CONSCONTRP, CONSCONTRFP, DEMMEDIDAP, DEMMEDIDAFP, DEMCONTRP, DEMCONTRFP, DEMCONTRPANTERIOR, DEMCONTRFPANTERIOR, PERIODO_TESTE, DEMFATURP, DEMFATURFP, BASE_ICMS, ALIQ_ICMS, VLR_ICMS, CODBARRA, DVCODBARRA, LINHADIGITAVEL, DEC_META, FEC_META, DIC_META, FIC_META, DEC_REA, FEC_REA, DIC_REA, FIC_REA, DMIC, DMIC_REA, DMICM, REFINDICADOR, CONST_KVARH, LEIT_KVARH_ATUAL, LEIT_KVARH_ANT, CONST_KW, LEIT_KW_ATUAL, LEIT_KW_ANT, CONST_KWH, LEIT_KWH_ATUAL, LEIT_KWH_ANT, KWH_MED, KWH_FAT, KW_MED, KW_FAT, KW_ULTRA, KW_CONT, KVARH_MED, KVARH_FAT, KVARH_FPOT, CARGA, MENSAGEM, ALIQPIS, BASEPIS, VLRPIS, ALIQCOFINS, BASECOFINS, VLRCOFINS, FAT_PENDENTES, CONJUNTO, MESREF, LEIT_KWH_P, LEIT_KWH_FP, LEIT_KW_P, LEIT_KW_FP, LEIT_KVARH_P, LEIT_KVARH_FP, LEIT_KVAR_P, LEIT_KVAR_FP, LEITANT_KWH_P, LEITANT_KWH_FP, LEITANT_KW_P, LEITANT_KW_FP, LEITANT_KVARH_P, LEITANT_KVARH_FP, LEITANT_KWH_RES, LEIT_KWH_RES, CONSRESERVADO, ULTRAP, ULTRAFP, RET_PIS, RET_CSLL, RET_COFINS, RET_IRPJC, RET_IRPJD, RET_CSLLD, RET_COFINSD, RET_PISD, VALORLIQ, SEGVIA, NOMEMAQUINA, COMP_ENERGIA, COMP_TRANSMISSAO, COMP_DISTRIBUICAO, COMP_ENCARGOS_SETORIAIS, COMP_PERDAS, COMP_TRIBUTOS, COMP_OUTROS, BASE_ICMS2, ALIQ_ICMS2, VLR_ICMS2, BANDEIRA, BASE_ICMS_ST, ALIQ_ICMS_ST, VLR_ICMS_ST, ALIQPIS_ST, BASEPIS_ST, VLRPIS_ST, ALIQCOFINS_ST, BASECOFINS_ST, VLRCOFINS_ST, VLRENERGIA_ST, VLRPCMEDIO_ST, VLRCONSUMO_ST, REFERENCIA_ST, MENSAGEM_BANDEIRA, FRENTEVERSO, LIVRE_VERDE, MESANOREF, PARC_CATIVO, LEIT_REVERSO_P, LEIT_REVERSO_FP, LEITANT_REVERSO_P, LEITANT_REVERSO_FP, KWH_REVERSO_P, KWH_REVERSO_FP, KWH_REVERSO_REC_P, KWH_REVERSO_REC_FP, MICRO_GERACAO, IRRIGACAO_AQUICULTURA, KWH_REVERSO_RES_P, KWH_REVERSO_RES_FP, KWH_ENVIADO, KWH_SALDO, ITENSIMP, ANOMES_FAT, FLGST, MATRICULA, IMAGE_BARCODE, IMAGE_PIX, IMAGEEMPRESA, ENVIAEMAIL, EMPRESANOME, EMPRESASIGLA, EMPRESACNPJ, EMPRESAENDERECO, EMPRESAMUNICIPIO, EMPRESAUF, EMPRESACEP, EMPRESA0800, EMPRESAFAX, EMPRESAFONE, EMPRESAEMAIL, EMPRESASITE, TIPOGD, DECURSOPRAZO}
            rowREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_ARow.ItemArray = columnValuesArray
            Me.Rows.Add(rowREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_ARow)
            Return rowREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_ARow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As REL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_ADataTable = CType(MyBase.Clone,REL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_ADataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New REL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_ADataTable()
        End Function
        
    End Class
    
End Class
