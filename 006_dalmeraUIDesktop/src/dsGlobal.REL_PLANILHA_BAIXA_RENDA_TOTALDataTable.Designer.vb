Partial Public Class dsGlobal
    Inherits Global.System.Data.DataSet
    
    Partial Public Class REL_PLANILHA_BAIXA_RENDA_TOTALDataTable
        Inherits Global.System.Data.TypedTableBase(Of REL_PLANILHA_BAIXA_RENDA_TOTALRow)
        
        Private columnORDIMP1 As Global.System.Data.DataColumn
        
        Private columnORDIMP2 As Global.System.Data.DataColumn
        
        Private columnFAIXA As Global.System.Data.DataColumn
        
        Private columnFASE As Global.System.Data.DataColumn
        
        Private columnRESTOTAL As Global.System.Data.DataColumn
        
        Private columnT1QTDE As Global.System.Data.DataColumn
        
        Private columnT2QTDE As Global.System.Data.DataColumn
        
        Private columnT3QTDE As Global.System.Data.DataColumn
        
        Private columnT4QTDE As Global.System.Data.DataColumn
        
        Private columnTOTBXQTDE As Global.System.Data.DataColumn
        
        Private columnT1KWHC As Global.System.Data.DataColumn
        
        Private columnT2KWHC As Global.System.Data.DataColumn
        
        Private columnT3KWHC As Global.System.Data.DataColumn
        
        Private columnT4KWHC As Global.System.Data.DataColumn
        
        Private columnTOTBXKWHC As Global.System.Data.DataColumn
        
        Private columnT1VALR As Global.System.Data.DataColumn
        
        Private columnT2VALR As Global.System.Data.DataColumn
        
        Private columnT3VALR As Global.System.Data.DataColumn
        
        Private columnT4VALR As Global.System.Data.DataColumn
        
        Private columnTOTVALR As Global.System.Data.DataColumn
        
        Private columnT1BXVALR As Global.System.Data.DataColumn
        
        Private columnT2BXVALR As Global.System.Data.DataColumn
        
        Private columnT3BXVALR As Global.System.Data.DataColumn
        
        Private columnT4BXVALR As Global.System.Data.DataColumn
        
        Private columnTOTBXVALR As Global.System.Data.DataColumn
        
        Private columnMESANO As Global.System.Data.DataColumn
        
        Private columnFAIXAXML As Global.System.Data.DataColumn
        
        Private columnIMAGEM As Global.System.Data.DataColumn
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event REL_PLANILHA_BAIXA_RENDA_TOTALRowChanging As REL_PLANILHA_BAIXA_RENDA_TOTALRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event REL_PLANILHA_BAIXA_RENDA_TOTALRowChanged As REL_PLANILHA_BAIXA_RENDA_TOTALRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event REL_PLANILHA_BAIXA_RENDA_TOTALRowDeleting As REL_PLANILHA_BAIXA_RENDA_TOTALRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event REL_PLANILHA_BAIXA_RENDA_TOTALRowDeleted As REL_PLANILHA_BAIXA_RENDA_TOTALRowChangeEventHandler
        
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
        Public Default ReadOnly Property Item(ByVal index As Integer) As REL_PLANILHA_BAIXA_RENDA_TOTALRow
            Get
                Return CType(Me.Rows(index),REL_PLANILHA_BAIXA_RENDA_TOTALRow)
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overloads Sub AddREL_PLANILHA_BAIXA_RENDA_TOTALRow(ByVal row As REL_PLANILHA_BAIXA_RENDA_TOTALRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overloads Function AddREL_PLANILHA_BAIXA_RENDA_TOTALRow( _
                    ByVal ORDIMP1 As String,  _
                    ByVal ORDIMP2 As String,  _
                    ByVal FAIXA As String,  _
                    ByVal FASE As String,  _
                    ByVal RESTOTAL As String,  _
                    ByVal T1QTDE As String,  _
                    ByVal T2QTDE As String,  _
                    ByVal T3QTDE As String,  _
                    ByVal T4QTDE As String,  _
                    ByVal TOTBXQTDE As String,  _
                    ByVal T1KWHC As String,  _
                    ByVal T2KWHC As String,  _
                    ByVal T3KWHC As String,  _
                    ByVal T4KWHC As String,  _
                    ByVal TOTBXKWHC As String,  _
                    ByVal T1VALR As String,  _
                    ByVal T2VALR As String,  _
                    ByVal T3VALR As String,  _
                    ByVal T4VALR As String,  _
                    ByVal TOTVALR As String,  _
                    ByVal T1BXVALR As String,  _
                    ByVal T2BXVALR As String,  _
                    ByVal T3BXVALR As String,  _
                    ByVal T4BXVALR As String,  _
                    ByVal TOTBXVALR As String,  _
                    ByVal MESANO As String,  _
                    ByVal FAIXAXML As String,  _
                    ByVal IMAGEM As String) As REL_PLANILHA_BAIXA_RENDA_TOTALRow
            Dim rowREL_PLANILHA_BAIXA_RENDA_TOTALRow As REL_PLANILHA_BAIXA_RENDA_TOTALRow = CType(Me.NewRow,REL_PLANILHA_BAIXA_RENDA_TOTALRow)
            Dim columnValuesArray() As Object = New Object() {ORDIMP1, ORDIMP2, FAIXA, FASE, RESTOTAL, T1QTDE, T2QTDE, T3QTDE, T4QTDE, TOTBXQTDE, T1KWHC, T2KWHC, T3KWHC, T4KWHC, TOTBXKWHC, T1VALR, T2VALR, T3VALR, T4VALR, TOTVALR, T1BXVALR, T2BXVALR, T3BXVALR, T4BXVALR, TOTBXVALR, MESANO, FAIXAXML, IMAGEM}
            rowREL_PLANILHA_BAIXA_RENDA_TOTALRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowREL_PLANILHA_BAIXA_RENDA_TOTALRow)
            Return rowREL_PLANILHA_BAIXA_RENDA_TOTALRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As REL_PLANILHA_BAIXA_RENDA_TOTALDataTable = CType(MyBase.Clone,REL_PLANILHA_BAIXA_RENDA_TOTALDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New REL_PLANILHA_BAIXA_RENDA_TOTALDataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Friend Sub InitVars()
            Me.columnORDIMP1 = MyBase.Columns("ORDIMP1")
            Me.columnORDIMP2 = MyBase.Columns("ORDIMP2")
            Me.columnFAIXA = MyBase.Columns("FAIXA")
            Me.columnFASE = MyBase.Columns("FASE")
            Me.columnRESTOTAL = MyBase.Columns("RESTOTAL")
            Me.columnT1QTDE = MyBase.Columns("T1QTDE")
            Me.columnT2QTDE = MyBase.Columns("T2QTDE")
            Me.columnT3QTDE = MyBase.Columns("T3QTDE")
            Me.columnT4QTDE = MyBase.Columns("T4QTDE")
            Me.columnTOTBXQTDE = MyBase.Columns("TOTBXQTDE")
            Me.columnT1KWHC = MyBase.Columns("T1KWHC")
            Me.columnT2KWHC = MyBase.Columns("T2KWHC")
            Me.columnT3KWHC = MyBase.Columns("T3KWHC")
            Me.columnT4KWHC = MyBase.Columns("T4KWHC")
            Me.columnTOTBXKWHC = MyBase.Columns("TOTBXKWHC")
            Me.columnT1VALR = MyBase.Columns("T1VALR")
            Me.columnT2VALR = MyBase.Columns("T2VALR")
            Me.columnT3VALR = MyBase.Columns("T3VALR")
            Me.columnT4VALR = MyBase.Columns("T4VALR")
            Me.columnTOTVALR = MyBase.Columns("TOTVALR")
            Me.columnT1BXVALR = MyBase.Columns("T1BXVALR")
            Me.columnT2BXVALR = MyBase.Columns("T2BXVALR")
            Me.columnT3BXVALR = MyBase.Columns("T3BXVALR")
            Me.columnT4BXVALR = MyBase.Columns("T4BXVALR")
            Me.columnTOTBXVALR = MyBase.Columns("TOTBXVALR")
            Me.columnMESANO = MyBase.Columns("MESANO")
            Me.columnFAIXAXML = MyBase.Columns("FAIXAXML")
            Me.columnIMAGEM = MyBase.Columns("IMAGEM")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Private Sub InitClass()
            Me.columnORDIMP1 = New Global.System.Data.DataColumn("ORDIMP1", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnORDIMP1)
            Me.columnORDIMP2 = New Global.System.Data.DataColumn("ORDIMP2", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnORDIMP2)
            Me.columnFAIXA = New Global.System.Data.DataColumn("FAIXA", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFAIXA)
            Me.columnFASE = New Global.System.Data.DataColumn("FASE", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFASE)
            Me.columnRESTOTAL = New Global.System.Data.DataColumn("RESTOTAL", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRESTOTAL)
            Me.columnT1QTDE = New Global.System.Data.DataColumn("T1QTDE", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnT1QTDE)
            Me.columnT2QTDE = New Global.System.Data.DataColumn("T2QTDE", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnT2QTDE)
            Me.columnT3QTDE = New Global.System.Data.DataColumn("T3QTDE", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnT3QTDE)
            Me.columnT4QTDE = New Global.System.Data.DataColumn("T4QTDE", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnT4QTDE)
            Me.columnTOTBXQTDE = New Global.System.Data.DataColumn("TOTBXQTDE", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTOTBXQTDE)
            Me.columnT1KWHC = New Global.System.Data.DataColumn("T1KWHC", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnT1KWHC)
            Me.columnT2KWHC = New Global.System.Data.DataColumn("T2KWHC", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnT2KWHC)
            Me.columnT3KWHC = New Global.System.Data.DataColumn("T3KWHC", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnT3KWHC)
            Me.columnT4KWHC = New Global.System.Data.DataColumn("T4KWHC", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnT4KWHC)
            Me.columnTOTBXKWHC = New Global.System.Data.DataColumn("TOTBXKWHC", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTOTBXKWHC)
            Me.columnT1VALR = New Global.System.Data.DataColumn("T1VALR", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnT1VALR)
            Me.columnT2VALR = New Global.System.Data.DataColumn("T2VALR", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnT2VALR)
            Me.columnT3VALR = New Global.System.Data.DataColumn("T3VALR", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnT3VALR)
            Me.columnT4VALR = New Global.System.Data.DataColumn("T4VALR", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnT4VALR)
            Me.columnTOTVALR = New Global.System.Data.DataColumn("TOTVALR", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTOTVALR)
            Me.columnT1BXVALR = New Global.System.Data.DataColumn("T1BXVALR", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnT1BXVALR)
            Me.columnT2BXVALR = New Global.System.Data.DataColumn("T2BXVALR", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnT2BXVALR)
            Me.columnT3BXVALR = New Global.System.Data.DataColumn("T3BXVALR", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnT3BXVALR)
            Me.columnT4BXVALR = New Global.System.Data.DataColumn("T4BXVALR", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnT4BXVALR)
            Me.columnTOTBXVALR = New Global.System.Data.DataColumn("TOTBXVALR", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTOTBXVALR)
            Me.columnMESANO = New Global.System.Data.DataColumn("MESANO", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMESANO)
            Me.columnFAIXAXML = New Global.System.Data.DataColumn("FAIXAXML", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFAIXAXML)
            Me.columnIMAGEM = New Global.System.Data.DataColumn("IMAGEM", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIMAGEM)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Function NewREL_PLANILHA_BAIXA_RENDA_TOTALRow() As REL_PLANILHA_BAIXA_RENDA_TOTALRow
            Return CType(Me.NewRow,REL_PLANILHA_BAIXA_RENDA_TOTALRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New REL_PLANILHA_BAIXA_RENDA_TOTALRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(REL_PLANILHA_BAIXA_RENDA_TOTALRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.REL_PLANILHA_BAIXA_RENDA_TOTALRowChangedEvent) Is Nothing) Then
                RaiseEvent REL_PLANILHA_BAIXA_RENDA_TOTALRowChanged(Me, New REL_PLANILHA_BAIXA_RENDA_TOTALRowChangeEvent(CType(e.Row,REL_PLANILHA_BAIXA_RENDA_TOTALRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.REL_PLANILHA_BAIXA_RENDA_TOTALRowChangingEvent) Is Nothing) Then
                RaiseEvent REL_PLANILHA_BAIXA_RENDA_TOTALRowChanging(Me, New REL_PLANILHA_BAIXA_RENDA_TOTALRowChangeEvent(CType(e.Row,REL_PLANILHA_BAIXA_RENDA_TOTALRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.REL_PLANILHA_BAIXA_RENDA_TOTALRowDeletedEvent) Is Nothing) Then
                RaiseEvent REL_PLANILHA_BAIXA_RENDA_TOTALRowDeleted(Me, New REL_PLANILHA_BAIXA_RENDA_TOTALRowChangeEvent(CType(e.Row,REL_PLANILHA_BAIXA_RENDA_TOTALRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.REL_PLANILHA_BAIXA_RENDA_TOTALRowDeletingEvent) Is Nothing) Then
                RaiseEvent REL_PLANILHA_BAIXA_RENDA_TOTALRowDeleting(Me, New REL_PLANILHA_BAIXA_RENDA_TOTALRowChangeEvent(CType(e.Row,REL_PLANILHA_BAIXA_RENDA_TOTALRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Sub RemoveREL_PLANILHA_BAIXA_RENDA_TOTALRow(ByVal row As REL_PLANILHA_BAIXA_RENDA_TOTALRow)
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
            attribute2.FixedValue = "REL_PLANILHA_BAIXA_RENDA_TOTALDataTable"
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
