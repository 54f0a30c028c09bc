Option Strict Off
Option Explicit On

Partial Public Class dsFatura_v2
    Inherits Global.System.Data.DataSet
    
    Partial Public Class dt_Faturamento_KWhDataTable
        Inherits Global.System.Data.TypedTableBase(Of dt_Faturamento_KWhRow)
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property consumo_medido_incentivadoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnconsumo_medido_incentivado
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property residuo_consumo_incentivadoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnresiduo_consumo_incentivado
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property consumo_faturado_incentivadoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnconsumo_faturado_incentivado
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property imprime_incentivadoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnimprime_incentivado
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
        Public Default ReadOnly Property Item(ByVal index As Integer) As dt_Faturamento_KWhRow
            Get
                Return CType(Me.Rows(index),dt_Faturamento_KWhRow)
            End Get
        End Property
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event dt_Faturamento_KWhRowChanging As dt_Faturamento_KWhRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event dt_Faturamento_KWhRowChanged As dt_Faturamento_KWhRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event dt_Faturamento_KWhRowDeleting As dt_Faturamento_KWhRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event dt_Faturamento_KWhRowDeleted As dt_Faturamento_KWhRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overloads Sub Adddt_Faturamento_KWhRow(ByVal row As dt_Faturamento_KWhRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overloads Function Adddt_Faturamento_KWhRow( _
                    ByVal numnf As Integer,  _
                    ByVal anomes_fat As Integer,  _
                    ByVal sub_grupo_ponta As String,  _
                    ByVal leitura_anterior_ponta As String,  _
                    ByVal leitura_atual_ponta As String,  _
                    ByVal consumo_medido_ponta As String,  _
                    ByVal residuo_consumo_ponta As String,  _
                    ByVal consumo_faturado_ponta As String,  _
                    ByVal imprime_ponta As Integer,  _
                    ByVal sub_grupo_intermediario As String,  _
                    ByVal leitura_anterior_intermediario As String,  _
                    ByVal leitura_atual_intermediario As String,  _
                    ByVal consumo_medido_intermediario As String,  _
                    ByVal residuo_consumo_intermediario As String,  _
                    ByVal consumo_faturado_intermediario As String,  _
                    ByVal imprime_intermediario As Integer,  _
                    ByVal sub_grupo_normal_fora_ponta As String,  _
                    ByVal leitura_anterior_normal_fora_ponta As String,  _
                    ByVal leitura_atual_normal_fora_ponta As String,  _
                    ByVal consumo_medido_normal_fora_ponta As String,  _
                    ByVal residuo_consumo_normal_fora_ponta As String,  _
                    ByVal consumo_faturado_normal_fora_ponta As String,  _
                    ByVal imprime_normal_fora_ponta As Integer,  _
                    ByVal sub_grupo_incentivado As String,  _
                    ByVal leitura_anterior_incentivado As String,  _
                    ByVal leitura_atual_incentivado As String,  _
                    ByVal consumo_medido_incentivado As String,  _
                    ByVal residuo_consumo_incentivado As String,  _
                    ByVal consumo_faturado_incentivado As String,  _
                    ByVal imprime_incentivado As Integer) As dt_Faturamento_KWhRow
                    Dim dt_Faturamento_KWhRowDt_Faturamento_KWhRow As dt_Faturamento_KWhRow = CType(Me.NewRow,dt_Faturamento_KWhRow)
                    Dim columnValuesArray() As Object = New Object() {numnf, anomes_fat, sub_grupo_ponta, leitura_anterior_ponta, leitura_atual_ponta, consumo_medido_ponta, residuo_consumo_ponta, consumo_faturado_ponta, imprime_ponta, sub_grupo_intermediario, leitura_anterior_intermediario, leitura_atual_intermediario, consumo_medido_intermediario, residuo_consumo_intermediario, consumo_faturado_intermediario, imprime_intermediario, sub_grupo_normal_fora_ponta, leitura_anterior_normal_fora_ponta, leitura_atual_normal_fora_ponta, consumo_medido_normal_fora_ponta, residuo_consumo_normal_fora_ponta, consumo_faturado_normal_fora_ponta, imprime_normal_fora_ponta, sub_grupo_incentivado, leitura_anterior_incentivado, leitura_atual_incentivado, consumo_medido_incentivado, residuo_consumo_incentivado, consumo_faturado_incentivado, imprime_incentivado}
                    dt_Faturamento_KWhRowDt_Faturamento_KWhRow.ItemArray = columnValuesArray
                    Me.Rows.Add(dt_Faturamento_KWhRowDt_Faturamento_KWhRow)
                    Return dt_Faturamento_KWhRowDt_Faturamento_KWhRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As dt_Faturamento_KWhDataTable = CType(MyBase.Clone,dt_Faturamento_KWhDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New dt_Faturamento_KWhDataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Friend Sub InitVars()
            Me.columnnumnf = MyBase.Columns("numnf")
            Me.columnanomes_fat = MyBase.Columns("anomes_fat")
            Me.columnsub_grupo_ponta = MyBase.Columns("sub_grupo_ponta")
            Me.columnleitura_anterior_ponta = MyBase.Columns("leitura_anterior_ponta")
            Me.columnleitura_atual_ponta = MyBase.Columns("leitura_atual_ponta")
            Me.columnconsumo_medido_ponta = MyBase.Columns("consumo_medido_ponta")
            Me.columnresiduo_consumo_ponta = MyBase.Columns("residuo_consumo_ponta")
            Me.columnconsumo_faturado_ponta = MyBase.Columns("consumo_faturado_ponta")
            Me.columnimprime_ponta = MyBase.Columns("imprime_ponta")
            Me.columnsub_grupo_intermediario = MyBase.Columns("sub_grupo_intermediario")
            Me.columnleitura_anterior_intermediario = MyBase.Columns("leitura_anterior_intermediario")
            Me.columnleitura_atual_intermediario = MyBase.Columns("leitura_atual_intermediario")
            Me.columnconsumo_medido_intermediario = MyBase.Columns("consumo_medido_intermediario")
            Me.columnresiduo_consumo_intermediario = MyBase.Columns("residuo_consumo_intermediario")
            Me.columnconsumo_faturado_intermediario = MyBase.Columns("consumo_faturado_intermediario")
            Me.columnimprime_intermediario = MyBase.Columns("imprime_intermediario")
            Me.columnsub_grupo_normal_fora_ponta = MyBase.Columns("sub_grupo_normal_fora_ponta")
            Me.columnleitura_anterior_normal_fora_ponta = MyBase.Columns("leitura_anterior_normal_fora_ponta")
            Me.columnleitura_atual_normal_fora_ponta = MyBase.Columns("leitura_atual_normal_fora_ponta")
            Me.columnconsumo_medido_normal_fora_ponta = MyBase.Columns("consumo_medido_normal_fora_ponta")
            Me.columnresiduo_consumo_normal_fora_ponta = MyBase.Columns("residuo_consumo_normal_fora_ponta")
            Me.columnconsumo_faturado_normal_fora_ponta = MyBase.Columns("consumo_faturado_normal_fora_ponta")
            Me.columnimprime_normal_fora_ponta = MyBase.Columns("imprime_normal_fora_ponta")
            Me.columnsub_grupo_incentivado = MyBase.Columns("sub_grupo_incentivado")
            Me.columnleitura_anterior_incentivado = MyBase.Columns("leitura_anterior_incentivado")
            Me.columnleitura_atual_incentivado = MyBase.Columns("leitura_atual_incentivado")
            Me.columnconsumo_medido_incentivado = MyBase.Columns("consumo_medido_incentivado")
            Me.columnresiduo_consumo_incentivado = MyBase.Columns("residuo_consumo_incentivado")
            Me.columnconsumo_faturado_incentivado = MyBase.Columns("consumo_faturado_incentivado")
            Me.columnimprime_incentivado = MyBase.Columns("imprime_incentivado")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Private Sub InitClass()
            Me.columnnumnf = New Global.System.Data.DataColumn("numnf", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnnumnf)
            Me.columnanomes_fat = New Global.System.Data.DataColumn("anomes_fat", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnanomes_fat)
            Me.columnsub_grupo_ponta = New Global.System.Data.DataColumn("sub_grupo_ponta", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnsub_grupo_ponta)
            Me.columnleitura_anterior_ponta = New Global.System.Data.DataColumn("leitura_anterior_ponta", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnleitura_anterior_ponta)
            Me.columnleitura_atual_ponta = New Global.System.Data.DataColumn("leitura_atual_ponta", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnleitura_atual_ponta)
            Me.columnconsumo_medido_ponta = New Global.System.Data.DataColumn("consumo_medido_ponta", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnconsumo_medido_ponta)
            Me.columnresiduo_consumo_ponta = New Global.System.Data.DataColumn("residuo_consumo_ponta", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnresiduo_consumo_ponta)
            Me.columnconsumo_faturado_ponta = New Global.System.Data.DataColumn("consumo_faturado_ponta", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnconsumo_faturado_ponta)
            Me.columnimprime_ponta = New Global.System.Data.DataColumn("imprime_ponta", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnimprime_ponta)
            Me.columnsub_grupo_intermediario = New Global.System.Data.DataColumn("sub_grupo_intermediario", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnsub_grupo_intermediario)
            Me.columnleitura_anterior_intermediario = New Global.System.Data.DataColumn("leitura_anterior_intermediario", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnleitura_anterior_intermediario)
            Me.columnleitura_atual_intermediario = New Global.System.Data.DataColumn("leitura_atual_intermediario", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnleitura_atual_intermediario)
            Me.columnconsumo_medido_intermediario = New Global.System.Data.DataColumn("consumo_medido_intermediario", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnconsumo_medido_intermediario)
            Me.columnresiduo_consumo_intermediario = New Global.System.Data.DataColumn("residuo_consumo_intermediario", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnresiduo_consumo_intermediario)
            Me.columnconsumo_faturado_intermediario = New Global.System.Data.DataColumn("consumo_faturado_intermediario", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnconsumo_faturado_intermediario)
            Me.columnimprime_intermediario = New Global.System.Data.DataColumn("imprime_intermediario", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnimprime_intermediario)
            Me.columnsub_grupo_normal_fora_ponta = New Global.System.Data.DataColumn("sub_grupo_normal_fora_ponta", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnsub_grupo_normal_fora_ponta)
            Me.columnleitura_anterior_normal_fora_ponta = New Global.System.Data.DataColumn("leitura_anterior_normal_fora_ponta", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnleitura_anterior_normal_fora_ponta)
            Me.columnleitura_atual_normal_fora_ponta = New Global.System.Data.DataColumn("leitura_atual_normal_fora_ponta", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnleitura_atual_normal_fora_ponta)
            Me.columnconsumo_medido_normal_fora_ponta = New Global.System.Data.DataColumn("consumo_medido_normal_fora_ponta", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnconsumo_medido_normal_fora_ponta)
            Me.columnresiduo_consumo_normal_fora_ponta = New Global.System.Data.DataColumn("residuo_consumo_normal_fora_ponta", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnresiduo_consumo_normal_fora_ponta)
            Me.columnconsumo_faturado_normal_fora_ponta = New Global.System.Data.DataColumn("consumo_faturado_normal_fora_ponta", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnconsumo_faturado_normal_fora_ponta)
            Me.columnimprime_normal_fora_ponta = New Global.System.Data.DataColumn("imprime_normal_fora_ponta", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnimprime_normal_fora_ponta)
            Me.columnsub_grupo_incentivado = New Global.System.Data.DataColumn("sub_grupo_incentivado", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnsub_grupo_incentivado)
            Me.columnleitura_anterior_incentivado = New Global.System.Data.DataColumn("leitura_anterior_incentivado", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnleitura_anterior_incentivado)
            Me.columnleitura_atual_incentivado = New Global.System.Data.DataColumn("leitura_atual_incentivado", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnleitura_atual_incentivado)
            Me.columnconsumo_medido_incentivado = New Global.System.Data.DataColumn("consumo_medido_incentivado", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnconsumo_medido_incentivado)
            Me.columnresiduo_consumo_incentivado = New Global.System.Data.DataColumn("residuo_consumo_incentivado", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnresiduo_consumo_incentivado)
            Me.columnconsumo_faturado_incentivado = New Global.System.Data.DataColumn("consumo_faturado_incentivado", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnconsumo_faturado_incentivado)
            Me.columnimprime_incentivado = New Global.System.Data.DataColumn("imprime_incentivado", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnimprime_incentivado)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Function Newdt_Faturamento_KWhRow() As dt_Faturamento_KWhRow
            Return CType(Me.NewRow,dt_Faturamento_KWhRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New dt_Faturamento_KWhRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(dt_Faturamento_KWhRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            RaiseEvent dt_Faturamento_KWhRowChanged(Me, New dt_Faturamento_KWhRowChangeEvent(CType(e.Row,dt_Faturamento_KWhRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            RaiseEvent dt_Faturamento_KWhRowChanging(Me, New dt_Faturamento_KWhRowChangeEvent(CType(e.Row,dt_Faturamento_KWhRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            RaiseEvent dt_Faturamento_KWhRowDeleted(Me, New dt_Faturamento_KWhRowChangeEvent(CType(e.Row,dt_Faturamento_KWhRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            RaiseEvent dt_Faturamento_KWhRowDeleting(Me, New dt_Faturamento_KWhRowChangeEvent(CType(e.Row,dt_Faturamento_KWhRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Sub Removedt_Faturamento_KWhRow(ByVal row As dt_Faturamento_KWhRow)
            Me.Rows.Remove(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Shared Function GetTypedTableSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
            Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType()
            Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence()
            Dim ds As dsFatura_v2 = New dsFatura_v2()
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
            attribute2.FixedValue = "dt_Faturamento_KWhDataTable"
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
