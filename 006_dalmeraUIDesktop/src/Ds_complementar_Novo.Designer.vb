Option Strict Off
Option Explicit On

Partial Public Class Ds_complementar_Novo
    Inherits Global.System.Data.DataSet
    
    Partial Public Class REL_VENCDataTable
        Inherits Global.System.Data.TypedTableBase(Of REL_VENCRow)
        
        Private columnTIPO As Global.System.Data.DataColumn
        
        Private columnDATAAUX As Global.System.Data.DataColumn
        
        Private columnDIASAUX As Global.System.Data.DataColumn
        
        Private columnCLASSE As Global.System.Data.DataColumn
        
        Private columnTA As Global.System.Data.DataColumn
        
        Private columnBANCO As Global.System.Data.DataColumn
        
        Private columnNMBANCO As Global.System.Data.DataColumn
        
        Private columnZONA As Global.System.Data.DataColumn
        
        Private columnNMCIDADE As Global.System.Data.DataColumn
        
        Private columnKWH_FAT As Global.System.Data.DataColumn
        
        Private columnCONSUMO As Global.System.Data.DataColumn
        
        Private columnBANDEIRA As Global.System.Data.DataColumn
        
        Private columnICMS As Global.System.Data.DataColumn
        
        Private columnREATIVO As Global.System.Data.DataColumn
        
        Private columnTIP As Global.System.Data.DataColumn
        
        Private columnDIF_ELTRBR As Global.System.Data.DataColumn
        
        Private columnECE As Global.System.Data.DataColumn
        
        Private columnICMS_ECE As Global.System.Data.DataColumn
        
        Private columnMULTA_ECE As Global.System.Data.DataColumn
        
        Private columnPIS As Global.System.Data.DataColumn
        
        Private columnCOFINS As Global.System.Data.DataColumn
        
        Private columnICMSPISCOF As Global.System.Data.DataColumn
        
        Private columnTAXADOS As Global.System.Data.DataColumn
        
        Private columnDIVERSOS As Global.System.Data.DataColumn
        
        Private columnCONVENIOS As Global.System.Data.DataColumn
        
        Private columnRETENCAO As Global.System.Data.DataColumn
        
        Private columnVKWH_DEV_P As Global.System.Data.DataColumn
        
        Private columnVKWH_DEV_FP As Global.System.Data.DataColumn
        
        Private columnVKWH_UTR_P As Global.System.Data.DataColumn
        
        Private columnVKWH_UTR_FP As Global.System.Data.DataColumn
        
        Private columnICMS_ST As Global.System.Data.DataColumn
        
        Private columnPIS_ST As Global.System.Data.DataColumn
        
        Private columnCOFINS_ST As Global.System.Data.DataColumn
        
        Private columnREVERSO As Global.System.Data.DataColumn
        
        Private columnTOTAL As Global.System.Data.DataColumn
        
        Private columnNCONS As Global.System.Data.DataColumn
        
        Private columnIMAGEM As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overloads Function AddREL_VENCRow(ByVal TIPO As String, ByVal DATAAUX As String, ByVal DIASAUX As String, ByVal CLASSE As String, ByVal TA As String, ByVal BANCO As String, ByVal NMBANCO As String, ByVal ZONA As String, ByVal NMCIDADE As String, ByVal KWH_FAT As String, ByVal CONSUMO As String, ByVal BANDEIRA As String, ByVal ICMS As String, ByVal REATIVO As String, ByVal TIP As String, ByVal DIF_ELTRBR As String, ByVal ECE As String, ByVal ICMS_ECE As String, ByVal MULTA_ECE As String, ByVal PIS As String, ByVal COFINS As String, ByVal ICMSPISCOF As String, ByVal TAXADOS As String, ByVal DIVERSOS As String, ByVal CONVENIOS As String, ByVal RETENCAO As String, ByVal VKWH_DEV_P As String, ByVal VKWH_DEV_FP As String, ByVal VKWH_UTR_P As String, ByVal VKWH_UTR_FP As String, ByVal ICMS_ST As String, ByVal PIS_ST As String, ByVal COFINS_ST As String, ByVal REVERSO As String, ByVal TOTAL As String, ByVal NCONS As String, ByVal IMAGEM() As Byte) As REL_VENCRow
            Dim rowREL_VENCRow As REL_VENCRow = CType(Me.NewRow,REL_VENCRow)
            Dim columnValuesArray() As Object = New Object() {TIPO, DATAAUX, DIASAUX, CLASSE, TA, BANCO, NMBANCO, ZONA, NMCIDADE, KWH_FAT, CONSUMO, BANDEIRA, ICMS, REATIVO, TIP, DIF_ELTRBR, ECE, ICMS_ECE, MULTA_ECE, PIS, COFINS, ICMSPISCOF, TAXADOS, DIVERSOS, CONVENIOS, RETENCAO, VKWH_DEV_P, VKWH_DEV_FP, VKWH_UTR_P, VKWH_UTR_FP, ICMS_ST, PIS_ST, COFINS_ST, REVERSO, TOTAL, NCONS, IMAGEM}
            rowREL_VENCRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowREL_VENCRow)
            Return rowREL_VENCRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As REL_VENCDataTable = CType(MyBase.Clone,REL_VENCDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New REL_VENCDataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Friend Sub InitVars()
            Me.columnTIPO = MyBase.Columns("TIPO")
            Me.columnDATAAUX = MyBase.Columns("DATAAUX")
            Me.columnDIASAUX = MyBase.Columns("DIASAUX")
            Me.columnCLASSE = MyBase.Columns("CLASSE")
            Me.columnTA = MyBase.Columns("TA")
            Me.columnBANCO = MyBase.Columns("BANCO")
            Me.columnNMBANCO = MyBase.Columns("NMBANCO")
            Me.columnZONA = MyBase.Columns("ZONA")
            Me.columnNMCIDADE = MyBase.Columns("NMCIDADE")
            Me.columnKWH_FAT = MyBase.Columns("KWH_FAT")
            Me.columnCONSUMO = MyBase.Columns("CONSUMO")
            Me.columnBANDEIRA = MyBase.Columns("BANDEIRA")
            Me.columnICMS = MyBase.Columns("ICMS")
            Me.columnREATIVO = MyBase.Columns("REATIVO")
            Me.columnTIP = MyBase.Columns("TIP")
            Me.columnDIF_ELTRBR = MyBase.Columns("DIF_ELTRBR")
            Me.columnECE = MyBase.Columns("ECE")
            Me.columnICMS_ECE = MyBase.Columns("ICMS_ECE")
            Me.columnMULTA_ECE = MyBase.Columns("MULTA_ECE")
            Me.columnPIS = MyBase.Columns("PIS")
            Me.columnCOFINS = MyBase.Columns("COFINS")
            Me.columnICMSPISCOF = MyBase.Columns("ICMSPISCOF")
            Me.columnTAXADOS = MyBase.Columns("TAXADOS")
            Me.columnDIVERSOS = MyBase.Columns("DIVERSOS")
            Me.columnCONVENIOS = MyBase.Columns("CONVENIOS")
            Me.columnRETENCAO = MyBase.Columns("RETENCAO")
            Me.columnVKWH_DEV_P = MyBase.Columns("VKWH_DEV_P")
            Me.columnVKWH_DEV_FP = MyBase.Columns("VKWH_DEV_FP")
            Me.columnVKWH_UTR_P = MyBase.Columns("VKWH_UTR_P")
            Me.columnVKWH_UTR_FP = MyBase.Columns("VKWH_UTR_FP")
            Me.columnICMS_ST = MyBase.Columns("ICMS_ST")
            Me.columnPIS_ST = MyBase.Columns("PIS_ST")
            Me.columnCOFINS_ST = MyBase.Columns("COFINS_ST")
            Me.columnREVERSO = MyBase.Columns("REVERSO")
            Me.columnTOTAL = MyBase.Columns("TOTAL")
            Me.columnNCONS = MyBase.Columns("NCONS")
            Me.columnIMAGEM = MyBase.Columns("IMAGEM")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Private Sub InitClass()
            Me.columnTIPO = New Global.System.Data.DataColumn("TIPO", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTIPO)
            Me.columnDATAAUX = New Global.System.Data.DataColumn("DATAAUX", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDATAAUX)
            Me.columnDIASAUX = New Global.System.Data.DataColumn("DIASAUX", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDIASAUX)
            Me.columnCLASSE = New Global.System.Data.DataColumn("CLASSE", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCLASSE)
            Me.columnTA = New Global.System.Data.DataColumn("TA", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTA)
            Me.columnBANCO = New Global.System.Data.DataColumn("BANCO", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBANCO)
            Me.columnNMBANCO = New Global.System.Data.DataColumn("NMBANCO", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNMBANCO)
            Me.columnZONA = New Global.System.Data.DataColumn("ZONA", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnZONA)
            Me.columnNMCIDADE = New Global.System.Data.DataColumn("NMCIDADE", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNMCIDADE)
            Me.columnKWH_FAT = New Global.System.Data.DataColumn("KWH_FAT", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnKWH_FAT)
            Me.columnCONSUMO = New Global.System.Data.DataColumn("CONSUMO", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCONSUMO)
            Me.columnBANDEIRA = New Global.System.Data.DataColumn("BANDEIRA", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBANDEIRA)
            Me.columnICMS = New Global.System.Data.DataColumn("ICMS", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnICMS)
            Me.columnREATIVO = New Global.System.Data.DataColumn("REATIVO", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnREATIVO)
            Me.columnTIP = New Global.System.Data.DataColumn("TIP", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTIP)
            Me.columnDIF_ELTRBR = New Global.System.Data.DataColumn("DIF_ELTRBR", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDIF_ELTRBR)
            Me.columnECE = New Global.System.Data.DataColumn("ECE", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnECE)
            Me.columnICMS_ECE = New Global.System.Data.DataColumn("ICMS_ECE", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnICMS_ECE)
            Me.columnMULTA_ECE = New Global.System.Data.DataColumn("MULTA_ECE", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMULTA_ECE)
            Me.columnPIS = New Global.System.Data.DataColumn("PIS", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPIS)
            Me.columnCOFINS = New Global.System.Data.DataColumn("COFINS", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCOFINS)
            Me.columnICMSPISCOF = New Global.System.Data.DataColumn("ICMSPISCOF", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnICMSPISCOF)
            Me.columnTAXADOS = New Global.System.Data.DataColumn("TAXADOS", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTAXADOS)
            Me.columnDIVERSOS = New Global.System.Data.DataColumn("DIVERSOS", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDIVERSOS)
            Me.columnCONVENIOS = New Global.System.Data.DataColumn("CONVENIOS", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCONVENIOS)
            Me.columnRETENCAO = New Global.System.Data.DataColumn("RETENCAO", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRETENCAO)
            Me.columnVKWH_DEV_P = New Global.System.Data.DataColumn("VKWH_DEV_P", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnVKWH_DEV_P)
            Me.columnVKWH_DEV_FP = New Global.System.Data.DataColumn("VKWH_DEV_FP", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnVKWH_DEV_FP)
            Me.columnVKWH_UTR_P = New Global.System.Data.DataColumn("VKWH_UTR_P", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnVKWH_UTR_P)
            Me.columnVKWH_UTR_FP = New Global.System.Data.DataColumn("VKWH_UTR_FP", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnVKWH_UTR_FP)
            Me.columnICMS_ST = New Global.System.Data.DataColumn("ICMS_ST", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnICMS_ST)
            Me.columnPIS_ST = New Global.System.Data.DataColumn("PIS_ST", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPIS_ST)
            Me.columnCOFINS_ST = New Global.System.Data.DataColumn("COFINS_ST", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCOFINS_ST)
            Me.columnREVERSO = New Global.System.Data.DataColumn("REVERSO", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnREVERSO)
            Me.columnTOTAL = New Global.System.Data.DataColumn("TOTAL", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTOTAL)
            Me.columnNCONS = New Global.System.Data.DataColumn("NCONS", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNCONS)
            Me.columnIMAGEM = New Global.System.Data.DataColumn("IMAGEM", GetType(Byte()), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIMAGEM)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Function NewREL_VENCRow() As REL_VENCRow
            Return CType(Me.NewRow,REL_VENCRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New REL_VENCRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(REL_VENCRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.REL_VENCRowChangedEvent) Is Nothing) Then
                RaiseEvent REL_VENCRowChanged(Me, New REL_VENCRowChangeEvent(CType(e.Row,REL_VENCRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.REL_VENCRowChangingEvent) Is Nothing) Then
                RaiseEvent REL_VENCRowChanging(Me, New REL_VENCRowChangeEvent(CType(e.Row,REL_VENCRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.REL_VENCRowDeletedEvent) Is Nothing) Then
                RaiseEvent REL_VENCRowDeleted(Me, New REL_VENCRowChangeEvent(CType(e.Row,REL_VENCRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.REL_VENCRowDeletingEvent) Is Nothing) Then
                RaiseEvent REL_VENCRowDeleting(Me, New REL_VENCRowChangeEvent(CType(e.Row,REL_VENCRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Sub RemoveREL_VENCRow(ByVal row As REL_VENCRow)
            Me.Rows.Remove(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Shared Function GetTypedTableSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
            Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType()
            Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence()
            Dim ds As Ds_complementar_Novo = New Ds_complementar_Novo()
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
            attribute2.FixedValue = "REL_VENCDataTable"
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
    Partial Public Class REL_LANCTO_VENCTODataTable
        Inherits Global.System.Data.TypedTableBase(Of REL_LANCTO_VENCTORow)
        
        Private columnNM_USUARIO As Global.System.Data.DataColumn
        
        Private columnID_BANCO As Global.System.Data.DataColumn
        
        Private columnNM_BANCO As Global.System.Data.DataColumn
        
        Private columnZONA As Global.System.Data.DataColumn
        
        Private columnLIVRO As Global.System.Data.DataColumn
        
        Private columnCONTA As Global.System.Data.DataColumn
        
        Private columnNOME As Global.System.Data.DataColumn
        
        Private columnSITUACAO As Global.System.Data.DataColumn
        
        Private columnAGENCIA As Global.System.Data.DataColumn
        
        Private columnCC As Global.System.Data.DataColumn
        
        Private columnROTA As Global.System.Data.DataColumn
        
        Private columnMESANO As Global.System.Data.DataColumn
        
        Private columnVALOR As Global.System.Data.DataColumn
        
        Private columnDIAVENC As Global.System.Data.DataColumn
        
        Private columnIMAGEM As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "REL_LANCTO_VENCTO"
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
        Public ReadOnly Property NM_USUARIOColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnNM_USUARIO
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property ID_BANCOColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnID_BANCO
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property NM_BANCOColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnNM_BANCO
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
        Public ReadOnly Property NOMEColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnNOME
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
        Public ReadOnly Property AGENCIAColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAGENCIA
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
        Public ReadOnly Property ROTAColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnROTA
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
        Public ReadOnly Property VALORColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnVALOR
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property DIAVENCColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDIAVENC
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property IMAGEMColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnIMAGEM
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
        Public Default ReadOnly Property Item(ByVal index As Integer) As REL_LANCTO_VENCTORow
            Get
                Return CType(Me.Rows(index),REL_LANCTO_VENCTORow)
            End Get
        End Property
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event REL_LANCTO_VENCTORowChanging As REL_LANCTO_VENCTORowChangeEventHandler
        
    End Class
    
End Class
