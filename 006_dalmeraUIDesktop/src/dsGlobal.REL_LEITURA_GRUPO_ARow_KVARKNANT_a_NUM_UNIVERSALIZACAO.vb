' Gives one row of the REL_LEITURA_GRUPO_A table in the dsGlobal DataSet typed read/write
' properties, each bound to one column object held by the row's tableREL_LEITURA_GRUPO_A field.
' Every getter reads the cell through the DataRow indexer and converts the boxed value with CType
' to the property's type (Double, Integer, Decimal, Date or String). A null cell makes that
' conversion throw InvalidCastException, which is rethrown as StrongTypingException naming the
' column. Every setter writes the typed value back through the same indexer, so the DataRow's own
' type checks, change events and row-state tracking apply, and DBNull cannot be stored through
' these properties.
Option Strict Off
Option Explicit On

Partial Public Class dsGlobal
    Inherits Global.System.Data.DataSet
    
    Partial Public Class REL_LEITURA_GRUPO_ARow
        Inherits Global.System.Data.DataRow
        
        ''' <summary>
        ''' Double view of the KVARKNANT cell; indexing by the DataColumn object rather than by a
        ''' name string avoids a column-name lookup on every access.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property KVARKNANT() As Double
            Get
                ' The Try guards only the conversion: DBNull.Value cannot be converted to Double,
                ' and the resulting InvalidCastException is how a null cell is detected.
                Try 
                    ' A cell holding 1234.5 returns 1234.5. If the row is Deleted, the indexer
                    ' itself throws DeletedRowInaccessibleException, which this Catch does not
                    ' handle, so it reaches the caller unwrapped.
                    Return CType(Me(Me.tableREL_LEITURA_GRUPO_A.KVARKNANTColumn),Double)
                Catch e As Global.System.InvalidCastException
                    ' The cast failure is kept as the inner exception; the Portuguese text says
                    ' that the column's value in REL_LEITURA_GRUPO_A is DBNull.
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'KVARKNANT' na tabela 'REL_LEITURA_GRUPO_A' é DBNull.", e)
                End Try
            End Get
            Set
                ' Writing through the indexer raises the table's ColumnChanging and ColumnChanged
                ' events and updates the row's state and versions; this setter adds no checks of
                ' its own.
                Me(Me.tableREL_LEITURA_GRUPO_A.KVARKNANTColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Same read/write pattern as KVARKNANT, bound to the LEITANT column and typed as Double.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property LEITANT() As Double
            Get
                Try 
                    ' Callers that may meet a null here should test the row's IsNull with this
                    ' column before reading, because the getter has no fallback value.
                    Return CType(Me(Me.tableREL_LEITURA_GRUPO_A.LEITANTColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'LEITANT' na tabela 'REL_LEITURA_GRUPO_A' é DBNull.", e)
                End Try
            End Get
            Set
                ' The parameter is a Double, so a null cannot pass through this setter; clearing
                ' the cell means assigning DBNull.Value through the row indexer with this column.
                Me(Me.tableREL_LEITURA_GRUPO_A.LEITANTColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Integer view of LEITDEMA; the getter and setter convert between the boxed cell value and
        ''' Integer.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property LEITDEMA() As Integer
            Get
                Try 
                    ' A stored 7 comes back as 7; a DBNull cell fails the Integer conversion and
                    ' is reported by the Catch below.
                    Return CType(Me(Me.tableREL_LEITURA_GRUPO_A.LEITDEMAColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'LEITDEMA' na tabela 'REL_LEITURA_GRUPO_A' é DBNull.", e)
                End Try
            End Get
            Set
                ' An assignment replaces the whole cell value; any constraints defined on the
                ' column are enforced by the DataRow at this point, not by this property.
                Me(Me.tableREL_LEITURA_GRUPO_A.LEITDEMAColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Integer access to LEITREATIVO, following the same convert-or-throw rule as the other
        ''' properties.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property LEITREATIVO() As Integer
            Get
                Try 
                    ' No default such as 0 is substituted for a null cell, so 0 returned here is
                    ' always a real stored value.
                    Return CType(Me(Me.tableREL_LEITURA_GRUPO_A.LEITREATIVOColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'LEITREATIVO' na tabela 'REL_LEITURA_GRUPO_A' é DBNull.", e)
                End Try
            End Get
            Set
                ' Assigning raises the column-change events before the new value becomes the row's
                ' current value.
                Me(Me.tableREL_LEITURA_GRUPO_A.LEITREATIVOColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Integer access to LIVREESPECIAL.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property LIVREESPECIAL() As Integer
            Get
                Try 
                    ' A null cell throws instead of yielding 0, so callers must handle
                    ' StrongTypingException or check IsNull first.
                    Return CType(Me(Me.tableREL_LEITURA_GRUPO_A.LIVREESPECIALColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'LIVREESPECIAL' na tabela 'REL_LEITURA_GRUPO_A' é DBNull.", e)
                End Try
            End Get
            Set
                ' Writes the Integer back into the LIVREESPECIAL cell through the row indexer.
                Me(Me.tableREL_LEITURA_GRUPO_A.LIVREESPECIALColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Double access to the MEDKW column.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property MEDKW() As Double
            Get
                Try 
                    ' Converts the boxed cell to Double; e.g. a stored 0.25 returns 0.25, while
                    ' DBNull ends in StrongTypingException.
                    Return CType(Me(Me.tableREL_LEITURA_GRUPO_A.MEDKWColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'MEDKW' na tabela 'REL_LEITURA_GRUPO_A' é DBNull.", e)
                End Try
            End Get
            Set
                ' Stores the Double in the MEDKW cell; DBNull must be written through the indexer
                ' directly.
                Me(Me.tableREL_LEITURA_GRUPO_A.MEDKWColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' String access to CNAE; string columns follow the same null rule as numeric ones.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property CNAE() As String
            Get
                Try 
                    ' An empty string is a real value and returns an empty string, whereas DBNull
                    ' fails the String conversion, so this getter never turns a null cell into an
                    ' empty string.
                    Return CType(Me(Me.tableREL_LEITURA_GRUPO_A.CNAEColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'CNAE' na tabela 'REL_LEITURA_GRUPO_A' é DBNull.", e)
                End Try
            End Get
            Set
                ' Writes the given String into the CNAE cell.
                Me(Me.tableREL_LEITURA_GRUPO_A.CNAEColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Integer access to IDCCEE.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property IDCCEE() As Integer
            Get
                Try 
                    ' Same conversion as the other Integer getters; a null cell is the only case
                    ' shown that reaches the Catch.
                    Return CType(Me(Me.tableREL_LEITURA_GRUPO_A.IDCCEEColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'IDCCEE' na tabela 'REL_LEITURA_GRUPO_A' é DBNull.", e)
                End Try
            End Get
            Set
                ' Stores the Integer in the IDCCEE cell.
                Me(Me.tableREL_LEITURA_GRUPO_A.IDCCEEColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Double access to ULTLEIT_REVERSO; the _P, _I and _FP properties below are separate
        ''' columns with separate null checks.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ULTLEIT_REVERSO() As Double
            Get
                Try 
                    ' Filling this cell says nothing about its _P, _I and _FP siblings, each of
                    ' which can still be DBNull and throw on read.
                    Return CType(Me(Me.tableREL_LEITURA_GRUPO_A.ULTLEIT_REVERSOColumn),Double)
                Catch e As Global.System.InvalidCastException
                    ' The message is joined with & across two physical lines; together the two
                    ' pieces form one continuous sentence, and the break inside the word is only
                    ' where the text was split.
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'ULTLEIT_REVERSO' na tabela 'REL_LEITURA_GRUPO_A' é DBNul"& _ 
                            "l.", e)
                End Try
            End Get
            Set
                ' Writes only the ULTLEIT_REVERSO cell; the sibling columns are left unchanged.
                Me(Me.tableREL_LEITURA_GRUPO_A.ULTLEIT_REVERSOColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Double access to ULTLEIT_REVERSO_P.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ULTLEIT_REVERSO_P() As Double
            Get
                Try 
                    ' Independent of ULTLEIT_REVERSO: this reads only its own cell.
                    Return CType(Me(Me.tableREL_LEITURA_GRUPO_A.ULTLEIT_REVERSO_PColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'ULTLEIT_REVERSO_P' na tabela 'REL_LEITURA_GRUPO_A' é DBN"& _ 
                            "ull.", e)
                End Try
            End Get
            Set
                ' Stores the Double in the ULTLEIT_REVERSO_P cell.
                Me(Me.tableREL_LEITURA_GRUPO_A.ULTLEIT_REVERSO_PColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Double access to ULTLEIT_REVERSO_I.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ULTLEIT_REVERSO_I() As Double
            Get
                Try 
                    ' A null in this cell throws even when the other ULTLEIT_REVERSO cells hold
                    ' values.
                    Return CType(Me(Me.tableREL_LEITURA_GRUPO_A.ULTLEIT_REVERSO_IColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'ULTLEIT_REVERSO_I' na tabela 'REL_LEITURA_GRUPO_A' é DBN"& _ 
                            "ull.", e)
                End Try
            End Get
            Set
                ' Stores the Double in the ULTLEIT_REVERSO_I cell.
                Me(Me.tableREL_LEITURA_GRUPO_A.ULTLEIT_REVERSO_IColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Double access to ULTLEIT_REVERSO_FP, the last of that group.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ULTLEIT_REVERSO_FP() As Double
            Get
                Try 
                    ' Same convert-or-throw read as its siblings.
                    Return CType(Me(Me.tableREL_LEITURA_GRUPO_A.ULTLEIT_REVERSO_FPColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'ULTLEIT_REVERSO_FP' na tabela 'REL_LEITURA_GRUPO_A' é D"& _ 
                            "BNull.", e)
                End Try
            End Get
            Set
                ' Stores the Double in the ULTLEIT_REVERSO_FP cell.
                Me(Me.tableREL_LEITURA_GRUPO_A.ULTLEIT_REVERSO_FPColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Integer access to MICRO_GERACAO.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property MICRO_GERACAO() As Integer
            Get
                Try 
                    ' Returns the stored Integer; a DBNull cell throws rather than reading as 0.
                    Return CType(Me(Me.tableREL_LEITURA_GRUPO_A.MICRO_GERACAOColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'MICRO_GERACAO' na tabela 'REL_LEITURA_GRUPO_A' é DBNull"& _ 
                            ".", e)
                End Try
            End Get
            Set
                ' Stores the Integer in the MICRO_GERACAO cell.
                Me(Me.tableREL_LEITURA_GRUPO_A.MICRO_GERACAOColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Double access to KWH_REVERSO_RES; its _P, _I and _FP variants below each map to their
        ''' own column.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property KWH_REVERSO_RES() As Double
            Get
                Try 
                    ' Reads only this cell; the variants are checked for null separately when they
                    ' are read.
                    Return CType(Me(Me.tableREL_LEITURA_GRUPO_A.KWH_REVERSO_RESColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'KWH_REVERSO_RES' na tabela 'REL_LEITURA_GRUPO_A' é DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                ' Stores the Double in the KWH_REVERSO_RES cell.
                Me(Me.tableREL_LEITURA_GRUPO_A.KWH_REVERSO_RESColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Double access to KWH_REVERSO_RES_P.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property KWH_REVERSO_RES_P() As Double
            Get
                Try 
                    ' Converts the boxed cell to Double, throwing StrongTypingException on DBNull.
                    Return CType(Me(Me.tableREL_LEITURA_GRUPO_A.KWH_REVERSO_RES_PColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'KWH_REVERSO_RES_P' na tabela 'REL_LEITURA_GRUPO_A' é DB"& _ 
                            "Null.", e)
                End Try
            End Get
            Set
                ' Stores the Double in the KWH_REVERSO_RES_P cell.
                Me(Me.tableREL_LEITURA_GRUPO_A.KWH_REVERSO_RES_PColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Double access to KWH_REVERSO_RES_I.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property KWH_REVERSO_RES_I() As Double
            Get
                Try 
                    ' Same read as the other KWH_REVERSO_RES members, limited to this column.
                    Return CType(Me(Me.tableREL_LEITURA_GRUPO_A.KWH_REVERSO_RES_IColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'KWH_REVERSO_RES_I' na tabela 'REL_LEITURA_GRUPO_A' é DB"& _ 
                            "Null.", e)
                End Try
            End Get
            Set
                ' Stores the Double in the KWH_REVERSO_RES_I cell.
                Me(Me.tableREL_LEITURA_GRUPO_A.KWH_REVERSO_RES_IColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Double access to KWH_REVERSO_RES_FP.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property KWH_REVERSO_RES_FP() As Double
            Get
                Try 
                    ' A null here throws independently of the other KWH_REVERSO_RES cells.
                    Return CType(Me(Me.tableREL_LEITURA_GRUPO_A.KWH_REVERSO_RES_FPColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'KWH_REVERSO_RES_FP' na tabela 'REL_LEITURA_GRUPO_A' é D"& _ 
                            "BNull.", e)
                End Try
            End Get
            Set
                ' Stores the Double in the KWH_REVERSO_RES_FP cell.
                Me(Me.tableREL_LEITURA_GRUPO_A.KWH_REVERSO_RES_FPColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Integer access to PARCIALMENTE_CATIVO.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property PARCIALMENTE_CATIVO() As Integer
            Get
                Try 
                    ' Returns the stored Integer unchanged; the getter does not interpret or
                    ' range-check it.
                    Return CType(Me(Me.tableREL_LEITURA_GRUPO_A.PARCIALMENTE_CATIVOColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'PARCIALMENTE_CATIVO' na tabela 'REL_LEITURA_GRUPO_A' é"& _ 
                            " DBNull.", e)
                End Try
            End Get
            Set
                ' Stores the Integer in the PARCIALMENTE_CATIVO cell.
                Me(Me.tableREL_LEITURA_GRUPO_A.PARCIALMENTE_CATIVOColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Double access to DEMANDA_CONTR_ANTERIOR; the two properties after it read separate
        ''' columns.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DEMANDA_CONTR_ANTERIOR() As Double
            Get
                Try 
                    ' A stored 150.0 returns 150.0; DBNull throws StrongTypingException.
                    Return CType(Me(Me.tableREL_LEITURA_GRUPO_A.DEMANDA_CONTR_ANTERIORColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'DEMANDA_CONTR_ANTERIOR' na tabela 'REL_LEITURA_GRUPO_A"& _ 
                            "' é DBNull.", e)
                End Try
            End Get
            Set
                ' Stores the Double in the DEMANDA_CONTR_ANTERIOR cell.
                Me(Me.tableREL_LEITURA_GRUPO_A.DEMANDA_CONTR_ANTERIORColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Double access to DEM_CONTR_PONTA_ANTERIOR.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DEM_CONTR_PONTA_ANTERIOR() As Double
            Get
                Try 
                    ' Reads its own column only; it is not derived from DEMANDA_CONTR_ANTERIOR.
                    Return CType(Me(Me.tableREL_LEITURA_GRUPO_A.DEM_CONTR_PONTA_ANTERIORColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'DEM_CONTR_PONTA_ANTERIOR' na tabela 'REL_LEITURA_GRUPO"& _ 
                            "_A' é DBNull.", e)
                End Try
            End Get
            Set
                ' Stores the Double in the DEM_CONTR_PONTA_ANTERIOR cell.
                Me(Me.tableREL_LEITURA_GRUPO_A.DEM_CONTR_PONTA_ANTERIORColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Double access to DEM_CONTR_FP_ANTERIOR.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DEM_CONTR_FP_ANTERIOR() As Double
            Get
                Try 
                    ' Same Double read, with a null cell reported through StrongTypingException.
                    Return CType(Me(Me.tableREL_LEITURA_GRUPO_A.DEM_CONTR_FP_ANTERIORColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'DEM_CONTR_FP_ANTERIOR' na tabela 'REL_LEITURA_GRUPO_A' "& _ 
                            "é DBNull.", e)
                End Try
            End Get
            Set
                ' Stores the Double in the DEM_CONTR_FP_ANTERIOR cell.
                Me(Me.tableREL_LEITURA_GRUPO_A.DEM_CONTR_FP_ANTERIORColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Integer access to PERIODO_TESTE.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property PERIODO_TESTE() As Integer
            Get
                Try 
                    ' Returns whatever Integer is stored; any meaning given to particular values
                    ' is left to callers.
                    Return CType(Me(Me.tableREL_LEITURA_GRUPO_A.PERIODO_TESTEColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'PERIODO_TESTE' na tabela 'REL_LEITURA_GRUPO_A' é DBNull.", e)
                End Try
            End Get
            Set
                ' Stores the Integer in the PERIODO_TESTE cell.
                Me(Me.tableREL_LEITURA_GRUPO_A.PERIODO_TESTEColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Double access to MEDKVARK.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property MEDKVARK() As Double
            Get
                Try 
                    ' Converts the cell to Double; DBNull throws.
                    Return CType(Me(Me.tableREL_LEITURA_GRUPO_A.MEDKVARKColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'MEDKVARK' na tabela 'REL_LEITURA_GRUPO_A' é DBNull.", e)
                End Try
            End Get
            Set
                ' Stores the Double in the MEDKVARK cell.
                Me(Me.tableREL_LEITURA_GRUPO_A.MEDKVARKColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Double access to ANTRESERV.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ANTRESERV() As Double
            Get
                Try 
                    ' Same Double read as the neighbouring properties; there is no default for a
                    ' null cell.
                    Return CType(Me(Me.tableREL_LEITURA_GRUPO_A.ANTRESERVColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'ANTRESERV' na tabela 'REL_LEITURA_GRUPO_A' é DBNull.", e)
                End Try
            End Get
            Set
                ' Stores the Double in the ANTRESERV cell.
                Me(Me.tableREL_LEITURA_GRUPO_A.ANTRESERVColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Decimal rather than Double, the only Decimal property here; a stored 2.5 returns 2.5
        ''' exactly.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ARREDONDA_TEMP() As Decimal
            Get
                Try 
                    ' CType converts the boxed cell to Decimal. In arithmetic with the Double
                    ' properties of this row, Visual Basic widens the result to Double, which
                    ' drops Decimal's exact representation.
                    Return CType(Me(Me.tableREL_LEITURA_GRUPO_A.ARREDONDA_TEMPColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'ARREDONDA_TEMP' na tabela 'REL_LEITURA_GRUPO_A' é DBNull"& _ 
                            ".", e)
                End Try
            End Get
            Set
                ' Stores the Decimal in the ARREDONDA_TEMP cell.
                Me(Me.tableREL_LEITURA_GRUPO_A.ARREDONDA_TEMPColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Double access to ATURESERV.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ATURESERV() As Double
            Get
                Try 
                    ' Reads and converts the ATURESERV cell, throwing on DBNull.
                    Return CType(Me(Me.tableREL_LEITURA_GRUPO_A.ATURESERVColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'ATURESERV' na tabela 'REL_LEITURA_GRUPO_A' é DBNull.", e)
                End Try
            End Get
            Set
                ' Stores the Double in the ATURESERV cell.
                Me(Me.tableREL_LEITURA_GRUPO_A.ATURESERVColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Integer access to COD_TIPO_MEDIDOR.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property COD_TIPO_MEDIDOR() As Integer
            Get
                Try 
                    ' Returns the stored Integer with no lookup or mapping of its value.
                    Return CType(Me(Me.tableREL_LEITURA_GRUPO_A.COD_TIPO_MEDIDORColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'COD_TIPO_MEDIDOR' na tabela 'REL_LEITURA_GRUPO_A' é DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                ' Stores the Integer in the COD_TIPO_MEDIDOR cell.
                Me(Me.tableREL_LEITURA_GRUPO_A.COD_TIPO_MEDIDORColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Date access to DTAUTODEC, the only Date property in this row.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DTAUTODEC() As Date
            Get
                Try 
                    ' A null cell throws rather than returning Date.MinValue, so a minimum date
                    ' from this getter is a value actually stored.
                    Return CType(Me(Me.tableREL_LEITURA_GRUPO_A.DTAUTODECColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'DTAUTODEC' na tabela 'REL_LEITURA_GRUPO_A' é DBNull.", e)
                End Try
            End Get
            Set
                ' Stores the Date in the DTAUTODEC cell.
                Me(Me.tableREL_LEITURA_GRUPO_A.DTAUTODECColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' String access to FLG_ALIQUOTADIF.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property FLG_ALIQUOTADIF() As String
            Get
                Try 
                    ' Returns the stored text as is, with no trimming or case change; DBNull
                    ' throws.
                    Return CType(Me(Me.tableREL_LEITURA_GRUPO_A.FLG_ALIQUOTADIFColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'FLG_ALIQUOTADIF' na tabela 'REL_LEITURA_GRUPO_A' é DBNul"& _ 
                            "l.", e)
                End Try
            End Get
            Set
                ' Stores the String in the FLG_ALIQUOTADIF cell.
                Me(Me.tableREL_LEITURA_GRUPO_A.FLG_ALIQUOTADIFColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' String access to ISENTOREATIVO.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ISENTOREATIVO() As String
            Get
                Try 
                    ' An empty string reads back as an empty string; only DBNull leads to
                    ' StrongTypingException.
                    Return CType(Me(Me.tableREL_LEITURA_GRUPO_A.ISENTOREATIVOColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'ISENTOREATIVO' na tabela 'REL_LEITURA_GRUPO_A' é DBNull"& _ 
                            ".", e)
                End Try
            End Get
            Set
                ' Stores the String in the ISENTOREATIVO cell.
                Me(Me.tableREL_LEITURA_GRUPO_A.ISENTOREATIVOColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' String access to MEDIMEC.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property MEDIMEC() As String
            Get
                Try 
                    ' Same String read as the other text columns.
                    Return CType(Me(Me.tableREL_LEITURA_GRUPO_A.MEDIMECColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'MEDIMEC' na tabela 'REL_LEITURA_GRUPO_A' é DBNull.", e)
                End Try
            End Get
            Set
                ' Stores the String in the MEDIMEC cell.
                Me(Me.tableREL_LEITURA_GRUPO_A.MEDIMECColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Double access to NOVAMECA.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property NOVAMECA() As Double
            Get
                Try 
                    ' Converts the NOVAMECA cell to Double; DBNull throws.
                    Return CType(Me(Me.tableREL_LEITURA_GRUPO_A.NOVAMECAColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'NOVAMECA' na tabela 'REL_LEITURA_GRUPO_A' é DBNull.", e)
                End Try
            End Get
            Set
                ' Stores the Double in the NOVAMECA cell.
                Me(Me.tableREL_LEITURA_GRUPO_A.NOVAMECAColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' String access to NUM_UNIVERSALIZACAO, kept as text, so leading zeros or non-digit
        ''' characters are returned exactly as stored.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property NUM_UNIVERSALIZACAO() As String
            Get
                Try 
                    ' Returns the cell's text; a DBNull cell fails the String conversion.
                    Return CType(Me(Me.tableREL_LEITURA_GRUPO_A.NUM_UNIVERSALIZACAOColumn),String)
                Catch e As Global.System.InvalidCastException
                    ' Like the others, this message joins two string pieces into one sentence
                    ' naming the column and the table.
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'NUM_UNIVERSALIZACAO' na tabela 'REL_LEITURA_GRUPO_A' é D"& _ 
                            "BNull.", e)
                End Try
            End Get
            Set
                ' Stores the String in the NUM_UNIVERSALIZACAO cell through the row indexer, with
                ' the same change events as every other setter here.
                Me(Me.tableREL_LEITURA_GRUPO_A.NUM_UNIVERSALIZACAOColumn) = value
            End Set
        End Property
        
    End Class
    
End Class
