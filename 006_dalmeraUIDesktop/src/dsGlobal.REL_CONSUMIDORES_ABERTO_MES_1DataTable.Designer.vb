Option Strict Off
Option Explicit On

Partial Public Class dsGlobal
    Inherits Global.System.Data.DataSet
    
    Partial Public Class REL_CONSUMIDORES_ABERTO_MES_1DataTable
        Inherits Global.System.Data.TypedTableBase(Of REL_CONSUMIDORES_ABERTO_MES_1Row)
        
        Private columnGRUPO101 As Global.System.Data.DataColumn
        
        Private columnGRUPO102 As Global.System.Data.DataColumn
        
        Private columnGRUPO103 As Global.System.Data.DataColumn
        
        Private columnGRUPO104 As Global.System.Data.DataColumn
        
        Private columnGRUPO105 As Global.System.Data.DataColumn
        
        Private columnGRUPO106 As Global.System.Data.DataColumn
        
        Private columnGRUPO107 As Global.System.Data.DataColumn
        
        Private columnGRUPO108 As Global.System.Data.DataColumn
        
        Private columnGRUPO109 As Global.System.Data.DataColumn
        
        Private columnGRUPO110 As Global.System.Data.DataColumn
        
        Private columnGRUPO111 As Global.System.Data.DataColumn
        
        Private columnGRUPO112 As Global.System.Data.DataColumn
        
        Private columnGRUPO113 As Global.System.Data.DataColumn
        
        Private columnGRUPO114 As Global.System.Data.DataColumn
        
        Private columnGRUPO115 As Global.System.Data.DataColumn
        
        Private columnGRUPO116 As Global.System.Data.DataColumn
        
        Private columnGRUPO117 As Global.System.Data.DataColumn
        
        Private columnGRUPO118 As Global.System.Data.DataColumn
        
        Private columnGRUPO119 As Global.System.Data.DataColumn
        
        Private columnGRUPO120 As Global.System.Data.DataColumn
        
        Private columnCABECALHO01 As Global.System.Data.DataColumn
        
        Private columnCABECALHO02 As Global.System.Data.DataColumn
        
        Private columnCABECALHO03 As Global.System.Data.DataColumn
        
        Private columnTIPO As Global.System.Data.DataColumn
        
        Private columnNOMEEMPRESA As Global.System.Data.DataColumn
        
        Private columnENDERECOEMPRESA As Global.System.Data.DataColumn
        
        Private columnFONESITEEMPRESA As Global.System.Data.DataColumn
        
        Private columnIMAGE As Global.System.Data.DataColumn
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event REL_CONSUMIDORES_ABERTO_MES_1RowChanging As REL_CONSUMIDORES_ABERTO_MES_1RowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event REL_CONSUMIDORES_ABERTO_MES_1RowChanged As REL_CONSUMIDORES_ABERTO_MES_1RowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event REL_CONSUMIDORES_ABERTO_MES_1RowDeleting As REL_CONSUMIDORES_ABERTO_MES_1RowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event REL_CONSUMIDORES_ABERTO_MES_1RowDeleted As REL_CONSUMIDORES_ABERTO_MES_1RowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overloads Sub AddREL_CONSUMIDORES_ABERTO_MES_1Row(ByVal row As REL_CONSUMIDORES_ABERTO_MES_1Row)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overloads Function AddREL_CONSUMIDORES_ABERTO_MES_1Row(ByVal GRUPO101 As String, ByVal GRUPO102 As String, ByVal GRUPO103 As String, ByVal GRUPO104 As String, ByVal GRUPO105 As String, ByVal GRUPO106 As String, ByVal GRUPO107 As String, ByVal GRUPO108 As String, ByVal GRUPO109 As String, ByVal GRUPO110 As String, ByVal GRUPO111 As String, ByVal GRUPO112 As String, ByVal GRUPO113 As String, ByVal GRUPO114 As String, ByVal GRUPO115 As String, ByVal GRUPO116 As String, ByVal GRUPO117 As String, ByVal GRUPO118 As String, ByVal GRUPO119 As String, ByVal GRUPO120 As String, ByVal CABECALHO01 As String, ByVal CABECALHO02 As String, ByVal CABECALHO03 As String, ByVal TIPO As String, ByVal NOMEEMPRESA As String, ByVal ENDERECOEMPRESA As String, ByVal FONESITEEMPRESA As String, ByVal IMAGE() As Byte) As REL_CONSUMIDORES_ABERTO_MES_1Row
            Dim rowREL_CONSUMIDORES_ABERTO_MES_1Row As REL_CONSUMIDORES_ABERTO_MES_1Row = CType(Me.NewRow,REL_CONSUMIDORES_ABERTO_MES_1Row)
            Dim columnValuesArray() As Object = New Object() {GRUPO101, GRUPO102, GRUPO103, GRUPO104, GRUPO105, GRUPO106, GRUPO107, GRUPO108, GRUPO109, GRUPO110, GRUPO111, GRUPO112, GRUPO113, GRUPO114, GRUPO115, GRUPO116, GRUPO117, GRUPO118, GRUPO119, GRUPO120, CABECALHO01, CABECALHO02, CABECALHO03, TIPO, NOMEEMPRESA, ENDERECOEMPRESA, FONESITEEMPRESA, IMAGE}
            rowREL_CONSUMIDORES_ABERTO_MES_1Row.ItemArray = columnValuesArray
            Me.Rows.Add(rowREL_CONSUMIDORES_ABERTO_MES_1Row)
            Return rowREL_CONSUMIDORES_ABERTO_MES_1Row
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As REL_CONSUMIDORES_ABERTO_MES_1DataTable = CType(MyBase.Clone,REL_CONSUMIDORES_ABERTO_MES_1DataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New REL_CONSUMIDORES_ABERTO_MES_1DataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Friend Sub InitVars()
            Me.columnGRUPO101 = MyBase.Columns("GRUPO101")
            Me.columnGRUPO102 = MyBase.Columns("GRUPO102")
            Me.columnGRUPO103 = MyBase.Columns("GRUPO103")
            Me.columnGRUPO104 = MyBase.Columns("GRUPO104")
            Me.columnGRUPO105 = MyBase.Columns("GRUPO105")
            Me.columnGRUPO106 = MyBase.Columns("GRUPO106")
            Me.columnGRUPO107 = MyBase.Columns("GRUPO107")
            Me.columnGRUPO108 = MyBase.Columns("GRUPO108")
            Me.columnGRUPO109 = MyBase.Columns("GRUPO109")
            Me.columnGRUPO110 = MyBase.Columns("GRUPO110")
            Me.columnGRUPO111 = MyBase.Columns("GRUPO111")
            Me.columnGRUPO112 = MyBase.Columns("GRUPO112")
            Me.columnGRUPO113 = MyBase.Columns("GRUPO113")
            Me.columnGRUPO114 = MyBase.Columns("GRUPO114")
            Me.columnGRUPO115 = MyBase.Columns("GRUPO115")
            Me.columnGRUPO116 = MyBase.Columns("GRUPO116")
            Me.columnGRUPO117 = MyBase.Columns("GRUPO117")
            Me.columnGRUPO118 = MyBase.Columns("GRUPO118")
            Me.columnGRUPO119 = MyBase.Columns("GRUPO119")
            Me.columnGRUPO120 = MyBase.Columns("GRUPO120")
            Me.columnCABECALHO01 = MyBase.Columns("CABECALHO01")
            Me.columnCABECALHO02 = MyBase.Columns("CABECALHO02")
            Me.columnCABECALHO03 = MyBase.Columns("CABECALHO03")
            Me.columnTIPO = MyBase.Columns("TIPO")
            Me.columnNOMEEMPRESA = MyBase.Columns("NOMEEMPRESA")
            Me.columnENDERECOEMPRESA = MyBase.Columns("ENDERECOEMPRESA")
            Me.columnFONESITEEMPRESA = MyBase.Columns("FONESITEEMPRESA")
            Me.columnIMAGE = MyBase.Columns("IMAGE")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Private Sub InitClass()
            Me.columnGRUPO101 = New Global.System.Data.DataColumn("GRUPO101", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGRUPO101)
            Me.columnGRUPO102 = New Global.System.Data.DataColumn("GRUPO102", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGRUPO102)
            Me.columnGRUPO103 = New Global.System.Data.DataColumn("GRUPO103", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGRUPO103)
            Me.columnGRUPO104 = New Global.System.Data.DataColumn("GRUPO104", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGRUPO104)
            Me.columnGRUPO105 = New Global.System.Data.DataColumn("GRUPO105", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGRUPO105)
            Me.columnGRUPO106 = New Global.System.Data.DataColumn("GRUPO106", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGRUPO106)
            Me.columnGRUPO107 = New Global.System.Data.DataColumn("GRUPO107", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGRUPO107)
            Me.columnGRUPO108 = New Global.System.Data.DataColumn("GRUPO108", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGRUPO108)
            Me.columnGRUPO109 = New Global.System.Data.DataColumn("GRUPO109", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGRUPO109)
            Me.columnGRUPO110 = New Global.System.Data.DataColumn("GRUPO110", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGRUPO110)
            Me.columnGRUPO111 = New Global.System.Data.DataColumn("GRUPO111", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGRUPO111)
            Me.columnGRUPO112 = New Global.System.Data.DataColumn("GRUPO112", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGRUPO112)
            Me.columnGRUPO113 = New Global.System.Data.DataColumn("GRUPO113", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGRUPO113)
            Me.columnGRUPO114 = New Global.System.Data.DataColumn("GRUPO114", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGRUPO114)
            Me.columnGRUPO115 = New Global.System.Data.DataColumn("GRUPO115", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGRUPO115)
            Me.columnGRUPO116 = New Global.System.Data.DataColumn("GRUPO116", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGRUPO116)
            Me.columnGRUPO117 = New Global.System.Data.DataColumn("GRUPO117", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGRUPO117)
            Me.columnGRUPO118 = New Global.System.Data.DataColumn("GRUPO118", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGRUPO118)
            Me.columnGRUPO119 = New Global.System.Data.DataColumn("GRUPO119", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGRUPO119)
            Me.columnGRUPO120 = New Global.System.Data.DataColumn("GRUPO120", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGRUPO120)
            Me.columnCABECALHO01 = New Global.System.Data.DataColumn("CABECALHO01", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCABECALHO01)
            Me.columnCABECALHO02 = New Global.System.Data.DataColumn("CABECALHO02", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCABECALHO02)
            Me.columnCABECALHO03 = New Global.System.Data.DataColumn("CABECALHO03", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCABECALHO03)
            Me.columnTIPO = New Global.System.Data.DataColumn("TIPO", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTIPO)
            Me.columnNOMEEMPRESA = New Global.System.Data.DataColumn("NOMEEMPRESA", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNOMEEMPRESA)
            Me.columnENDERECOEMPRESA = New Global.System.Data.DataColumn("ENDERECOEMPRESA", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnENDERECOEMPRESA)
            Me.columnFONESITEEMPRESA = New Global.System.Data.DataColumn("FONESITEEMPRESA", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFONESITEEMPRESA)
            Me.columnIMAGE = New Global.System.Data.DataColumn("IMAGE", GetType(Byte()), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIMAGE)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Function NewREL_CONSUMIDORES_ABERTO_MES_1Row() As REL_CONSUMIDORES_ABERTO_MES_1Row
            Return CType(Me.NewRow,REL_CONSUMIDORES_ABERTO_MES_1Row)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New REL_CONSUMIDORES_ABERTO_MES_1Row(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(REL_CONSUMIDORES_ABERTO_MES_1Row)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.REL_CONSUMIDORES_ABERTO_MES_1RowChangedEvent) Is Nothing) Then
                RaiseEvent REL_CONSUMIDORES_ABERTO_MES_1RowChanged(Me, New REL_CONSUMIDORES_ABERTO_MES_1RowChangeEvent(CType(e.Row,REL_CONSUMIDORES_ABERTO_MES_1Row), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.REL_CONSUMIDORES_ABERTO_MES_1RowChangingEvent) Is Nothing) Then
                RaiseEvent REL_CONSUMIDORES_ABERTO_MES_1RowChanging(Me, New REL_CONSUMIDORES_ABERTO_MES_1RowChangeEvent(CType(e.Row,REL_CONSUMIDORES_ABERTO_MES_1Row), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.REL_CONSUMIDORES_ABERTO_MES_1RowDeletedEvent) Is Nothing) Then
                RaiseEvent REL_CONSUMIDORES_ABERTO_MES_1RowDeleted(Me, New REL_CONSUMIDORES_ABERTO_MES_1RowChangeEvent(CType(e.Row,REL_CONSUMIDORES_ABERTO_MES_1Row), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.REL_CONSUMIDORES_ABERTO_MES_1RowDeletingEvent) Is Nothing) Then
                RaiseEvent REL_CONSUMIDORES_ABERTO_MES_1RowDeleting(Me, New REL_CONSUMIDORES_ABERTO_MES_1RowChangeEvent(CType(e.Row,REL_CONSUMIDORES_ABERTO_MES_1Row), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Sub RemoveREL_CONSUMIDORES_ABERTO_MES_1Row(ByVal row As REL_CONSUMIDORES_ABERTO_MES_1Row)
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
            attribute2.FixedValue = "REL_CONSUMIDORES_ABERTO_MES_1DataTable"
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
    Partial Public Class REL_CONSUMIDORES_ABERTO_MES_2DataTable
        Inherits Global.System.Data.TypedTableBase(Of REL_CONSUMIDORES_ABERTO_MES_2Row)
        
        Private columnTIPO As Global.System.Data.DataColumn
        
        Private columnCODIGO As Global.System.Data.DataColumn
        
        Private columnDESCRICAO As Global.System.Data.DataColumn
        
        Private columnVALOR As Global.System.Data.DataColumn
        
        Private columnTOTAL As Global.System.Data.DataColumn
        
        Private columnCABECALHO01 As Global.System.Data.DataColumn
        
        Private columnCABECALHO02 As Global.System.Data.DataColumn
        
        Private columnCABECALHO03 As Global.System.Data.DataColumn
        
        Private columnGRUPO As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "REL_CONSUMIDORES_ABERTO_MES_2"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
        
    End Class
    
End Class
