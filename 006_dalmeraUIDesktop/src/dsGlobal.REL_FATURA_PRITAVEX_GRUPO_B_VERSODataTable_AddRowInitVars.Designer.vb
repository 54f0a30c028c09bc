Partial Public Class dsGlobal
    Inherits Global.System.Data.DataSet
    
    Partial Public Class REL_FATURA_PRITAVEX_GRUPO_B_VERSODataTable
        Inherits Global.System.Data.TypedTableBase(Of REL_FATURA_PRITAVEX_GRUPO_B_VERSORow)
        
        Private columnNUMNF As Global.System.Data.DataColumn
        
        Private columnCFOP As Global.System.Data.DataColumn
        
        Private columnZONA As Global.System.Data.DataColumn
        
        Private columnLIVRO As Global.System.Data.DataColumn
        
        Private columnCONTA As Global.System.Data.DataColumn
        
        Private columnCONS_ID As Global.System.Data.DataColumn
        
        Private columnUNID_ID As Global.System.Data.DataColumn
        
        Private columnROTA As Global.System.Data.DataColumn
        
        Private columnAGENC As Global.System.Data.DataColumn
        
        Private columnCC As Global.System.Data.DataColumn
        
        Private columnVALORTOT As Global.System.Data.DataColumn
        
        Private columnVLRCONSUTRIB As Global.System.Data.DataColumn
        
        Private columnCODCLAS As Global.System.Data.DataColumn
        
        Private columnDATAVENC As Global.System.Data.DataColumn
        
        Private columnBANCO_FATUR As Global.System.Data.DataColumn
        
        Private columnMESANO As Global.System.Data.DataColumn
        
        Private columnNOMECONS As Global.System.Data.DataColumn
        
        Private columnREFCONS As Global.System.Data.DataColumn
        
        Private columnCGC As Global.System.Data.DataColumn
        
        Private columnINSC As Global.System.Data.DataColumn
        
        Private columnDATAAPR As Global.System.Data.DataColumn
        
        Private columnDATAEMISSAO As Global.System.Data.DataColumn
        
        Private columnDATAPROXLEIT As Global.System.Data.DataColumn
        
        Private columnDATALEIT As Global.System.Data.DataColumn
        
        Private columnDATALEITANT As Global.System.Data.DataColumn
        
        Private columnNUM_MED As Global.System.Data.DataColumn
        
        Private columnCONST_MED As Global.System.Data.DataColumn
        
        Private columnFASE As Global.System.Data.DataColumn
        
        Private columnCODHASH As Global.System.Data.DataColumn
        
        Private columnLEIT As Global.System.Data.DataColumn
        
        Private columnDESCCLASSE As Global.System.Data.DataColumn
        
        Private columnCONSFATURADO As Global.System.Data.DataColumn
        
        Private columnCONSLIDO As Global.System.Data.DataColumn
        
        Private columnCONSRESIDUO As Global.System.Data.DataColumn
        
        Private columnLEITURAANT As Global.System.Data.DataColumn
        
        Private columnFP As Global.System.Data.DataColumn
        
        Private columnBASEICMS As Global.System.Data.DataColumn
        
        Private columnALIQICMS As Global.System.Data.DataColumn
        
        Private columnVLRICMS As Global.System.Data.DataColumn
        
        Private columnBASEICMS1 As Global.System.Data.DataColumn
        
        Private columnALIQICMS1 As Global.System.Data.DataColumn
        
        Private columnVLRICMS1 As Global.System.Data.DataColumn
        
        Private columnBASEICMSTOTAL As Global.System.Data.DataColumn
        
        Private columnVLRICMSTOTAL As Global.System.Data.DataColumn
        
        Private columnBASEPIS As Global.System.Data.DataColumn
        
        Private columnALIQPIS As Global.System.Data.DataColumn
        
        Private columnVLRPIS As Global.System.Data.DataColumn
        
        Private columnBASECOFINS As Global.System.Data.DataColumn
        
        Private columnALIQCOFINS As Global.System.Data.DataColumn
        
        Private columnVLRCOFINS As Global.System.Data.DataColumn
        
        Private columnDIASCONSUMO As Global.System.Data.DataColumn
        
        Private columnVLRDIARIO As Global.System.Data.DataColumn
        
        Private columnMEDIACONSUMODIARIO As Global.System.Data.DataColumn
        
        Private columnMAIORCONSUMO As Global.System.Data.DataColumn
        
        Private columnMEDIACONSUMO3MESES As Global.System.Data.DataColumn
        
        Private columnOCORRENCIA As Global.System.Data.DataColumn
        
        Private columnCODBARRA As Global.System.Data.DataColumn
        
        Private columnDVCODBARRA As Global.System.Data.DataColumn
        
        Private columnMENSAGEM As Global.System.Data.DataColumn
        
        Private columnVALORPEND As Global.System.Data.DataColumn
        
        Private columnTOTALPEND As Global.System.Data.DataColumn
        
        Private columnDEC_META As Global.System.Data.DataColumn
        
        Private columnDEC_REA As Global.System.Data.DataColumn
        
        Private columnFEC_META As Global.System.Data.DataColumn
        
        Private columnFEC_REA As Global.System.Data.DataColumn
        
        Private columnDIC_META As Global.System.Data.DataColumn
        
        Private columnDIC_REA As Global.System.Data.DataColumn
        
        Private columnFIC_META As Global.System.Data.DataColumn
        
        Private columnFIC_REA As Global.System.Data.DataColumn
        
        Private columnDMIC As Global.System.Data.DataColumn
        
        Private columnDMICM As Global.System.Data.DataColumn
        
        Private columnDMIC_REA As Global.System.Data.DataColumn
        
        Private columnREFINDICADOR As Global.System.Data.DataColumn
        
        Private columnCIDADE As Global.System.Data.DataColumn
        
        Private columnDISTRITO As Global.System.Data.DataColumn
        
        Private columnBAIRRO As Global.System.Data.DataColumn
        
        Private columnRUA As Global.System.Data.DataColumn
        
        Private columnNUMERO As Global.System.Data.DataColumn
        
        Private columnCOMPLEMENT As Global.System.Data.DataColumn
        
        Private columnCEP As Global.System.Data.DataColumn
        
        Private columnUF As Global.System.Data.DataColumn
        
        Private columnQUADRA As Global.System.Data.DataColumn
        
        Private columnLOTE As Global.System.Data.DataColumn
        
        Private columnENTREGA As Global.System.Data.DataColumn
        
        Private columnCID_ENTREGA As Global.System.Data.DataColumn
        
        Private columnDIS_ENTREGA As Global.System.Data.DataColumn
        
        Private columnBAI_ENTREGA As Global.System.Data.DataColumn
        
        Private columnEND_ENTREGA As Global.System.Data.DataColumn
        
        Private columnNUM_ENTREGA As Global.System.Data.DataColumn
        
        Private columnCOMPL_ENTREGA As Global.System.Data.DataColumn
        
        Private columnCEP_ENTREGA As Global.System.Data.DataColumn
        
        Private columnUF_ENTREGA As Global.System.Data.DataColumn
        
        Private columnQUA_ENTREGA As Global.System.Data.DataColumn
        
        Private columnLOT_ENTREGA As Global.System.Data.DataColumn
        
        Private columnCPF_CNPJ As Global.System.Data.DataColumn
        
        Private columnRG_IE As Global.System.Data.DataColumn
        
        Private columnTENSAO As Global.System.Data.DataColumn
        
        Private columnGRUPO As Global.System.Data.DataColumn
        
        Private columnTA As Global.System.Data.DataColumn
        
        Private columnMESMAIORCONSUMO As Global.System.Data.DataColumn
        
        Private columnMENORCONSUMO As Global.System.Data.DataColumn
        
        Private columnMESMENORCONSUMO As Global.System.Data.DataColumn
        
        Private columnORDIMP As Global.System.Data.DataColumn
        
        Private columnAUXIMP As Global.System.Data.DataColumn
        
        Private columnLEITURA_KVARH_ANTERIOR As Global.System.Data.DataColumn
        
        Private columnLEITURA_KVARH_ATUAL As Global.System.Data.DataColumn
        
        Private columnCONSUMO_KVARH As Global.System.Data.DataColumn
        
        Private columnCONJUNTO As Global.System.Data.DataColumn
        
        Private columnBANIDENT As Global.System.Data.DataColumn
        
        Private columnRET_IRPJ As Global.System.Data.DataColumn
        
        Private columnRET_PIS As Global.System.Data.DataColumn
        
        Private columnRET_CSLL As Global.System.Data.DataColumn
        
        Private columnRET_COFINS As Global.System.Data.DataColumn
        
        Private columnVALORLIQ As Global.System.Data.DataColumn
        
        Private columnSEGVIA As Global.System.Data.DataColumn
        
        Private columnNOMEMAQUINA As Global.System.Data.DataColumn
        
        Private columnCOMP_ENERGIA As Global.System.Data.DataColumn
        
        Private columnCOMP_TRANSMISSAO As Global.System.Data.DataColumn
        
        Private columnCOMP_DISTRIBUICAO As Global.System.Data.DataColumn
        
        Private columnCOMP_ENCARGOS_SETORIAIS As Global.System.Data.DataColumn
        
        Private columnCOMP_PERDAS As Global.System.Data.DataColumn
        
        Private columnCOMP_TRIBUTOS As Global.System.Data.DataColumn
        
        Private columnCOMP_OUTROS As Global.System.Data.DataColumn
        
        Private columnVALORCONSUMO As Global.System.Data.DataColumn
        
        Private columnITENSIMP As Global.System.Data.DataColumn
        
        Private columnMESANOREF As Global.System.Data.DataColumn
        
        Private columnBANDEIRA As Global.System.Data.DataColumn
        
        Private columnLEIT_IRRIGANTE_ATUAL As Global.System.Data.DataColumn
        
        Private columnLEIT_REVERSO_ATUAL As Global.System.Data.DataColumn
        
        Private columnLEIT_REVERSO_ANTER As Global.System.Data.DataColumn
        
        Private columnKWH_REVERSO_RES As Global.System.Data.DataColumn
        
        Private columnKWH_REVERSO_LID As Global.System.Data.DataColumn
        
        Private columnKWH_REVERSO_FAT As Global.System.Data.DataColumn
        
        Private columnMENSAGEM_BANDEIRA As Global.System.Data.DataColumn
        
        Private columnLEIT_IRRIGANTE_ANTERIOR As Global.System.Data.DataColumn
        
        Private columnKWH_IRRIGANTE_LIDO As Global.System.Data.DataColumn
        
        Private columnKWH_IRRIGANTE_FATURADO As Global.System.Data.DataColumn
        
        Private columnFRENTEVERSO As Global.System.Data.DataColumn
        
        Private columnREAVISO_VECTO As Global.System.Data.DataColumn
        
        Private columnREAVISO_NUMNF As Global.System.Data.DataColumn
        
        Private columnREAVISO_VALOR As Global.System.Data.DataColumn
        
        Private columnREAVISO_MESANO As Global.System.Data.DataColumn
        
        Private columnREAVISO_IDENTIFICADOR As Global.System.Data.DataColumn
        
        Private columnREAVISO_MENSAGEM As Global.System.Data.DataColumn
        
        Private columnIRRIGACAO_AQUICULTURA As Global.System.Data.DataColumn
        
        Private columnLIVRE_VERDE As Global.System.Data.DataColumn
        
        Private columnMICRO_GERACAO As Global.System.Data.DataColumn
        
        Private columnKWH_IRRIGANTE_RES As Global.System.Data.DataColumn
        
        Private columnNOME_CONJUGE As Global.System.Data.DataColumn
        
        Private columnLEITURA_ANTER_PONTA As Global.System.Data.DataColumn
        
        Private columnLEITURA_ATUAL_PONTA As Global.System.Data.DataColumn
        
        Private columnLEITURA_ANTER_INTER As Global.System.Data.DataColumn
        
        Private columnLEITURA_ATUAL_INTER As Global.System.Data.DataColumn
        
        Private columnLEITURA_ANTER_FORAP As Global.System.Data.DataColumn
        
        Private columnLEITURA_ATUAL_FORAP As Global.System.Data.DataColumn
        
        Private columnRESIDUO_PONTA As Global.System.Data.DataColumn
        
        Private columnRESIDUO_INTER As Global.System.Data.DataColumn
        
        Private columnRESIDUO_FORAP As Global.System.Data.DataColumn
        
        Private columnTARIFA_BRANCA As Global.System.Data.DataColumn
        
        Private columnCONSUMO_PONTA As Global.System.Data.DataColumn
        
        Private columnCONSUMO_INTER As Global.System.Data.DataColumn
        
        Private columnCONSUMO_FORAP As Global.System.Data.DataColumn
        
        Private columnCONSUMORESERVADO As Global.System.Data.DataColumn
        
        Private columnIDTIPO_BANDEIRA As Global.System.Data.DataColumn
        
        Private columnLEITRESERVADOANT As Global.System.Data.DataColumn
        
        Private columnLEITRESERVADOATU As Global.System.Data.DataColumn
        
        Private columnPAGTO_GOVERNO As Global.System.Data.DataColumn
        
        Private columnPERDAS As Global.System.Data.DataColumn
        
        Private columnSALDO_ARRED As Global.System.Data.DataColumn
        
        Private columnVLRCONSUMORESERVADO As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overloads Function AddREL_FATURA_PRITAVEX_GRUPO_B_VERSORow( _
                    ByVal NUMNF As Double,  _
                    ByVal CFOP As Double,  _
                    ByVal ZONA As String,  _
                    ByVal LIVRO As String,  _
                    ByVal CONTA As String,  _
                    ByVal CONS_ID As Integer,  _
                    ByVal UNID_ID As Integer,  _
                    ByVal ROTA As String,  _
                    ByVal AGENC As String,  _
                    ByVal CC As String,  _
                    ByVal VALORTOT As Decimal,  _
                    ByVal VLRCONSUTRIB As Decimal,  _
                    ByVal CODCLAS As String,  _
                    ByVal DATAVENC As Date,  _
                    ByVal BANCO_FATUR As String,  _
                    ByVal MESANO As String,  _
                    ByVal NOMECONS As String,  _
                    ByVal REFCONS As String,  _
                    ByVal CGC As String,  _
                    ByVal INSC As String,  _
                    ByVal DATAAPR As Date,  _
                    ByVal DATAEMISSAO As Date,  _
                    ByVal DATAPROXLEIT As Date,  _
                    ByVal DATALEIT As Date,  _
                    ByVal DATALEITANT As Date,  _
                    ByVal NUM_MED As String,  _
                    ByVal CONST_MED As Double,  _
                    ByVal FASE As String,  _
                    ByVal CODHASH As String,  _
                    ByVal LEIT As Double,  _
                    ByVal DESCCLASSE As String,  _
                    ByVal CONSFATURADO As Double,  _
                    ByVal CONSLIDO As Double,  _
                    ByVal CONSRESIDUO As Double,  _
                    ByVal LEITURAANT As Double,  _
                    ByVal FP As Double,  _
                    ByVal BASEICMS As Double,  _
                    ByVal ALIQICMS As Double,  _
                    ByVal VLRICMS As Double,  _
                    ByVal BASEICMS1 As Double,  _
                    ByVal ALIQICMS1 As Double,  _
                    ByVal VLRICMS1 As Double,  _
                    ByVal BASEICMSTOTAL As Double,  _
                    ByVal VLRICMSTOTAL As Double,  _
                    ByVal BASEPIS As Double,  _
                    ByVal ALIQPIS As Double,  _
                    ByVal VLRPIS As Double,  _
                    ByVal BASECOFINS As Double,  _
                    ByVal ALIQCOFINS As Double,  _
                    ByVal VLRCOFINS As Double,  _
                    ByVal DIASCONSUMO As Integer,  _
                    ByVal VLRDIARIO As Double,  _
                    ByVal MEDIACONSUMODIARIO As String,  _
                    ByVal MAIORCONSUMO As Double,  _
                    ByVal MEDIACONSUMO3MESES As Double,  _
                    ByVal OCORRENCIA As String,  _
                    ByVal CODBARRA As String,  _
                    ByVal DVCODBARRA As String,  _
                    ByVal MENSAGEM As String,  _
                    ByVal VALORPEND As Double,  _
                    ByVal TOTALPEND As Integer,  _
                    ByVal DEC_META As Double,  _
                    ByVal DEC_REA As Double,  _
                    ByVal FEC_META As Double,  _
                    ByVal FEC_REA As Double,  _
                    ByVal DIC_META As Double,  _
                    ByVal DIC_REA As Double,  _
                    ByVal FIC_META As Double,  _
                    ByVal FIC_REA As Double,  _
                    ByVal DMIC As Double,  _
                    ByVal DMICM As Double,  _
                    ByVal DMIC_REA As Double,  _
                    ByVal REFINDICADOR As String,  _
                    ByVal CIDADE As String,  _
                    ByVal DISTRITO As String,  _
                    ByVal BAIRRO As String,  _
                    ByVal RUA As String,  _
                    ByVal NUMERO As String,  _
                    ByVal COMPLEMENT As String,  _
                    ByVal CEP As String,  _
                    ByVal UF As String,  _
                    ByVal QUADRA As String,  _
                    ByVal LOTE As String,  _
                    ByVal ENTREGA As Integer,  _
                    ByVal CID_ENTREGA As String,  _
                    ByVal DIS_ENTREGA As String,  _
                    ByVal BAI_ENTREGA As String,  _
                    ByVal END_ENTREGA As String,  _
                    ByVal NUM_ENTREGA As String,  _
                    ByVal COMPL_ENTREGA As String,  _
                    ByVal CEP_ENTREGA As String,  _
                    ByVal UF_ENTREGA As String,  _
                    ByVal QUA_ENTREGA As String,  _
                    ByVal LOT_ENTREGA As String,  _
                    ByVal CPF_CNPJ As String,  _
                    ByVal RG_IE As String,  _
                    ByVal TENSAO As String,  _
                    ByVal GRUPO As String,  _
                    ByVal TA As String,  _
                    ByVal MESMAIORCONSUMO As String,  _
                    ByVal MENORCONSUMO As String,  _
                    ByVal MESMENORCONSUMO As String,  _
                    ByVal ORDIMP As Integer,  _
                    ByVal AUXIMP As Integer,  _
                    ByVal LEITURA_KVARH_ANTERIOR As Double,  _
                    ByVal LEITURA_KVARH_ATUAL As Double,  _
                    ByVal CONSUMO_KVARH As Double,  _
                    ByVal CONJUNTO As String,  _
                    ByVal BANIDENT As String,  _
                    ByVal RET_IRPJ As Double,  _
                    ByVal RET_PIS As Double,  _
                    ByVal RET_CSLL As Double,  _
                    ByVal RET_COFINS As Double,  _
                    ByVal VALORLIQ As Decimal,  _
                    ByVal SEGVIA As Integer,  _
                    ByVal NOMEMAQUINA As String,  _
                    ByVal COMP_ENERGIA As Double,  _
                    ByVal COMP_TRANSMISSAO As Double,  _
                    ByVal COMP_DISTRIBUICAO As Double,  _
                    ByVal COMP_ENCARGOS_SETORIAIS As Double,  _
                    ByVal COMP_PERDAS As Double,  _
                    ByVal COMP_TRIBUTOS As Double,  _
                    ByVal COMP_OUTROS As Double,  _
                    ByVal VALORCONSUMO As Double,  _
                    ByVal ITENSIMP As String,  _
                    ByVal MESANOREF As Integer,  _
                    ByVal BANDEIRA As Integer,  _
                    ByVal LEIT_IRRIGANTE_ATUAL As Double,  _
                    ByVal LEIT_REVERSO_ATUAL As Double,  _
                    ByVal LEIT_REVERSO_ANTER As Double,  _
                    ByVal KWH_REVERSO_RES As Double,  _
                    ByVal KWH_REVERSO_LID As Double,  _
                    ByVal KWH_REVERSO_FAT As Double,  _
                    ByVal MENSAGEM_BANDEIRA As String,  _
                    ByVal LEIT_IRRIGANTE_ANTERIOR As Double,  _
                    ByVal KWH_IRRIGANTE_LIDO As Double,  _
                    ByVal KWH_IRRIGANTE_FATURADO As Double,  _
                    ByVal FRENTEVERSO As String,  _
                    ByVal REAVISO_VECTO As Date,  _
                    ByVal REAVISO_NUMNF As Double,  _
                    ByVal REAVISO_VALOR As Double,  _
                    ByVal REAVISO_MESANO As String,  _
                    ByVal REAVISO_IDENTIFICADOR As String,  _
                    ByVal REAVISO_MENSAGEM As String,  _
                    ByVal IRRIGACAO_AQUICULTURA As Integer,  _
                    ByVal LIVRE_VERDE As Integer,  _
                    ByVal MICRO_GERACAO As Integer,  _
                    ByVal KWH_IRRIGANTE_RES As Double,  _
                    ByVal NOME_CONJUGE As String,  _
                    ByVal LEITURA_ANTER_PONTA As Double,  _
                    ByVal LEITURA_ATUAL_PONTA As Double,  _
                    ByVal LEITURA_ANTER_INTER As Double,  _
                    ByVal LEITURA_ATUAL_INTER As Double,  _
                    ByVal LEITURA_ANTER_FORAP As Double,  _
                    ByVal LEITURA_ATUAL_FORAP As Double,  _
                    ByVal RESIDUO_PONTA As Double,  _
                    ByVal RESIDUO_INTER As Double,  _
                    ByVal RESIDUO_FORAP As Double,  _
                    ByVal TARIFA_BRANCA As Integer,  _
                    ByVal CONSUMO_PONTA As Double,  _
                    ByVal CONSUMO_INTER As Double,  _
                    ByVal CONSUMO_FORAP As Double,  _
                    ByVal CONSUMORESERVADO As Double,  _
                    ByVal IDTIPO_BANDEIRA As Integer,  _
                    ByVal LEITRESERVADOANT As Double,  _
                    ByVal LEITRESERVADOATU As Double,  _
                    ByVal PAGTO_GOVERNO As String,  _
                    ByVal PERDAS As Double,  _
                    ByVal SALDO_ARRED As Double,  _
                    ByVal VLRCONSUMORESERVADO As Double) As REL_FATURA_PRITAVEX_GRUPO_B_VERSORow
            Dim rowREL_FATURA_PRITAVEX_GRUPO_B_VERSORow As REL_FATURA_PRITAVEX_GRUPO_B_VERSORow = CType(Me.NewRow,REL_FATURA_PRITAVEX_GRUPO_B_VERSORow)
            Dim columnValuesArray() As Object = New Object() {NUMNF, CFOP, ZONA, LIVRO, CONTA, CONS_ID, UNID_ID, ROTA, AGENC, CC, VALORTOT, VLRCONSUTRIB, CODCLAS, DATAVENC, BANCO_FATUR, MESANO, NOMECONS, REFCONS, CGC, INSC, DATAAPR, DATAEMISSAO, DATAPROXLEIT, DATALEIT, DATALEITANT, NUM_MED, CONST_MED, FASE, CODHASH, LEIT, DESCCLASSE, CONSFATURADO, CONSLIDO, CONSRESIDUO, LEITURAANT, FP, BASEICMS, ALIQICMS, VLRICMS, BASEICMS1, ALIQICMS1, VLRICMS1, BASEICMSTOTAL, VLRICMSTOTAL, BASEPIS, ALIQPIS, VLRPIS, BASECOFINS, ALIQCOFINS, VLRCOFINS, DIASCONSUMO, VLRDIARIO, MEDIACONSUMODIARIO, MAIORCONSUMO, MEDIACONSUMO3MESES, OCORRENCIA, CODBARRA, DVCODBARRA, MENSAGEM, VALORPEND, TOTALPEND, DEC_META, DEC_REA, FEC_META, FEC_REA, DIC_META, DIC_REA, FIC_META, FIC_REA, DMIC, DMICM, DMIC_REA, REFINDICADOR, CIDADE, DISTRITO, BAIRRO, RUA, NUMERO, COMPLEMENT, CEP, UF, QUADRA, LOTE, ENTREGA, CID_ENTREGA, DIS_ENTREGA, BAI_ENTREGA, END_ENTREGA, NUM_ENTREGA, COMPL_ENTREGA, CEP_ENTREGA, UF_ENTREGA, QUA_ENTREGA, LOT_ENTREGA, CPF_CNPJ, RG_IE, TENSAO, GRUPO, TA, MESMAIORCONSUMO, MENORCONSUMO, MESMENORCONSUMO, ORDIMP, AUXIMP, LEITURA_KVARH_ANTERIOR, LEITURA_KVARH_ATUAL, CONSUMO_KVARH, CONJUNTO, BANIDENT, RET_IRPJ, RET_PIS, RET_CSLL, RET_COFINS, VALORLIQ, SEGVIA, NOMEMAQUINA, COMP_ENERGIA, COMP_TRANSMISSAO, COMP_DISTRIBUICAO, COMP_ENCARGOS_SETORIAIS, COMP_PERDAS, COMP_TRIBUTOS, COMP_OUTROS, VALORCONSUMO, ITENSIMP, MESANOREF, BANDEIRA, LEIT_IRRIGANTE_ATUAL, LEIT_REVERSO_ATUAL, LEIT_REVERSO_ANTER, KWH_REVERSO_RES, KWH_REVERSO_LID, KWH_REVERSO_FAT, MENSAGEM_BANDEIRA, LEIT_IRRIGANTE_ANTERIOR, KWH_IRRIGANTE_LIDO, KWH_IRRIGANTE_FATURADO, FRENTEVERSO, REAVISO_VECTO, REAVISO_NUMNF, REAVISO_VALOR, REAVISO_MESANO, REAVISO_IDENTIFICADOR, REAVISO_MENSAGEM, IRRIGACAO_AQUICULTURA, LIVRE_VERDE, MICRO_GERACAO, KWH_IRRIGANTE_RES, NOME_CONJUGE, LEITURA_ANTER_PONTA, LEITURA_ATUAL_PONTA, LEITURA_ANTER_INTER, LEITURA_ATUAL_INTER, LEITURA_ANTER_FORAP, LEITURA_ATUAL_FORAP, RESIDUO_PONTA, RESIDUO_INTER, RESIDUO_FORAP, TARIFA_BRANCA, CONSUMO_PONTA, CONSUMO_INTER, CONSUMO_FORAP, CONSUMORESERVADO, IDTIPO_BANDEIRA, LEITRESERVADOANT, LEITRESERVADOATU, PAGTO_GOVERNO, PERDAS, SALDO_ARRED, VLRCONSUMORESERVADO}
            rowREL_FATURA_PRITAVEX_GRUPO_B_VERSORow.ItemArray = columnValuesArray
            Me.Rows.Add(rowREL_FATURA_PRITAVEX_GRUPO_B_VERSORow)
            Return rowREL_FATURA_PRITAVEX_GRUPO_B_VERSORow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As REL_FATURA_PRITAVEX_GRUPO_B_VERSODataTable = CType(MyBase.Clone,REL_FATURA_PRITAVEX_GRUPO_B_VERSODataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New REL_FATURA_PRITAVEX_GRUPO_B_VERSODataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Friend Sub InitVars()
            Me.columnNUMNF = MyBase.Columns("NUMNF")
            Me.columnCFOP = MyBase.Columns("CFOP")
            Me.columnZONA = MyBase.Columns("ZONA")
            Me.columnLIVRO = MyBase.Columns("LIVRO")
            Me.columnCONTA = MyBase.Columns("CONTA")
            Me.columnCONS_ID = MyBase.Columns("CONS_ID")
            Me.columnUNID_ID = MyBase.Columns("UNID_ID")
            Me.columnROTA = MyBase.Columns("ROTA")
            Me.columnAGENC = MyBase.Columns("AGENC")
            Me.columnCC = MyBase.Columns("CC")
            Me.columnVALORTOT = MyBase.Columns("VALORTOT")
            Me.columnVLRCONSUTRIB = MyBase.Columns("VLRCONSUTRIB")
            Me.columnCODCLAS = MyBase.Columns("CODCLAS")
            Me.columnDATAVENC = MyBase.Columns("DATAVENC")
            Me.columnBANCO_FATUR = MyBase.Columns("BANCO_FATUR")
            Me.columnMESANO = MyBase.Columns("MESANO")
            Me.columnNOMECONS = MyBase.Columns("NOMECONS")
            Me.columnREFCONS = MyBase.Columns("REFCONS")
            Me.columnCGC = MyBase.Columns("CGC")
            Me.columnINSC = MyBase.Columns("INSC")
            Me.columnDATAAPR = MyBase.Columns("DATAAPR")
            Me.columnDATAEMISSAO = MyBase.Columns("DATAEMISSAO")
            Me.columnDATAPROXLEIT = MyBase.Columns("DATAPROXLEIT")
            Me.columnDATALEIT = MyBase.Columns("DATALEIT")
            Me.columnDATALEITANT = MyBase.Columns("DATALEITANT")
            Me.columnNUM_MED = MyBase.Columns("NUM_MED")
            Me.columnCONST_MED = MyBase.Columns("CONST_MED")
            Me.columnFASE = MyBase.Columns("FASE")
            Me.columnCODHASH = MyBase.Columns("CODHASH")
            Me.columnLEIT = MyBase.Columns("LEIT")
            Me.columnDESCCLASSE = MyBase.Columns("DESCCLASSE")
            Me.columnCONSFATURADO = MyBase.Columns("CONSFATURADO")
            Me.columnCONSLIDO = MyBase.Columns("CONSLIDO")
            Me.columnCONSRESIDUO = MyBase.Columns("CONSRESIDUO")
            Me.columnLEITURAANT = MyBase.Columns("LEITURAANT")
            Me.columnFP = MyBase.Columns("FP")
            Me.columnBASEICMS = MyBase.Columns("BASEICMS")
            Me.columnALIQICMS = MyBase.Columns("ALIQICMS")
            Me.columnVLRICMS = MyBase.Columns("VLRICMS")
            Me.columnBASEICMS1 = MyBase.Columns("BASEICMS1")
            Me.columnALIQICMS1 = MyBase.Columns("ALIQICMS1")
            Me.columnVLRICMS1 = MyBase.Columns("VLRICMS1")
            Me.columnBASEICMSTOTAL = MyBase.Columns("BASEICMSTOTAL")
            Me.columnVLRICMSTOTAL = MyBase.Columns("VLRICMSTOTAL")
            Me.columnBASEPIS = MyBase.Columns("BASEPIS")
            Me.columnALIQPIS = MyBase.Columns("ALIQPIS")
            Me.columnVLRPIS = MyBase.Columns("VLRPIS")
            Me.columnBASECOFINS = MyBase.Columns("BASECOFINS")
            Me.columnALIQCOFINS = MyBase.Columns("ALIQCOFINS")
            Me.columnVLRCOFINS = MyBase.Columns("VLRCOFINS")
            Me.columnDIASCONSUMO = MyBase.Columns("DIASCONSUMO")
            Me.columnVLRDIARIO = MyBase.Columns("VLRDIARIO")
            Me.columnMEDIACONSUMODIARIO = MyBase.Columns("MEDIACONSUMODIARIO")
            Me.columnMAIORCONSUMO = MyBase.Columns("MAIORCONSUMO")
            Me.columnMEDIACONSUMO3MESES = MyBase.Columns("MEDIACONSUMO3MESES")
            Me.columnOCORRENCIA = MyBase.Columns("OCORRENCIA")
            Me.columnCODBARRA = MyBase.Columns("CODBARRA")
            Me.columnDVCODBARRA = MyBase.Columns("DVCODBARRA")
            Me.columnMENSAGEM = MyBase.Columns("MENSAGEM")
            Me.columnVALORPEND = MyBase.Columns("VALORPEND")
            Me.columnTOTALPEND = MyBase.Columns("TOTALPEND")
            Me.columnDEC_META = MyBase.Columns("DEC_META")
            Me.columnDEC_REA = MyBase.Columns("DEC_REA")
            Me.columnFEC_META = MyBase.Columns("FEC_META")
            Me.columnFEC_REA = MyBase.Columns("FEC_REA")
            Me.columnDIC_META = MyBase.Columns("DIC_META")
            Me.columnDIC_REA = MyBase.Columns("DIC_REA")
            Me.columnFIC_META = MyBase.Columns("FIC_META")
            Me.columnFIC_REA = MyBase.Columns("FIC_REA")
            Me.columnDMIC = MyBase.Columns("DMIC")
            Me.columnDMICM = MyBase.Columns("DMICM")
            Me.columnDMIC_REA = MyBase.Columns("DMIC_REA")
            Me.columnREFINDICADOR = MyBase.Columns("REFINDICADOR")
            Me.columnCIDADE = MyBase.Columns("CIDADE")
            Me.columnDISTRITO = MyBase.Columns("DISTRITO")
            Me.columnBAIRRO = MyBase.Columns("BAIRRO")
            Me.columnRUA = MyBase.Columns("RUA")
            Me.columnNUMERO = MyBase.Columns("NUMERO")
            Me.columnCOMPLEMENT = MyBase.Columns("COMPLEMENT")
            Me.columnCEP = MyBase.Columns("CEP")
            Me.columnUF = MyBase.Columns("UF")
            Me.columnQUADRA = MyBase.Columns("QUADRA")
            Me.columnLOTE = MyBase.Columns("LOTE")
            Me.columnENTREGA = MyBase.Columns("ENTREGA")
            Me.columnCID_ENTREGA = MyBase.Columns("CID_ENTREGA")
            Me.columnDIS_ENTREGA = MyBase.Columns("DIS_ENTREGA")
            Me.columnBAI_ENTREGA = MyBase.Columns("BAI_ENTREGA")
            Me.columnEND_ENTREGA = MyBase.Columns("END_ENTREGA")
            Me.columnNUM_ENTREGA = MyBase.Columns("NUM_ENTREGA")
            Me.columnCOMPL_ENTREGA = MyBase.Columns("COMPL_ENTREGA")
            Me.columnCEP_ENTREGA = MyBase.Columns("CEP_ENTREGA")
            Me.columnUF_ENTREGA = MyBase.Columns("UF_ENTREGA")
            Me.columnQUA_ENTREGA = MyBase.Columns("QUA_ENTREGA")
            Me.columnLOT_ENTREGA = MyBase.Columns("LOT_ENTREGA")
            Me.columnCPF_CNPJ = MyBase.Columns("CPF_CNPJ")
            Me.columnRG_IE = MyBase.Columns("RG_IE")
            Me.columnTENSAO = MyBase.Columns("TENSAO")
            Me.columnGRUPO = MyBase.Columns("GRUPO")
            Me.columnTA = MyBase.Columns("TA")
            Me.columnMESMAIORCONSUMO = MyBase.Columns("MESMAIORCONSUMO")
            Me.columnMENORCONSUMO = MyBase.Columns("MENORCONSUMO")
            Me.columnMESMENORCONSUMO = MyBase.Columns("MESMENORCONSUMO")
            Me.columnORDIMP = MyBase.Columns("ORDIMP")
            Me.columnAUXIMP = MyBase.Columns("AUXIMP")
            Me.columnLEITURA_KVARH_ANTERIOR = MyBase.Columns("LEITURA_KVARH_ANTERIOR")
            Me.columnLEITURA_KVARH_ATUAL = MyBase.Columns("LEITURA_KVARH_ATUAL")
            Me.columnCONSUMO_KVARH = MyBase.Columns("CONSUMO_KVARH")
            Me.columnCONJUNTO = MyBase.Columns("CONJUNTO")
            Me.columnBANIDENT = MyBase.Columns("BANIDENT")
            Me.columnRET_IRPJ = MyBase.Columns("RET_IRPJ")
            Me.columnRET_PIS = MyBase.Columns("RET_PIS")
            Me.columnRET_CSLL = MyBase.Columns("RET_CSLL")
            Me.columnRET_COFINS = MyBase.Columns("RET_COFINS")
            Me.columnVALORLIQ = MyBase.Columns("VALORLIQ")
            Me.columnSEGVIA = MyBase.Columns("SEGVIA")
            Me.columnNOMEMAQUINA = MyBase.Columns("NOMEMAQUINA")
            Me.columnCOMP_ENERGIA = MyBase.Columns("COMP_ENERGIA")
            Me.columnCOMP_TRANSMISSAO = MyBase.Columns("COMP_TRANSMISSAO")
            Me.columnCOMP_DISTRIBUICAO = MyBase.Columns("COMP_DISTRIBUICAO")
            Me.columnCOMP_ENCARGOS_SETORIAIS = MyBase.Columns("COMP_ENCARGOS_SETORIAIS")
            Me.columnCOMP_PERDAS = MyBase.Columns("COMP_PERDAS")
            Me.columnCOMP_TRIBUTOS = MyBase.Columns("COMP_TRIBUTOS")
            Me.columnCOMP_OUTROS = MyBase.Columns("COMP_OUTROS")
            Me.columnVALORCONSUMO = MyBase.Columns("VALORCONSUMO")
            Me.columnITENSIMP = MyBase.Columns("ITENSIMP")
            Me.columnMESANOREF = MyBase.Columns("MESANOREF")
            Me.columnBANDEIRA = MyBase.Columns("BANDEIRA")
            Me.columnLEIT_IRRIGANTE_ATUAL = MyBase.Columns("LEIT_IRRIGANTE_ATUAL")
            Me.columnLEIT_REVERSO_ATUAL = MyBase.Columns("LEIT_REVERSO_ATUAL")
            Me.columnLEIT_REVERSO_ANTER = MyBase.Columns("LEIT_REVERSO_ANTER")
            Me.columnKWH_REVERSO_RES = MyBase.Columns("KWH_REVERSO_RES")
            Me.columnKWH_REVERSO_LID = MyBase.Columns("KWH_REVERSO_LID")
            Me.columnKWH_REVERSO_FAT = MyBase.Columns("KWH_REVERSO_FAT")
            Me.columnMENSAGEM_BANDEIRA = MyBase.Columns("MENSAGEM_BANDEIRA")
            Me.columnLEIT_IRRIGANTE_ANTERIOR = MyBase.Columns("LEIT_IRRIGANTE_ANTERIOR")
            Me.columnKWH_IRRIGANTE_LIDO = MyBase.Columns("KWH_IRRIGANTE_LIDO")
            Me.columnKWH_IRRIGANTE_FATURADO = MyBase.Columns("KWH_IRRIGANTE_FATURADO")
            Me.columnFRENTEVERSO = MyBase.Columns("FRENTEVERSO")
            Me.columnREAVISO_VECTO = MyBase.Columns("REAVISO_VECTO")
            Me.columnREAVISO_NUMNF = MyBase.Columns("REAVISO_NUMNF")
            Me.columnREAVISO_VALOR = MyBase.Columns("REAVISO_VALOR")
            Me.columnREAVISO_MESANO = MyBase.Columns("REAVISO_MESANO")
            Me.columnREAVISO_IDENTIFICADOR = MyBase.Columns("REAVISO_IDENTIFICADOR")
            Me.columnREAVISO_MENSAGEM = MyBase.Columns("REAVISO_MENSAGEM")
            Me.columnIRRIGACAO_AQUICULTURA = MyBase.Columns("IRRIGACAO_AQUICULTURA")
            Me.columnLIVRE_VERDE = MyBase.Columns("LIVRE_VERDE")
            Me.columnMICRO_GERACAO = MyBase.Columns("MICRO_GERACAO")
            Me.columnKWH_IRRIGANTE_RES = MyBase.Columns("KWH_IRRIGANTE_RES")
            Me.columnNOME_CONJUGE = MyBase.Columns("NOME_CONJUGE")
            Me.columnLEITURA_ANTER_PONTA = MyBase.Columns("LEITURA_ANTER_PONTA")
            Me.columnLEITURA_ATUAL_PONTA = MyBase.Columns("LEITURA_ATUAL_PONTA")
            Me.columnLEITURA_ANTER_INTER = MyBase.Columns("LEITURA_ANTER_INTER")
            Me.columnLEITURA_ATUAL_INTER = MyBase.Columns("LEITURA_ATUAL_INTER")
            Me.columnLEITURA_ANTER_FORAP = MyBase.Columns("LEITURA_ANTER_FORAP")
            Me.columnLEITURA_ATUAL_FORAP = MyBase.Columns("LEITURA_ATUAL_FORAP")
            Me.columnRESIDUO_PONTA = MyBase.Columns("RESIDUO_PONTA")
            Me.columnRESIDUO_INTER = MyBase.Columns("RESIDUO_INTER")
            Me.columnRESIDUO_FORAP = MyBase.Columns("RESIDUO_FORAP")
            Me.columnTARIFA_BRANCA = MyBase.Columns("TARIFA_BRANCA")
            Me.columnCONSUMO_PONTA = MyBase.Columns("CONSUMO_PONTA")
            Me.columnCONSUMO_INTER = MyBase.Columns("CONSUMO_INTER")
            Me.columnCONSUMO_FORAP = MyBase.Columns("CONSUMO_FORAP")
            Me.columnCONSUMORESERVADO = MyBase.Columns("CONSUMORESERVADO")
            Me.columnIDTIPO_BANDEIRA = MyBase.Columns("IDTIPO_BANDEIRA")
            Me.columnLEITRESERVADOANT = MyBase.Columns("LEITRESERVADOANT")
            Me.columnLEITRESERVADOATU = MyBase.Columns("LEITRESERVADOATU")
            Me.columnPAGTO_GOVERNO = MyBase.Columns("PAGTO_GOVERNO")
            Me.columnPERDAS = MyBase.Columns("PERDAS")
            Me.columnSALDO_ARRED = MyBase.Columns("SALDO_ARRED")
            Me.columnVLRCONSUMORESERVADO = MyBase.Columns("VLRCONSUMORESERVADO")
        End Sub
        
    End Class
    
End Class
