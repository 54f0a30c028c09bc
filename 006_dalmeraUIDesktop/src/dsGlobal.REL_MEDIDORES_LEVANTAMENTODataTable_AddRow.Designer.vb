Option Strict Off
Option Explicit On

Partial Public Class dsGlobal
    Inherits Global.System.Data.DataSet
    
    Partial Public Class REL_MEDIDORES_LEVANTAMENTODataTable
        Inherits Global.System.Data.TypedTableBase(Of REL_MEDIDORES_LEVANTAMENTORow)
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Function AddREL_MEDIDORES_LEVANTAMENTORow( _
                    ByVal ZONA As String,  _
                    ByVal LIVRO As String,  _
                    ByVal CONTA As String,  _
                    ByVal ROTA As String,  _
                    ByVal INSTAL As String,  _
                    ByVal ENTREGA As Integer,  _
                    ByVal BANCO As String,  _
                    ByVal AGENC As String,  _
                    ByVal CC As String,  _
                    ByVal GRUPO As String,  _
                    ByVal CLAS As String,  _
                    ByVal FASE As String,  _
                    ByVal NUM As String,  _
                    ByVal MARCA As String,  _
                    ByVal DTAFABMEDIDOR As Date,  _
                    ByVal DTAINSTMEDIDOR As Date,  _
                    ByVal _CONST As Double,  _
                    ByVal SITUACAO As String,  _
                    ByVal ULTLEIT As Double,  _
                    ByVal ULTCONS As Double,  _
                    ByVal ILUM As String,  _
                    ByVal LEIT As Double,  _
                    ByVal FINAL As Double,  _
                    ByVal MEDKVARH As String,  _
                    ByVal ULTKVARH As Double,  _
                    ByVal CONSTFP As Double,  _
                    ByVal KVARH As Double,  _
                    ByVal CICE As String,  _
                    ByVal DATA_LIGACAO As Date,  _
                    ByVal DATA_RELIGACAO As Date,  _
                    ByVal DATA_DESLIGAMENTO As Date,  _
                    ByVal DATA_ENTRADA As Date,  _
                    ByVal DATA_CORTE As Date,  _
                    ByVal TENSAO As String,  _
                    ByVal CARGA As Double,  _
                    ByVal TRANSF As String,  _
                    ByVal FASELIG As String,  _
                    ByVal ELETROBRAS As Double,  _
                    ByVal FPFIXO As Double,  _
                    ByVal CODEND As String,  _
                    ByVal _END As String,  _
                    ByVal COMPLEMENT As String,  _
                    ByVal BAIRRO As String,  _
                    ByVal CIDADE As String,  _
                    ByVal UF As String,  _
                    ByVal QUADRA As String,  _
                    ByVal LOTE As String,  _
                    ByVal NUMERO As String,  _
                    ByVal CONS_ID As Integer,  _
                    ByVal CONSLOC_ID As Integer,  _
                    ByVal FLGRES As String,  _
                    ByVal UNID_ID As Integer,  _
                    ByVal ITENSESP As String,  _
                    ByVal TIPOUC As String,  _
                    ByVal CEP As String,  _
                    ByVal TA As String,  _
                    ByVal ARREDONDA As Decimal,  _
                    ByVal ARREDONDA_ANT As Decimal,  _
                    ByVal HISTORICO As String,  _
                    ByVal DIAVENC As String,  _
                    ByVal FORMULA_CIP As String,  _
                    ByVal SOCIAL As String,  _
                    ByVal IDCNAE As Integer,  _
                    ByVal LOCALIDADE As String,  _
                    ByVal CODEND_ENTREGA As String,  _
                    ByVal END_ENTREGA As String,  _
                    ByVal NUM_ENTREGA As String,  _
                    ByVal BAI_ENTREGA As String,  _
                    ByVal COMPL_ENTREGA As String,  _
                    ByVal DIS_ENTREGA As String,  _
                    ByVal CID_ENTREGA As String,  _
                    ByVal UF_ENTREGA As String,  _
                    ByVal QUA_ENTREGA As String,  _
                    ByVal LOT_ENTREGA As String,  _
                    ByVal CEP_ENTREGA As String,  _
                    ByVal CPF_CNPJ As String,  _
                    ByVal RG As String,  _
                    ByVal INSC As String,  _
                    ByVal PESSOA As String,  _
                    ByVal NOME As String,  _
                    ByVal CIRCUITO As String,  _
                    ByVal DISJUNTOR As String,  _
                    ByVal DISTRITO As String,  _
                    ByVal AREA As Integer,  _
                    ByVal LACRE As String,  _
                    ByVal RESIDUO_CONSUMO As Double,  _
                    ByVal DECAP_NUM As String,  _
                    ByVal DECAP_DATA As Date,  _
                    ByVal BANARREC As Integer,  _
                    ByVal AP_SAUDE As String,  _
                    ByVal LUZ_TODOS As String,  _
                    ByVal RES694 As String,  _
                    ByVal ISENTO As String,  _
                    ByVal ALTA_TENSAO As String,  _
                    ByVal TP_LIGACAO As String,  _
                    ByVal SOLICITANTE As String,  _
                    ByVal AGRUPA As Integer,  _
                    ByVal AGRUPA_ZONA As String,  _
                    ByVal AGRUPA_LIVRO As String,  _
                    ByVal AGRUPA_CONTA As String,  _
                    ByVal BXRENDA As String,  _
                    ByVal REGIAO As String,  _
                    ByVal SGDENVIO As String,  _
                    ByVal BX0402 As String,  _
                    ByVal PAGTO_DUVIDOSO As Integer,  _
                    ByVal ID_BCO_ANT As String,  _
                    ByVal ID_BCO_ATUAL As String,  _
                    ByVal COMPROVANTE_RURAL As String,  _
                    ByVal JUL2010 As String,  _
                    ByVal IDTIPO_MEDIDOR As Integer,  _
                    ByVal MODELO As String,  _
                    ByVal IDCONDUTOR As Integer,  _
                    ByVal COMPRIMENTO_FIO As Double,  _
                    ByVal COD_TIPO_MEDICAO As Integer,  _
                    ByVal TIPO_MEDICAO As String,  _
                    ByVal IDTIPO_PADRAO_MEDICAO As Integer,  _
                    ByVal TC_RELACAO_PRIMARIA As Integer,  _
                    ByVal TC_RELACAO_SECUNDARIA As Integer,  _
                    ByVal TP_RELACAO_PRIMARIA As Integer,  _
                    ByVal TP_RELACAO_SECUNDARIA As Integer,  _
                    ByVal IDALIMENTADOR As Integer,  _
                    ByVal IDCORRENTE As Integer,  _
                    ByVal ESTUFA As String,  _
                    ByVal RAMAL As String,  _
                    ByVal DATA_RAMAL As Date,  _
                    ByVal CLIENTEPENDENTE As String,  _
                    ByVal FLG_AVISO_DEBITO As String,  _
                    ByVal IDMEDIDOR As Integer,  _
                    ByVal CAP As Double,  _
                    ByVal CFOP As Double,  _
                    ByVal DAP As Double,  _
                    ByVal ENCARGO As String,  _
                    ByVal FLG_SAZONAL As String,  _
                    ByVal FONE As String,  _
                    ByVal MAIOR As Double,  _
                    ByVal MAXIMO As Double,  _
                    ByVal PERC As Double,  _
                    ByVal PERC_RETENCAO As Double,  _
                    ByVal QH As String,  _
                    ByVal CONST_CONS_FP As Double,  _
                    ByVal CONST_CONS_P As Double,  _
                    ByVal CONST_CONSUMO As Double,  _
                    ByVal CONST_DEMANDA As Double,  _
                    ByVal CONST_DEMANDA_FP As Double,  _
                    ByVal CONST_KVARH As Double,  _
                    ByVal CONST_KVARH_FP As Double,  _
                    ByVal CONST_KVARH_P As Double,  _
                    ByVal CONST_RESERVADO As Double,  _
                    ByVal CONSTKVFP As Double,  _
                    ByVal CONSTKVP As Double,  _
                    ByVal DATA_CONTRATO_DEMANDA As Date,  _
                    ByVal DEM_CONTR_FP As Double,  _
                    ByVal DEM_CONTR_PONTA As Double,  _
                    ByVal DEMALIDA As Double,  _
                    ByVal DEMANDA As Double,  _
                    ByVal DEMANDA_CONTR As Double,  _
                    ByVal DEMANDAANT As Double,  _
                    ByVal DMCR As Double,  _
                    ByVal DP12 As Double,  _
                    ByVal ELETR As String,  _
                    ByVal ICMS_DEMANDA_LIDA As String,  _
                    ByVal ICMS_DIFERIDO As String,  _
                    ByVal ICMS_ISENTO_DEMANDA As String,  _
                    ByVal KVAR As Double,  _
                    ByVal KVARHFPN As Double,  _
                    ByVal KVARHPN As Double,  _
                    ByVal KVARKN As Double,  _
                    ByVal KVARKNANT As Double,  _
                    ByVal LEITANT As Double,  _
                    ByVal LEITDEMA As Integer,  _
                    ByVal LEITREATIVO As Integer,  _
                    ByVal LIVREESPECIAL As Integer,  _
                    ByVal MEDKW As Double,  _
                    ByVal CNAE As String,  _
                    ByVal IDCCEE As Integer,  _
                    ByVal ULTLEIT_REVERSO As Double,  _
                    ByVal ULTLEIT_REVERSO_P As Double,  _
                    ByVal ULTLEIT_REVERSO_I As Double,  _
                    ByVal ULTLEIT_REVERSO_FP As Double,  _
                    ByVal MICRO_GERACAO As Integer,  _
                    ByVal KWH_REVERSO_RES As Double,  _
                    ByVal KWH_REVERSO_RES_P As Double,  _
                    ByVal KWH_REVERSO_RES_I As Double,  _
                    ByVal KWH_REVERSO_RES_FP As Double,  _
                    ByVal PARCIALMENTE_CATIVO As Integer,  _
                    ByVal DEMANDA_CONTR_ANTERIOR As Double,  _
                    ByVal DEM_CONTR_PONTA_ANTERIOR As Double,  _
                    ByVal DEM_CONTR_FP_ANTERIOR As Double,  _
                    ByVal PERIODO_TESTE As Integer,  _
                    ByVal MEDKVARK As Double,  _
                    ByVal ANTRESERV As Double,  _
                    ByVal ARREDONDA_TEMP As Decimal,  _
                    ByVal ATURESERV As Double,  _
                    ByVal COD_TIPO_MEDIDOR As Integer,  _
                    ByVal DTAUTODEC As Date,  _
                    ByVal FLG_ALIQUOTADIF As String,  _
                    ByVal ISENTOREATIVO As String,  _
                    ByVal MEDIMEC As String,  _
                    ByVal NOVAMECA As Double,  _
                    ByVal NUM_UNIVERSALIZACAO As String,  _
                    ByVal OBSERVACAO As String,  _
                    ByVal PAGTO_GOVERNO As String,  _
                    ByVal RG_ORGAO As String,  _
                    ByVal RG_UF As String,  _
                    ByVal TIPO_MEDIDOR As String,  _
                    ByVal UNIVERSALIZACAO As Integer,  _
                    ByVal VECTOPROXMES As String,  _
                    ByVal VIP_COMERCIAL As String,  _
                    ByVal VIP_TECNICO As String,  _
                    ByVal IRRIGACAO_AQUICULTURA As Integer,  _
                    ByVal ULTLEIT_IRRIGANTE As Double,  _
                    ByVal KWH_IRRIGANTE_RES As Double,  _
                    ByVal LIVRE_VERDE As Integer,  _
                    ByVal ULTLEIT_DESLIGAMENTO As Double,  _
                    ByVal LIVRE_LEITURA_CONSUMO As Integer,  _
                    ByVal INI_PERIODO_TESTE As Date,  _
                    ByVal FIM_PERIODO_TESTE As Date,  _
                    ByVal ULT_LEIT_CORTE As Double,  _
                    ByVal LATITUDE As String,  _
                    ByVal LONGITUDE As String,  _
                    ByVal IRR_HR_INI As String,  _
                    ByVal IRR_HR_FIM As String,  _
                    ByVal TARIFA_BRANCA As Integer,  _
                    ByVal REATIVO As String,  _
                    ByVal ISENTO_ICMS_TUSD As Integer,  _
                    ByVal ENVIO_COB_JUDICIAL As Integer,  _
                    ByVal BLOQUEA_SEG_VIA_FAT As Integer,  _
                    ByVal BLOQUEA_RELIGACAO As Integer,  _
                    ByVal ULT_LEIT_KWH_P As Double,  _
                    ByVal ULT_LEIT_KWH_I As Double,  _
                    ByVal ULT_LEIT_KWH_FP As Double,  _
                    ByVal ULT_LEIT_KW_P As Double,  _
                    ByVal ULT_LEIT_KW_FP As Double,  _
                    ByVal ULT_LEIT_KVARH_P As Double,  _
                    ByVal ULT_LEIT_KVARH_I As Double,  _
                    ByVal ULT_LEIT_KVARH_FP As Double,  _
                    ByVal ULT_CONS_KWH_P As Double,  _
                    ByVal ULT_CONS_KWH_I As Double,  _
                    ByVal ULT_CONS_KWH_FP As Double,  _
                    ByVal ULT_CONS_KW_P As Double,  _
                    ByVal ULT_CONS_KW_FP As Double,  _
                    ByVal ULT_CONS_KVARH_P As Double,  _
                    ByVal ULT_CONS_KVARH_I As Double,  _
                    ByVal ULT_CONS_KVARH_FP As Double,  _
                    ByVal KWH_RES_P As Double,  _
                    ByVal KWH_RES_I As Double,  _
                    ByVal KWH_RES_FP As Double,  _
                    ByVal ULT_LEIT_IRRIGANTE_P As Double,  _
                    ByVal ULT_LEIT_IRRIGANTE_I As Double,  _
                    ByVal ULT_LEIT_IRRIGANTE_FP As Double,  _
                    ByVal KWH_IRRIGANTE_RES_P As Double,  _
                    ByVal KWH_IRRIGANTE_RES_I As Double,  _
                    ByVal KWH_IRRIGANTE_RES_FP As Double,  _
                    ByVal ULT_LEIT_DESLIGAMENTO_P As Double,  _
                    ByVal ULT_LEIT_DESLIGAMENTO_I As Double,  _
                    ByVal ULT_LEIT_DESLIGAMENTO_FP As Double,  _
                    ByVal ULT_LEIT_CORTE_P As Double,  _
                    ByVal ULT_LEIT_CORTE_I As Double,  _
                    ByVal ULT_LEIT_CORTE_FP As Double,  _
                    ByVal CONST_KWH_P As Double,  _
                    ByVal CONST_KWH_I As Double,  _
                    ByVal CONST_KWH_FP As Double,  _
                    ByVal CONST_KW_P As Double,  _
                    ByVal CONST_KW_FP As Double,  _
                    ByVal CONST_KVARH_I As Double,  _
                    ByVal CONJUGE_FATURA As Integer,  _
                    ByVal CADERNO As Integer,  _
                    ByVal SEQUENCIA As Integer,  _
                    ByVal IMAGE() As Byte) As REL_MEDIDORES_LEVANTAMENTORow
            Dim rowREL_MEDIDORES_LEVANTAMENTORow As REL_MEDIDORES_LEVANTAMENTORow = CType(Me.NewRow,REL_MEDIDORES_LEVANTAMENTORow)
            Dim columnValuesArray() As Object = New Object() {ZONA, LIVRO, CONTA, ROTA, INSTAL, ENTREGA, BANCO, AGENC, CC, GRUPO, CLAS, FASE, NUM, MARCA, DTAFABMEDIDOR, DTAINSTMEDIDOR, _CONST, SITUACAO, ULTLEIT, ULTCONS, ILUM, LEIT, FINAL, MEDKVARH, ULTKVARH, CONSTFP, KVARH, CICE, DATA_LIGACAO, DATA_RELIGACAO, DATA_DESLIGAMENTO, DATA_ENTRADA, DATA_CORTE, TENSAO, CARGA, TRANSF, FASELIG, ELETROBRAS, FPFIXO, CODEND, _END, COMPLEMENT, BAIRRO, CIDADE, UF, QUADRA, LOTE, NUMERO, CONS_ID, CONSLOC_ID, FLGRES, UNID_ID, ITENSESP, TIPOUC, CEP, TA, ARREDONDA, ARREDONDA_ANT, HISTORICO, DIAVENC, FORMULA_CIP, SOCIAL, IDCNAE, LOCALIDADE, CODEND_ENTREGA, END_ENTREGA, NUM_ENTREGA, BAI_ENTREGA, COMPL_ENTREGA, DIS_ENTREGA, CID_ENTREGA, UF_ENTREGA, QUA_ENTREGA, LOT_ENTREGA, CEP_ENTREGA, CPF_CNPJ, RG, INSC, PESSOA, NOME, CIRCUITO, DISJUNTOR, DISTRITO, AREA, LACRE, RESIDUO_CONSUMO, DECAP_NUM, DECAP_DATA, BANARREC, AP_SAUDE, LUZ_TODOS, RES694, ISENTO, ALTA_TENSAO, TP_LIGACAO, SOLICITANTE, AGRUPA, AGRUPA_ZONA, AGRUPA_LIVRO, AGRUPA_CONTA, BXRENDA, REGIAO, SGDENVIO, BX0402, PAGTO_DUVIDOSO, ID_BCO_ANT, ID_BCO_ATUAL, COMPROVANTE_RURAL, JUL2010, IDTIPO_MEDIDOR, MODELO, IDCONDUTOR, COMPRIMENTO_FIO, COD_TIPO_MEDICAO, TIPO_MEDICAO, IDTIPO_PADRAO_MEDICAO, TC_RELACAO_PRIMARIA, TC_RELACAO_SECUNDARIA, TP_RELACAO_PRIMARIA, TP_RELACAO_SECUNDARIA, IDALIMENTADOR, IDCORRENTE, ESTUFA, RAMAL, DATA_RAMAL, CLIENTEPENDENTE, FLG_AVISO_DEBITO, IDMEDIDOR, CAP, CFOP, DAP, ENCARGO, FLG_SAZONAL, FONE, MAIOR, MAXIMO, PERC, PERC_RETENCAO, QH, CONST_CONS_FP, CONST_CONS_P, CONST_CONSUMO, CONST_DEMANDA, CONST_DEMANDA_FP, CONST_KVARH, CONST_KVARH_FP, CONST_KVARH_P, CONST_RESERVADO, CONSTKVFP, CONSTKVP, DATA_CONTRATO_DEMANDA, DEM_CONTR_FP, DEM_CONTR_PONTA, DEMALIDA, DEMANDA, DEMANDA_CONTR, DEMANDAANT, DMCR, DP12, ELETR, ICMS_DEMANDA_LIDA, ICMS_DIFERIDO, ICMS_ISENTO_DEMANDA, KVAR, KVARHFPN, KVARHPN, KVARKN, KVARKNANT, LEITANT, LEITDEMA, LEITREATIVO, LIVREESPECIAL, MEDKW, CNAE, IDCCEE, ULTLEIT_REVERSO, ULTLEIT_REVERSO_P, ULTLEIT_REVERSO_I, ULTLEIT_REVERSO_FP, MICRO_GERACAO, KWH_REVERSO_RES, KWH_REVERSO_RES_P, KWH_REVERSO_RES_I, KWH_REVERSO_RES_FP, PARCIALMENTE_CATIVO, DEMANDA_CONTR_ANTERIOR, DEM_CONTR_PONTA_ANTERIOR, DEM_CONTR_FP_ANTERIOR, PERIODO_TESTE, MEDKVARK, ANTRESERV, ARREDONDA_TEMP, ATURESERV, COD_TIPO_MEDIDOR, DTAUTODEC, FLG_ALIQUOTADIF, ISENTOREATIVO, MEDIMEC, NOVAMECA, NUM_UNIVERSALIZACAO, OBSERVACAO, PAGTO_GOVERNO, RG_ORGAO, RG_UF, TIPO_MEDIDOR, UNIVERSALIZACAO, VECTOPROXMES, VIP_COMERCIAL, VIP_TECNICO, IRRIGACAO_AQUICULTURA, ULTLEIT_IRRIGANTE, KWH_IRRIGANTE_RES, LIVRE_VERDE, ULTLEIT_DESLIGAMENTO, LIVRE_LEITURA_CONSUMO, INI_PERIODO_TESTE, FIM_PERIODO_TESTE, ULT_LEIT_CORTE, LATITUDE, LONGITUDE, IRR_HR_INI, IRR_HR_FIM, TARIFA_BRANCA, REATIVO, ISENTO_ICMS_TUSD, ENVIO_COB_JUDICIAL, BLOQUEA_SEG_VIA_FAT, BLOQUEA_RELIGACAO, ULT_LEIT_KWH_P, ULT_LEIT_KWH_I, ULT_LEIT_KWH_FP, ULT_LEIT_KW_P, ULT_LEIT_KW_FP, ULT_LEIT_KVARH_P, ULT_LEIT_KVARH_I, ULT_LEIT_KVARH_FP, ULT_CONS_KWH_P, ULT_CONS_KWH_I, ULT_CONS_KWH_FP, ULT_CONS_KW_P, ULT_CONS_KW_FP, ULT_CONS_KVARH_P, ULT_CONS_KVARH_I, ULT_CONS_KVARH_FP, KWH_RES_P, KWH_RES_I, KWH_RES_FP, ULT_LEIT_IRRIGANTE_P, ULT_LEIT_IRRIGANTE_I, ULT_LEIT_IRRIGANTE_FP, KWH_IRRIGANTE_RES_P, KWH_IRRIGANTE_RES_I, KWH_IRRIGANTE_RES_FP, ULT_LEIT_DESLIGAMENTO_P, ULT_LEIT_DESLIGAMENTO_I, ULT_LEIT_DESLIGAMENTO_FP, ULT_LEIT_CORTE_P, ULT_LEIT_CORTE_I, ULT_LEIT_CORTE_FP, CONST_KWH_P, CONST_KWH_I, CONST_KWH_FP, CONST_KW_P, CONST_KW_FP, CONST_KVARH_I, CONJUGE_FATURA, CADERNO, SEQUENCIA, IMAGE}
            rowREL_MEDIDORES_LEVANTAMENTORow.ItemArray = columnValuesArray
            Me.Rows.Add(rowREL_MEDIDORES_LEVANTAMENTORow)
            Return rowREL_MEDIDORES_LEVANTAMENTORow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As REL_MEDIDORES_LEVANTAMENTODataTable = CType(MyBase.Clone,REL_MEDIDORES_LEVANTAMENTODataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New REL_MEDIDORES_LEVANTAMENTODataTable()
        End Function
        
    End Class
    
End Class
