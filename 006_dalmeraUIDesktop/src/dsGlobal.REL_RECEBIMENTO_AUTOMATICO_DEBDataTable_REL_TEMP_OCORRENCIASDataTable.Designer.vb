Partial Public Class dsGlobal
    Inherits Global.System.Data.DataSet
    
    Partial Public Class REL_RECEBIMENTO_AUTOMATICO_DEBDataTable
        Inherits Global.System.Data.TypedTableBase(Of REL_RECEBIMENTO_AUTOMATICO_DEBRow)
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event REL_RECEBIMENTO_AUTOMATICO_DEBRowDeleted As REL_RECEBIMENTO_AUTOMATICO_DEBRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overloads Sub AddREL_RECEBIMENTO_AUTOMATICO_DEBRow(ByVal row As REL_RECEBIMENTO_AUTOMATICO_DEBRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overloads Function AddREL_RECEBIMENTO_AUTOMATICO_DEBRow( _
                    ByVal ZLC As String,  _
                    ByVal FATURA As String,  _
                    ByVal MESANO As String,  _
                    ByVal DEBITO As String,  _
                    ByVal VALOR As String,  _
                    ByVal TARIFA As String,  _
                    ByVal BCO As String,  _
                    ByVal AGENCIA As String,  _
                    ByVal RESULTADO As String,  _
                    ByVal MOVIMENTO As String,  _
                    ByVal AVISO As String,  _
                    ByVal PREVISTO_REGISTROS As String,  _
                    ByVal PREVISTO_TOTAL As String,  _
                    ByVal PREVISTO_TAXA As String,  _
                    ByVal DEBITADOS_REGISTROS As String,  _
                    ByVal DEBITADOS_TOTAL As String,  _
                    ByVal DEBITADOS_TAXA As String,  _
                    ByVal N_DEBITADOS_REGISTROS As String,  _
                    ByVal N_DEBITADOS_TOTAL As String,  _
                    ByVal N_DEBITADOS_TAXA As String,  _
                    ByVal DUPLICIDADE_REGISTROS As String,  _
                    ByVal DUPLICIDADE_TOTAL As String,  _
                    ByVal DUPLICIDADE_TAXA As String,  _
                    ByVal EFETIVO_REGISTROS As String,  _
                    ByVal EFETIVO_TOTAL As String,  _
                    ByVal EFETIVO_TAXA As String,  _
                    ByVal IMAGEM() As Byte,  _
                    ByVal NOMEARQUIVO As String,  _
                    ByVal DATAARQUIVO As String,  _
                    ByVal NOMEBANCO As String) As REL_RECEBIMENTO_AUTOMATICO_DEBRow
            Dim rowREL_RECEBIMENTO_AUTOMATICO_DEBRow As REL_RECEBIMENTO_AUTOMATICO_DEBRow = CType(Me.NewRow,REL_RECEBIMENTO_AUTOMATICO_DEBRow)
            Dim columnValuesArray() As Object = New Object() {ZLC, FATURA, MESANO, DEBITO, VALOR, TARIFA, BCO, AGENCIA, RESULTADO, MOVIMENTO, AVISO, PREVISTO_REGISTROS, PREVISTO_TOTAL, PREVISTO_TAXA, DEBITADOS_REGISTROS, DEBITADOS_TOTAL, DEBITADOS_TAXA, N_DEBITADOS_REGISTROS, N_DEBITADOS_TOTAL, N_DEBITADOS_TAXA, DUPLICIDADE_REGISTROS, DUPLICIDADE_TOTAL, DUPLICIDADE_TAXA, EFETIVO_REGISTROS, EFETIVO_TOTAL, EFETIVO_TAXA, IMAGEM, NOMEARQUIVO, DATAARQUIVO, NOMEBANCO}
            rowREL_RECEBIMENTO_AUTOMATICO_DEBRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowREL_RECEBIMENTO_AUTOMATICO_DEBRow)
            Return rowREL_RECEBIMENTO_AUTOMATICO_DEBRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As REL_RECEBIMENTO_AUTOMATICO_DEBDataTable = CType(MyBase.Clone,REL_RECEBIMENTO_AUTOMATICO_DEBDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New REL_RECEBIMENTO_AUTOMATICO_DEBDataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Friend Sub InitVars()
            Me.columnZLC = MyBase.Columns("ZLC")
            Me.columnFATURA = MyBase.Columns("FATURA")
            Me.columnMESANO = MyBase.Columns("MESANO")
            Me.columnDEBITO = MyBase.Columns("DEBITO")
            Me.columnVALOR = MyBase.Columns("VALOR")
            Me.columnTARIFA = MyBase.Columns("TARIFA")
            Me.columnBCO = MyBase.Columns("BCO")
            Me.columnAGENCIA = MyBase.Columns("AGENCIA")
            Me.columnRESULTADO = MyBase.Columns("RESULTADO")
            Me.columnMOVIMENTO = MyBase.Columns("MOVIMENTO")
            Me.columnAVISO = MyBase.Columns("AVISO")
            Me.columnPREVISTO_REGISTROS = MyBase.Columns("PREVISTO_REGISTROS")
            Me.columnPREVISTO_TOTAL = MyBase.Columns("PREVISTO_TOTAL")
            Me.columnPREVISTO_TAXA = MyBase.Columns("PREVISTO_TAXA")
            Me.columnDEBITADOS_REGISTROS = MyBase.Columns("DEBITADOS_REGISTROS")
            Me.columnDEBITADOS_TOTAL = MyBase.Columns("DEBITADOS_TOTAL")
            Me.columnDEBITADOS_TAXA = MyBase.Columns("DEBITADOS_TAXA")
            Me.columnN_DEBITADOS_REGISTROS = MyBase.Columns("N_DEBITADOS_REGISTROS")
            Me.columnN_DEBITADOS_TOTAL = MyBase.Columns("N_DEBITADOS_TOTAL")
            Me.columnN_DEBITADOS_TAXA = MyBase.Columns("N_DEBITADOS_TAXA")
            Me.columnDUPLICIDADE_REGISTROS = MyBase.Columns("DUPLICIDADE_REGISTROS")
            Me.columnDUPLICIDADE_TOTAL = MyBase.Columns("DUPLICIDADE_TOTAL")
            Me.columnDUPLICIDADE_TAXA = MyBase.Columns("DUPLICIDADE_TAXA")
            Me.columnEFETIVO_REGISTROS = MyBase.Columns("EFETIVO_REGISTROS")
            Me.columnEFETIVO_TOTAL = MyBase.Columns("EFETIVO_TOTAL")
            Me.columnEFETIVO_TAXA = MyBase.Columns("EFETIVO_TAXA")
            Me.columnIMAGEM = MyBase.Columns("IMAGEM")
            Me.columnNOMEARQUIVO = MyBase.Columns("NOMEARQUIVO")
            Me.columnDATAARQUIVO = MyBase.Columns("DATAARQUIVO")
            Me.columnNOMEBANCO = MyBase.Columns("NOMEBANCO")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Private Sub InitClass()
            Me.columnZLC = New Global.System.Data.DataColumn("ZLC", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnZLC)
            Me.columnFATURA = New Global.System.Data.DataColumn("FATURA", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFATURA)
            Me.columnMESANO = New Global.System.Data.DataColumn("MESANO", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMESANO)
            Me.columnDEBITO = New Global.System.Data.DataColumn("DEBITO", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDEBITO)
            Me.columnVALOR = New Global.System.Data.DataColumn("VALOR", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnVALOR)
            Me.columnTARIFA = New Global.System.Data.DataColumn("TARIFA", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTARIFA)
            Me.columnBCO = New Global.System.Data.DataColumn("BCO", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBCO)
            Me.columnAGENCIA = New Global.System.Data.DataColumn("AGENCIA", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAGENCIA)
            Me.columnRESULTADO = New Global.System.Data.DataColumn("RESULTADO", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRESULTADO)
            Me.columnMOVIMENTO = New Global.System.Data.DataColumn("MOVIMENTO", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMOVIMENTO)
            Me.columnAVISO = New Global.System.Data.DataColumn("AVISO", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAVISO)
            Me.columnPREVISTO_REGISTROS = New Global.System.Data.DataColumn("PREVISTO_REGISTROS", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPREVISTO_REGISTROS)
            Me.columnPREVISTO_TOTAL = New Global.System.Data.DataColumn("PREVISTO_TOTAL", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPREVISTO_TOTAL)
            Me.columnPREVISTO_TAXA = New Global.System.Data.DataColumn("PREVISTO_TAXA", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPREVISTO_TAXA)
            Me.columnDEBITADOS_REGISTROS = New Global.System.Data.DataColumn("DEBITADOS_REGISTROS", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDEBITADOS_REGISTROS)
            Me.columnDEBITADOS_TOTAL = New Global.System.Data.DataColumn("DEBITADOS_TOTAL", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDEBITADOS_TOTAL)
            Me.columnDEBITADOS_TAXA = New Global.System.Data.DataColumn("DEBITADOS_TAXA", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDEBITADOS_TAXA)
            Me.columnN_DEBITADOS_REGISTROS = New Global.System.Data.DataColumn("N_DEBITADOS_REGISTROS", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnN_DEBITADOS_REGISTROS)
            Me.columnN_DEBITADOS_TOTAL = New Global.System.Data.DataColumn("N_DEBITADOS_TOTAL", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnN_DEBITADOS_TOTAL)
            Me.columnN_DEBITADOS_TAXA = New Global.System.Data.DataColumn("N_DEBITADOS_TAXA", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnN_DEBITADOS_TAXA)
            Me.columnDUPLICIDADE_REGISTROS = New Global.System.Data.DataColumn("DUPLICIDADE_REGISTROS", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDUPLICIDADE_REGISTROS)
            Me.columnDUPLICIDADE_TOTAL = New Global.System.Data.DataColumn("DUPLICIDADE_TOTAL", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDUPLICIDADE_TOTAL)
            Me.columnDUPLICIDADE_TAXA = New Global.System.Data.DataColumn("DUPLICIDADE_TAXA", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDUPLICIDADE_TAXA)
            Me.columnEFETIVO_REGISTROS = New Global.System.Data.DataColumn("EFETIVO_REGISTROS", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEFETIVO_REGISTROS)
            Me.columnEFETIVO_TOTAL = New Global.System.Data.DataColumn("EFETIVO_TOTAL", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEFETIVO_TOTAL)
            Me.columnEFETIVO_TAXA = New Global.System.Data.DataColumn("EFETIVO_TAXA", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEFETIVO_TAXA)
            Me.columnIMAGEM = New Global.System.Data.DataColumn("IMAGEM", GetType(Byte()), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIMAGEM)
            Me.columnNOMEARQUIVO = New Global.System.Data.DataColumn("NOMEARQUIVO", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNOMEARQUIVO)
            Me.columnDATAARQUIVO = New Global.System.Data.DataColumn("DATAARQUIVO", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDATAARQUIVO)
            Me.columnNOMEBANCO = New Global.System.Data.DataColumn("NOMEBANCO", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNOMEBANCO)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Function NewREL_RECEBIMENTO_AUTOMATICO_DEBRow() As REL_RECEBIMENTO_AUTOMATICO_DEBRow
            Return CType(Me.NewRow,REL_RECEBIMENTO_AUTOMATICO_DEBRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New REL_RECEBIMENTO_AUTOMATICO_DEBRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(REL_RECEBIMENTO_AUTOMATICO_DEBRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.REL_RECEBIMENTO_AUTOMATICO_DEBRowChangedEvent) Is Nothing) Then
                RaiseEvent REL_RECEBIMENTO_AUTOMATICO_DEBRowChanged(Me, New REL_RECEBIMENTO_AUTOMATICO_DEBRowChangeEvent(CType(e.Row,REL_RECEBIMENTO_AUTOMATICO_DEBRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.REL_RECEBIMENTO_AUTOMATICO_DEBRowChangingEvent) Is Nothing) Then
                RaiseEvent REL_RECEBIMENTO_AUTOMATICO_DEBRowChanging(Me, New REL_RECEBIMENTO_AUTOMATICO_DEBRowChangeEvent(CType(e.Row,REL_RECEBIMENTO_AUTOMATICO_DEBRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.REL_RECEBIMENTO_AUTOMATICO_DEBRowDeletedEvent) Is Nothing) Then
                RaiseEvent REL_RECEBIMENTO_AUTOMATICO_DEBRowDeleted(Me, New REL_RECEBIMENTO_AUTOMATICO_DEBRowChangeEvent(CType(e.Row,REL_RECEBIMENTO_AUTOMATICO_DEBRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.REL_RECEBIMENTO_AUTOMATICO_DEBRowDeletingEvent) Is Nothing) Then
                RaiseEvent REL_RECEBIMENTO_AUTOMATICO_DEBRowDeleting(Me, New REL_RECEBIMENTO_AUTOMATICO_DEBRowChangeEvent(CType(e.Row,REL_RECEBIMENTO_AUTOMATICO_DEBRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Sub RemoveREL_RECEBIMENTO_AUTOMATICO_DEBRow(ByVal row As REL_RECEBIMENTO_AUTOMATICO_DEBRow)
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
            attribute2.FixedValue = "REL_RECEBIMENTO_AUTOMATICO_DEBDataTable"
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
    Partial Public Class REL_TEMP_OCORRENCIASDataTable
        Inherits Global.System.Data.TypedTableBase(Of REL_TEMP_OCORRENCIASRow)
        
        Private columnNM_USUARIO As Global.System.Data.DataColumn
        
        Private columnMESANO_REF As Global.System.Data.DataColumn
        
        Private columnZONA As Global.System.Data.DataColumn
        
        Private columnLIVRO As Global.System.Data.DataColumn
        
        Private columnCONTA As Global.System.Data.DataColumn
        
        Private columnROTA As Global.System.Data.DataColumn
        
        Private columnNOME As Global.System.Data.DataColumn
        
        Private columnCODOCOR As Global.System.Data.DataColumn
        
        Private columnDESOCOR As Global.System.Data.DataColumn
        
        Private columnIMAGE As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "REL_TEMP_OCORRENCIAS"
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
        Public ReadOnly Property MESANO_REFColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnMESANO_REF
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
        Public ReadOnly Property NOMEColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnNOME
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property CODOCORColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCODOCOR
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property DESOCORColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDESOCOR
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property IMAGEColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnIMAGE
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
        Public Default ReadOnly Property Item(ByVal index As Integer) As REL_TEMP_OCORRENCIASRow
            Get
                Return CType(Me.Rows(index),REL_TEMP_OCORRENCIASRow)
            End Get
        End Property
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event REL_TEMP_OCORRENCIASRowChanging As REL_TEMP_OCORRENCIASRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event REL_TEMP_OCORRENCIASRowChanged As REL_TEMP_OCORRENCIASRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event REL_TEMP_OCORRENCIASRowDeleting As REL_TEMP_OCORRENCIASRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event REL_TEMP_OCORRENCIASRowDeleted As REL_TEMP_OCORRENCIASRowChangeEventHandler
        
    End Class
    
End Class
