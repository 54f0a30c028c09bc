Option Strict Off
Option Explicit On

Partial Public Class dsGlobal_complementar_elsaza
    Inherits Global.System.Data.DataSet
    
    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    Partial Public Class REL_PEEDataTable
        Inherits Global.System.Data.TypedTableBase(Of REL_PEERow)
        
        Private columnNOMEMAQUINA As Global.System.Data.DataColumn
        
        Private columnBAIRRO As Global.System.Data.DataColumn
        
        Private columnIDENTIFICACAO As Global.System.Data.DataColumn
        
        Private columnCADERNO As Global.System.Data.DataColumn
        
        Private columnSEQUENCIA As Global.System.Data.DataColumn
        
        Private columnCLASSE As Global.System.Data.DataColumn
        
        Private columnNOME As Global.System.Data.DataColumn
        
        Private columnEND_LOG As Global.System.Data.DataColumn
        
        Private columnEND_NUM As Global.System.Data.DataColumn
        
        Private columnEND_COM As Global.System.Data.DataColumn
        
        Private columnEND_CID As Global.System.Data.DataColumn
        
        Private columnEND_DIS As Global.System.Data.DataColumn
        
        Private columnMEDIDOR As Global.System.Data.DataColumn
        
        Private columnREGIAO As Global.System.Data.DataColumn
        
        Private columnFASE As Global.System.Data.DataColumn
        
        Private columnSITUACAO As Global.System.Data.DataColumn
        
        Private columnGRUPO As Global.System.Data.DataColumn
        
        Private columnMES_01 As Global.System.Data.DataColumn
        
        Private columnMES_02 As Global.System.Data.DataColumn
        
        Private columnMES_03 As Global.System.Data.DataColumn
        
        Private columnMES_04 As Global.System.Data.DataColumn
        
        Private columnMES_05 As Global.System.Data.DataColumn
        
        Private columnMES_06 As Global.System.Data.DataColumn
        
        Private columnMES_07 As Global.System.Data.DataColumn
        
        Private columnMES_08 As Global.System.Data.DataColumn
        
        Private columnMES_09 As Global.System.Data.DataColumn
        
        Private columnMES_10 As Global.System.Data.DataColumn
        
        Private columnMES_11 As Global.System.Data.DataColumn
        
        Private columnMES_12 As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overloads Function AddREL_PEERow( _
                    ByVal NOMEMAQUINA As String,  _
                    ByVal BAIRRO As String,  _
                    ByVal IDENTIFICACAO As String,  _
                    ByVal CADERNO As String,  _
                    ByVal SEQUENCIA As String,  _
                    ByVal CLASSE As String,  _
                    ByVal NOME As String,  _
                    ByVal END_LOG As String,  _
                    ByVal END_NUM As String,  _
                    ByVal END_COM As String,  _
                    ByVal END_CID As String,  _
                    ByVal END_DIS As String,  _
                    ByVal MEDIDOR As String,  _
                    ByVal REGIAO As String,  _
                    ByVal FASE As String,  _
                    ByVal SITUACAO As String,  _
                    ByVal GRUPO As String,  _
                    ByVal MES_01 As String,  _
                    ByVal MES_02 As String,  _
                    ByVal MES_03 As String,  _
                    ByVal MES_04 As String,  _
                    ByVal MES_05 As String,  _
                    ByVal MES_06 As String,  _
                    ByVal MES_07 As String,  _
                    ByVal MES_08 As String,  _
                    ByVal MES_09 As String,  _
                    ByVal MES_10 As String,  _
                    ByVal MES_11 As String,  _
                    ByVal MES_12 As String) As REL_PEERow
            Dim rowREL_PEERow As REL_PEERow = CType(Me.NewRow,REL_PEERow)
            Dim columnValuesArray() As Object = New Object() {NOMEMAQUINA, BAIRRO, IDENTIFICACAO, CADERNO, SEQUENCIA, CLASSE, NOME, END_LOG, END_NUM, END_COM, END_CID, END_DIS, MEDIDOR, REGIAO, FASE, SITUACAO, GRUPO, MES_01, MES_02, MES_03, MES_04, MES_05, MES_06, MES_07, MES_08, MES_09, MES_10, MES_11, MES_12}
            rowREL_PEERow.ItemArray = columnValuesArray
            Me.Rows.Add(rowREL_PEERow)
            Return rowREL_PEERow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As REL_PEEDataTable = CType(MyBase.Clone,REL_PEEDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New REL_PEEDataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Friend Sub InitVars()
            Me.columnNOMEMAQUINA = MyBase.Columns("NOMEMAQUINA")
            Me.columnBAIRRO = MyBase.Columns("BAIRRO")
            Me.columnIDENTIFICACAO = MyBase.Columns("IDENTIFICACAO")
            Me.columnCADERNO = MyBase.Columns("CADERNO")
            Me.columnSEQUENCIA = MyBase.Columns("SEQUENCIA")
            Me.columnCLASSE = MyBase.Columns("CLASSE")
            Me.columnNOME = MyBase.Columns("NOME")
            Me.columnEND_LOG = MyBase.Columns("END_LOG")
            Me.columnEND_NUM = MyBase.Columns("END_NUM")
            Me.columnEND_COM = MyBase.Columns("END_COM")
            Me.columnEND_CID = MyBase.Columns("END_CID")
            Me.columnEND_DIS = MyBase.Columns("END_DIS")
            Me.columnMEDIDOR = MyBase.Columns("MEDIDOR")
            Me.columnREGIAO = MyBase.Columns("REGIAO")
            Me.columnFASE = MyBase.Columns("FASE")
            Me.columnSITUACAO = MyBase.Columns("SITUACAO")
            Me.columnGRUPO = MyBase.Columns("GRUPO")
            Me.columnMES_01 = MyBase.Columns("MES_01")
            Me.columnMES_02 = MyBase.Columns("MES_02")
            Me.columnMES_03 = MyBase.Columns("MES_03")
            Me.columnMES_04 = MyBase.Columns("MES_04")
            Me.columnMES_05 = MyBase.Columns("MES_05")
            Me.columnMES_06 = MyBase.Columns("MES_06")
            Me.columnMES_07 = MyBase.Columns("MES_07")
            Me.columnMES_08 = MyBase.Columns("MES_08")
            Me.columnMES_09 = MyBase.Columns("MES_09")
            Me.columnMES_10 = MyBase.Columns("MES_10")
            Me.columnMES_11 = MyBase.Columns("MES_11")
            Me.columnMES_12 = MyBase.Columns("MES_12")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Private Sub InitClass()
            Me.columnNOMEMAQUINA = New Global.System.Data.DataColumn("NOMEMAQUINA", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNOMEMAQUINA)
            Me.columnBAIRRO = New Global.System.Data.DataColumn("BAIRRO", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBAIRRO)
            Me.columnIDENTIFICACAO = New Global.System.Data.DataColumn("IDENTIFICACAO", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIDENTIFICACAO)
            Me.columnCADERNO = New Global.System.Data.DataColumn("CADERNO", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCADERNO)
            Me.columnSEQUENCIA = New Global.System.Data.DataColumn("SEQUENCIA", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSEQUENCIA)
            Me.columnCLASSE = New Global.System.Data.DataColumn("CLASSE", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCLASSE)
            Me.columnNOME = New Global.System.Data.DataColumn("NOME", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNOME)
            Me.columnEND_LOG = New Global.System.Data.DataColumn("END_LOG", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEND_LOG)
            Me.columnEND_NUM = New Global.System.Data.DataColumn("END_NUM", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEND_NUM)
            Me.columnEND_COM = New Global.System.Data.DataColumn("END_COM", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEND_COM)
            Me.columnEND_CID = New Global.System.Data.DataColumn("END_CID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEND_CID)
            Me.columnEND_DIS = New Global.System.Data.DataColumn("END_DIS", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEND_DIS)
            Me.columnMEDIDOR = New Global.System.Data.DataColumn("MEDIDOR", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMEDIDOR)
            Me.columnREGIAO = New Global.System.Data.DataColumn("REGIAO", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnREGIAO)
            Me.columnFASE = New Global.System.Data.DataColumn("FASE", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFASE)
            Me.columnSITUACAO = New Global.System.Data.DataColumn("SITUACAO", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSITUACAO)
            Me.columnGRUPO = New Global.System.Data.DataColumn("GRUPO", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGRUPO)
            Me.columnMES_01 = New Global.System.Data.DataColumn("MES_01", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMES_01)
            Me.columnMES_02 = New Global.System.Data.DataColumn("MES_02", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMES_02)
            Me.columnMES_03 = New Global.System.Data.DataColumn("MES_03", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMES_03)
            Me.columnMES_04 = New Global.System.Data.DataColumn("MES_04", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMES_04)
            Me.columnMES_05 = New Global.System.Data.DataColumn("MES_05", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMES_05)
            Me.columnMES_06 = New Global.System.Data.DataColumn("MES_06", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMES_06)
            Me.columnMES_07 = New Global.System.Data.DataColumn("MES_07", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMES_07)
            Me.columnMES_08 = New Global.System.Data.DataColumn("MES_08", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMES_08)
            Me.columnMES_09 = New Global.System.Data.DataColumn("MES_09", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMES_09)
            Me.columnMES_10 = New Global.System.Data.DataColumn("MES_10", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMES_10)
            Me.columnMES_11 = New Global.System.Data.DataColumn("MES_11", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMES_11)
            Me.columnMES_12 = New Global.System.Data.DataColumn("MES_12", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMES_12)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Function NewREL_PEERow() As REL_PEERow
            Return CType(Me.NewRow,REL_PEERow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New REL_PEERow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(REL_PEERow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            RaiseEvent REL_PEERowChanged(Me, New REL_PEERowChangeEvent(CType(e.Row,REL_PEERow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            RaiseEvent REL_PEERowChanging(Me, New REL_PEERowChangeEvent(CType(e.Row,REL_PEERow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            RaiseEvent REL_PEERowDeleted(Me, New REL_PEERowChangeEvent(CType(e.Row,REL_PEERow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            RaiseEvent REL_PEERowDeleting(Me, New REL_PEERowChangeEvent(CType(e.Row,REL_PEERow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Sub RemoveREL_PEERow(ByVal row As REL_PEERow)
            Me.Rows.Remove(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Shared Function GetTypedTableSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
            Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType()
            Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence()
            Dim ds As dsGlobal_complementar_elsaza = New dsGlobal_complementar_elsaza()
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
            attribute2.FixedValue = "REL_PEEDataTable"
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
    Partial Public Class REL_GTFADataTable
        Inherits Global.System.Data.TypedTableBase(Of REL_GTFARow)
        
        Private columnMES As Global.System.Data.DataColumn
        
        Private columnREF As Global.System.Data.DataColumn
        
        Private columnQTDE As Global.System.Data.DataColumn
        
        Private columnMWHP As Global.System.Data.DataColumn
        
        Private columnMWHF As Global.System.Data.DataColumn
        
        Private columnKWP As Global.System.Data.DataColumn
        
        Private columnKWF As Global.System.Data.DataColumn
        
        Private columnTIPO As Global.System.Data.DataColumn
        
        Private columnCLASSE As Global.System.Data.DataColumn
        
        Private columnSUBCLASSE As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "REL_GTFA"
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
        Public ReadOnly Property MESColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnMES
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property REFColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnREF
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property QTDEColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnQTDE
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property MWHPColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnMWHP
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property MWHFColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnMWHF
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property KWPColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnKWP
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property KWFColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnKWF
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property TIPOColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTIPO
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property CLASSEColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCLASSE
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property SUBCLASSEColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSUBCLASSE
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
        Public Default ReadOnly Property Item(ByVal index As Integer) As REL_GTFARow
            Get
                Return CType(Me.Rows(index),REL_GTFARow)
            End Get
        End Property
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event REL_GTFARowChanging As REL_GTFARowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event REL_GTFARowChanged As REL_GTFARowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event REL_GTFARowDeleting As REL_GTFARowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event REL_GTFARowDeleted As REL_GTFARowChangeEventHandler
        
    End Class
    
End Class
