Partial Public Class Ds_complementar_Novo
    Inherits Global.System.Data.DataSet
    
    Partial Public Class REL_SAMP_NOVO_IMPRESSAOA_HOROSSAZONALDataTable
        Inherits Global.System.Data.TypedTableBase(Of REL_SAMP_NOVO_IMPRESSAOA_HOROSSAZONALRow)
        
        Private columnCLASSE As Global.System.Data.DataColumn
        
        Private columnNCONS As Global.System.Data.DataColumn
        
        Private columnKWHPONTA As Global.System.Data.DataColumn
        
        Private columnKWHFORAP As Global.System.Data.DataColumn
        
        Private columnKWPONTA As Global.System.Data.DataColumn
        
        Private columnKWFORAP As Global.System.Data.DataColumn
        
        Private columnKWULTPONTA As Global.System.Data.DataColumn
        
        Private columnKWULTFORAP As Global.System.Data.DataColumn
        
        Private columnKWHRSPONTA As Global.System.Data.DataColumn
        
        Private columnKWHRSFORAP As Global.System.Data.DataColumn
        
        Private columnBANDEIRAPONTA As Global.System.Data.DataColumn
        
        Private columnBANDEIRAFORAP As Global.System.Data.DataColumn
        
        Private columnRECEITAPONTA As Global.System.Data.DataColumn
        
        Private columnRECEITAFORAP As Global.System.Data.DataColumn
        
        Private columnKWRSPONTA As Global.System.Data.DataColumn
        
        Private columnKWRSFORAP As Global.System.Data.DataColumn
        
        Private columnKWRSULTPONTA As Global.System.Data.DataColumn
        
        Private columnKWRSULTFORAP As Global.System.Data.DataColumn
        
        Private columnICMS As Global.System.Data.DataColumn
        
        Private columnPIS As Global.System.Data.DataColumn
        
        Private columnCOFINS As Global.System.Data.DataColumn
        
        Private columnREFATURAMENTO As Global.System.Data.DataColumn
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event REL_SAMP_NOVO_IMPRESSAOA_HOROSSAZONALRowChanging As REL_SAMP_NOVO_IMPRESSAOA_HOROSSAZONALRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event REL_SAMP_NOVO_IMPRESSAOA_HOROSSAZONALRowChanged As REL_SAMP_NOVO_IMPRESSAOA_HOROSSAZONALRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event REL_SAMP_NOVO_IMPRESSAOA_HOROSSAZONALRowDeleting As REL_SAMP_NOVO_IMPRESSAOA_HOROSSAZONALRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event REL_SAMP_NOVO_IMPRESSAOA_HOROSSAZONALRowDeleted As REL_SAMP_NOVO_IMPRESSAOA_HOROSSAZONALRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overloads Sub AddREL_SAMP_NOVO_IMPRESSAOA_HOROSSAZONALRow(ByVal row As REL_SAMP_NOVO_IMPRESSAOA_HOROSSAZONALRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overloads Function AddREL_SAMP_NOVO_IMPRESSAOA_HOROSSAZONALRow( _
                    ByVal CLASSE As String,  _
                    ByVal NCONS As String,  _
                    ByVal KWHPONTA As String,  _
                    ByVal KWHFORAP As String,  _
                    ByVal KWPONTA As String,  _
                    ByVal KWFORAP As String,  _
                    ByVal KWULTPONTA As String,  _
                    ByVal KWULTFORAP As String,  _
                    ByVal KWHRSPONTA As String,  _
                    ByVal KWHRSFORAP As String,  _
                    ByVal BANDEIRAPONTA As String,  _
                    ByVal BANDEIRAFORAP As String,  _
                    ByVal RECEITAPONTA As String,  _
                    ByVal RECEITAFORAP As String,  _
                    ByVal KWRSPONTA As String,  _
                    ByVal KWRSFORAP As String,  _
                    ByVal KWRSULTPONTA As String,  _
                    ByVal KWRSULTFORAP As String,  _
                    ByVal ICMS As String,  _
                    ByVal PIS As String,  _
                    ByVal COFINS As String,  _
                    ByVal REFATURAMENTO As String) As REL_SAMP_NOVO_IMPRESSAOA_HOROSSAZONALRow
            Dim rowREL_SAMP_NOVO_IMPRESSAOA_HOROSSAZONALRow As REL_SAMP_NOVO_IMPRESSAOA_HOROSSAZONALRow = CType(Me.NewRow,REL_SAMP_NOVO_IMPRESSAOA_HOROSSAZONALRow)
            Dim columnValuesArray() As Object = New Object() {CLASSE, NCONS, KWHPONTA, KWHFORAP, KWPONTA, KWFORAP, KWULTPONTA, KWULTFORAP, KWHRSPONTA, KWHRSFORAP, BANDEIRAPONTA, BANDEIRAFORAP, RECEITAPONTA, RECEITAFORAP, KWRSPONTA, KWRSFORAP, KWRSULTPONTA, KWRSULTFORAP, ICMS, PIS, COFINS, REFATURAMENTO}
            rowREL_SAMP_NOVO_IMPRESSAOA_HOROSSAZONALRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowREL_SAMP_NOVO_IMPRESSAOA_HOROSSAZONALRow)
            Return rowREL_SAMP_NOVO_IMPRESSAOA_HOROSSAZONALRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As REL_SAMP_NOVO_IMPRESSAOA_HOROSSAZONALDataTable = CType(MyBase.Clone,REL_SAMP_NOVO_IMPRESSAOA_HOROSSAZONALDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New REL_SAMP_NOVO_IMPRESSAOA_HOROSSAZONALDataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Friend Sub InitVars()
            Me.columnCLASSE = MyBase.Columns("CLASSE")
            Me.columnNCONS = MyBase.Columns("NCONS")
            Me.columnKWHPONTA = MyBase.Columns("KWHPONTA")
            Me.columnKWHFORAP = MyBase.Columns("KWHFORAP")
            Me.columnKWPONTA = MyBase.Columns("KWPONTA")
            Me.columnKWFORAP = MyBase.Columns("KWFORAP")
            Me.columnKWULTPONTA = MyBase.Columns("KWULTPONTA")
            Me.columnKWULTFORAP = MyBase.Columns("KWULTFORAP")
            Me.columnKWHRSPONTA = MyBase.Columns("KWHRSPONTA")
            Me.columnKWHRSFORAP = MyBase.Columns("KWHRSFORAP")
            Me.columnBANDEIRAPONTA = MyBase.Columns("BANDEIRAPONTA")
            Me.columnBANDEIRAFORAP = MyBase.Columns("BANDEIRAFORAP")
            Me.columnRECEITAPONTA = MyBase.Columns("RECEITAPONTA")
            Me.columnRECEITAFORAP = MyBase.Columns("RECEITAFORAP")
            Me.columnKWRSPONTA = MyBase.Columns("KWRSPONTA")
            Me.columnKWRSFORAP = MyBase.Columns("KWRSFORAP")
            Me.columnKWRSULTPONTA = MyBase.Columns("KWRSULTPONTA")
            Me.columnKWRSULTFORAP = MyBase.Columns("KWRSULTFORAP")
            Me.columnICMS = MyBase.Columns("ICMS")
            Me.columnPIS = MyBase.Columns("PIS")
            Me.columnCOFINS = MyBase.Columns("COFINS")
            Me.columnREFATURAMENTO = MyBase.Columns("REFATURAMENTO")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Private Sub InitClass()
            Me.columnCLASSE = New Global.System.Data.DataColumn("CLASSE", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCLASSE)
            Me.columnNCONS = New Global.System.Data.DataColumn("NCONS", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNCONS)
            Me.columnKWHPONTA = New Global.System.Data.DataColumn("KWHPONTA", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnKWHPONTA)
            Me.columnKWHFORAP = New Global.System.Data.DataColumn("KWHFORAP", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnKWHFORAP)
            Me.columnKWPONTA = New Global.System.Data.DataColumn("KWPONTA", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnKWPONTA)
            Me.columnKWFORAP = New Global.System.Data.DataColumn("KWFORAP", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnKWFORAP)
            Me.columnKWULTPONTA = New Global.System.Data.DataColumn("KWULTPONTA", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnKWULTPONTA)
            Me.columnKWULTFORAP = New Global.System.Data.DataColumn("KWULTFORAP", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnKWULTFORAP)
            Me.columnKWHRSPONTA = New Global.System.Data.DataColumn("KWHRSPONTA", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnKWHRSPONTA)
            Me.columnKWHRSFORAP = New Global.System.Data.DataColumn("KWHRSFORAP", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnKWHRSFORAP)
            Me.columnBANDEIRAPONTA = New Global.System.Data.DataColumn("BANDEIRAPONTA", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBANDEIRAPONTA)
            Me.columnBANDEIRAFORAP = New Global.System.Data.DataColumn("BANDEIRAFORAP", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBANDEIRAFORAP)
            Me.columnRECEITAPONTA = New Global.System.Data.DataColumn("RECEITAPONTA", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRECEITAPONTA)
            Me.columnRECEITAFORAP = New Global.System.Data.DataColumn("RECEITAFORAP", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRECEITAFORAP)
            Me.columnKWRSPONTA = New Global.System.Data.DataColumn("KWRSPONTA", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnKWRSPONTA)
            Me.columnKWRSFORAP = New Global.System.Data.DataColumn("KWRSFORAP", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnKWRSFORAP)
            Me.columnKWRSULTPONTA = New Global.System.Data.DataColumn("KWRSULTPONTA", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnKWRSULTPONTA)
            Me.columnKWRSULTFORAP = New Global.System.Data.DataColumn("KWRSULTFORAP", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnKWRSULTFORAP)
            Me.columnICMS = New Global.System.Data.DataColumn("ICMS", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnICMS)
            Me.columnPIS = New Global.System.Data.DataColumn("PIS", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPIS)
            Me.columnCOFINS = New Global.System.Data.DataColumn("COFINS", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCOFINS)
            Me.columnREFATURAMENTO = New Global.System.Data.DataColumn("REFATURAMENTO", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnREFATURAMENTO)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Function NewREL_SAMP_NOVO_IMPRESSAOA_HOROSSAZONALRow() As REL_SAMP_NOVO_IMPRESSAOA_HOROSSAZONALRow
            Return CType(Me.NewRow,REL_SAMP_NOVO_IMPRESSAOA_HOROSSAZONALRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New REL_SAMP_NOVO_IMPRESSAOA_HOROSSAZONALRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(REL_SAMP_NOVO_IMPRESSAOA_HOROSSAZONALRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            RaiseEvent REL_SAMP_NOVO_IMPRESSAOA_HOROSSAZONALRowChanged(Me, New REL_SAMP_NOVO_IMPRESSAOA_HOROSSAZONALRowChangeEvent(CType(e.Row,REL_SAMP_NOVO_IMPRESSAOA_HOROSSAZONALRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            RaiseEvent REL_SAMP_NOVO_IMPRESSAOA_HOROSSAZONALRowChanging(Me, New REL_SAMP_NOVO_IMPRESSAOA_HOROSSAZONALRowChangeEvent(CType(e.Row,REL_SAMP_NOVO_IMPRESSAOA_HOROSSAZONALRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            RaiseEvent REL_SAMP_NOVO_IMPRESSAOA_HOROSSAZONALRowDeleted(Me, New REL_SAMP_NOVO_IMPRESSAOA_HOROSSAZONALRowChangeEvent(CType(e.Row,REL_SAMP_NOVO_IMPRESSAOA_HOROSSAZONALRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            RaiseEvent REL_SAMP_NOVO_IMPRESSAOA_HOROSSAZONALRowDeleting(Me, New REL_SAMP_NOVO_IMPRESSAOA_HOROSSAZONALRowChangeEvent(CType(e.Row,REL_SAMP_NOVO_IMPRESSAOA_HOROSSAZONALRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Sub RemoveREL_SAMP_NOVO_IMPRESSAOA_HOROSSAZONALRow(ByVal row As REL_SAMP_NOVO_IMPRESSAOA_HOROSSAZONALRow)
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
            attribute2.FixedValue = "REL_SAMP_NOVO_IMPRESSAOA_HOROSSAZONALDataTable"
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
    
End Class
