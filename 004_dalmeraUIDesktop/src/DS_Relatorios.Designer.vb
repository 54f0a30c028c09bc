Option Strict Off
Option Explicit On

Partial Public Class DS_Relatorios
    Inherits Global.System.Data.DataSet
    
    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    Partial Public Class Rel_Consumidor_aVencer_MunicipioDataTable
        Inherits Global.System.Data.TypedTableBase(Of Rel_Consumidor_aVencer_MunicipioRow)
        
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
        Public Default ReadOnly Property Item(ByVal index As Integer) As Rel_Consumidor_aVencer_MunicipioRow
            Get
                Return CType(Me.Rows(index),Rel_Consumidor_aVencer_MunicipioRow)
            End Get
        End Property
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event Rel_Consumidor_aVencer_MunicipioRowChanging As Rel_Consumidor_aVencer_MunicipioRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event Rel_Consumidor_aVencer_MunicipioRowChanged As Rel_Consumidor_aVencer_MunicipioRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event Rel_Consumidor_aVencer_MunicipioRowDeleting As Rel_Consumidor_aVencer_MunicipioRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event Rel_Consumidor_aVencer_MunicipioRowDeleted As Rel_Consumidor_aVencer_MunicipioRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overloads Sub AddRel_Consumidor_aVencer_MunicipioRow(ByVal row As Rel_Consumidor_aVencer_MunicipioRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overloads Function AddRel_Consumidor_aVencer_MunicipioRow( _
                    ByVal TIPO As String,  _
                    ByVal DATAAUX As String,  _
                    ByVal DIASAUX As String,  _
                    ByVal CLASSE As String,  _
                    ByVal TA As String,  _
                    ByVal BANCO As String,  _
                    ByVal NMBANCO As String,  _
                    ByVal ZONA As String,  _
                    ByVal NMCIDADE As String,  _
                    ByVal KWH_FAT As String,  _
                    ByVal CONSUMO As String,  _
                    ByVal BANDEIRA As String,  _
                    ByVal ICMS As String,  _
                    ByVal REATIVO As String,  _
                    ByVal TIP As String,  _
                    ByVal DIF_ELTRBR As String,  _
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
                    ByVal TOTAL As String,  _
                    ByVal NCONS As String,  _
                    ByVal IMAGEM() As Byte) As Rel_Consumidor_aVencer_MunicipioRow
            Dim rowRel_Consumidor_aVencer_MunicipioRow As Rel_Consumidor_aVencer_MunicipioRow = CType(Me.NewRow,Rel_Consumidor_aVencer_MunicipioRow)
            Dim columnValuesArray() As Object = New Object() {TIPO, DATAAUX, DIASAUX, CLASSE, TA, BANCO, NMBANCO, ZONA, NMCIDADE, KWH_FAT, CONSUMO, BANDEIRA, ICMS, REATIVO, TIP, DIF_ELTRBR, ECE, ICMS_ECE, MULTA_ECE, PIS, COFINS, ICMSPISCOF, TAXADOS, DIVERSOS, CONVENIOS, RETENCAO, VKWH_DEV_P, VKWH_DEV_FP, VKWH_UTR_P, VKWH_UTR_FP, ICMS_ST, PIS_ST, COFINS_ST, REVERSO, TOTAL, NCONS, IMAGEM}
            rowRel_Consumidor_aVencer_MunicipioRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowRel_Consumidor_aVencer_MunicipioRow)
            Return rowRel_Consumidor_aVencer_MunicipioRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As Rel_Consumidor_aVencer_MunicipioDataTable = CType(MyBase.Clone,Rel_Consumidor_aVencer_MunicipioDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New Rel_Consumidor_aVencer_MunicipioDataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Friend Sub InitVars()
            Me.columnTIPO = MyBase.Columns("TIPO")
            Me.columnDATAAUX = MyBase.Columns("DATAAUX")
            Me.columnDIASAUX = MyBase.Columns("DIASAUX")
            Me.columnCLASSE = MyBase.Columns("CLASSE")
            Me.columnTA = MyBase.Columns("TA")
            Me.columnBANCO = MyBase.Columns("BANCO")
            Me.columnNMBANCO = MyBase.Columns("NMBANCO")
            Me.columnZONA = MyBase.Columns("ZONA")
            Me.columnNMCIDADE = MyBase.Columns("NMCIDADE")
            Me.columnKWH_FAT = MyBase.Columns("KWH_FAT")
            Me.columnCONSUMO = MyBase.Columns("CONSUMO")
            Me.columnBANDEIRA = MyBase.Columns("BANDEIRA")
            Me.columnICMS = MyBase.Columns("ICMS")
            Me.columnREATIVO = MyBase.Columns("REATIVO")
            Me.columnTIP = MyBase.Columns("TIP")
            Me.columnDIF_ELTRBR = MyBase.Columns("DIF_ELTRBR")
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
            Me.columnTOTAL = MyBase.Columns("TOTAL")
            Me.columnNCONS = MyBase.Columns("NCONS")
            Me.columnIMAGEM = MyBase.Columns("IMAGEM")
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
            Me.columnCLASSE = New Global.System.Data.DataColumn("CLASSE", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCLASSE)
            Me.columnTA = New Global.System.Data.DataColumn("TA", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTA)
            Me.columnBANCO = New Global.System.Data.DataColumn("BANCO", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBANCO)
            Me.columnNMBANCO = New Global.System.Data.DataColumn("NMBANCO", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNMBANCO)
            Me.columnZONA = New Global.System.Data.DataColumn("ZONA", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnZONA)
            Me.columnNMCIDADE = New Global.System.Data.DataColumn("NMCIDADE", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNMCIDADE)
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
            Me.columnDIF_ELTRBR = New Global.System.Data.DataColumn("DIF_ELTRBR", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDIF_ELTRBR)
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
            Me.columnTOTAL = New Global.System.Data.DataColumn("TOTAL", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTOTAL)
            Me.columnNCONS = New Global.System.Data.DataColumn("NCONS", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNCONS)
            Me.columnIMAGEM = New Global.System.Data.DataColumn("IMAGEM", GetType(Byte()), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIMAGEM)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Function NewRel_Consumidor_aVencer_MunicipioRow() As Rel_Consumidor_aVencer_MunicipioRow
            Return CType(Me.NewRow,Rel_Consumidor_aVencer_MunicipioRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New Rel_Consumidor_aVencer_MunicipioRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(Rel_Consumidor_aVencer_MunicipioRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.Rel_Consumidor_aVencer_MunicipioRowChangedEvent) Is Nothing) Then
                RaiseEvent Rel_Consumidor_aVencer_MunicipioRowChanged(Me, New Rel_Consumidor_aVencer_MunicipioRowChangeEvent(CType(e.Row,Rel_Consumidor_aVencer_MunicipioRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.Rel_Consumidor_aVencer_MunicipioRowChangingEvent) Is Nothing) Then
                RaiseEvent Rel_Consumidor_aVencer_MunicipioRowChanging(Me, New Rel_Consumidor_aVencer_MunicipioRowChangeEvent(CType(e.Row,Rel_Consumidor_aVencer_MunicipioRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.Rel_Consumidor_aVencer_MunicipioRowDeletedEvent) Is Nothing) Then
                RaiseEvent Rel_Consumidor_aVencer_MunicipioRowDeleted(Me, New Rel_Consumidor_aVencer_MunicipioRowChangeEvent(CType(e.Row,Rel_Consumidor_aVencer_MunicipioRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.Rel_Consumidor_aVencer_MunicipioRowDeletingEvent) Is Nothing) Then
                RaiseEvent Rel_Consumidor_aVencer_MunicipioRowDeleting(Me, New Rel_Consumidor_aVencer_MunicipioRowChangeEvent(CType(e.Row,Rel_Consumidor_aVencer_MunicipioRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Sub RemoveRel_Consumidor_aVencer_MunicipioRow(ByVal row As Rel_Consumidor_aVencer_MunicipioRow)
            Me.Rows.Remove(row)
        End Sub
        
    End Class
    
End Class
