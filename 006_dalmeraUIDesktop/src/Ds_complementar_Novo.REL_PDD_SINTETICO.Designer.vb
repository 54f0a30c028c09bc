Option Strict Off
Option Explicit On

Partial Public Class Ds_complementar_Novo
    Inherits Global.System.Data.DataSet
    
    Partial Public Class REL_PDD_SINTETICODataTable
        Inherits Global.System.Data.TypedTableBase(Of REL_PDD_SINTETICORow)
        
        Private columnCLASSE As Global.System.Data.DataColumn
        
        Private columnNCONS As Global.System.Data.DataColumn
        
        Private columnKWHFAT As Global.System.Data.DataColumn
        
        Private columnFORNLIQUIDO As Global.System.Data.DataColumn
        
        Private columnBANDEIRA As Global.System.Data.DataColumn
        
        Private columnICMS As Global.System.Data.DataColumn
        
        Private columnPIS As Global.System.Data.DataColumn
        
        Private columnCOFINS As Global.System.Data.DataColumn
        
        Private columnREATIVO As Global.System.Data.DataColumn
        
        Private columnDIFDEMANDA As Global.System.Data.DataColumn
        
        Private columnSUBSIDIO As Global.System.Data.DataColumn
        
        Private columnSUBTRIB As Global.System.Data.DataColumn
        
        Private columnTOTAL1102 As Global.System.Data.DataColumn
        
        Private columnILUMPUB As Global.System.Data.DataColumn
        
        Private columnJELETR As Global.System.Data.DataColumn
        
        Private columnTAXADOS As Global.System.Data.DataColumn
        
        Private columnDIVERSOS As Global.System.Data.DataColumn
        
        Private columnCONVENIOS As Global.System.Data.DataColumn
        
        Private columnTOTAL As Global.System.Data.DataColumn
        
        Private columnTOTALLIQUIDO As Global.System.Data.DataColumn
        
        Private columnREVERSO As Global.System.Data.DataColumn
        
        Private columnIMAGEM As Global.System.Data.DataColumn
        
        Private columnTIPO As Global.System.Data.DataColumn
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event REL_PDD_SINTETICORowDeleting As REL_PDD_SINTETICORowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event REL_PDD_SINTETICORowDeleted As REL_PDD_SINTETICORowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overloads Sub AddREL_PDD_SINTETICORow(ByVal row As REL_PDD_SINTETICORow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overloads Function AddREL_PDD_SINTETICORow( _
                    ByVal CLASSE As String,  _
                    ByVal NCONS As String,  _
                    ByVal KWHFAT As String,  _
                    ByVal FORNLIQUIDO As String,  _
                    ByVal BANDEIRA As String,  _
                    ByVal ICMS As String,  _
                    ByVal PIS As String,  _
                    ByVal COFINS As String,  _
                    ByVal REATIVO As String,  _
                    ByVal DIFDEMANDA As String,  _
                    ByVal SUBSIDIO As String,  _
                    ByVal SUBTRIB As String,  _
                    ByVal TOTAL1102 As String,  _
                    ByVal ILUMPUB As String,  _
                    ByVal JELETR As String,  _
                    ByVal TAXADOS As String,  _
                    ByVal DIVERSOS As String,  _
                    ByVal CONVENIOS As String,  _
                    ByVal TOTAL As String,  _
                    ByVal TOTALLIQUIDO As String,  _
                    ByVal REVERSO As String,  _
                    ByVal IMAGEM As String,  _
                    ByVal TIPO As String) As REL_PDD_SINTETICORow
            Dim rowREL_PDD_SINTETICORow As REL_PDD_SINTETICORow = CType(Me.NewRow,REL_PDD_SINTETICORow)
            Dim columnValuesArray() As Object = New Object() {CLASSE, NCONS, KWHFAT, FORNLIQUIDO, BANDEIRA, ICMS, PIS, COFINS, REATIVO, DIFDEMANDA, SUBSIDIO, SUBTRIB, TOTAL1102, ILUMPUB, JELETR, TAXADOS, DIVERSOS, CONVENIOS, TOTAL, TOTALLIQUIDO, REVERSO, IMAGEM, TIPO}
            rowREL_PDD_SINTETICORow.ItemArray = columnValuesArray
            Me.Rows.Add(rowREL_PDD_SINTETICORow)
            Return rowREL_PDD_SINTETICORow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As REL_PDD_SINTETICODataTable = CType(MyBase.Clone,REL_PDD_SINTETICODataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New REL_PDD_SINTETICODataTable
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Friend Sub InitVars()
            Me.columnCLASSE = MyBase.Columns("CLASSE")
            Me.columnNCONS = MyBase.Columns("NCONS")
            Me.columnKWHFAT = MyBase.Columns("KWHFAT")
            Me.columnFORNLIQUIDO = MyBase.Columns("FORNLIQUIDO")
            Me.columnBANDEIRA = MyBase.Columns("BANDEIRA")
            Me.columnICMS = MyBase.Columns("ICMS")
            Me.columnPIS = MyBase.Columns("PIS")
            Me.columnCOFINS = MyBase.Columns("COFINS")
            Me.columnREATIVO = MyBase.Columns("REATIVO")
            Me.columnDIFDEMANDA = MyBase.Columns("DIFDEMANDA")
            Me.columnSUBSIDIO = MyBase.Columns("SUBSIDIO")
            Me.columnSUBTRIB = MyBase.Columns("SUBTRIB")
            Me.columnTOTAL1102 = MyBase.Columns("TOTAL1102")
            Me.columnILUMPUB = MyBase.Columns("ILUMPUB")
            Me.columnJELETR = MyBase.Columns("JELETR")
            Me.columnTAXADOS = MyBase.Columns("TAXADOS")
            Me.columnDIVERSOS = MyBase.Columns("DIVERSOS")
            Me.columnCONVENIOS = MyBase.Columns("CONVENIOS")
            Me.columnTOTAL = MyBase.Columns("TOTAL")
            Me.columnTOTALLIQUIDO = MyBase.Columns("TOTALLIQUIDO")
            Me.columnREVERSO = MyBase.Columns("REVERSO")
            Me.columnIMAGEM = MyBase.Columns("IMAGEM")
            Me.columnTIPO = MyBase.Columns("TIPO")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Private Sub InitClass()
            Me.columnCLASSE = New Global.System.Data.DataColumn("CLASSE", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCLASSE)
            Me.columnNCONS = New Global.System.Data.DataColumn("NCONS", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNCONS)
            Me.columnKWHFAT = New Global.System.Data.DataColumn("KWHFAT", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnKWHFAT)
            Me.columnFORNLIQUIDO = New Global.System.Data.DataColumn("FORNLIQUIDO", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFORNLIQUIDO)
            Me.columnBANDEIRA = New Global.System.Data.DataColumn("BANDEIRA", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBANDEIRA)
            Me.columnICMS = New Global.System.Data.DataColumn("ICMS", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnICMS)
            Me.columnPIS = New Global.System.Data.DataColumn("PIS", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPIS)
            Me.columnCOFINS = New Global.System.Data.DataColumn("COFINS", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCOFINS)
            Me.columnREATIVO = New Global.System.Data.DataColumn("REATIVO", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnREATIVO)
            Me.columnDIFDEMANDA = New Global.System.Data.DataColumn("DIFDEMANDA", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDIFDEMANDA)
            Me.columnSUBSIDIO = New Global.System.Data.DataColumn("SUBSIDIO", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSUBSIDIO)
            Me.columnSUBTRIB = New Global.System.Data.DataColumn("SUBTRIB", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSUBTRIB)
            Me.columnTOTAL1102 = New Global.System.Data.DataColumn("TOTAL1102", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTOTAL1102)
            Me.columnILUMPUB = New Global.System.Data.DataColumn("ILUMPUB", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnILUMPUB)
            Me.columnJELETR = New Global.System.Data.DataColumn("JELETR", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnJELETR)
            Me.columnTAXADOS = New Global.System.Data.DataColumn("TAXADOS", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTAXADOS)
            Me.columnDIVERSOS = New Global.System.Data.DataColumn("DIVERSOS", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDIVERSOS)
            Me.columnCONVENIOS = New Global.System.Data.DataColumn("CONVENIOS", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCONVENIOS)
            Me.columnTOTAL = New Global.System.Data.DataColumn("TOTAL", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTOTAL)
            Me.columnTOTALLIQUIDO = New Global.System.Data.DataColumn("TOTALLIQUIDO", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTOTALLIQUIDO)
            Me.columnREVERSO = New Global.System.Data.DataColumn("REVERSO", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnREVERSO)
            Me.columnIMAGEM = New Global.System.Data.DataColumn("IMAGEM", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIMAGEM)
            Me.columnTIPO = New Global.System.Data.DataColumn("TIPO", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTIPO)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Function NewREL_PDD_SINTETICORow() As REL_PDD_SINTETICORow
            Return CType(Me.NewRow,REL_PDD_SINTETICORow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New REL_PDD_SINTETICORow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(REL_PDD_SINTETICORow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.REL_PDD_SINTETICORowChangedEvent) Is Nothing) Then
                RaiseEvent REL_PDD_SINTETICORowChanged(Me, New REL_PDD_SINTETICORowChangeEvent(CType(e.Row,REL_PDD_SINTETICORow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.REL_PDD_SINTETICORowChangingEvent) Is Nothing) Then
                RaiseEvent REL_PDD_SINTETICORowChanging(Me, New REL_PDD_SINTETICORowChangeEvent(CType(e.Row,REL_PDD_SINTETICORow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.REL_PDD_SINTETICORowDeletedEvent) Is Nothing) Then
                RaiseEvent REL_PDD_SINTETICORowDeleted(Me, New REL_PDD_SINTETICORowChangeEvent(CType(e.Row,REL_PDD_SINTETICORow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.REL_PDD_SINTETICORowDeletingEvent) Is Nothing) Then
                RaiseEvent REL_PDD_SINTETICORowDeleting(Me, New REL_PDD_SINTETICORowChangeEvent(CType(e.Row,REL_PDD_SINTETICORow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Sub RemoveREL_PDD_SINTETICORow(ByVal row As REL_PDD_SINTETICORow)
            Me.Rows.Remove(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Shared Function GetTypedTableSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
            Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType
            Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence
            Dim ds As Ds_complementar_Novo = New Ds_complementar_Novo
            Dim any1 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny
            any1.Namespace = "http://www.w3.org/2001/XMLSchema"
            any1.MinOccurs = New Decimal(0)
            any1.MaxOccurs = Decimal.MaxValue
            any1.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any1)
            Dim any2 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny
            any2.Namespace = "urn:schemas-microsoft-com:xml-diffgram-v1"
            any2.MinOccurs = New Decimal(1)
            any2.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any2)
            Dim attribute1 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute
            attribute1.Name = "namespace"
            attribute1.FixedValue = ds.Namespace
            type.Attributes.Add(attribute1)
            Dim attribute2 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute
            attribute2.Name = "tableTypeName"
            attribute2.FixedValue = "REL_PDD_SINTETICODataTable"
            type.Attributes.Add(attribute2)
            type.Particle = sequence
            Dim dsSchema As Global.System.Xml.Schema.XmlSchema = ds.GetSchemaSerializable
            If xs.Contains(dsSchema.TargetNamespace) Then
                Dim s1 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream
                Dim s2 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream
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
    Partial Public Class REL_PDD_SINTETICO_ITENSDataTable
        Inherits Global.System.Data.TypedTableBase(Of REL_PDD_SINTETICO_ITENSRow)
        
        Private columnTIPO As Global.System.Data.DataColumn
        
        Private columnDATAAUX As Global.System.Data.DataColumn
        
        Private columnDIASAUX As Global.System.Data.DataColumn
        
        Private columnBANCO As Global.System.Data.DataColumn
        
        Private columnZONA As Global.System.Data.DataColumn
        
        Private columnCODIGO As Global.System.Data.DataColumn
        
        Private columnVALOR As Global.System.Data.DataColumn
        
        Private columnDESCRICAO As Global.System.Data.DataColumn
        
        Private columnNMCIDADE As Global.System.Data.DataColumn
        
        Private columnDETALHAMENTO As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "REL_PDD_SINTETICO_ITENS"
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
        Public ReadOnly Property TIPOColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTIPO
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property DATAAUXColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDATAAUX
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property DIASAUXColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDIASAUX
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
        Public ReadOnly Property ZONAColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnZONA
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property CODIGOColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCODIGO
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
        Public ReadOnly Property DESCRICAOColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDESCRICAO
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property NMCIDADEColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnNMCIDADE
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property DETALHAMENTOColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDETALHAMENTO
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
        Public Default ReadOnly Property Item(ByVal index As Integer) As REL_PDD_SINTETICO_ITENSRow
            Get
                Return CType(Me.Rows(index),REL_PDD_SINTETICO_ITENSRow)
            End Get
        End Property
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event REL_PDD_SINTETICO_ITENSRowChanging As REL_PDD_SINTETICO_ITENSRowChangeEventHandler
        
    End Class
    
End Class
