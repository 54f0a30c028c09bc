Option Strict Off
Option Explicit On

Partial Public Class dsGlobal
    Inherits Global.System.Data.DataSet
    
    Partial Public Class REL_INADIMPLENCIADataTable
        Inherits Global.System.Data.TypedTableBase(Of REL_INADIMPLENCIARow)
        
        Private columnNOMEMAQUINA As Global.System.Data.DataColumn
        
        Private columnCLASSE As Global.System.Data.DataColumn
        
        Private columnSUSPENDIDO As Global.System.Data.DataColumn
        
        Private columnMES_00 As Global.System.Data.DataColumn
        
        Private columnMES_01 As Global.System.Data.DataColumn
        
        Private columnMES_02 As Global.System.Data.DataColumn
        
        Private columnMES_03 As Global.System.Data.DataColumn
        
        Private columnMES_04 As Global.System.Data.DataColumn
        
        Private columnMES_05 As Global.System.Data.DataColumn
        
        Private columnMES_06 As Global.System.Data.DataColumn
        
        Private columnMES_07 As Global.System.Data.DataColumn
        
        Private columnMES_08 As Global.System.Data.DataColumn
        
        Private columnMES_09 As Global.System.Data.DataColumn
        
        Private columnMES_10 As Global.System.Data.DataColumn
        
        Private columnMES_11 As Global.System.Data.DataColumn
        
        Private columnMES_12 As Global.System.Data.DataColumn
        
        Private columnMES_13 As Global.System.Data.DataColumn
        
        Private columnMES_14 As Global.System.Data.DataColumn
        
        Private columnMES_15 As Global.System.Data.DataColumn
        
        Private columnMES_16 As Global.System.Data.DataColumn
        
        Private columnMES_17 As Global.System.Data.DataColumn
        
        Private columnMES_18 As Global.System.Data.DataColumn
        
        Private columnMES_19 As Global.System.Data.DataColumn
        
        Private columnMES_20 As Global.System.Data.DataColumn
        
        Private columnMES_21 As Global.System.Data.DataColumn
        
        Private columnMES_22 As Global.System.Data.DataColumn
        
        Private columnMES_23 As Global.System.Data.DataColumn
        
        Private columnMES_24 As Global.System.Data.DataColumn
        
        Private columnMES_25 As Global.System.Data.DataColumn
        
        Private columnMES_26 As Global.System.Data.DataColumn
        
        Private columnMES_27 As Global.System.Data.DataColumn
        
        Private columnMES_28 As Global.System.Data.DataColumn
        
        Private columnMES_29 As Global.System.Data.DataColumn
        
        Private columnMES_30 As Global.System.Data.DataColumn
        
        Private columnMES_31 As Global.System.Data.DataColumn
        
        Private columnMES_32 As Global.System.Data.DataColumn
        
        Private columnMES_33 As Global.System.Data.DataColumn
        
        Private columnMES_34 As Global.System.Data.DataColumn
        
        Private columnMES_35 As Global.System.Data.DataColumn
        
        Private columnMES_36 As Global.System.Data.DataColumn
        
        Private columnPER_00 As Global.System.Data.DataColumn
        
        Private columnPER_01 As Global.System.Data.DataColumn
        
        Private columnPER_02 As Global.System.Data.DataColumn
        
        Private columnPER_03 As Global.System.Data.DataColumn
        
        Private columnPER_04 As Global.System.Data.DataColumn
        
        Private columnPER_05 As Global.System.Data.DataColumn
        
        Private columnPER_06 As Global.System.Data.DataColumn
        
        Private columnPER_07 As Global.System.Data.DataColumn
        
        Private columnPER_08 As Global.System.Data.DataColumn
        
        Private columnPER_09 As Global.System.Data.DataColumn
        
        Private columnPER_10 As Global.System.Data.DataColumn
        
        Private columnPER_11 As Global.System.Data.DataColumn
        
        Private columnPER_12 As Global.System.Data.DataColumn
        
        Private columnPER_13 As Global.System.Data.DataColumn
        
        Private columnPER_14 As Global.System.Data.DataColumn
        
        Private columnPER_15 As Global.System.Data.DataColumn
        
        Private columnPER_16 As Global.System.Data.DataColumn
        
        Private columnPER_17 As Global.System.Data.DataColumn
        
        Private columnPER_18 As Global.System.Data.DataColumn
        
        Private columnPER_19 As Global.System.Data.DataColumn
        
        Private columnPER_20 As Global.System.Data.DataColumn
        
        Private columnPER_21 As Global.System.Data.DataColumn
        
        Private columnPER_22 As Global.System.Data.DataColumn
        
        Private columnPER_23 As Global.System.Data.DataColumn
        
        Private columnPER_24 As Global.System.Data.DataColumn
        
        Private columnPER_25 As Global.System.Data.DataColumn
        
        Private columnPER_26 As Global.System.Data.DataColumn
        
        Private columnPER_27 As Global.System.Data.DataColumn
        
        Private columnPER_28 As Global.System.Data.DataColumn
        
        Private columnPER_29 As Global.System.Data.DataColumn
        
        Private columnPER_30 As Global.System.Data.DataColumn
        
        Private columnPER_31 As Global.System.Data.DataColumn
        
        Private columnPER_32 As Global.System.Data.DataColumn
        
        Private columnPER_33 As Global.System.Data.DataColumn
        
        Private columnPER_34 As Global.System.Data.DataColumn
        
        Private columnPER_35 As Global.System.Data.DataColumn
        
        Private columnPER_36 As Global.System.Data.DataColumn
        
        Private columnFAT_00 As Global.System.Data.DataColumn
        
        Private columnFAT_01 As Global.System.Data.DataColumn
        
        Private columnFAT_02 As Global.System.Data.DataColumn
        
        Private columnFAT_03 As Global.System.Data.DataColumn
        
        Private columnFAT_04 As Global.System.Data.DataColumn
        
        Private columnFAT_05 As Global.System.Data.DataColumn
        
        Private columnFAT_06 As Global.System.Data.DataColumn
        
        Private columnFAT_07 As Global.System.Data.DataColumn
        
        Private columnFAT_08 As Global.System.Data.DataColumn
        
        Private columnFAT_09 As Global.System.Data.DataColumn
        
        Private columnFAT_10 As Global.System.Data.DataColumn
        
        Private columnFAT_11 As Global.System.Data.DataColumn
        
        Private columnFAT_12 As Global.System.Data.DataColumn
        
        Private columnFAT_13 As Global.System.Data.DataColumn
        
        Private columnFAT_14 As Global.System.Data.DataColumn
        
        Private columnFAT_15 As Global.System.Data.DataColumn
        
        Private columnFAT_16 As Global.System.Data.DataColumn
        
        Private columnFAT_17 As Global.System.Data.DataColumn
        
        Private columnFAT_18 As Global.System.Data.DataColumn
        
        Private columnFAT_19 As Global.System.Data.DataColumn
        
        Private columnFAT_20 As Global.System.Data.DataColumn
        
        Private columnFAT_21 As Global.System.Data.DataColumn
        
        Private columnFAT_22 As Global.System.Data.DataColumn
        
        Private columnFAT_23 As Global.System.Data.DataColumn
        
        Private columnFAT_24 As Global.System.Data.DataColumn
        
        Private columnFAT_25 As Global.System.Data.DataColumn
        
        Private columnFAT_26 As Global.System.Data.DataColumn
        
        Private columnFAT_27 As Global.System.Data.DataColumn
        
        Private columnFAT_28 As Global.System.Data.DataColumn
        
        Private columnFAT_29 As Global.System.Data.DataColumn
        
        Private columnFAT_30 As Global.System.Data.DataColumn
        
        Private columnFAT_31 As Global.System.Data.DataColumn
        
        Private columnFAT_32 As Global.System.Data.DataColumn
        
        Private columnFAT_33 As Global.System.Data.DataColumn
        
        Private columnFAT_34 As Global.System.Data.DataColumn
        
        Private columnFAT_35 As Global.System.Data.DataColumn
        
        Private columnFAT_36 As Global.System.Data.DataColumn
        
        Private columnABE_00 As Global.System.Data.DataColumn
        
        Private columnABE_01 As Global.System.Data.DataColumn
        
        Private columnABE_02 As Global.System.Data.DataColumn
        
        Private columnABE_03 As Global.System.Data.DataColumn
        
        Private columnABE_04 As Global.System.Data.DataColumn
        
        Private columnABE_05 As Global.System.Data.DataColumn
        
        Private columnABE_06 As Global.System.Data.DataColumn
        
        Private columnABE_07 As Global.System.Data.DataColumn
        
        Private columnABE_08 As Global.System.Data.DataColumn
        
        Private columnABE_09 As Global.System.Data.DataColumn
        
        Private columnABE_10 As Global.System.Data.DataColumn
        
        Private columnABE_11 As Global.System.Data.DataColumn
        
        Private columnABE_12 As Global.System.Data.DataColumn
        
        Private columnABE_13 As Global.System.Data.DataColumn
        
        Private columnABE_14 As Global.System.Data.DataColumn
        
        Private columnABE_15 As Global.System.Data.DataColumn
        
        Private columnABE_16 As Global.System.Data.DataColumn
        
        Private columnABE_17 As Global.System.Data.DataColumn
        
        Private columnABE_18 As Global.System.Data.DataColumn
        
        Private columnABE_19 As Global.System.Data.DataColumn
        
        Private columnABE_20 As Global.System.Data.DataColumn
        
        Private columnABE_21 As Global.System.Data.DataColumn
        
        Private columnABE_22 As Global.System.Data.DataColumn
        
        Private columnABE_23 As Global.System.Data.DataColumn
        
        Private columnABE_24 As Global.System.Data.DataColumn
        
        Private columnABE_25 As Global.System.Data.DataColumn
        
        Private columnABE_26 As Global.System.Data.DataColumn
        
        Private columnABE_27 As Global.System.Data.DataColumn
        
        Private columnABE_28 As Global.System.Data.DataColumn
        
        Private columnABE_29 As Global.System.Data.DataColumn
        
        Private columnABE_30 As Global.System.Data.DataColumn
        
        Private columnABE_31 As Global.System.Data.DataColumn
        
        Private columnABE_32 As Global.System.Data.DataColumn
        
        Private columnABE_33 As Global.System.Data.DataColumn
        
        Private columnABE_34 As Global.System.Data.DataColumn
        
        Private columnABE_35 As Global.System.Data.DataColumn
        
        Private columnABE_36 As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overloads Function AddREL_INADIMPLENCIARow( _
                    ByVal NOMEMAQUINA As String,  _
                    ByVal CLASSE As String,  _
                    ByVal SUSPENDIDO As String,  _
                    ByVal MES_00 As String,  _
                    ByVal MES_01 As String,  _
                    ByVal MES_02 As String,  _
                    ByVal MES_03 As String,  _
                    ByVal MES_04 As String,  _
                    ByVal MES_05 As String,  _
                    ByVal MES_06 As String,  _
                    ByVal MES_07 As String,  _
                    ByVal MES_08 As String,  _
                    ByVal MES_09 As String,  _
                    ByVal MES_10 As String,  _
                    ByVal MES_11 As String,  _
                    ByVal MES_12 As String,  _
                    ByVal MES_13 As String,  _
                    ByVal MES_14 As String,  _
                    ByVal MES_15 As String,  _
                    ByVal MES_16 As String,  _
                    ByVal MES_17 As String,  _
                    ByVal MES_18 As String,  _
                    ByVal MES_19 As String,  _
                    ByVal MES_20 As String,  _
                    ByVal MES_21 As String,  _
                    ByVal MES_22 As String,  _
                    ByVal MES_23 As String,  _
                    ByVal MES_24 As String,  _
                    ByVal MES_25 As String,  _
                    ByVal MES_26 As String,  _
                    ByVal MES_27 As String,  _
                    ByVal MES_28 As String,  _
                    ByVal MES_29 As String,  _
                    ByVal MES_30 As String,  _
                    ByVal MES_31 As String,  _
                    ByVal MES_32 As String,  _
                    ByVal MES_33 As String,  _
                    ByVal MES_34 As String,  _
                    ByVal MES_35 As String,  _
                    ByVal MES_36 As String,  _
                    ByVal PER_00 As String,  _
                    ByVal PER_01 As String,  _
                    ByVal PER_02 As String,  _
                    ByVal PER_03 As String,  _
                    ByVal PER_04 As String,  _
                    ByVal PER_05 As String,  _
                    ByVal PER_06 As String,  _
                    ByVal PER_07 As String,  _
                    ByVal PER_08 As String,  _
                    ByVal PER_09 As String,  _
                    ByVal PER_10 As String,  _
                    ByVal PER_11 As String,  _
                    ByVal PER_12 As String,  _
                    ByVal PER_13 As String,  _
                    ByVal PER_14 As String,  _
                    ByVal PER_15 As String,  _
                    ByVal PER_16 As String,  _
                    ByVal PER_17 As String,  _
                    ByVal PER_18 As String,  _
                    ByVal PER_19 As String,  _
                    ByVal PER_20 As String,  _
                    ByVal PER_21 As String,  _
                    ByVal PER_22 As String,  _
                    ByVal PER_23 As String,  _
                    ByVal PER_24 As String,  _
                    ByVal PER_25 As String,  _
                    ByVal PER_26 As String,  _
                    ByVal PER_27 As String,  _
                    ByVal PER_28 As String,  _
                    ByVal PER_29 As String,  _
                    ByVal PER_30 As String,  _
                    ByVal PER_31 As String,  _
                    ByVal PER_32 As String,  _
                    ByVal PER_33 As String,  _
                    ByVal PER_34 As String,  _
                    ByVal PER_35 As String,  _
                    ByVal PER_36 As String,  _
                    ByVal FAT_00 As String,  _
                    ByVal FAT_01 As String,  _
                    ByVal FAT_02 As String,  _
                    ByVal FAT_03 As String,  _
                    ByVal FAT_04 As String,  _
                    ByVal FAT_05 As String,  _
                    ByVal FAT_06 As String,  _
                    ByVal FAT_07 As String,  _
                    ByVal FAT_08 As String,  _
                    ByVal FAT_09 As String,  _
                    ByVal FAT_10 As String,  _
                    ByVal FAT_11 As String,  _
                    ByVal FAT_12 As String,  _
                    ByVal FAT_13 As String,  _
                    ByVal FAT_14 As String,  _
                    ByVal FAT_15 As String,  _
                    ByVal FAT_16 As String,  _
                    ByVal FAT_17 As String,  _
                    ByVal FAT_18 As String,  _
                    ByVal FAT_19 As String,  _
                    ByVal FAT_20 As String,  _
                    ByVal FAT_21 As String,  _
                    ByVal FAT_22 As String,  _
                    ByVal FAT_23 As String,  _
                    ByVal FAT_24 As String,  _
                    ByVal FAT_25 As String,  _
                    ByVal FAT_26 As String,  _
                    ByVal FAT_27 As String,  _
                    ByVal FAT_28 As String,  _
                    ByVal FAT_29 As String,  _
                    ByVal FAT_30 As String,  _
                    ByVal FAT_31 As String,  _
                    ByVal FAT_32 As String,  _
                    ByVal FAT_33 As String,  _
                    ByVal FAT_34 As String,  _
                    ByVal FAT_35 As String,  _
                    ByVal FAT_36 As String,  _
                    ByVal ABE_00 As String,  _
                    ByVal ABE_01 As String,  _
                    ByVal ABE_02 As String,  _
                    ByVal ABE_03 As String,  _
                    ByVal ABE_04 As String,  _
                    ByVal ABE_05 As String,  _
                    ByVal ABE_06 As String,  _
                    ByVal ABE_07 As String,  _
                    ByVal ABE_08 As String,  _
                    ByVal ABE_09 As String,  _
                    ByVal ABE_10 As String,  _
                    ByVal ABE_11 As String,  _
                    ByVal ABE_12 As String,  _
                    ByVal ABE_13 As String,  _
                    ByVal ABE_14 As String,  _
                    ByVal ABE_15 As String,  _
                    ByVal ABE_16 As String,  _
                    ByVal ABE_17 As String,  _
                    ByVal ABE_18 As String,  _
                    ByVal ABE_19 As String,  _
                    ByVal ABE_20 As String,  _
                    ByVal ABE_21 As String,  _
                    ByVal ABE_22 As String,  _
                    ByVal ABE_23 As String,  _
                    ByVal ABE_24 As String,  _
                    ByVal ABE_25 As String,  _
                    ByVal ABE_26 As String,  _
                    ByVal ABE_27 As String,  _
                    ByVal ABE_28 As String,  _
                    ByVal ABE_29 As String,  _
                    ByVal ABE_30 As String,  _
                    ByVal ABE_31 As String,  _
                    ByVal ABE_32 As String,  _
                    ByVal ABE_33 As String,  _
                    ByVal ABE_34 As String,  _
                    ByVal ABE_35 As String,  _
                    ByVal ABE_36 As String) As REL_INADIMPLENCIARow
            Dim rowREL_INADIMPLENCIARow As REL_INADIMPLENCIARow = CType(Me.NewRow,REL_INADIMPLENCIARow)
            Dim columnValuesArray() As Object = New Object() {NOMEMAQUINA, CLASSE, SUSPENDIDO, MES_00, MES_01, MES_02, MES_03, MES_04, MES_05, MES_06, MES_07, MES_08, MES_09, MES_10, MES_11, MES_12, MES_13, MES_14, MES_15, MES_16, MES_17, MES_18, MES_19, MES_20, MES_21, MES_22, MES_23, MES_24, MES_25, MES_26, MES_27, MES_28, MES_29, MES_30, MES_31, MES_32, MES_33, MES_34, MES_35, MES_36, PER_00, PER_01, PER_02, PER_03, PER_04, PER_05, PER_06, PER_07, PER_08, PER_09, PER_10, PER_11, PER_12, PER_13, PER_14, PER_15, PER_16, PER_17, PER_18, PER_19, PER_20, PER_21, PER_22, PER_23, PER_24, PER_25, PER_26, PER_27, PER_28, PER_29, PER_30, PER_31, PER_32, PER_33, PER_34, PER_35, PER_36, FAT_00, FAT_01, FAT_02, FAT_03, FAT_04, FAT_05, FAT_06, FAT_07, FAT_08, FAT_09, FAT_10, FAT_11, FAT_12, FAT_13, FAT_14, FAT_15, FAT_16, FAT_17, FAT_18, FAT_19, FAT_20, FAT_21, FAT_22, FAT_23, FAT_24, FAT_25, FAT_26, FAT_27, FAT_28, FAT_29, FAT_30, FAT_31, FAT_32, FAT_33, FAT_34, FAT_35, FAT_36, ABE_00, ABE_01, ABE_02, ABE_03, ABE_04, ABE_05, ABE_06, ABE_07, ABE_08, ABE_09, ABE_10, ABE_11, ABE_12, ABE_13, ABE_14, ABE_15, ABE_16, ABE_17, ABE_18, ABE_19, ABE_20, ABE_21, ABE_22, ABE_23, ABE_24, ABE_25, ABE_26, ABE_27, ABE_28, ABE_29, ABE_30, ABE_31, ABE_32, ABE_33, ABE_34, ABE_35, ABE_36}
            rowREL_INADIMPLENCIARow.ItemArray = columnValuesArray
            Me.Rows.Add(rowREL_INADIMPLENCIARow)
            Return rowREL_INADIMPLENCIARow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As REL_INADIMPLENCIADataTable = CType(MyBase.Clone,REL_INADIMPLENCIADataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New REL_INADIMPLENCIADataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Friend Sub InitVars()
            Me.columnNOMEMAQUINA = MyBase.Columns("NOMEMAQUINA")
            Me.columnCLASSE = MyBase.Columns("CLASSE")
            Me.columnSUSPENDIDO = MyBase.Columns("SUSPENDIDO")
            Me.columnMES_00 = MyBase.Columns("MES_00")
            Me.columnMES_01 = MyBase.Columns("MES_01")
            Me.columnMES_02 = MyBase.Columns("MES_02")
            Me.columnMES_03 = MyBase.Columns("MES_03")
            Me.columnMES_04 = MyBase.Columns("MES_04")
            Me.columnMES_05 = MyBase.Columns("MES_05")
            Me.columnMES_06 = MyBase.Columns("MES_06")
            Me.columnMES_07 = MyBase.Columns("MES_07")
            Me.columnMES_08 = MyBase.Columns("MES_08")
            Me.columnMES_09 = MyBase.Columns("MES_09")
            Me.columnMES_10 = MyBase.Columns("MES_10")
            Me.columnMES_11 = MyBase.Columns("MES_11")
            Me.columnMES_12 = MyBase.Columns("MES_12")
            Me.columnMES_13 = MyBase.Columns("MES_13")
            Me.columnMES_14 = MyBase.Columns("MES_14")
            Me.columnMES_15 = MyBase.Columns("MES_15")
            Me.columnMES_16 = MyBase.Columns("MES_16")
            Me.columnMES_17 = MyBase.Columns("MES_17")
            Me.columnMES_18 = MyBase.Columns("MES_18")
            Me.columnMES_19 = MyBase.Columns("MES_19")
            Me.columnMES_20 = MyBase.Columns("MES_20")
            Me.columnMES_21 = MyBase.Columns("MES_21")
            Me.columnMES_22 = MyBase.Columns("MES_22")
            Me.columnMES_23 = MyBase.Columns("MES_23")
            Me.columnMES_24 = MyBase.Columns("MES_24")
            Me.columnMES_25 = MyBase.Columns("MES_25")
            Me.columnMES_26 = MyBase.Columns("MES_26")
            Me.columnMES_27 = MyBase.Columns("MES_27")
            Me.columnMES_28 = MyBase.Columns("MES_28")
            Me.columnMES_29 = MyBase.Columns("MES_29")
            Me.columnMES_30 = MyBase.Columns("MES_30")
            Me.columnMES_31 = MyBase.Columns("MES_31")
            Me.columnMES_32 = MyBase.Columns("MES_32")
            Me.columnMES_33 = MyBase.Columns("MES_33")
            Me.columnMES_34 = MyBase.Columns("MES_34")
            Me.columnMES_35 = MyBase.Columns("MES_35")
            Me.columnMES_36 = MyBase.Columns("MES_36")
            Me.columnPER_00 = MyBase.Columns("PER_00")
            Me.columnPER_01 = MyBase.Columns("PER_01")
            Me.columnPER_02 = MyBase.Columns("PER_02")
            Me.columnPER_03 = MyBase.Columns("PER_03")
            Me.columnPER_04 = MyBase.Columns("PER_04")
            Me.columnPER_05 = MyBase.Columns("PER_05")
            Me.columnPER_06 = MyBase.Columns("PER_06")
            Me.columnPER_07 = MyBase.Columns("PER_07")
            Me.columnPER_08 = MyBase.Columns("PER_08")
            Me.columnPER_09 = MyBase.Columns("PER_09")
            Me.columnPER_10 = MyBase.Columns("PER_10")
            Me.columnPER_11 = MyBase.Columns("PER_11")
            Me.columnPER_12 = MyBase.Columns("PER_12")
            Me.columnPER_13 = MyBase.Columns("PER_13")
            Me.columnPER_14 = MyBase.Columns("PER_14")
            Me.columnPER_15 = MyBase.Columns("PER_15")
            Me.columnPER_16 = MyBase.Columns("PER_16")
            Me.columnPER_17 = MyBase.Columns("PER_17")
            Me.columnPER_18 = MyBase.Columns("PER_18")
            Me.columnPER_19 = MyBase.Columns("PER_19")
            Me.columnPER_20 = MyBase.Columns("PER_20")
            Me.columnPER_21 = MyBase.Columns("PER_21")
            Me.columnPER_22 = MyBase.Columns("PER_22")
            Me.columnPER_23 = MyBase.Columns("PER_23")
            Me.columnPER_24 = MyBase.Columns("PER_24")
            Me.columnPER_25 = MyBase.Columns("PER_25")
            Me.columnPER_26 = MyBase.Columns("PER_26")
            Me.columnPER_27 = MyBase.Columns("PER_27")
            Me.columnPER_28 = MyBase.Columns("PER_28")
            Me.columnPER_29 = MyBase.Columns("PER_29")
            Me.columnPER_30 = MyBase.Columns("PER_30")
            Me.columnPER_31 = MyBase.Columns("PER_31")
            Me.columnPER_32 = MyBase.Columns("PER_32")
            Me.columnPER_33 = MyBase.Columns("PER_33")
            Me.columnPER_34 = MyBase.Columns("PER_34")
            Me.columnPER_35 = MyBase.Columns("PER_35")
            Me.columnPER_36 = MyBase.Columns("PER_36")
            Me.columnFAT_00 = MyBase.Columns("FAT_00")
            Me.columnFAT_01 = MyBase.Columns("FAT_01")
            Me.columnFAT_02 = MyBase.Columns("FAT_02")
            Me.columnFAT_03 = MyBase.Columns("FAT_03")
            Me.columnFAT_04 = MyBase.Columns("FAT_04")
            Me.columnFAT_05 = MyBase.Columns("FAT_05")
            Me.columnFAT_06 = MyBase.Columns("FAT_06")
            Me.columnFAT_07 = MyBase.Columns("FAT_07")
            Me.columnFAT_08 = MyBase.Columns("FAT_08")
            Me.columnFAT_09 = MyBase.Columns("FAT_09")
            Me.columnFAT_10 = MyBase.Columns("FAT_10")
            Me.columnFAT_11 = MyBase.Columns("FAT_11")
            Me.columnFAT_12 = MyBase.Columns("FAT_12")
            Me.columnFAT_13 = MyBase.Columns("FAT_13")
            Me.columnFAT_14 = MyBase.Columns("FAT_14")
            Me.columnFAT_15 = MyBase.Columns("FAT_15")
            Me.columnFAT_16 = MyBase.Columns("FAT_16")
            Me.columnFAT_17 = MyBase.Columns("FAT_17")
            Me.columnFAT_18 = MyBase.Columns("FAT_18")
            Me.columnFAT_19 = MyBase.Columns("FAT_19")
            Me.columnFAT_20 = MyBase.Columns("FAT_20")
            Me.columnFAT_21 = MyBase.Columns("FAT_21")
            Me.columnFAT_22 = MyBase.Columns("FAT_22")
            Me.columnFAT_23 = MyBase.Columns("FAT_23")
            Me.columnFAT_24 = MyBase.Columns("FAT_24")
            Me.columnFAT_25 = MyBase.Columns("FAT_25")
            Me.columnFAT_26 = MyBase.Columns("FAT_26")
            Me.columnFAT_27 = MyBase.Columns("FAT_27")
            Me.columnFAT_28 = MyBase.Columns("FAT_28")
            Me.columnFAT_29 = MyBase.Columns("FAT_29")
            Me.columnFAT_30 = MyBase.Columns("FAT_30")
            Me.columnFAT_31 = MyBase.Columns("FAT_31")
            Me.columnFAT_32 = MyBase.Columns("FAT_32")
            Me.columnFAT_33 = MyBase.Columns("FAT_33")
            Me.columnFAT_34 = MyBase.Columns("FAT_34")
            Me.columnFAT_35 = MyBase.Columns("FAT_35")
            Me.columnFAT_36 = MyBase.Columns("FAT_36")
            Me.columnABE_00 = MyBase.Columns("ABE_00")
            Me.columnABE_01 = MyBase.Columns("ABE_01")
            Me.columnABE_02 = MyBase.Columns("ABE_02")
            Me.columnABE_03 = MyBase.Columns("ABE_03")
            Me.columnABE_04 = MyBase.Columns("ABE_04")
            Me.columnABE_05 = MyBase.Columns("ABE_05")
            Me.columnABE_06 = MyBase.Columns("ABE_06")
            Me.columnABE_07 = MyBase.Columns("ABE_07")
            Me.columnABE_08 = MyBase.Columns("ABE_08")
            Me.columnABE_09 = MyBase.Columns("ABE_09")
            Me.columnABE_10 = MyBase.Columns("ABE_10")
            Me.columnABE_11 = MyBase.Columns("ABE_11")
            Me.columnABE_12 = MyBase.Columns("ABE_12")
            Me.columnABE_13 = MyBase.Columns("ABE_13")
            Me.columnABE_14 = MyBase.Columns("ABE_14")
            Me.columnABE_15 = MyBase.Columns("ABE_15")
            Me.columnABE_16 = MyBase.Columns("ABE_16")
            Me.columnABE_17 = MyBase.Columns("ABE_17")
            Me.columnABE_18 = MyBase.Columns("ABE_18")
            Me.columnABE_19 = MyBase.Columns("ABE_19")
            Me.columnABE_20 = MyBase.Columns("ABE_20")
            Me.columnABE_21 = MyBase.Columns("ABE_21")
            Me.columnABE_22 = MyBase.Columns("ABE_22")
            Me.columnABE_23 = MyBase.Columns("ABE_23")
            Me.columnABE_24 = MyBase.Columns("ABE_24")
            Me.columnABE_25 = MyBase.Columns("ABE_25")
            Me.columnABE_26 = MyBase.Columns("ABE_26")
            Me.columnABE_27 = MyBase.Columns("ABE_27")
            Me.columnABE_28 = MyBase.Columns("ABE_28")
            Me.columnABE_29 = MyBase.Columns("ABE_29")
            Me.columnABE_30 = MyBase.Columns("ABE_30")
            Me.columnABE_31 = MyBase.Columns("ABE_31")
            Me.columnABE_32 = MyBase.Columns("ABE_32")
            Me.columnABE_33 = MyBase.Columns("ABE_33")
            Me.columnABE_34 = MyBase.Columns("ABE_34")
            Me.columnABE_35 = MyBase.Columns("ABE_35")
            Me.columnABE_36 = MyBase.Columns("ABE_36")
        End Sub
        
    End Class
    
End Class
