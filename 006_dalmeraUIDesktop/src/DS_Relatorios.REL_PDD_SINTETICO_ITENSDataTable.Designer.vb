Option Strict Off
Option Explicit On

Partial Public Class DS_Relatorios
    Inherits Global.System.Data.DataSet
    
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
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event REL_PDD_SINTETICO_ITENSRowChanged As REL_PDD_SINTETICO_ITENSRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event REL_PDD_SINTETICO_ITENSRowDeleting As REL_PDD_SINTETICO_ITENSRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event REL_PDD_SINTETICO_ITENSRowDeleted As REL_PDD_SINTETICO_ITENSRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overloads Sub AddREL_PDD_SINTETICO_ITENSRow(ByVal row As REL_PDD_SINTETICO_ITENSRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overloads Function AddREL_PDD_SINTETICO_ITENSRow( _
                    ByVal TIPO As String,  _
                    ByVal DATAAUX As String,  _
                    ByVal DIASAUX As String,  _
                    ByVal BANCO As String,  _
                    ByVal ZONA As String,  _
                    ByVal CODIGO As String,  _
                    ByVal VALOR As String,  _
                    ByVal DESCRICAO As String,  _
                    ByVal NMCIDADE As String,  _
                    ByVal DETALHAMENTO As String) As REL_PDD_SINTETICO_ITENSRow
            Dim rowREL_PDD_SINTETICO_ITENSRow As REL_PDD_SINTETICO_ITENSRow = CType(Me.NewRow,REL_PDD_SINTETICO_ITENSRow)
            Dim columnValuesArray() As Object = New Object() {TIPO, DATAAUX, DIASAUX, BANCO, ZONA, CODIGO, VALOR, DESCRICAO, NMCIDADE, DETALHAMENTO}
            rowREL_PDD_SINTETICO_ITENSRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowREL_PDD_SINTETICO_ITENSRow)
            Return rowREL_PDD_SINTETICO_ITENSRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As REL_PDD_SINTETICO_ITENSDataTable = CType(MyBase.Clone,REL_PDD_SINTETICO_ITENSDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New REL_PDD_SINTETICO_ITENSDataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Friend Sub InitVars()
            Me.columnTIPO = MyBase.Columns("TIPO")
            Me.columnDATAAUX = MyBase.Columns("DATAAUX")
            Me.columnDIASAUX = MyBase.Columns("DIASAUX")
            Me.columnBANCO = MyBase.Columns("BANCO")
            Me.columnZONA = MyBase.Columns("ZONA")
            Me.columnCODIGO = MyBase.Columns("CODIGO")
            Me.columnVALOR = MyBase.Columns("VALOR")
            Me.columnDESCRICAO = MyBase.Columns("DESCRICAO")
            Me.columnNMCIDADE = MyBase.Columns("NMCIDADE")
            Me.columnDETALHAMENTO = MyBase.Columns("DETALHAMENTO")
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
            Me.columnBANCO = New Global.System.Data.DataColumn("BANCO", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBANCO)
            Me.columnZONA = New Global.System.Data.DataColumn("ZONA", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnZONA)
            Me.columnCODIGO = New Global.System.Data.DataColumn("CODIGO", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCODIGO)
            Me.columnVALOR = New Global.System.Data.DataColumn("VALOR", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnVALOR)
            Me.columnDESCRICAO = New Global.System.Data.DataColumn("DESCRICAO", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDESCRICAO)
            Me.columnNMCIDADE = New Global.System.Data.DataColumn("NMCIDADE", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNMCIDADE)
            Me.columnDETALHAMENTO = New Global.System.Data.DataColumn("DETALHAMENTO", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDETALHAMENTO)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Function NewREL_PDD_SINTETICO_ITENSRow() As REL_PDD_SINTETICO_ITENSRow
            Return CType(Me.NewRow,REL_PDD_SINTETICO_ITENSRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New REL_PDD_SINTETICO_ITENSRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(REL_PDD_SINTETICO_ITENSRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            RaiseEvent REL_PDD_SINTETICO_ITENSRowChanged(Me, New REL_PDD_SINTETICO_ITENSRowChangeEvent(CType(e.Row,REL_PDD_SINTETICO_ITENSRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            RaiseEvent REL_PDD_SINTETICO_ITENSRowChanging(Me, New REL_PDD_SINTETICO_ITENSRowChangeEvent(CType(e.Row,REL_PDD_SINTETICO_ITENSRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            RaiseEvent REL_PDD_SINTETICO_ITENSRowDeleted(Me, New REL_PDD_SINTETICO_ITENSRowChangeEvent(CType(e.Row,REL_PDD_SINTETICO_ITENSRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            RaiseEvent REL_PDD_SINTETICO_ITENSRowDeleting(Me, New REL_PDD_SINTETICO_ITENSRowChangeEvent(CType(e.Row,REL_PDD_SINTETICO_ITENSRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Sub RemoveREL_PDD_SINTETICO_ITENSRow(ByVal row As REL_PDD_SINTETICO_ITENSRow)
            Me.Rows.Remove(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Shared Function GetTypedTableSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
            Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType()
            Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence()
            Dim ds As DS_Relatorios = New DS_Relatorios()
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
            attribute2.FixedValue = "REL_PDD_SINTETICO_ITENSDataTable"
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
    Partial Public Class rel_fechamento_faturamento_911DataTable
        Inherits Global.System.Data.TypedTableBase(Of rel_fechamento_faturamento_911Row)
        
        Private columnzona As Global.System.Data.DataColumn
        
        Private columnlivro As Global.System.Data.DataColumn
        
        Private columnconta As Global.System.Data.DataColumn
        
        Private columnnumnf As Global.System.Data.DataColumn
        
        Private columnanomes_fat As Global.System.Data.DataColumn
        
        Private columnassociado As Global.System.Data.DataColumn
        
        Private columngrupo As Global.System.Data.DataColumn
        
        Private columnclasse As Global.System.Data.DataColumn
        
        Private columnsubclasse As Global.System.Data.DataColumn
        
        Private columnmodalidade As Global.System.Data.DataColumn
        
        Private columnsubclasse_aux As Global.System.Data.DataColumn
        
        Private columndescricao As Global.System.Data.DataColumn
        
        Private columncancelada As Global.System.Data.DataColumn
        
        Private columnkwh_consumido_ponta As Global.System.Data.DataColumn
        
        Private columnkwh_faturado_ponta As Global.System.Data.DataColumn
        
        Private columnvlr_kwh_faturado_ponta As Global.System.Data.DataColumn
        
        Private columnkwh_consumido_fora_ponta As Global.System.Data.DataColumn
        
        Private columnkwh_faturado_fora_ponta As Global.System.Data.DataColumn
        
        Private columnvlr_kwh_faturado_fora_ponta As Global.System.Data.DataColumn
        
        Private columnkwh_consumido_intermediario As Global.System.Data.DataColumn
        
        Private columnkwh_faturado_intermediario As Global.System.Data.DataColumn
        
        Private columnvlr_kwh_faturado_intermediario As Global.System.Data.DataColumn
        
        Private columnkwh_consumido_incentivado As Global.System.Data.DataColumn
        
        Private columnkwh_faturado_incentivado As Global.System.Data.DataColumn
        
        Private columnvlr_kwh_faturado_incentivado As Global.System.Data.DataColumn
        
        Private columnkwh_inj_consumido_ponta As Global.System.Data.DataColumn
        
        Private columnkwh_inj_faturado_ponta As Global.System.Data.DataColumn
        
        Private columnvlr_kwh_inj_faturado_ponta As Global.System.Data.DataColumn
        
        Private columnkwh_inj_consumido_fora_ponta As Global.System.Data.DataColumn
        
        Private columnkwh_inj_faturado_fora_ponta As Global.System.Data.DataColumn
        
        Private columnvlr_kwh_inj_faturado_fora_ponta As Global.System.Data.DataColumn
        
        Private columnkwh_inj_consumido_intermediario As Global.System.Data.DataColumn
        
        Private columnkwh_inj_faturado_intermediario As Global.System.Data.DataColumn
        
        Private columnvlr_kwh_inj_faturado_intermediario As Global.System.Data.DataColumn
        
        Private columnkwh_inj_consumido_incentivado As Global.System.Data.DataColumn
        
        Private columnkwh_inj_faturado_incentivado As Global.System.Data.DataColumn
        
        Private columnvlr_kwh_inj_faturado_incentivado As Global.System.Data.DataColumn
        
        Private columnkw_faturado_ponta As Global.System.Data.DataColumn
        
        Private columnvlr_kw_faturado_ponta As Global.System.Data.DataColumn
        
        Private columnkw_faturado_fora_ponta As Global.System.Data.DataColumn
        
        Private columnvlr_kw_faturado_fora_ponta As Global.System.Data.DataColumn
        
        Private columndif_kw_faturado_ponta As Global.System.Data.DataColumn
        
        Private columnvlr_dif_kw_faturado_ponta As Global.System.Data.DataColumn
        
        Private columndif_kw_faturado_fora_ponta As Global.System.Data.DataColumn
        
        Private columnvlr_dif_kw_faturado_fora_ponta As Global.System.Data.DataColumn
        
        Private columnult_kw_faturado_ponta As Global.System.Data.DataColumn
        
        Private columnvlr_ult_kw_faturado_ponta As Global.System.Data.DataColumn
        
        Private columnult_kw_faturado_fora_ponta As Global.System.Data.DataColumn
        
        Private columnvlr_ult_kw_faturado_fora_ponta As Global.System.Data.DataColumn
        
        Private columnenc_faturado_ponta As Global.System.Data.DataColumn
        
        Private columnvlr_enc_faturado_ponta As Global.System.Data.DataColumn
        
        Private columnenc_faturado_fora_ponta As Global.System.Data.DataColumn
        
        Private columnvlr_enc_faturado_fora_ponta As Global.System.Data.DataColumn
        
        Private columnban_faturado_ponta As Global.System.Data.DataColumn
        
        Private columnvlr_ban_faturado_ponta As Global.System.Data.DataColumn
        
        Private columnban_faturado_fora_ponta As Global.System.Data.DataColumn
        
        Private columnvlr_ban_faturado_fora_ponta As Global.System.Data.DataColumn
        
        Private columnban_faturado_intermediario As Global.System.Data.DataColumn
        
        Private columnvlr_ban_faturado_intermediario As Global.System.Data.DataColumn
        
        Private columnban_faturado_incentivado As Global.System.Data.DataColumn
        
        Private columnvlr_ban_faturado_incentivado As Global.System.Data.DataColumn
        
        Private columnkvarh_faturado_ponta As Global.System.Data.DataColumn
        
        Private columnvlr_kvarh_faturado_ponta As Global.System.Data.DataColumn
        
        Private columnkvarh_faturado_fora_ponta As Global.System.Data.DataColumn
        
        Private columnvlr_kvarh_faturado_fora_ponta As Global.System.Data.DataColumn
        
        Private columnkvar_faturado_ponta As Global.System.Data.DataColumn
        
        Private columnvlr_kvar_faturado_ponta As Global.System.Data.DataColumn
        
        Private columnkvar_faturado_fora_ponta As Global.System.Data.DataColumn
        
        Private columnvlr_kvar_faturado_fora_ponta As Global.System.Data.DataColumn
        
        Private columnreceita_energia_compensada_ponta As Global.System.Data.DataColumn
        
        Private columnreceita_energia_compensada_intermediario As Global.System.Data.DataColumn
        
        Private columnreceita_energia_compensada_fora_ponta As Global.System.Data.DataColumn
        
        Private columnreceita_energia_compensada_incentivado As Global.System.Data.DataColumn
        
        Private columnconvenios As Global.System.Data.DataColumn
        
        Private columndiversos As Global.System.Data.DataColumn
        
        Private columntaxados As Global.System.Data.DataColumn
        
        Private columndevolucoes As Global.System.Data.DataColumn
        
        Private columnsubsidio_rural As Global.System.Data.DataColumn
        
        Private columnsubsidio_sanemaneto As Global.System.Data.DataColumn
        
        Private columnsubsidio_baixa_renda As Global.System.Data.DataColumn
        
        Private columnsubsidio_irrigante As Global.System.Data.DataColumn
        
        Private columnsubsidio_irrigante_bandeira As Global.System.Data.DataColumn
        
        Private columnsubsidio_usina As Global.System.Data.DataColumn
        
        Private columniluminacao_publica As Global.System.Data.DataColumn
        
        Private columnencargo_financeiro As Global.System.Data.DataColumn
        
        Private columnEUSD As Global.System.Data.DataColumn
        
        Private columndesc_kwh_livre As Global.System.Data.DataColumn
        
        Private columndev_dif_kwh_livre As Global.System.Data.DataColumn
        
        Private columncob_dif_kwh_livre As Global.System.Data.DataColumn
        
        Private columndesc_kw_livre As Global.System.Data.DataColumn
        
        Private columndev_dif_kw_livre As Global.System.Data.DataColumn
        
        Private columncob_dif_kw_livre As Global.System.Data.DataColumn
        
        Private columnbase_icms As Global.System.Data.DataColumn
        
        Private columnbase_pis As Global.System.Data.DataColumn
        
        Private columnbase_cofins As Global.System.Data.DataColumn
        
        Private columnicms As Global.System.Data.DataColumn
        
        Private columnpis As Global.System.Data.DataColumn
        
        Private columncofins As Global.System.Data.DataColumn
        
        Private columnicms_st As Global.System.Data.DataColumn
        
        Private columnpis_st As Global.System.Data.DataColumn
        
        Private columncofins_st As Global.System.Data.DataColumn
        
        Private columnretencao As Global.System.Data.DataColumn
        
        Private columnbonus_red As Global.System.Data.DataColumn
        
        Private columnsubvencao As Global.System.Data.DataColumn
        
        Private columndevolucao_encargo_ape_ponta As Global.System.Data.DataColumn
        
        Private columnvlr_devolucao_encargo_ape_ponta As Global.System.Data.DataColumn
        
        Private columndevolucao_encargo_ape_fora_ponta As Global.System.Data.DataColumn
        
        Private columnvlr_devolucao_encargo_ape_fora_ponta As Global.System.Data.DataColumn
        
        Private columndesc_kwh_ape As Global.System.Data.DataColumn
        
        Private columndev_dif_kwh_ape As Global.System.Data.DataColumn
        
        Private columncob_dif_kwh_ape As Global.System.Data.DataColumn
        
        Private columnencargo_cde_covid As Global.System.Data.DataColumn
        
        Private columnencargo_cde_escassez_hidrica As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "rel_fechamento_faturamento_911"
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
        Public ReadOnly Property zonaColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnzona
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property livroColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnlivro
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property contaColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnconta
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property numnfColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnnumnf
            End Get
        End Property
        
    End Class
    
End Class
