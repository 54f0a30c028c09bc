Option Strict Off
Option Explicit On

Partial Public Class dsGlobal
    Inherits Global.System.Data.DataSet
    
    Partial Public Class REL_FECHAMENTO_FATURAMENTO_1DataTable
        Inherits Global.System.Data.TypedTableBase(Of REL_FECHAMENTO_FATURAMENTO_1Row)
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Function NewREL_FECHAMENTO_FATURAMENTO_1Row() As REL_FECHAMENTO_FATURAMENTO_1Row
            Return CType(Me.NewRow,REL_FECHAMENTO_FATURAMENTO_1Row)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New REL_FECHAMENTO_FATURAMENTO_1Row(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(REL_FECHAMENTO_FATURAMENTO_1Row)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.REL_FECHAMENTO_FATURAMENTO_1RowChangedEvent) Is Nothing) Then
                RaiseEvent REL_FECHAMENTO_FATURAMENTO_1RowChanged(Me, New REL_FECHAMENTO_FATURAMENTO_1RowChangeEvent(CType(e.Row,REL_FECHAMENTO_FATURAMENTO_1Row), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.REL_FECHAMENTO_FATURAMENTO_1RowChangingEvent) Is Nothing) Then
                RaiseEvent REL_FECHAMENTO_FATURAMENTO_1RowChanging(Me, New REL_FECHAMENTO_FATURAMENTO_1RowChangeEvent(CType(e.Row,REL_FECHAMENTO_FATURAMENTO_1Row), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.REL_FECHAMENTO_FATURAMENTO_1RowDeletedEvent) Is Nothing) Then
                RaiseEvent REL_FECHAMENTO_FATURAMENTO_1RowDeleted(Me, New REL_FECHAMENTO_FATURAMENTO_1RowChangeEvent(CType(e.Row,REL_FECHAMENTO_FATURAMENTO_1Row), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.REL_FECHAMENTO_FATURAMENTO_1RowDeletingEvent) Is Nothing) Then
                RaiseEvent REL_FECHAMENTO_FATURAMENTO_1RowDeleting(Me, New REL_FECHAMENTO_FATURAMENTO_1RowChangeEvent(CType(e.Row,REL_FECHAMENTO_FATURAMENTO_1Row), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Sub RemoveREL_FECHAMENTO_FATURAMENTO_1Row(ByVal row As REL_FECHAMENTO_FATURAMENTO_1Row)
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
            attribute2.FixedValue = "REL_FECHAMENTO_FATURAMENTO_1DataTable"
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
        
        Private Sub REL_FECHAMENTO_FATURAMENTO_1DataTable_REL_FECHAMENTO_FATURAMENTO_1RowChanging(ByVal sender As Object, ByVal e As REL_FECHAMENTO_FATURAMENTO_1RowChangeEvent) Handles Me.REL_FECHAMENTO_FATURAMENTO_1RowChanging
            
        End Sub
    End Class
    
    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.Serializable(),  _
     Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema")>  _
    Partial Public Class REL_FATURA_PRITAVEX_GRUPO_B_ADataTable
        Inherits Global.System.Data.TypedTableBase(Of REL_FATURA_PRITAVEX_GRUPO_B_ARow)
        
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
        
        Private columnLINHADIGITAVEL As Global.System.Data.DataColumn
        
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
        
        Private columnKWH_REVERSO_REC As Global.System.Data.DataColumn
        
        Private columnKWH_ENVIADO As Global.System.Data.DataColumn
        
        Private columnKWH_SALDO As Global.System.Data.DataColumn
        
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
        
        Private columnSALDOACUMULADO As Global.System.Data.DataColumn
        
        Private columnFLGST As Global.System.Data.DataColumn
        
        Private columnCANCELADA_MESANO As Global.System.Data.DataColumn
        
        Private columnCANCELADA_NUMNF As Global.System.Data.DataColumn
        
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
        
        Private columnSEQUENCIA As Global.System.Data.DataColumn
        
        Private columnMATRICULA As Global.System.Data.DataColumn
        
        Private columnDECURSOPRAZO As Global.System.Data.DataColumn
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event REL_FATURA_PRITAVEX_GRUPO_B_ARowChanging As REL_FATURA_PRITAVEX_GRUPO_B_ARowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event REL_FATURA_PRITAVEX_GRUPO_B_ARowChanged As REL_FATURA_PRITAVEX_GRUPO_B_ARowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event REL_FATURA_PRITAVEX_GRUPO_B_ARowDeleting As REL_FATURA_PRITAVEX_GRUPO_B_ARowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event REL_FATURA_PRITAVEX_GRUPO_B_ARowDeleted As REL_FATURA_PRITAVEX_GRUPO_B_ARowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "REL_FATURA_PRITAVEX_GRUPO_B_A"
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
        Public ReadOnly Property CONS_IDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCONS_ID
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property UNID_IDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnUNID_ID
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
        Public ReadOnly Property VLRCONSUTRIBColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnVLRCONSUTRIB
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
        Public ReadOnly Property DATAAPRColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDATAAPR
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property DATAEMISSAOColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDATAEMISSAO
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property DATAPROXLEITColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDATAPROXLEIT
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property DATALEITColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDATALEIT
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property DATALEITANTColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDATALEITANT
            End Get
        End Property
        
    End Class
    
End Class
