Option Strict Off
Option Explicit On

Partial Public Class dsGlobal
    Inherits Global.System.Data.DataSet
    
    Partial Public Class REL_FATURA_PRITAVEX_GRUPO_B_ADataTable
        Inherits Global.System.Data.TypedTableBase(Of REL_FATURA_PRITAVEX_GRUPO_B_ARow)
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Function NewREL_FATURA_PRITAVEX_GRUPO_B_ARow() As REL_FATURA_PRITAVEX_GRUPO_B_ARow
            Return CType(Me.NewRow,REL_FATURA_PRITAVEX_GRUPO_B_ARow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New REL_FATURA_PRITAVEX_GRUPO_B_ARow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(REL_FATURA_PRITAVEX_GRUPO_B_ARow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.REL_FATURA_PRITAVEX_GRUPO_B_ARowChangedEvent) Is Nothing) Then
                RaiseEvent REL_FATURA_PRITAVEX_GRUPO_B_ARowChanged(Me, New REL_FATURA_PRITAVEX_GRUPO_B_ARowChangeEvent(CType(e.Row,REL_FATURA_PRITAVEX_GRUPO_B_ARow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.REL_FATURA_PRITAVEX_GRUPO_B_ARowChangingEvent) Is Nothing) Then
                RaiseEvent REL_FATURA_PRITAVEX_GRUPO_B_ARowChanging(Me, New REL_FATURA_PRITAVEX_GRUPO_B_ARowChangeEvent(CType(e.Row,REL_FATURA_PRITAVEX_GRUPO_B_ARow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.REL_FATURA_PRITAVEX_GRUPO_B_ARowDeletedEvent) Is Nothing) Then
                RaiseEvent REL_FATURA_PRITAVEX_GRUPO_B_ARowDeleted(Me, New REL_FATURA_PRITAVEX_GRUPO_B_ARowChangeEvent(CType(e.Row,REL_FATURA_PRITAVEX_GRUPO_B_ARow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.REL_FATURA_PRITAVEX_GRUPO_B_ARowDeletingEvent) Is Nothing) Then
                RaiseEvent REL_FATURA_PRITAVEX_GRUPO_B_ARowDeleting(Me, New REL_FATURA_PRITAVEX_GRUPO_B_ARowChangeEvent(CType(e.Row,REL_FATURA_PRITAVEX_GRUPO_B_ARow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Sub RemoveREL_FATURA_PRITAVEX_GRUPO_B_ARow(ByVal row As REL_FATURA_PRITAVEX_GRUPO_B_ARow)
            Me.Rows.Remove(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Shared Function GetTypedTableSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
            Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType()
            Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence()
            Dim ds As dsGlobal = New dsGlobal()
            Dim any1 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
            any1.Namespace = "http://www.w3.org/2001/XMLSchema"
            any1.MinOccurs = New Decimal(0)
            any1.MaxOccurs = Decimal.MaxValue
            any1.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any1)
            Dim any2 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
            any2.Namespace = "urn:schemas-microsoft-com:xml-diffgram-v1"
            any2.MinOccurs = New Decimal(1)
            any2.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any2)
            Dim attribute1 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute()
            attribute1.Name = "namespace"
            attribute1.FixedValue = ds.Namespace
            type.Attributes.Add(attribute1)
            Dim attribute2 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute()
            attribute2.Name = "tableTypeName"
            attribute2.FixedValue = "REL_FATURA_PRITAVEX_GRUPO_B_ADataTable"
            type.Attributes.Add(attribute2)
            type.Particle = sequence
            Dim dsSchema As Global.System.Xml.Schema.XmlSchema = ds.GetSchemaSerializable
            If xs.Contains(dsSchema.TargetNamespace) Then
                Dim s1 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
                Dim s2 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
                Try 
                    Dim schema As Global.System.Xml.Schema.XmlSchema = Nothing
                    dsSchema.Write(s1)
                    Dim schemas As Global.System.Collections.IEnumerator = xs.Schemas(dsSchema.TargetNamespace).GetEnumerator
                    Do While schemas.MoveNext
                        schema = CType(schemas.Current,Global.System.Xml.Schema.XmlSchema)
                        s2.SetLength(0)
                        schema.Write(s2)
                        If (s1.Length = s2.Length) Then
                            s1.Position = 0
                            s2.Position = 0
                            
                            Do While ((s1.Position <> s1.Length)  _
                                        AndAlso (s1.ReadByte = s2.ReadByte))
                                
                                
                            Loop
                            If (s1.Position = s1.Length) Then
                                Return type
                            End If
                        End If
                        
                    Loop
                Finally
                    If (Not (s1) Is Nothing) Then
                        s1.Close
                    End If
                    If (Not (s2) Is Nothing) Then
                        s2.Close
                    End If
                End Try
            End If
            xs.Add(dsSchema)
            Return type
        End Function
    End Class
    
    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.Serializable(),  _
     Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema")>  _
    Partial Public Class REL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_ADataTable
        Inherits Global.System.Data.TypedTableBase(Of REL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_ARow)
        
        Private columnNUMNF As Global.System.Data.DataColumn
        
        Private columnCFOP As Global.System.Data.DataColumn
        
        Private columnZONA As Global.System.Data.DataColumn
        
        Private columnLIVRO As Global.System.Data.DataColumn
        
        Private columnCONTA As Global.System.Data.DataColumn
        
        Private columnROTA As Global.System.Data.DataColumn
        
        Private columnAGENC As Global.System.Data.DataColumn
        
        Private columnCC As Global.System.Data.DataColumn
        
        Private columnVALORTOT As Global.System.Data.DataColumn
        
        Private columnCODCLAS As Global.System.Data.DataColumn
        
        Private columnDESCLASSE As Global.System.Data.DataColumn
        
        Private columnDATAVENC As Global.System.Data.DataColumn
        
        Private columnBANCO_FATUR As Global.System.Data.DataColumn
        
        Private columnMESANO As Global.System.Data.DataColumn
        
        Private columnNOMECONS As Global.System.Data.DataColumn
        
        Private columnREFCONS As Global.System.Data.DataColumn
        
        Private columnCGC As Global.System.Data.DataColumn
        
        Private columnINSC As Global.System.Data.DataColumn
        
        Private columnRG As Global.System.Data.DataColumn
        
        Private columnCIDADE As Global.System.Data.DataColumn
        
        Private columnDISTRITO As Global.System.Data.DataColumn
        
        Private columnBAIRRO As Global.System.Data.DataColumn
        
        Private columnEND As Global.System.Data.DataColumn
        
        Private columnNUMERO As Global.System.Data.DataColumn
        
        Private columnCOMPLEMENT As Global.System.Data.DataColumn
        
        Private columnQUADRA As Global.System.Data.DataColumn
        
        Private columnLOTE As Global.System.Data.DataColumn
        
        Private columnCEP As Global.System.Data.DataColumn
        
        Private columnUF As Global.System.Data.DataColumn
        
        Private columnCID_ENTREGA As Global.System.Data.DataColumn
        
        Private columnDIS_ENTREGA As Global.System.Data.DataColumn
        
        Private columnBAI_ENTREGA As Global.System.Data.DataColumn
        
        Private columnEND_ENTREGA As Global.System.Data.DataColumn
        
        Private columnNUM_ENTREGA As Global.System.Data.DataColumn
        
        Private columnCOMPL_ENTREGA As Global.System.Data.DataColumn
        
        Private columnQUA_ENTREGA As Global.System.Data.DataColumn
        
        Private columnLOT_ENTREGA As Global.System.Data.DataColumn
        
        Private columnCEP_ENTREGA As Global.System.Data.DataColumn
        
        Private columnUF_ENTREGA As Global.System.Data.DataColumn
        
        Private columnDATAAPR As Global.System.Data.DataColumn
        
        Private columnDATAEMISSAO As Global.System.Data.DataColumn
        
        Private columnDATAPROXLEIT As Global.System.Data.DataColumn
        
        Private columnDATALEIT As Global.System.Data.DataColumn
        
        Private columnDATALEITANT As Global.System.Data.DataColumn
        
        Private columnTA_CONSP As Global.System.Data.DataColumn
        
        Private columnTA_CONSFP As Global.System.Data.DataColumn
        
        Private columnTA_DEMP As Global.System.Data.DataColumn
        
        Private columnTA_DEMFP As Global.System.Data.DataColumn
        
        Private columnTA_ULTRAP As Global.System.Data.DataColumn
        
        Private columnTA_ULTRAFP As Global.System.Data.DataColumn
        
        Private columnFASE As Global.System.Data.DataColumn
        
        Private columnTA As Global.System.Data.DataColumn
        
        Private columnTENSAO As Global.System.Data.DataColumn
        
        Private columnGRUPO As Global.System.Data.DataColumn
        
        Private columnCODHASH As Global.System.Data.DataColumn
        
        Private columnCONST_DEMANDA As Global.System.Data.DataColumn
        
        Private columnCONST_DEMANDA_FP As Global.System.Data.DataColumn
        
        Private columnCONST_CONS_FP As Global.System.Data.DataColumn
        
        Private columnCONST_CONS_P As Global.System.Data.DataColumn
        
        Private columnCONST_KVARH_P As Global.System.Data.DataColumn
        
        Private columnCONST_KVARH_FP As Global.System.Data.DataColumn
        
        Private columnMEDKW As Global.System.Data.DataColumn
        
        Private columnMEDKVARK As Global.System.Data.DataColumn
        
        Private columnELETR As Global.System.Data.DataColumn
        
        Private columnPERDA As Global.System.Data.DataColumn
        
        Private columnFER_P As Global.System.Data.DataColumn
        
        Private columnFER_FP As Global.System.Data.DataColumn
        
        Private columnCONSMEDIDOP As Global.System.Data.DataColumn
        
        Private columnCONSMEDIDOFP As Global.System.Data.DataColumn
        
        Private columnCONSFATURADOP As Global.System.Data.DataColumn
        
        Private columnCONSFATURADOFP As Global.System.Data.DataColumn
        
        Private columnCONSCONTRP As Global.System.Data.DataColumn
        
        Private columnCONSCONTRFP As Global.System.Data.DataColumn
        
        Private columnDEMMEDIDAP As Global.System.Data.DataColumn
        
        Private columnDEMMEDIDAFP As Global.System.Data.DataColumn
        
        Private columnDEMCONTRP As Global.System.Data.DataColumn
        
        Private columnDEMCONTRFP As Global.System.Data.DataColumn
        
        Private columnDEMCONTRPANTERIOR As Global.System.Data.DataColumn
        
        Private columnDEMCONTRFPANTERIOR As Global.System.Data.DataColumn
        
        Private columnPERIODO_TESTE As Global.System.Data.DataColumn
        
        Private columnDEMFATURP As Global.System.Data.DataColumn
        
        Private columnDEMFATURFP As Global.System.Data.DataColumn
        
        Private columnBASE_ICMS As Global.System.Data.DataColumn
        
        Private columnALIQ_ICMS As Global.System.Data.DataColumn
        
        Private columnVLR_ICMS As Global.System.Data.DataColumn
        
        Private columnCODBARRA As Global.System.Data.DataColumn
        
        Private columnDVCODBARRA As Global.System.Data.DataColumn
        
        Private columnLINHADIGITAVEL As Global.System.Data.DataColumn
        
        Private columnDEC_META As Global.System.Data.DataColumn
        
        Private columnFEC_META As Global.System.Data.DataColumn
        
        Private columnDIC_META As Global.System.Data.DataColumn
        
        Private columnFIC_META As Global.System.Data.DataColumn
        
        Private columnDEC_REA As Global.System.Data.DataColumn
        
        Private columnFEC_REA As Global.System.Data.DataColumn
        
        Private columnDIC_REA As Global.System.Data.DataColumn
        
        Private columnFIC_REA As Global.System.Data.DataColumn
        
        Private columnDMIC As Global.System.Data.DataColumn
        
        Private columnDMIC_REA As Global.System.Data.DataColumn
        
        Private columnDMICM As Global.System.Data.DataColumn
        
        Private columnREFINDICADOR As Global.System.Data.DataColumn
        
        Private columnCONST_KVARH As Global.System.Data.DataColumn
        
        Private columnLEIT_KVARH_ATUAL As Global.System.Data.DataColumn
        
        Private columnLEIT_KVARH_ANT As Global.System.Data.DataColumn
        
        Private columnCONST_KW As Global.System.Data.DataColumn
        
        Private columnLEIT_KW_ATUAL As Global.System.Data.DataColumn
        
        Private columnLEIT_KW_ANT As Global.System.Data.DataColumn
        
        Private columnCONST_KWH As Global.System.Data.DataColumn
        
        Private columnLEIT_KWH_ATUAL As Global.System.Data.DataColumn
        
        Private columnLEIT_KWH_ANT As Global.System.Data.DataColumn
        
        Private columnKWH_MED As Global.System.Data.DataColumn
        
        Private columnKWH_FAT As Global.System.Data.DataColumn
        
        Private columnKW_MED As Global.System.Data.DataColumn
        
        Private columnKW_FAT As Global.System.Data.DataColumn
        
        Private columnKW_ULTRA As Global.System.Data.DataColumn
        
        Private columnKW_CONT As Global.System.Data.DataColumn
        
        Private columnKVARH_MED As Global.System.Data.DataColumn
        
        Private columnKVARH_FAT As Global.System.Data.DataColumn
        
        Private columnKVARH_FPOT As Global.System.Data.DataColumn
        
        Private columnCARGA As Global.System.Data.DataColumn
        
        Private columnMENSAGEM As Global.System.Data.DataColumn
        
        Private columnALIQPIS As Global.System.Data.DataColumn
        
        Private columnBASEPIS As Global.System.Data.DataColumn
        
        Private columnVLRPIS As Global.System.Data.DataColumn
        
        Private columnALIQCOFINS As Global.System.Data.DataColumn
        
        Private columnBASECOFINS As Global.System.Data.DataColumn
        
        Private columnVLRCOFINS As Global.System.Data.DataColumn
        
        Private columnFAT_PENDENTES As Global.System.Data.DataColumn
        
        Private columnCONJUNTO As Global.System.Data.DataColumn
        
        Private columnMESREF As Global.System.Data.DataColumn
        
        Private columnLEIT_KWH_P As Global.System.Data.DataColumn
        
        Private columnLEIT_KWH_FP As Global.System.Data.DataColumn
        
        Private columnLEIT_KW_P As Global.System.Data.DataColumn
        
        Private columnLEIT_KW_FP As Global.System.Data.DataColumn
        
        Private columnLEIT_KVARH_P As Global.System.Data.DataColumn
        
        Private columnLEIT_KVARH_FP As Global.System.Data.DataColumn
        
        Private columnLEIT_KVAR_P As Global.System.Data.DataColumn
        
        Private columnLEIT_KVAR_FP As Global.System.Data.DataColumn
        
        Private columnLEITANT_KWH_P As Global.System.Data.DataColumn
        
        Private columnLEITANT_KWH_FP As Global.System.Data.DataColumn
        
        Private columnLEITANT_KW_P As Global.System.Data.DataColumn
        
        Private columnLEITANT_KW_FP As Global.System.Data.DataColumn
        
        Private columnLEITANT_KVARH_P As Global.System.Data.DataColumn
        
        Private columnLEITANT_KVARH_FP As Global.System.Data.DataColumn
        
        Private columnLEITANT_KWH_RES As Global.System.Data.DataColumn
        
        Private columnLEIT_KWH_RES As Global.System.Data.DataColumn
        
        Private columnCONSRESERVADO As Global.System.Data.DataColumn
        
        Private columnULTRAP As Global.System.Data.DataColumn
        
        Private columnULTRAFP As Global.System.Data.DataColumn
        
        Private columnRET_PIS As Global.System.Data.DataColumn
        
        Private columnRET_CSLL As Global.System.Data.DataColumn
        
        Private columnRET_COFINS As Global.System.Data.DataColumn
        
        Private columnRET_IRPJC As Global.System.Data.DataColumn
        
        Private columnRET_IRPJD As Global.System.Data.DataColumn
        
        Private columnRET_CSLLD As Global.System.Data.DataColumn
        
        Private columnRET_COFINSD As Global.System.Data.DataColumn
        
        Private columnRET_PISD As Global.System.Data.DataColumn
        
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
        
        Private columnBASE_ICMS2 As Global.System.Data.DataColumn
        
        Private columnALIQ_ICMS2 As Global.System.Data.DataColumn
        
        Private columnVLR_ICMS2 As Global.System.Data.DataColumn
        
        Private columnBANDEIRA As Global.System.Data.DataColumn
        
        Private columnBASE_ICMS_ST As Global.System.Data.DataColumn
        
        Private columnALIQ_ICMS_ST As Global.System.Data.DataColumn
        
        Private columnVLR_ICMS_ST As Global.System.Data.DataColumn
        
        Private columnALIQPIS_ST As Global.System.Data.DataColumn
        
        Private columnBASEPIS_ST As Global.System.Data.DataColumn
        
        Private columnVLRPIS_ST As Global.System.Data.DataColumn
        
        Private columnALIQCOFINS_ST As Global.System.Data.DataColumn
        
        Private columnBASECOFINS_ST As Global.System.Data.DataColumn
        
        Private columnVLRCOFINS_ST As Global.System.Data.DataColumn
        
        Private columnVLRENERGIA_ST As Global.System.Data.DataColumn
        
        Private columnVLRPCMEDIO_ST As Global.System.Data.DataColumn
        
        Private columnVLRCONSUMO_ST As Global.System.Data.DataColumn
        
        Private columnREFERENCIA_ST As Global.System.Data.DataColumn
        
        Private columnMENSAGEM_BANDEIRA As Global.System.Data.DataColumn
        
        Private columnFRENTEVERSO As Global.System.Data.DataColumn
        
        Private columnLIVRE_VERDE As Global.System.Data.DataColumn
        
        Private columnMESANOREF As Global.System.Data.DataColumn
        
        Private columnPARC_CATIVO As Global.System.Data.DataColumn
        
        Private columnLEIT_REVERSO_P As Global.System.Data.DataColumn
        
        Private columnLEIT_REVERSO_FP As Global.System.Data.DataColumn
        
        Private columnLEITANT_REVERSO_P As Global.System.Data.DataColumn
        
        Private columnLEITANT_REVERSO_FP As Global.System.Data.DataColumn
        
        Private columnKWH_REVERSO_P As Global.System.Data.DataColumn
        
        Private columnKWH_REVERSO_FP As Global.System.Data.DataColumn
        
        Private columnKWH_REVERSO_REC_P As Global.System.Data.DataColumn
        
        Private columnKWH_REVERSO_REC_FP As Global.System.Data.DataColumn
        
        Private columnMICRO_GERACAO As Global.System.Data.DataColumn
        
        Private columnIRRIGACAO_AQUICULTURA As Global.System.Data.DataColumn
        
        Private columnKWH_REVERSO_RES_P As Global.System.Data.DataColumn
        
        Private columnKWH_REVERSO_RES_FP As Global.System.Data.DataColumn
        
        Private columnKWH_ENVIADO As Global.System.Data.DataColumn
        
        Private columnKWH_SALDO As Global.System.Data.DataColumn
        
        Private columnITENSIMP As Global.System.Data.DataColumn
        
        Private columnANOMES_FAT As Global.System.Data.DataColumn
        
        Private columnFLGST As Global.System.Data.DataColumn
        
        Private columnMATRICULA As Global.System.Data.DataColumn
        
        Private columnIMAGE_BARCODE As Global.System.Data.DataColumn
        
        Private columnIMAGE_PIX As Global.System.Data.DataColumn
        
        Private columnIMAGEEMPRESA As Global.System.Data.DataColumn
        
        Private columnENVIAEMAIL As Global.System.Data.DataColumn
        
        Private columnEMPRESANOME As Global.System.Data.DataColumn
        
        Private columnEMPRESASIGLA As Global.System.Data.DataColumn
        
        Private columnEMPRESACNPJ As Global.System.Data.DataColumn
        
        Private columnEMPRESAENDERECO As Global.System.Data.DataColumn
        
        Private columnEMPRESAMUNICIPIO As Global.System.Data.DataColumn
        
        Private columnEMPRESAUF As Global.System.Data.DataColumn
        
        Private columnEMPRESACEP As Global.System.Data.DataColumn
        
        Private columnEMPRESA0800 As Global.System.Data.DataColumn
        
        Private columnEMPRESAFAX As Global.System.Data.DataColumn
        
        Private columnEMPRESAFONE As Global.System.Data.DataColumn
        
        Private columnEMPRESAEMAIL As Global.System.Data.DataColumn
        
        Private columnEMPRESASITE As Global.System.Data.DataColumn
        
        Private columnTIPOGD As Global.System.Data.DataColumn
        
        Private columnDECURSOPRAZO As Global.System.Data.DataColumn
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event REL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_ARowChanging As REL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_ARowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event REL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_ARowChanged As REL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_ARowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event REL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_ARowDeleting As REL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_ARowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event REL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_ARowDeleted As REL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_ARowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "REL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A"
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
        Public ReadOnly Property NUMNFColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnNUMNF
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property CFOPColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCFOP
            End Get
        End Property
        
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
        Public ReadOnly Property VALORTOTColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnVALORTOT
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property CODCLASColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCODCLAS
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property DESCLASSEColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDESCLASSE
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property DATAVENCColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDATAVENC
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property BANCO_FATURColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBANCO_FATUR
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property MESANOColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnMESANO
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property NOMECONSColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnNOMECONS
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property REFCONSColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnREFCONS
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property CGCColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCGC
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property INSCColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnINSC
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property RGColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRG
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property CIDADEColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCIDADE
            End Get
        End Property
        
    End Class
    
End Class
