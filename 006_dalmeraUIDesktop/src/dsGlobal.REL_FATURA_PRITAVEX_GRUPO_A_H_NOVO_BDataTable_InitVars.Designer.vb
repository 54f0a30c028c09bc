Partial Public Class dsGlobal
    Inherits Global.System.Data.DataSet
    
    Partial Public Class REL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_BDataTable
        Inherits Global.System.Data.TypedTableBase(Of REL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_BRow)
        
        Private columnNUMNF As Global.System.Data.DataColumn
        
        Private columnNOMEMAQUINA As Global.System.Data.DataColumn
        
        Private columnMESANO1 As Global.System.Data.DataColumn
        
        Private columnMESANO2 As Global.System.Data.DataColumn
        
        Private columnMESANO3 As Global.System.Data.DataColumn
        
        Private columnMESANO4 As Global.System.Data.DataColumn
        
        Private columnMESANO5 As Global.System.Data.DataColumn
        
        Private columnMESANO6 As Global.System.Data.DataColumn
        
        Private columnMESANO7 As Global.System.Data.DataColumn
        
        Private columnMESANO8 As Global.System.Data.DataColumn
        
        Private columnMESANO9 As Global.System.Data.DataColumn
        
        Private columnMESANO10 As Global.System.Data.DataColumn
        
        Private columnMESANO11 As Global.System.Data.DataColumn
        
        Private columnMESANO12 As Global.System.Data.DataColumn
        
        Private columnMESANO13 As Global.System.Data.DataColumn
        
        Private columnPCONSP1 As Global.System.Data.DataColumn
        
        Private columnPCONSP2 As Global.System.Data.DataColumn
        
        Private columnPCONSP3 As Global.System.Data.DataColumn
        
        Private columnPCONSP4 As Global.System.Data.DataColumn
        
        Private columnPCONSP5 As Global.System.Data.DataColumn
        
        Private columnPCONSP6 As Global.System.Data.DataColumn
        
        Private columnPCONSP7 As Global.System.Data.DataColumn
        
        Private columnPCONSP8 As Global.System.Data.DataColumn
        
        Private columnPCONSP9 As Global.System.Data.DataColumn
        
        Private columnPCONSP10 As Global.System.Data.DataColumn
        
        Private columnPCONSP11 As Global.System.Data.DataColumn
        
        Private columnPCONSP12 As Global.System.Data.DataColumn
        
        Private columnPCONSP13 As Global.System.Data.DataColumn
        
        Private columnPCONSFP1 As Global.System.Data.DataColumn
        
        Private columnPCONSFP2 As Global.System.Data.DataColumn
        
        Private columnPCONSFP3 As Global.System.Data.DataColumn
        
        Private columnPCONSFP4 As Global.System.Data.DataColumn
        
        Private columnPCONSFP5 As Global.System.Data.DataColumn
        
        Private columnPCONSFP6 As Global.System.Data.DataColumn
        
        Private columnPCONSFP7 As Global.System.Data.DataColumn
        
        Private columnPCONSFP8 As Global.System.Data.DataColumn
        
        Private columnPCONSFP9 As Global.System.Data.DataColumn
        
        Private columnPCONSFP10 As Global.System.Data.DataColumn
        
        Private columnPCONSFP11 As Global.System.Data.DataColumn
        
        Private columnPCONSFP12 As Global.System.Data.DataColumn
        
        Private columnPCONSFP13 As Global.System.Data.DataColumn
        
        Private columnPDEMP1 As Global.System.Data.DataColumn
        
        Private columnPDEMP2 As Global.System.Data.DataColumn
        
        Private columnPDEMP3 As Global.System.Data.DataColumn
        
        Private columnPDEMP4 As Global.System.Data.DataColumn
        
        Private columnPDEMP5 As Global.System.Data.DataColumn
        
        Private columnPDEMP6 As Global.System.Data.DataColumn
        
        Private columnPDEMP7 As Global.System.Data.DataColumn
        
        Private columnPDEMP8 As Global.System.Data.DataColumn
        
        Private columnPDEMP9 As Global.System.Data.DataColumn
        
        Private columnPDEMP10 As Global.System.Data.DataColumn
        
        Private columnPDEMP11 As Global.System.Data.DataColumn
        
        Private columnPDEMP12 As Global.System.Data.DataColumn
        
        Private columnPDEMP13 As Global.System.Data.DataColumn
        
        Private columnPDEMFP1 As Global.System.Data.DataColumn
        
        Private columnPDEMFP2 As Global.System.Data.DataColumn
        
        Private columnPDEMFP3 As Global.System.Data.DataColumn
        
        Private columnPDEMFP4 As Global.System.Data.DataColumn
        
        Private columnPDEMFP5 As Global.System.Data.DataColumn
        
        Private columnPDEMFP6 As Global.System.Data.DataColumn
        
        Private columnPDEMFP7 As Global.System.Data.DataColumn
        
        Private columnPDEMFP8 As Global.System.Data.DataColumn
        
        Private columnPDEMFP9 As Global.System.Data.DataColumn
        
        Private columnPDEMFP10 As Global.System.Data.DataColumn
        
        Private columnPDEMFP11 As Global.System.Data.DataColumn
        
        Private columnPDEMFP12 As Global.System.Data.DataColumn
        
        Private columnPDEMFP13 As Global.System.Data.DataColumn
        
        Private columnPDULP1 As Global.System.Data.DataColumn
        
        Private columnPDULP2 As Global.System.Data.DataColumn
        
        Private columnPDULP3 As Global.System.Data.DataColumn
        
        Private columnPDULP4 As Global.System.Data.DataColumn
        
        Private columnPDULP5 As Global.System.Data.DataColumn
        
        Private columnPDULP6 As Global.System.Data.DataColumn
        
        Private columnPDULP7 As Global.System.Data.DataColumn
        
        Private columnPDULP8 As Global.System.Data.DataColumn
        
        Private columnPDULP9 As Global.System.Data.DataColumn
        
        Private columnPDULP10 As Global.System.Data.DataColumn
        
        Private columnPDULP11 As Global.System.Data.DataColumn
        
        Private columnPDULP12 As Global.System.Data.DataColumn
        
        Private columnPDULP13 As Global.System.Data.DataColumn
        
        Private columnPDULFP1 As Global.System.Data.DataColumn
        
        Private columnPDULFP2 As Global.System.Data.DataColumn
        
        Private columnPDULFP3 As Global.System.Data.DataColumn
        
        Private columnPDULFP4 As Global.System.Data.DataColumn
        
        Private columnPDULFP5 As Global.System.Data.DataColumn
        
        Private columnPDULFP6 As Global.System.Data.DataColumn
        
        Private columnPDULFP7 As Global.System.Data.DataColumn
        
        Private columnPDULFP8 As Global.System.Data.DataColumn
        
        Private columnPDULFP9 As Global.System.Data.DataColumn
        
        Private columnPDULFP10 As Global.System.Data.DataColumn
        
        Private columnPDULFP11 As Global.System.Data.DataColumn
        
        Private columnPDULFP12 As Global.System.Data.DataColumn
        
        Private columnPDULFP13 As Global.System.Data.DataColumn
        
        Private columnVALOR1 As Global.System.Data.DataColumn
        
        Private columnVALOR2 As Global.System.Data.DataColumn
        
        Private columnVALOR3 As Global.System.Data.DataColumn
        
        Private columnVALOR4 As Global.System.Data.DataColumn
        
        Private columnVALOR5 As Global.System.Data.DataColumn
        
        Private columnVALOR6 As Global.System.Data.DataColumn
        
        Private columnVALOR7 As Global.System.Data.DataColumn
        
        Private columnVALOR8 As Global.System.Data.DataColumn
        
        Private columnVALOR9 As Global.System.Data.DataColumn
        
        Private columnVALOR10 As Global.System.Data.DataColumn
        
        Private columnVALOR11 As Global.System.Data.DataColumn
        
        Private columnVALOR12 As Global.System.Data.DataColumn
        
        Private columnVALOR13 As Global.System.Data.DataColumn
        
        Private columnDATAPAG1 As Global.System.Data.DataColumn
        
        Private columnDATAPAG2 As Global.System.Data.DataColumn
        
        Private columnDATAPAG3 As Global.System.Data.DataColumn
        
        Private columnDATAPAG4 As Global.System.Data.DataColumn
        
        Private columnDATAPAG5 As Global.System.Data.DataColumn
        
        Private columnDATAPAG6 As Global.System.Data.DataColumn
        
        Private columnDATAPAG7 As Global.System.Data.DataColumn
        
        Private columnDATAPAG8 As Global.System.Data.DataColumn
        
        Private columnDATAPAG9 As Global.System.Data.DataColumn
        
        Private columnDATAPAG10 As Global.System.Data.DataColumn
        
        Private columnDATAPAG11 As Global.System.Data.DataColumn
        
        Private columnDATAPAG12 As Global.System.Data.DataColumn
        
        Private columnDATAPAG13 As Global.System.Data.DataColumn
        
        Private columnFP1 As Global.System.Data.DataColumn
        
        Private columnFP2 As Global.System.Data.DataColumn
        
        Private columnFP3 As Global.System.Data.DataColumn
        
        Private columnFP4 As Global.System.Data.DataColumn
        
        Private columnFP5 As Global.System.Data.DataColumn
        
        Private columnFP6 As Global.System.Data.DataColumn
        
        Private columnFP7 As Global.System.Data.DataColumn
        
        Private columnFP8 As Global.System.Data.DataColumn
        
        Private columnFP9 As Global.System.Data.DataColumn
        
        Private columnFP10 As Global.System.Data.DataColumn
        
        Private columnFP11 As Global.System.Data.DataColumn
        
        Private columnFP12 As Global.System.Data.DataColumn
        
        Private columnFP13 As Global.System.Data.DataColumn
        
        Private columnDIAS1 As Global.System.Data.DataColumn
        
        Private columnDIAS2 As Global.System.Data.DataColumn
        
        Private columnDIAS3 As Global.System.Data.DataColumn
        
        Private columnDIAS4 As Global.System.Data.DataColumn
        
        Private columnDIAS5 As Global.System.Data.DataColumn
        
        Private columnDIAS6 As Global.System.Data.DataColumn
        
        Private columnDIAS7 As Global.System.Data.DataColumn
        
        Private columnDIAS8 As Global.System.Data.DataColumn
        
        Private columnDIAS9 As Global.System.Data.DataColumn
        
        Private columnDIAS10 As Global.System.Data.DataColumn
        
        Private columnDIAS11 As Global.System.Data.DataColumn
        
        Private columnDIAS12 As Global.System.Data.DataColumn
        
        Private columnDIAS13 As Global.System.Data.DataColumn
        
        Private columnOCOR1 As Global.System.Data.DataColumn
        
        Private columnOCOR2 As Global.System.Data.DataColumn
        
        Private columnOCOR3 As Global.System.Data.DataColumn
        
        Private columnOCOR4 As Global.System.Data.DataColumn
        
        Private columnOCOR5 As Global.System.Data.DataColumn
        
        Private columnOCOR6 As Global.System.Data.DataColumn
        
        Private columnOCOR7 As Global.System.Data.DataColumn
        
        Private columnOCOR8 As Global.System.Data.DataColumn
        
        Private columnOCOR9 As Global.System.Data.DataColumn
        
        Private columnOCOR10 As Global.System.Data.DataColumn
        
        Private columnOCOR11 As Global.System.Data.DataColumn
        
        Private columnOCOR12 As Global.System.Data.DataColumn
        
        Private columnOCOR13 As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Friend Sub InitVars()
            Me.columnNUMNF = MyBase.Columns("NUMNF")
            Me.columnNOMEMAQUINA = MyBase.Columns("NOMEMAQUINA")
            Me.columnMESANO1 = MyBase.Columns("MESANO1")
            Me.columnMESANO2 = MyBase.Columns("MESANO2")
            Me.columnMESANO3 = MyBase.Columns("MESANO3")
            Me.columnMESANO4 = MyBase.Columns("MESANO4")
            Me.columnMESANO5 = MyBase.Columns("MESANO5")
            Me.columnMESANO6 = MyBase.Columns("MESANO6")
            Me.columnMESANO7 = MyBase.Columns("MESANO7")
            Me.columnMESANO8 = MyBase.Columns("MESANO8")
            Me.columnMESANO9 = MyBase.Columns("MESANO9")
            Me.columnMESANO10 = MyBase.Columns("MESANO10")
            Me.columnMESANO11 = MyBase.Columns("MESANO11")
            Me.columnMESANO12 = MyBase.Columns("MESANO12")
            Me.columnMESANO13 = MyBase.Columns("MESANO13")
            Me.columnPCONSP1 = MyBase.Columns("PCONSP1")
            Me.columnPCONSP2 = MyBase.Columns("PCONSP2")
            Me.columnPCONSP3 = MyBase.Columns("PCONSP3")
            Me.columnPCONSP4 = MyBase.Columns("PCONSP4")
            Me.columnPCONSP5 = MyBase.Columns("PCONSP5")
            Me.columnPCONSP6 = MyBase.Columns("PCONSP6")
            Me.columnPCONSP7 = MyBase.Columns("PCONSP7")
            Me.columnPCONSP8 = MyBase.Columns("PCONSP8")
            Me.columnPCONSP9 = MyBase.Columns("PCONSP9")
            Me.columnPCONSP10 = MyBase.Columns("PCONSP10")
            Me.columnPCONSP11 = MyBase.Columns("PCONSP11")
            Me.columnPCONSP12 = MyBase.Columns("PCONSP12")
            Me.columnPCONSP13 = MyBase.Columns("PCONSP13")
            Me.columnPCONSFP1 = MyBase.Columns("PCONSFP1")
            Me.columnPCONSFP2 = MyBase.Columns("PCONSFP2")
            Me.columnPCONSFP3 = MyBase.Columns("PCONSFP3")
            Me.columnPCONSFP4 = MyBase.Columns("PCONSFP4")
            Me.columnPCONSFP5 = MyBase.Columns("PCONSFP5")
            Me.columnPCONSFP6 = MyBase.Columns("PCONSFP6")
            Me.columnPCONSFP7 = MyBase.Columns("PCONSFP7")
            Me.columnPCONSFP8 = MyBase.Columns("PCONSFP8")
            Me.columnPCONSFP9 = MyBase.Columns("PCONSFP9")
            Me.columnPCONSFP10 = MyBase.Columns("PCONSFP10")
            Me.columnPCONSFP11 = MyBase.Columns("PCONSFP11")
            Me.columnPCONSFP12 = MyBase.Columns("PCONSFP12")
            Me.columnPCONSFP13 = MyBase.Columns("PCONSFP13")
            Me.columnPDEMP1 = MyBase.Columns("PDEMP1")
            Me.columnPDEMP2 = MyBase.Columns("PDEMP2")
            Me.columnPDEMP3 = MyBase.Columns("PDEMP3")
            Me.columnPDEMP4 = MyBase.Columns("PDEMP4")
            Me.columnPDEMP5 = MyBase.Columns("PDEMP5")
            Me.columnPDEMP6 = MyBase.Columns("PDEMP6")
            Me.columnPDEMP7 = MyBase.Columns("PDEMP7")
            Me.columnPDEMP8 = MyBase.Columns("PDEMP8")
            Me.columnPDEMP9 = MyBase.Columns("PDEMP9")
            Me.columnPDEMP10 = MyBase.Columns("PDEMP10")
            Me.columnPDEMP11 = MyBase.Columns("PDEMP11")
            Me.columnPDEMP12 = MyBase.Columns("PDEMP12")
            Me.columnPDEMP13 = MyBase.Columns("PDEMP13")
            Me.columnPDEMFP1 = MyBase.Columns("PDEMFP1")
            Me.columnPDEMFP2 = MyBase.Columns("PDEMFP2")
            Me.columnPDEMFP3 = MyBase.Columns("PDEMFP3")
            Me.columnPDEMFP4 = MyBase.Columns("PDEMFP4")
            Me.columnPDEMFP5 = MyBase.Columns("PDEMFP5")
            Me.columnPDEMFP6 = MyBase.Columns("PDEMFP6")
            Me.columnPDEMFP7 = MyBase.Columns("PDEMFP7")
            Me.columnPDEMFP8 = MyBase.Columns("PDEMFP8")
            Me.columnPDEMFP9 = MyBase.Columns("PDEMFP9")
            Me.columnPDEMFP10 = MyBase.Columns("PDEMFP10")
            Me.columnPDEMFP11 = MyBase.Columns("PDEMFP11")
            Me.columnPDEMFP12 = MyBase.Columns("PDEMFP12")
            Me.columnPDEMFP13 = MyBase.Columns("PDEMFP13")
            Me.columnPDULP1 = MyBase.Columns("PDULP1")
            Me.columnPDULP2 = MyBase.Columns("PDULP2")
            Me.columnPDULP3 = MyBase.Columns("PDULP3")
            Me.columnPDULP4 = MyBase.Columns("PDULP4")
            Me.columnPDULP5 = MyBase.Columns("PDULP5")
            Me.columnPDULP6 = MyBase.Columns("PDULP6")
            Me.columnPDULP7 = MyBase.Columns("PDULP7")
            Me.columnPDULP8 = MyBase.Columns("PDULP8")
            Me.columnPDULP9 = MyBase.Columns("PDULP9")
            Me.columnPDULP10 = MyBase.Columns("PDULP10")
            Me.columnPDULP11 = MyBase.Columns("PDULP11")
            Me.columnPDULP12 = MyBase.Columns("PDULP12")
            Me.columnPDULP13 = MyBase.Columns("PDULP13")
            Me.columnPDULFP1 = MyBase.Columns("PDULFP1")
            Me.columnPDULFP2 = MyBase.Columns("PDULFP2")
            Me.columnPDULFP3 = MyBase.Columns("PDULFP3")
            Me.columnPDULFP4 = MyBase.Columns("PDULFP4")
            Me.columnPDULFP5 = MyBase.Columns("PDULFP5")
            Me.columnPDULFP6 = MyBase.Columns("PDULFP6")
            Me.columnPDULFP7 = MyBase.Columns("PDULFP7")
            Me.columnPDULFP8 = MyBase.Columns("PDULFP8")
            Me.columnPDULFP9 = MyBase.Columns("PDULFP9")
            Me.columnPDULFP10 = MyBase.Columns("PDULFP10")
            Me.columnPDULFP11 = MyBase.Columns("PDULFP11")
            Me.columnPDULFP12 = MyBase.Columns("PDULFP12")
            Me.columnPDULFP13 = MyBase.Columns("PDULFP13")
            Me.columnVALOR1 = MyBase.Columns("VALOR1")
            Me.columnVALOR2 = MyBase.Columns("VALOR2")
            Me.columnVALOR3 = MyBase.Columns("VALOR3")
            Me.columnVALOR4 = MyBase.Columns("VALOR4")
            Me.columnVALOR5 = MyBase.Columns("VALOR5")
            Me.columnVALOR6 = MyBase.Columns("VALOR6")
            Me.columnVALOR7 = MyBase.Columns("VALOR7")
            Me.columnVALOR8 = MyBase.Columns("VALOR8")
            Me.columnVALOR9 = MyBase.Columns("VALOR9")
            Me.columnVALOR10 = MyBase.Columns("VALOR10")
            Me.columnVALOR11 = MyBase.Columns("VALOR11")
            Me.columnVALOR12 = MyBase.Columns("VALOR12")
            Me.columnVALOR13 = MyBase.Columns("VALOR13")
            Me.columnDATAPAG1 = MyBase.Columns("DATAPAG1")
            Me.columnDATAPAG2 = MyBase.Columns("DATAPAG2")
            Me.columnDATAPAG3 = MyBase.Columns("DATAPAG3")
            Me.columnDATAPAG4 = MyBase.Columns("DATAPAG4")
            Me.columnDATAPAG5 = MyBase.Columns("DATAPAG5")
            Me.columnDATAPAG6 = MyBase.Columns("DATAPAG6")
            Me.columnDATAPAG7 = MyBase.Columns("DATAPAG7")
            Me.columnDATAPAG8 = MyBase.Columns("DATAPAG8")
            Me.columnDATAPAG9 = MyBase.Columns("DATAPAG9")
            Me.columnDATAPAG10 = MyBase.Columns("DATAPAG10")
            Me.columnDATAPAG11 = MyBase.Columns("DATAPAG11")
            Me.columnDATAPAG12 = MyBase.Columns("DATAPAG12")
            Me.columnDATAPAG13 = MyBase.Columns("DATAPAG13")
            Me.columnFP1 = MyBase.Columns("FP1")
            Me.columnFP2 = MyBase.Columns("FP2")
            Me.columnFP3 = MyBase.Columns("FP3")
            Me.columnFP4 = MyBase.Columns("FP4")
            Me.columnFP5 = MyBase.Columns("FP5")
            Me.columnFP6 = MyBase.Columns("FP6")
            Me.columnFP7 = MyBase.Columns("FP7")
            Me.columnFP8 = MyBase.Columns("FP8")
            Me.columnFP9 = MyBase.Columns("FP9")
            Me.columnFP10 = MyBase.Columns("FP10")
            Me.columnFP11 = MyBase.Columns("FP11")
            Me.columnFP12 = MyBase.Columns("FP12")
            Me.columnFP13 = MyBase.Columns("FP13")
            Me.columnDIAS1 = MyBase.Columns("DIAS1")
            Me.columnDIAS2 = MyBase.Columns("DIAS2")
            Me.columnDIAS3 = MyBase.Columns("DIAS3")
            Me.columnDIAS4 = MyBase.Columns("DIAS4")
            Me.columnDIAS5 = MyBase.Columns("DIAS5")
            Me.columnDIAS6 = MyBase.Columns("DIAS6")
            Me.columnDIAS7 = MyBase.Columns("DIAS7")
            Me.columnDIAS8 = MyBase.Columns("DIAS8")
            Me.columnDIAS9 = MyBase.Columns("DIAS9")
            Me.columnDIAS10 = MyBase.Columns("DIAS10")
            Me.columnDIAS11 = MyBase.Columns("DIAS11")
            Me.columnDIAS12 = MyBase.Columns("DIAS12")
            Me.columnDIAS13 = MyBase.Columns("DIAS13")
            Me.columnOCOR1 = MyBase.Columns("OCOR1")
            Me.columnOCOR2 = MyBase.Columns("OCOR2")
            Me.columnOCOR3 = MyBase.Columns("OCOR3")
            Me.columnOCOR4 = MyBase.Columns("OCOR4")
            Me.columnOCOR5 = MyBase.Columns("OCOR5")
            Me.columnOCOR6 = MyBase.Columns("OCOR6")
            Me.columnOCOR7 = MyBase.Columns("OCOR7")
            Me.columnOCOR8 = MyBase.Columns("OCOR8")
            Me.columnOCOR9 = MyBase.Columns("OCOR9")
            Me.columnOCOR10 = MyBase.Columns("OCOR10")
            Me.columnOCOR11 = MyBase.Columns("OCOR11")
            Me.columnOCOR12 = MyBase.Columns("OCOR12")
            Me.columnOCOR13 = MyBase.Columns("OCOR13")
        End Sub
        
    End Class
    
End Class
