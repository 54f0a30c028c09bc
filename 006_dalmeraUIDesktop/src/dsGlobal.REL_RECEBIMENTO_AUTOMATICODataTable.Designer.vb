Option Strict Off
Option Explicit On

Partial Public Class dsGlobal
    Inherits Global.System.Data.DataSet
    
    Partial Public Class REL_RECEBIMENTO_AUTOMATICODataTable
        Inherits Global.System.Data.TypedTableBase(Of REL_RECEBIMENTO_AUTOMATICORow)

        Private columnZLC As Global.System.Data.DataColumn

        Private columnFATURA As Global.System.Data.DataColumn

        Private columnMESANO As Global.System.Data.DataColumn

        Private columnDATA_PAGTO As Global.System.Data.DataColumn

        Private columnVALOR As Global.System.Data.DataColumn

        Private columnTARIFA As Global.System.Data.DataColumn

        Private columnBCO As Global.System.Data.DataColumn

        Private columnAGENCIA As Global.System.Data.DataColumn

        Private columnFORMA_ARRECADACAO As Global.System.Data.DataColumn

        Private columnDATA_VENCTO As Global.System.Data.DataColumn

        Private columnDATA_CRED As Global.System.Data.DataColumn

        Private columnAVISO As Global.System.Data.DataColumn

        Private columnPREVISTO_REGISTROS As Global.System.Data.DataColumn

        Private columnPREVISTO_TOTAL As Global.System.Data.DataColumn

        Private columnPREVISTO_TAXA As Global.System.Data.DataColumn

        Private columnRECEBIMENTO_REGISTROS As Global.System.Data.DataColumn

        Private columnRECEBIMENTO_TOTAL As Global.System.Data.DataColumn

        Private columnRECEBIMENTO_TAXA As Global.System.Data.DataColumn

        Private columnEMRESERVAJUDICE_REGISTROS As Global.System.Data.DataColumn

        Private columnEMRESERVAJUDICE_TOTAL As Global.System.Data.DataColumn

        Private columnEMRESERVAJUDICE_TAXA As Global.System.Data.DataColumn

        Private columnDUPLICIDADE_REGISTROS As Global.System.Data.DataColumn

        Private columnDUPLICIDADE_TOTAL As Global.System.Data.DataColumn

        Private columnDUPLICIDADE_TAXA As Global.System.Data.DataColumn

        Private columnEFETIVO_REGISTROS As Global.System.Data.DataColumn

        Private columnEFETIVO_TOTAL As Global.System.Data.DataColumn

        Private columnEFETIVO_TAXA As Global.System.Data.DataColumn

        Private columnIMAGEM As Global.System.Data.DataColumn

        Private columnNOMEARQUIVO As Global.System.Data.DataColumn

        Private columnDATAARQUIVO As Global.System.Data.DataColumn

        Private columnNOMEBANCO As Global.System.Data.DataColumn

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property IMAGEMColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnIMAGEM
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property NOMEARQUIVOColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnNOMEARQUIVO
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property DATAARQUIVOColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDATAARQUIVO
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property NOMEBANCOColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnNOMEBANCO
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
        Public Default ReadOnly Property Item(ByVal index As Integer) As REL_RECEBIMENTO_AUTOMATICORow
            Get
                Return CType(Me.Rows(index),REL_RECEBIMENTO_AUTOMATICORow)
            End Get
        End Property

        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event REL_RECEBIMENTO_AUTOMATICORowChanging As REL_RECEBIMENTO_AUTOMATICORowChangeEventHandler

        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event REL_RECEBIMENTO_AUTOMATICORowChanged As REL_RECEBIMENTO_AUTOMATICORowChangeEventHandler

        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event REL_RECEBIMENTO_AUTOMATICORowDeleting As REL_RECEBIMENTO_AUTOMATICORowChangeEventHandler

        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event REL_RECEBIMENTO_AUTOMATICORowDeleted As REL_RECEBIMENTO_AUTOMATICORowChangeEventHandler

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overloads Sub AddREL_RECEBIMENTO_AUTOMATICORow(ByVal row As REL_RECEBIMENTO_AUTOMATICORow)
            Me.Rows.Add(row)
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overloads Function AddREL_RECEBIMENTO_AUTOMATICORow( _
                    ByVal ZLC As String,  _
                    ByVal FATURA As String,  _
                    ByVal MESANO As String,  _
                    ByVal DATA_PAGTO As String,  _
                    ByVal VALOR As String,  _
                    ByVal TARIFA As String,  _
                    ByVal BCO As String,  _
                    ByVal AGENCIA As String,  _
                    ByVal FORMA_ARRECADACAO As String,  _
                    ByVal DATA_VENCTO As String,  _
                    ByVal DATA_CRED As String,  _
                    ByVal AVISO As String,  _
                    ByVal PREVISTO_REGISTROS As String,  _
                    ByVal PREVISTO_TOTAL As String,  _
                    ByVal PREVISTO_TAXA As String,  _
                    ByVal RECEBIMENTO_REGISTROS As String,  _
                    ByVal RECEBIMENTO_TOTAL As String,  _
                    ByVal RECEBIMENTO_TAXA As String,  _
                    ByVal EMRESERVAJUDICE_REGISTROS As String,  _
                    ByVal EMRESERVAJUDICE_TOTAL As String,  _
                    ByVal EMRESERVAJUDICE_TAXA As String,  _
                    ByVal DUPLICIDADE_REGISTROS As String,  _
                    ByVal DUPLICIDADE_TOTAL As String,  _
                    ByVal DUPLICIDADE_TAXA As String,  _
                    ByVal EFETIVO_REGISTROS As String,  _
                    ByVal EFETIVO_TOTAL As String,  _
                    ByVal EFETIVO_TAXA As String,  _
                    ByVal IMAGEM() As Byte,  _
                    ByVal NOMEARQUIVO As String,  _
                    ByVal DATAARQUIVO As String,  _
                    ByVal NOMEBANCO As String) As REL_RECEBIMENTO_AUTOMATICORow
            Dim rowREL_RECEBIMENTO_AUTOMATICORow As REL_RECEBIMENTO_AUTOMATICORow = CType(Me.NewRow,REL_RECEBIMENTO_AUTOMATICORow)
            Dim columnValuesArray() As Object = New Object() {ZLC, FATURA, MESANO, DATA_PAGTO, VALOR, TARIFA, BCO, AGENCIA, FORMA_ARRECADACAO, DATA_VENCTO, DATA_CRED, AVISO, PREVISTO_REGISTROS, PREVISTO_TOTAL, PREVISTO_TAXA, RECEBIMENTO_REGISTROS, RECEBIMENTO_TOTAL, RECEBIMENTO_TAXA, EMRESERVAJUDICE_REGISTROS, EMRESERVAJUDICE_TOTAL, EMRESERVAJUDICE_TAXA, DUPLICIDADE_REGISTROS, DUPLICIDADE_TOTAL, DUPLICIDADE_TAXA, EFETIVO_REGISTROS, EFETIVO_TOTAL, EFETIVO_TAXA, IMAGEM, NOMEARQUIVO, DATAARQUIVO, NOMEBANCO}
            rowREL_RECEBIMENTO_AUTOMATICORow.ItemArray = columnValuesArray
            Me.Rows.Add(rowREL_RECEBIMENTO_AUTOMATICORow)
            Return rowREL_RECEBIMENTO_AUTOMATICORow
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As REL_RECEBIMENTO_AUTOMATICODataTable = CType(MyBase.Clone,REL_RECEBIMENTO_AUTOMATICODataTable)
            cln.InitVars
            Return cln
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New REL_RECEBIMENTO_AUTOMATICODataTable()
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Friend Sub InitVars()
            Me.columnZLC = MyBase.Columns("ZLC")
            Me.columnFATURA = MyBase.Columns("FATURA")
            Me.columnMESANO = MyBase.Columns("MESANO")
            Me.columnDATA_PAGTO = MyBase.Columns("DATA_PAGTO")
            Me.columnVALOR = MyBase.Columns("VALOR")
            Me.columnTARIFA = MyBase.Columns("TARIFA")
            Me.columnBCO = MyBase.Columns("BCO")
            Me.columnAGENCIA = MyBase.Columns("AGENCIA")
            Me.columnFORMA_ARRECADACAO = MyBase.Columns("FORMA_ARRECADACAO")
            Me.columnDATA_VENCTO = MyBase.Columns("DATA_VENCTO")
            Me.columnDATA_CRED = MyBase.Columns("DATA_CRED")
            Me.columnAVISO = MyBase.Columns("AVISO")
            Me.columnPREVISTO_REGISTROS = MyBase.Columns("PREVISTO_REGISTROS")
            Me.columnPREVISTO_TOTAL = MyBase.Columns("PREVISTO_TOTAL")
            Me.columnPREVISTO_TAXA = MyBase.Columns("PREVISTO_TAXA")
            Me.columnRECEBIMENTO_REGISTROS = MyBase.Columns("RECEBIMENTO_REGISTROS")
            Me.columnRECEBIMENTO_TOTAL = MyBase.Columns("RECEBIMENTO_TOTAL")
            Me.columnRECEBIMENTO_TAXA = MyBase.Columns("RECEBIMENTO_TAXA")
            Me.columnEMRESERVAJUDICE_REGISTROS = MyBase.Columns("EMRESERVAJUDICE_REGISTROS")
            Me.columnEMRESERVAJUDICE_TOTAL = MyBase.Columns("EMRESERVAJUDICE_TOTAL")
            Me.columnEMRESERVAJUDICE_TAXA = MyBase.Columns("EMRESERVAJUDICE_TAXA")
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
            Me.columnDATA_PAGTO = New Global.System.Data.DataColumn("DATA_PAGTO", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDATA_PAGTO)
            Me.columnVALOR = New Global.System.Data.DataColumn("VALOR", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnVALOR)
            Me.columnTARIFA = New Global.System.Data.DataColumn("TARIFA", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTARIFA)
            Me.columnBCO = New Global.System.Data.DataColumn("BCO", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBCO)
            Me.columnAGENCIA = New Global.System.Data.DataColumn("AGENCIA", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAGENCIA)
            Me.columnFORMA_ARRECADACAO = New Global.System.Data.DataColumn("FORMA_ARRECADACAO", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFORMA_ARRECADACAO)
            Me.columnDATA_VENCTO = New Global.System.Data.DataColumn("DATA_VENCTO", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDATA_VENCTO)
            Me.columnDATA_CRED = New Global.System.Data.DataColumn("DATA_CRED", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDATA_CRED)
            Me.columnAVISO = New Global.System.Data.DataColumn("AVISO", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAVISO)
            Me.columnPREVISTO_REGISTROS = New Global.System.Data.DataColumn("PREVISTO_REGISTROS", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPREVISTO_REGISTROS)
            Me.columnPREVISTO_TOTAL = New Global.System.Data.DataColumn("PREVISTO_TOTAL", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPREVISTO_TOTAL)
            Me.columnPREVISTO_TAXA = New Global.System.Data.DataColumn("PREVISTO_TAXA", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPREVISTO_TAXA)
            Me.columnRECEBIMENTO_REGISTROS = New Global.System.Data.DataColumn("RECEBIMENTO_REGISTROS", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRECEBIMENTO_REGISTROS)
            Me.columnRECEBIMENTO_TOTAL = New Global.System.Data.DataColumn("RECEBIMENTO_TOTAL", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRECEBIMENTO_TOTAL)
            Me.columnRECEBIMENTO_TAXA = New Global.System.Data.DataColumn("RECEBIMENTO_TAXA", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRECEBIMENTO_TAXA)
            Me.columnEMRESERVAJUDICE_REGISTROS = New Global.System.Data.DataColumn("EMRESERVAJUDICE_REGISTROS", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEMRESERVAJUDICE_REGISTROS)
            Me.columnEMRESERVAJUDICE_TOTAL = New Global.System.Data.DataColumn("EMRESERVAJUDICE_TOTAL", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEMRESERVAJUDICE_TOTAL)
            Me.columnEMRESERVAJUDICE_TAXA = New Global.System.Data.DataColumn("EMRESERVAJUDICE_TAXA", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEMRESERVAJUDICE_TAXA)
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
        Public Function NewREL_RECEBIMENTO_AUTOMATICORow() As REL_RECEBIMENTO_AUTOMATICORow
            Return CType(Me.NewRow,REL_RECEBIMENTO_AUTOMATICORow)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New REL_RECEBIMENTO_AUTOMATICORow(builder)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(REL_RECEBIMENTO_AUTOMATICORow)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.REL_RECEBIMENTO_AUTOMATICORowChangedEvent) Is Nothing) Then
                RaiseEvent REL_RECEBIMENTO_AUTOMATICORowChanged(Me, New REL_RECEBIMENTO_AUTOMATICORowChangeEvent(CType(e.Row,REL_RECEBIMENTO_AUTOMATICORow), e.Action))
            End If
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.REL_RECEBIMENTO_AUTOMATICORowChangingEvent) Is Nothing) Then
                RaiseEvent REL_RECEBIMENTO_AUTOMATICORowChanging(Me, New REL_RECEBIMENTO_AUTOMATICORowChangeEvent(CType(e.Row,REL_RECEBIMENTO_AUTOMATICORow), e.Action))
            End If
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.REL_RECEBIMENTO_AUTOMATICORowDeletedEvent) Is Nothing) Then
                RaiseEvent REL_RECEBIMENTO_AUTOMATICORowDeleted(Me, New REL_RECEBIMENTO_AUTOMATICORowChangeEvent(CType(e.Row,REL_RECEBIMENTO_AUTOMATICORow), e.Action))
            End If
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.REL_RECEBIMENTO_AUTOMATICORowDeletingEvent) Is Nothing) Then
                RaiseEvent REL_RECEBIMENTO_AUTOMATICORowDeleting(Me, New REL_RECEBIMENTO_AUTOMATICORowChangeEvent(CType(e.Row,REL_RECEBIMENTO_AUTOMATICORow), e.Action))
            End If
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Sub RemoveREL_RECEBIMENTO_AUTOMATICORow(ByVal row As REL_RECEBIMENTO_AUTOMATICORow)
            Me.Rows.Remove(row)
        End Sub

    End Class

End Class
