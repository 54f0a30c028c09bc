Option Strict Off
Option Explicit On

Partial Public Class dsGlobal
    Inherits Global.System.Data.DataSet
    
    Partial Public Class REL_SOLSERVDataTable
        Inherits Global.System.Data.TypedTableBase(Of REL_SOLSERVRow)
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event REL_SOLSERVRowChanged As REL_SOLSERVRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event REL_SOLSERVRowDeleting As REL_SOLSERVRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event REL_SOLSERVRowDeleted As REL_SOLSERVRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overloads Sub AddREL_SOLSERVRow(ByVal row As REL_SOLSERVRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overloads Function AddREL_SOLSERVRow(ByVal COD As String, ByVal PROTOCOLO As String, ByVal DATA_SOLI As String, ByVal HORA_SOLI As String, ByVal ZLC As String, ByVal NOMESOL As String, ByVal DOCSOL As String, ByVal DDDTELSOL As String, ByVal TELSOL As String, ByVal DDDCELSOL As String, ByVal CELSOL As String, ByVal ITENSSERV As String, ByVal DATASOLU As String, ByVal HORASOLU As String, ByVal PARCELAS As String, ByVal PONTO_REFER As String, ByVal ATENDENTE As String, ByVal EXECUTADO As String, ByVal DESCR_SERV As String, ByVal PRIORIDADE As String, ByVal SOLICIT_MEIO As String, ByVal ZONA_SOLIC As String, ByVal UNID_ID As String, ByVal UNID As String, ByVal SIT As String, ByVal CPF As String, ByVal COD_EXECUTOR As String, ByVal PADRAO As String) As REL_SOLSERVRow
            Dim rowREL_SOLSERVRow As REL_SOLSERVRow = CType(Me.NewRow,REL_SOLSERVRow)
            Dim columnValuesArray() As Object = New Object() {COD, PROTOCOLO, DATA_SOLI, HORA_SOLI, ZLC, NOMESOL, DOCSOL, DDDTELSOL, TELSOL, DDDCELSOL, CELSOL, ITENSSERV, DATASOLU, HORASOLU, PARCELAS, PONTO_REFER, ATENDENTE, EXECUTADO, DESCR_SERV, PRIORIDADE, SOLICIT_MEIO, ZONA_SOLIC, UNID_ID, UNID, SIT, CPF, COD_EXECUTOR, PADRAO}
            rowREL_SOLSERVRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowREL_SOLSERVRow)
            Return rowREL_SOLSERVRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As REL_SOLSERVDataTable = CType(MyBase.Clone,REL_SOLSERVDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New REL_SOLSERVDataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Friend Sub InitVars()
            Me.columnCOD = MyBase.Columns("COD")
            Me.columnPROTOCOLO = MyBase.Columns("PROTOCOLO")
            Me.columnDATA_SOLI = MyBase.Columns("DATA_SOLI")
            Me.columnHORA_SOLI = MyBase.Columns("HORA_SOLI")
            Me.columnZLC = MyBase.Columns("ZLC")
            Me.columnNOMESOL = MyBase.Columns("NOMESOL")
            Me.columnDOCSOL = MyBase.Columns("DOCSOL")
            Me.columnDDDTELSOL = MyBase.Columns("DDDTELSOL")
            Me.columnTELSOL = MyBase.Columns("TELSOL")
            Me.columnDDDCELSOL = MyBase.Columns("DDDCELSOL")
            Me.columnCELSOL = MyBase.Columns("CELSOL")
            Me.columnITENSSERV = MyBase.Columns("ITENSSERV")
            Me.columnDATASOLU = MyBase.Columns("DATASOLU")
            Me.columnHORASOLU = MyBase.Columns("HORASOLU")
            Me.columnPARCELAS = MyBase.Columns("PARCELAS")
            Me.columnPONTO_REFER = MyBase.Columns("PONTO_REFER")
            Me.columnATENDENTE = MyBase.Columns("ATENDENTE")
            Me.columnEXECUTADO = MyBase.Columns("EXECUTADO")
            Me.columnDESCR_SERV = MyBase.Columns("DESCR_SERV")
            Me.columnPRIORIDADE = MyBase.Columns("PRIORIDADE")
            Me.columnSOLICIT_MEIO = MyBase.Columns("SOLICIT_MEIO")
            Me.columnZONA_SOLIC = MyBase.Columns("ZONA_SOLIC")
            Me.columnUNID_ID = MyBase.Columns("UNID_ID")
            Me.columnUNID = MyBase.Columns("UNID")
            Me.columnSIT = MyBase.Columns("SIT")
            Me.columnCPF = MyBase.Columns("CPF")
            Me.columnCOD_EXECUTOR = MyBase.Columns("COD_EXECUTOR")
            Me.columnPADRAO = MyBase.Columns("PADRAO")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Private Sub InitClass()
            Me.columnCOD = New Global.System.Data.DataColumn("COD", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCOD)
            Me.columnPROTOCOLO = New Global.System.Data.DataColumn("PROTOCOLO", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPROTOCOLO)
            Me.columnDATA_SOLI = New Global.System.Data.DataColumn("DATA_SOLI", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDATA_SOLI)
            Me.columnHORA_SOLI = New Global.System.Data.DataColumn("HORA_SOLI", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnHORA_SOLI)
            Me.columnZLC = New Global.System.Data.DataColumn("ZLC", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnZLC)
            Me.columnNOMESOL = New Global.System.Data.DataColumn("NOMESOL", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNOMESOL)
            Me.columnDOCSOL = New Global.System.Data.DataColumn("DOCSOL", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDOCSOL)
            Me.columnDDDTELSOL = New Global.System.Data.DataColumn("DDDTELSOL", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDDDTELSOL)
            Me.columnTELSOL = New Global.System.Data.DataColumn("TELSOL", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTELSOL)
            Me.columnDDDCELSOL = New Global.System.Data.DataColumn("DDDCELSOL", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDDDCELSOL)
            Me.columnCELSOL = New Global.System.Data.DataColumn("CELSOL", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCELSOL)
            Me.columnITENSSERV = New Global.System.Data.DataColumn("ITENSSERV", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnITENSSERV)
            Me.columnDATASOLU = New Global.System.Data.DataColumn("DATASOLU", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDATASOLU)
            Me.columnHORASOLU = New Global.System.Data.DataColumn("HORASOLU", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnHORASOLU)
            Me.columnPARCELAS = New Global.System.Data.DataColumn("PARCELAS", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPARCELAS)
            Me.columnPONTO_REFER = New Global.System.Data.DataColumn("PONTO_REFER", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPONTO_REFER)
            Me.columnATENDENTE = New Global.System.Data.DataColumn("ATENDENTE", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnATENDENTE)
            Me.columnEXECUTADO = New Global.System.Data.DataColumn("EXECUTADO", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEXECUTADO)
            Me.columnDESCR_SERV = New Global.System.Data.DataColumn("DESCR_SERV", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDESCR_SERV)
            Me.columnPRIORIDADE = New Global.System.Data.DataColumn("PRIORIDADE", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPRIORIDADE)
            Me.columnSOLICIT_MEIO = New Global.System.Data.DataColumn("SOLICIT_MEIO", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSOLICIT_MEIO)
            Me.columnZONA_SOLIC = New Global.System.Data.DataColumn("ZONA_SOLIC", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnZONA_SOLIC)
            Me.columnUNID_ID = New Global.System.Data.DataColumn("UNID_ID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnUNID_ID)
            Me.columnUNID = New Global.System.Data.DataColumn("UNID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnUNID)
            Me.columnSIT = New Global.System.Data.DataColumn("SIT", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSIT)
            Me.columnCPF = New Global.System.Data.DataColumn("CPF", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCPF)
            Me.columnCOD_EXECUTOR = New Global.System.Data.DataColumn("COD_EXECUTOR", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCOD_EXECUTOR)
            Me.columnPADRAO = New Global.System.Data.DataColumn("PADRAO", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPADRAO)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Function NewREL_SOLSERVRow() As REL_SOLSERVRow
            Return CType(Me.NewRow,REL_SOLSERVRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New REL_SOLSERVRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(REL_SOLSERVRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.REL_SOLSERVRowChangedEvent) Is Nothing) Then
                RaiseEvent REL_SOLSERVRowChanged(Me, New REL_SOLSERVRowChangeEvent(CType(e.Row,REL_SOLSERVRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.REL_SOLSERVRowChangingEvent) Is Nothing) Then
                RaiseEvent REL_SOLSERVRowChanging(Me, New REL_SOLSERVRowChangeEvent(CType(e.Row,REL_SOLSERVRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.REL_SOLSERVRowDeletedEvent) Is Nothing) Then
                RaiseEvent REL_SOLSERVRowDeleted(Me, New REL_SOLSERVRowChangeEvent(CType(e.Row,REL_SOLSERVRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.REL_SOLSERVRowDeletingEvent) Is Nothing) Then
                RaiseEvent REL_SOLSERVRowDeleting(Me, New REL_SOLSERVRowChangeEvent(CType(e.Row,REL_SOLSERVRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Sub RemoveREL_SOLSERVRow(ByVal row As REL_SOLSERVRow)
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
            attribute2.FixedValue = "REL_SOLSERVDataTable"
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
    Partial Public Class REL_OS_CARGADataTable
        Inherits Global.System.Data.TypedTableBase(Of REL_OS_CARGARow)
        
        Private columnCODEQUIPAMENTO As Global.System.Data.DataColumn
        
        Private columnEQUIPAMENTO As Global.System.Data.DataColumn
        
        Private columnCARGA As Global.System.Data.DataColumn
        
        Private columnUNID_ID As Global.System.Data.DataColumn
        
        Private columnGRUPO As Global.System.Data.DataColumn
        
        Private columnQTD As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "REL_OS_CARGA"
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
        Public ReadOnly Property CODEQUIPAMENTOColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCODEQUIPAMENTO
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property EQUIPAMENTOColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnEQUIPAMENTO
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property CARGAColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCARGA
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
        Public ReadOnly Property GRUPOColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnGRUPO
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property QTDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnQTD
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
        Public Default ReadOnly Property Item(ByVal index As Integer) As REL_OS_CARGARow
            Get
                Return CType(Me.Rows(index),REL_OS_CARGARow)
            End Get
        End Property
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event REL_OS_CARGARowChanging As REL_OS_CARGARowChangeEventHandler
        
    End Class
    
End Class
