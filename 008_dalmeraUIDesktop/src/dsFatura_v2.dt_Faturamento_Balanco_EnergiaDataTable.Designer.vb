Option Strict Off
Option Explicit On

Partial Public Class dsFatura_v2
    Inherits Global.System.Data.DataSet
    
    Partial Public Class dt_Faturamento_Balanco_EnergiaDataTable
        Inherits Global.System.Data.TypedTableBase(Of dt_Faturamento_Balanco_EnergiaRow)
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property saldo_mes_be_normal_fora_pontaColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnsaldo_mes_be_normal_fora_ponta
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property utilizado_mes_be_normal_fora_pontaColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnutilizado_mes_be_normal_fora_ponta
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property enviado_outra_uc_be_normal_fora_pontaColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnenviado_outra_uc_be_normal_fora_ponta
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property utilizado_anterior_be_normal_fora_pontaColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnutilizado_anterior_be_normal_fora_ponta
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property saldo_proximo_mes_be_normal_fora_pontaColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnsaldo_proximo_mes_be_normal_fora_ponta
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property imprime_be_normal_fora_pontaColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnimprime_be_normal_fora_ponta
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property sub_grupo_be_incentivadoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnsub_grupo_be_incentivado
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property saldo_anterior_be_incentivadoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnsaldo_anterior_be_incentivado
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property saldo_mes_be_incentivadoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnsaldo_mes_be_incentivado
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property utilizado_mes_be_incentivadoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnutilizado_mes_be_incentivado
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property enviado_outra_uc_be_incentivadoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnenviado_outra_uc_be_incentivado
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property utilizado_anterior_be_incentivadoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnutilizado_anterior_be_incentivado
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property saldo_proximo_mes_be_incentivadoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnsaldo_proximo_mes_be_incentivado
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property imprime_be_incentivadoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnimprime_be_incentivado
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
        Public Default ReadOnly Property Item(ByVal index As Integer) As dt_Faturamento_Balanco_EnergiaRow
            Get
                Return CType(Me.Rows(index),dt_Faturamento_Balanco_EnergiaRow)
            End Get
        End Property
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event dt_Faturamento_Balanco_EnergiaRowChanging As dt_Faturamento_Balanco_EnergiaRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event dt_Faturamento_Balanco_EnergiaRowChanged As dt_Faturamento_Balanco_EnergiaRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event dt_Faturamento_Balanco_EnergiaRowDeleting As dt_Faturamento_Balanco_EnergiaRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event dt_Faturamento_Balanco_EnergiaRowDeleted As dt_Faturamento_Balanco_EnergiaRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overloads Sub Adddt_Faturamento_Balanco_EnergiaRow(ByVal row As dt_Faturamento_Balanco_EnergiaRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overloads Function Adddt_Faturamento_Balanco_EnergiaRow( _
                    ByVal numnf As Integer,  _
                    ByVal anomes_fat As Integer,  _
                    ByVal sub_grupo_be_ponta As String,  _
                    ByVal saldo_anterior_be_ponta As String,  _
                    ByVal saldo_mes_be_ponta As String,  _
                    ByVal utilizado_mes_be_ponta As String,  _
                    ByVal enviado_outra_uc_be_ponta As String,  _
                    ByVal utilizado_anterior_be_ponta As String,  _
                    ByVal saldo_proximo_mes_be_ponta As String,  _
                    ByVal imprime_be_ponta As Integer,  _
                    ByVal sub_grupo_be_intermediario As String,  _
                    ByVal saldo_anterior_be_intermediario As String,  _
                    ByVal saldo_mes_be_intermediario As String,  _
                    ByVal utilizado_mes_be_intermediario As String,  _
                    ByVal enviado_outra_uc_be_intermediario As String,  _
                    ByVal utilizado_anterior_be_intermediario As String,  _
                    ByVal saldo_proximo_mes_be_intermediario As String,  _
                    ByVal imprime_be_intermediario As Integer,  _
                    ByVal sub_grupo_be_normal_fora_ponta As String,  _
                    ByVal saldo_anterior_be_normal_fora_ponta As String,  _
                    ByVal saldo_mes_be_normal_fora_ponta As String,  _
                    ByVal utilizado_mes_be_normal_fora_ponta As String,  _
                    ByVal enviado_outra_uc_be_normal_fora_ponta As String,  _
                    ByVal utilizado_anterior_be_normal_fora_ponta As String,  _
                    ByVal saldo_proximo_mes_be_normal_fora_ponta As String,  _
                    ByVal imprime_be_normal_fora_ponta As Integer,  _
                    ByVal sub_grupo_be_incentivado As String,  _
                    ByVal saldo_anterior_be_incentivado As String,  _
                    ByVal saldo_mes_be_incentivado As String,  _
                    ByVal utilizado_mes_be_incentivado As String,  _
                    ByVal enviado_outra_uc_be_incentivado As String,  _
                    ByVal utilizado_anterior_be_incentivado As String,  _
                    ByVal saldo_proximo_mes_be_incentivado As String,  _
                    ByVal imprime_be_incentivado As Integer) As dt_Faturamento_Balanco_EnergiaRow
            Dim row0 As dt_Faturamento_Balanco_EnergiaRow = CType(Me.NewRow,dt_Faturamento_Balanco_EnergiaRow)
            Dim columnValuesArray() As Object = New Object() {numnf, anomes_fat, sub_grupo_be_ponta, saldo_anterior_be_ponta, saldo_mes_be_ponta, utilizado_mes_be_ponta, enviado_outra_uc_be_ponta, utilizado_anterior_be_ponta, saldo_proximo_mes_be_ponta, imprime_be_ponta, sub_grupo_be_intermediario, saldo_anterior_be_intermediario, saldo_mes_be_intermediario, utilizado_mes_be_intermediario, enviado_outra_uc_be_intermediario, utilizado_anterior_be_intermediario, saldo_proximo_mes_be_intermediario, imprime_be_intermediario, sub_grupo_be_normal_fora_ponta, saldo_anterior_be_normal_fora_ponta, saldo_mes_be_normal_fora_ponta, utilizado_mes_be_normal_fora_ponta, enviado_outra_uc_be_normal_fora_ponta, utilizado_anterior_be_normal_fora_ponta, saldo_proximo_mes_be_normal_fora_ponta, imprime_be_normal_fora_ponta, sub_grupo_be_incentivado, saldo_anterior_be_incentivado, saldo_mes_be_incentivado, utilizado_mes_be_incentivado, enviado_outra_uc_be_incentivado, utilizado_anterior_be_incentivado, saldo_proximo_mes_be_incentivado, imprime_be_incentivado}
            row0.ItemArray = columnValuesArray
            Me.Rows.Add(row0)
            Return row0
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As dt_Faturamento_Balanco_EnergiaDataTable = CType(MyBase.Clone,dt_Faturamento_Balanco_EnergiaDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New dt_Faturamento_Balanco_EnergiaDataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Friend Sub InitVars()
            Me.columnnumnf = MyBase.Columns("numnf")
            Me.columnanomes_fat = MyBase.Columns("anomes_fat")
            Me.columnsub_grupo_be_ponta = MyBase.Columns("sub_grupo_be_ponta")
            Me.columnsaldo_anterior_be_ponta = MyBase.Columns("saldo_anterior_be_ponta")
            Me.columnsaldo_mes_be_ponta = MyBase.Columns("saldo_mes_be_ponta")
            Me.columnutilizado_mes_be_ponta = MyBase.Columns("utilizado_mes_be_ponta")
            Me.columnenviado_outra_uc_be_ponta = MyBase.Columns("enviado_outra_uc_be_ponta")
            Me.columnutilizado_anterior_be_ponta = MyBase.Columns("utilizado_anterior_be_ponta")
            Me.columnsaldo_proximo_mes_be_ponta = MyBase.Columns("saldo_proximo_mes_be_ponta")
            Me.columnimprime_be_ponta = MyBase.Columns("imprime_be_ponta")
            Me.columnsub_grupo_be_intermediario = MyBase.Columns("sub_grupo_be_intermediario")
            Me.columnsaldo_anterior_be_intermediario = MyBase.Columns("saldo_anterior_be_intermediario")
            Me.columnsaldo_mes_be_intermediario = MyBase.Columns("saldo_mes_be_intermediario")
            Me.columnutilizado_mes_be_intermediario = MyBase.Columns("utilizado_mes_be_intermediario")
            Me.columnenviado_outra_uc_be_intermediario = MyBase.Columns("enviado_outra_uc_be_intermediario")
            Me.columnutilizado_anterior_be_intermediario = MyBase.Columns("utilizado_anterior_be_intermediario")
            Me.columnsaldo_proximo_mes_be_intermediario = MyBase.Columns("saldo_proximo_mes_be_intermediario")
            Me.columnimprime_be_intermediario = MyBase.Columns("imprime_be_intermediario")
            Me.columnsub_grupo_be_normal_fora_ponta = MyBase.Columns("sub_grupo_be_normal_fora_ponta")
            Me.columnsaldo_anterior_be_normal_fora_ponta = MyBase.Columns("saldo_anterior_be_normal_fora_ponta")
            Me.columnsaldo_mes_be_normal_fora_ponta = MyBase.Columns("saldo_mes_be_normal_fora_ponta")
            Me.columnutilizado_mes_be_normal_fora_ponta = MyBase.Columns("utilizado_mes_be_normal_fora_ponta")
            Me.columnenviado_outra_uc_be_normal_fora_ponta = MyBase.Columns("enviado_outra_uc_be_normal_fora_ponta")
            Me.columnutilizado_anterior_be_normal_fora_ponta = MyBase.Columns("utilizado_anterior_be_normal_fora_ponta")
            Me.columnsaldo_proximo_mes_be_normal_fora_ponta = MyBase.Columns("saldo_proximo_mes_be_normal_fora_ponta")
            Me.columnimprime_be_normal_fora_ponta = MyBase.Columns("imprime_be_normal_fora_ponta")
            Me.columnsub_grupo_be_incentivado = MyBase.Columns("sub_grupo_be_incentivado")
            Me.columnsaldo_anterior_be_incentivado = MyBase.Columns("saldo_anterior_be_incentivado")
            Me.columnsaldo_mes_be_incentivado = MyBase.Columns("saldo_mes_be_incentivado")
            Me.columnutilizado_mes_be_incentivado = MyBase.Columns("utilizado_mes_be_incentivado")
            Me.columnenviado_outra_uc_be_incentivado = MyBase.Columns("enviado_outra_uc_be_incentivado")
            Me.columnutilizado_anterior_be_incentivado = MyBase.Columns("utilizado_anterior_be_incentivado")
            Me.columnsaldo_proximo_mes_be_incentivado = MyBase.Columns("saldo_proximo_mes_be_incentivado")
            Me.columnimprime_be_incentivado = MyBase.Columns("imprime_be_incentivado")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Private Sub InitClass()
            Me.columnnumnf = New Global.System.Data.DataColumn("numnf", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnnumnf)
            Me.columnanomes_fat = New Global.System.Data.DataColumn("anomes_fat", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnanomes_fat)
            Me.columnsub_grupo_be_ponta = New Global.System.Data.DataColumn("sub_grupo_be_ponta", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnsub_grupo_be_ponta)
            Me.columnsaldo_anterior_be_ponta = New Global.System.Data.DataColumn("saldo_anterior_be_ponta", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnsaldo_anterior_be_ponta)
            Me.columnsaldo_mes_be_ponta = New Global.System.Data.DataColumn("saldo_mes_be_ponta", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnsaldo_mes_be_ponta)
            Me.columnutilizado_mes_be_ponta = New Global.System.Data.DataColumn("utilizado_mes_be_ponta", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnutilizado_mes_be_ponta)
            Me.columnenviado_outra_uc_be_ponta = New Global.System.Data.DataColumn("enviado_outra_uc_be_ponta", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnenviado_outra_uc_be_ponta)
            Me.columnutilizado_anterior_be_ponta = New Global.System.Data.DataColumn("utilizado_anterior_be_ponta", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnutilizado_anterior_be_ponta)
            Me.columnsaldo_proximo_mes_be_ponta = New Global.System.Data.DataColumn("saldo_proximo_mes_be_ponta", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnsaldo_proximo_mes_be_ponta)
            Me.columnimprime_be_ponta = New Global.System.Data.DataColumn("imprime_be_ponta", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnimprime_be_ponta)
            Me.columnsub_grupo_be_intermediario = New Global.System.Data.DataColumn("sub_grupo_be_intermediario", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnsub_grupo_be_intermediario)
            Me.columnsaldo_anterior_be_intermediario = New Global.System.Data.DataColumn("saldo_anterior_be_intermediario", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnsaldo_anterior_be_intermediario)
            Me.columnsaldo_mes_be_intermediario = New Global.System.Data.DataColumn("saldo_mes_be_intermediario", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnsaldo_mes_be_intermediario)
            Me.columnutilizado_mes_be_intermediario = New Global.System.Data.DataColumn("utilizado_mes_be_intermediario", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnutilizado_mes_be_intermediario)
            Me.columnenviado_outra_uc_be_intermediario = New Global.System.Data.DataColumn("enviado_outra_uc_be_intermediario", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnenviado_outra_uc_be_intermediario)
            Me.columnutilizado_anterior_be_intermediario = New Global.System.Data.DataColumn("utilizado_anterior_be_intermediario", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnutilizado_anterior_be_intermediario)
            Me.columnsaldo_proximo_mes_be_intermediario = New Global.System.Data.DataColumn("saldo_proximo_mes_be_intermediario", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnsaldo_proximo_mes_be_intermediario)
            Me.columnimprime_be_intermediario = New Global.System.Data.DataColumn("imprime_be_intermediario", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnimprime_be_intermediario)
            Me.columnsub_grupo_be_normal_fora_ponta = New Global.System.Data.DataColumn("sub_grupo_be_normal_fora_ponta", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnsub_grupo_be_normal_fora_ponta)
            Me.columnsaldo_anterior_be_normal_fora_ponta = New Global.System.Data.DataColumn("saldo_anterior_be_normal_fora_ponta", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnsaldo_anterior_be_normal_fora_ponta)
            Me.columnsaldo_mes_be_normal_fora_ponta = New Global.System.Data.DataColumn("saldo_mes_be_normal_fora_ponta", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnsaldo_mes_be_normal_fora_ponta)
            Me.columnutilizado_mes_be_normal_fora_ponta = New Global.System.Data.DataColumn("utilizado_mes_be_normal_fora_ponta", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnutilizado_mes_be_normal_fora_ponta)
            Me.columnenviado_outra_uc_be_normal_fora_ponta = New Global.System.Data.DataColumn("enviado_outra_uc_be_normal_fora_ponta", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnenviado_outra_uc_be_normal_fora_ponta)
            Me.columnutilizado_anterior_be_normal_fora_ponta = New Global.System.Data.DataColumn("utilizado_anterior_be_normal_fora_ponta", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnutilizado_anterior_be_normal_fora_ponta)
            Me.columnsaldo_proximo_mes_be_normal_fora_ponta = New Global.System.Data.DataColumn("saldo_proximo_mes_be_normal_fora_ponta", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnsaldo_proximo_mes_be_normal_fora_ponta)
            Me.columnimprime_be_normal_fora_ponta = New Global.System.Data.DataColumn("imprime_be_normal_fora_ponta", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnimprime_be_normal_fora_ponta)
            Me.columnsub_grupo_be_incentivado = New Global.System.Data.DataColumn("sub_grupo_be_incentivado", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnsub_grupo_be_incentivado)
            Me.columnsaldo_anterior_be_incentivado = New Global.System.Data.DataColumn("saldo_anterior_be_incentivado", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnsaldo_anterior_be_incentivado)
            Me.columnsaldo_mes_be_incentivado = New Global.System.Data.DataColumn("saldo_mes_be_incentivado", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnsaldo_mes_be_incentivado)
            Me.columnutilizado_mes_be_incentivado = New Global.System.Data.DataColumn("utilizado_mes_be_incentivado", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnutilizado_mes_be_incentivado)
            Me.columnenviado_outra_uc_be_incentivado = New Global.System.Data.DataColumn("enviado_outra_uc_be_incentivado", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnenviado_outra_uc_be_incentivado)
            Me.columnutilizado_anterior_be_incentivado = New Global.System.Data.DataColumn("utilizado_anterior_be_incentivado", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnutilizado_anterior_be_incentivado)
            Me.columnsaldo_proximo_mes_be_incentivado = New Global.System.Data.DataColumn("saldo_proximo_mes_be_incentivado", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnsaldo_proximo_mes_be_incentivado)
            Me.columnimprime_be_incentivado = New Global.System.Data.DataColumn("imprime_be_incentivado", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnimprime_be_incentivado)
        End Sub
        
    End Class
    
End Class
