Option Strict Off
Option Explicit On

Partial Public Class Ds_complementar_Novo
    Inherits Global.System.Data.DataSet
    
    Partial Public Class REL_RECEBIMENTO_DIA_BANCO_CLASSEDataTable
        Inherits Global.System.Data.TypedTableBase(Of REL_RECEBIMENTO_DIA_BANCO_CLASSERow)
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property PISColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPIS
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property COFINSColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCOFINS
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property ICMSPISCOFColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnICMSPISCOF
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property TAXADOSColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTAXADOS
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property DIVERSOSColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDIVERSOS
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property CONVENIOSColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCONVENIOS
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property RETENCAOColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRETENCAO
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property VKWH_DEV_PColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnVKWH_DEV_P
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property VKWH_DEV_FPColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnVKWH_DEV_FP
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property VKWH_UTR_PColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnVKWH_UTR_P
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property VKWH_UTR_FPColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnVKWH_UTR_FP
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property ICMS_STColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnICMS_ST
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property PIS_STColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPIS_ST
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property COFINS_STColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCOFINS_ST
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property REVERSOColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnREVERSO
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property REVERSOIMPORTEColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnREVERSOIMPORTE
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property TOTALColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTOTAL
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property NCONSColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnNCONS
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
        Public Default ReadOnly Property Item(ByVal index As Integer) As REL_RECEBIMENTO_DIA_BANCO_CLASSERow
            Get
                Return CType(Me.Rows(index),REL_RECEBIMENTO_DIA_BANCO_CLASSERow)
            End Get
        End Property
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event REL_RECEBIMENTO_DIA_BANCO_CLASSERowChanging As REL_RECEBIMENTO_DIA_BANCO_CLASSERowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event REL_RECEBIMENTO_DIA_BANCO_CLASSERowChanged As REL_RECEBIMENTO_DIA_BANCO_CLASSERowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event REL_RECEBIMENTO_DIA_BANCO_CLASSERowDeleting As REL_RECEBIMENTO_DIA_BANCO_CLASSERowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event REL_RECEBIMENTO_DIA_BANCO_CLASSERowDeleted As REL_RECEBIMENTO_DIA_BANCO_CLASSERowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overloads Sub AddREL_RECEBIMENTO_DIA_BANCO_CLASSERow(ByVal row As REL_RECEBIMENTO_DIA_BANCO_CLASSERow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overloads Function AddREL_RECEBIMENTO_DIA_BANCO_CLASSERow( _
                    ByVal TIPO As String,  _
                    ByVal CLASSE As String,  _
                    ByVal DATAPAG As String,  _
                    ByVal TA As String,  _
                    ByVal BANCO As String,  _
                    ByVal NMBANCO As String,  _
                    ByVal KWH_FAT As String,  _
                    ByVal CONSUMO As String,  _
                    ByVal BANDEIRA As String,  _
                    ByVal ICMS As String,  _
                    ByVal REATIVO As String,  _
                    ByVal TIP As String,  _
                    ByVal DIF_ELERBR As String,  _
                    ByVal ECE As String,  _
                    ByVal ICMS_ECE As String,  _
                    ByVal MULTA_ECE As String,  _
                    ByVal PIS As String,  _
                    ByVal COFINS As String,  _
                    ByVal ICMSPISCOF As String,  _
                    ByVal TAXADOS As String,  _
                    ByVal DIVERSOS As String,  _
                    ByVal CONVENIOS As String,  _
                    ByVal RETENCAO As String,  _
                    ByVal VKWH_DEV_P As String,  _
                    ByVal VKWH_DEV_FP As String,  _
                    ByVal VKWH_UTR_P As String,  _
                    ByVal VKWH_UTR_FP As String,  _
                    ByVal ICMS_ST As String,  _
                    ByVal PIS_ST As String,  _
                    ByVal COFINS_ST As String,  _
                    ByVal REVERSO As String,  _
                    ByVal REVERSOIMPORTE As String,  _
                    ByVal TOTAL As String,  _
                    ByVal NCONS As String) As REL_RECEBIMENTO_DIA_BANCO_CLASSERow
            Dim rel_RECEBIMENTO_DIA_BANCO_CLASSERowTmp As REL_RECEBIMENTO_DIA_BANCO_CLASSERow = CType(Me.NewRow,REL_RECEBIMENTO_DIA_BANCO_CLASSERow)
            Dim columnValuesArray() As Object = New Object() {TIPO, CLASSE, DATAPAG, TA, BANCO, NMBANCO, KWH_FAT, CONSUMO, BANDEIRA, ICMS, REATIVO, TIP, DIF_ELERBR, ECE, ICMS_ECE, MULTA_ECE, PIS, COFINS, ICMSPISCOF, TAXADOS, DIVERSOS, CONVENIOS, RETENCAO, VKWH_DEV_P, VKWH_DEV_FP, VKWH_UTR_P, VKWH_UTR_FP, ICMS_ST, PIS_ST, COFINS_ST, REVERSO, REVERSOIMPORTE, TOTAL, NCONS}
            rel_RECEBIMENTO_DIA_BANCO_CLASSERowTmp.ItemArray = columnValuesArray
            Me.Rows.Add(rel_RECEBIMENTO_DIA_BANCO_CLASSERowTmp)
            Return rel_RECEBIMENTO_DIA_BANCO_CLASSERowTmp
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As REL_RECEBIMENTO_DIA_BANCO_CLASSEDataTable = CType(MyBase.Clone,REL_RECEBIMENTO_DIA_BANCO_CLASSEDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New REL_RECEBIMENTO_DIA_BANCO_CLASSEDataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Friend Sub InitVars()
            Me.columnTIPO = MyBase.Columns("TIPO")
            Me.columnCLASSE = MyBase.Columns("CLASSE")
            Me.columnDATAPAG = MyBase.Columns("DATAPAG")
            Me.columnTA = MyBase.Columns("TA")
            Me.columnBANCO = MyBase.Columns("BANCO")
            Me.columnNMBANCO = MyBase.Columns("NMBANCO")
            Me.columnKWH_FAT = MyBase.Columns("KWH_FAT")
            Me.columnCONSUMO = MyBase.Columns("CONSUMO")
            Me.columnBANDEIRA = MyBase.Columns("BANDEIRA")
            Me.columnICMS = MyBase.Columns("ICMS")
            Me.columnREATIVO = MyBase.Columns("REATIVO")
            Me.columnTIP = MyBase.Columns("TIP")
            Me.columnDIF_ELERBR = MyBase.Columns("DIF_ELERBR")
            Me.columnECE = MyBase.Columns("ECE")
            Me.columnICMS_ECE = MyBase.Columns("ICMS_ECE")
            Me.columnMULTA_ECE = MyBase.Columns("MULTA_ECE")
            Me.columnPIS = MyBase.Columns("PIS")
            Me.columnCOFINS = MyBase.Columns("COFINS")
            Me.columnICMSPISCOF = MyBase.Columns("ICMSPISCOF")
            Me.columnTAXADOS = MyBase.Columns("TAXADOS")
            Me.columnDIVERSOS = MyBase.Columns("DIVERSOS")
            Me.columnCONVENIOS = MyBase.Columns("CONVENIOS")
            Me.columnRETENCAO = MyBase.Columns("RETENCAO")
            Me.columnVKWH_DEV_P = MyBase.Columns("VKWH_DEV_P")
            Me.columnVKWH_DEV_FP = MyBase.Columns("VKWH_DEV_FP")
            Me.columnVKWH_UTR_P = MyBase.Columns("VKWH_UTR_P")
            Me.columnVKWH_UTR_FP = MyBase.Columns("VKWH_UTR_FP")
            Me.columnICMS_ST = MyBase.Columns("ICMS_ST")
            Me.columnPIS_ST = MyBase.Columns("PIS_ST")
            Me.columnCOFINS_ST = MyBase.Columns("COFINS_ST")
            Me.columnREVERSO = MyBase.Columns("REVERSO")
            Me.columnREVERSOIMPORTE = MyBase.Columns("REVERSOIMPORTE")
            Me.columnTOTAL = MyBase.Columns("TOTAL")
            Me.columnNCONS = MyBase.Columns("NCONS")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Private Sub InitClass()
            Me.columnTIPO = New Global.System.Data.DataColumn("TIPO", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTIPO)
            Me.columnCLASSE = New Global.System.Data.DataColumn("CLASSE", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCLASSE)
            Me.columnDATAPAG = New Global.System.Data.DataColumn("DATAPAG", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDATAPAG)
            Me.columnTA = New Global.System.Data.DataColumn("TA", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTA)
            Me.columnBANCO = New Global.System.Data.DataColumn("BANCO", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBANCO)
            Me.columnNMBANCO = New Global.System.Data.DataColumn("NMBANCO", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNMBANCO)
            Me.columnKWH_FAT = New Global.System.Data.DataColumn("KWH_FAT", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnKWH_FAT)
            Me.columnCONSUMO = New Global.System.Data.DataColumn("CONSUMO", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCONSUMO)
            Me.columnBANDEIRA = New Global.System.Data.DataColumn("BANDEIRA", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBANDEIRA)
            Me.columnICMS = New Global.System.Data.DataColumn("ICMS", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnICMS)
            Me.columnREATIVO = New Global.System.Data.DataColumn("REATIVO", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnREATIVO)
            Me.columnTIP = New Global.System.Data.DataColumn("TIP", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTIP)
            Me.columnDIF_ELERBR = New Global.System.Data.DataColumn("DIF_ELERBR", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDIF_ELERBR)
            Me.columnECE = New Global.System.Data.DataColumn("ECE", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnECE)
            Me.columnICMS_ECE = New Global.System.Data.DataColumn("ICMS_ECE", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnICMS_ECE)
            Me.columnMULTA_ECE = New Global.System.Data.DataColumn("MULTA_ECE", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMULTA_ECE)
            Me.columnPIS = New Global.System.Data.DataColumn("PIS", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPIS)
            Me.columnCOFINS = New Global.System.Data.DataColumn("COFINS", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCOFINS)
            Me.columnICMSPISCOF = New Global.System.Data.DataColumn("ICMSPISCOF", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnICMSPISCOF)
            Me.columnTAXADOS = New Global.System.Data.DataColumn("TAXADOS", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTAXADOS)
            Me.columnDIVERSOS = New Global.System.Data.DataColumn("DIVERSOS", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDIVERSOS)
            Me.columnCONVENIOS = New Global.System.Data.DataColumn("CONVENIOS", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCONVENIOS)
            Me.columnRETENCAO = New Global.System.Data.DataColumn("RETENCAO", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRETENCAO)
            Me.columnVKWH_DEV_P = New Global.System.Data.DataColumn("VKWH_DEV_P", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnVKWH_DEV_P)
            Me.columnVKWH_DEV_FP = New Global.System.Data.DataColumn("VKWH_DEV_FP", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnVKWH_DEV_FP)
            Me.columnVKWH_UTR_P = New Global.System.Data.DataColumn("VKWH_UTR_P", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnVKWH_UTR_P)
            Me.columnVKWH_UTR_FP = New Global.System.Data.DataColumn("VKWH_UTR_FP", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnVKWH_UTR_FP)
            Me.columnICMS_ST = New Global.System.Data.DataColumn("ICMS_ST", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnICMS_ST)
            Me.columnPIS_ST = New Global.System.Data.DataColumn("PIS_ST", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPIS_ST)
            Me.columnCOFINS_ST = New Global.System.Data.DataColumn("COFINS_ST", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCOFINS_ST)
            Me.columnREVERSO = New Global.System.Data.DataColumn("REVERSO", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnREVERSO)
            Me.columnREVERSOIMPORTE = New Global.System.Data.DataColumn("REVERSOIMPORTE", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnREVERSOIMPORTE)
            Me.columnTOTAL = New Global.System.Data.DataColumn("TOTAL", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTOTAL)
            Me.columnNCONS = New Global.System.Data.DataColumn("NCONS", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNCONS)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Function NewREL_RECEBIMENTO_DIA_BANCO_CLASSERow() As REL_RECEBIMENTO_DIA_BANCO_CLASSERow
            Return CType(Me.NewRow,REL_RECEBIMENTO_DIA_BANCO_CLASSERow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New REL_RECEBIMENTO_DIA_BANCO_CLASSERow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(REL_RECEBIMENTO_DIA_BANCO_CLASSERow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.REL_RECEBIMENTO_DIA_BANCO_CLASSERowChangedEvent) Is Nothing) Then
                RaiseEvent REL_RECEBIMENTO_DIA_BANCO_CLASSERowChanged(Me, New REL_RECEBIMENTO_DIA_BANCO_CLASSERowChangeEvent(CType(e.Row,REL_RECEBIMENTO_DIA_BANCO_CLASSERow), e.Action))
            End If
        End Sub
        
    End Class
    
End Class
