Option Strict Off
Option Explicit On

Partial Public Class dsGlobal
    Inherits Global.System.Data.DataSet
    
    Partial Public Class REL_INADIMPLENCIARow
        Inherits Global.System.Data.DataRow
        
        Private tableREL_INADIMPLENCIA As REL_INADIMPLENCIADataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property MES_12() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_INADIMPLENCIA.MES_12Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'MES_12' na tabela 'REL_INADIMPLENCIA' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_INADIMPLENCIA.MES_12Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property MES_13() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_INADIMPLENCIA.MES_13Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'MES_13' na tabela 'REL_INADIMPLENCIA' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_INADIMPLENCIA.MES_13Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property MES_14() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_INADIMPLENCIA.MES_14Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'MES_14' na tabela 'REL_INADIMPLENCIA' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_INADIMPLENCIA.MES_14Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property MES_15() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_INADIMPLENCIA.MES_15Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'MES_15' na tabela 'REL_INADIMPLENCIA' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_INADIMPLENCIA.MES_15Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property MES_16() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_INADIMPLENCIA.MES_16Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'MES_16' na tabela 'REL_INADIMPLENCIA' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_INADIMPLENCIA.MES_16Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property MES_17() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_INADIMPLENCIA.MES_17Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'MES_17' na tabela 'REL_INADIMPLENCIA' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_INADIMPLENCIA.MES_17Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property MES_18() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_INADIMPLENCIA.MES_18Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'MES_18' na tabela 'REL_INADIMPLENCIA' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_INADIMPLENCIA.MES_18Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property MES_19() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_INADIMPLENCIA.MES_19Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'MES_19' na tabela 'REL_INADIMPLENCIA' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_INADIMPLENCIA.MES_19Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property MES_20() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_INADIMPLENCIA.MES_20Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'MES_20' na tabela 'REL_INADIMPLENCIA' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_INADIMPLENCIA.MES_20Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property MES_21() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_INADIMPLENCIA.MES_21Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'MES_21' na tabela 'REL_INADIMPLENCIA' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_INADIMPLENCIA.MES_21Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property MES_22() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_INADIMPLENCIA.MES_22Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'MES_22' na tabela 'REL_INADIMPLENCIA' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_INADIMPLENCIA.MES_22Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property MES_23() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_INADIMPLENCIA.MES_23Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'MES_23' na tabela 'REL_INADIMPLENCIA' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_INADIMPLENCIA.MES_23Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property MES_24() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_INADIMPLENCIA.MES_24Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'MES_24' na tabela 'REL_INADIMPLENCIA' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_INADIMPLENCIA.MES_24Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property MES_25() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_INADIMPLENCIA.MES_25Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'MES_25' na tabela 'REL_INADIMPLENCIA' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_INADIMPLENCIA.MES_25Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property MES_26() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_INADIMPLENCIA.MES_26Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'MES_26' na tabela 'REL_INADIMPLENCIA' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_INADIMPLENCIA.MES_26Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property MES_27() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_INADIMPLENCIA.MES_27Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'MES_27' na tabela 'REL_INADIMPLENCIA' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_INADIMPLENCIA.MES_27Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property MES_28() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_INADIMPLENCIA.MES_28Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'MES_28' na tabela 'REL_INADIMPLENCIA' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_INADIMPLENCIA.MES_28Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property MES_29() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_INADIMPLENCIA.MES_29Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'MES_29' na tabela 'REL_INADIMPLENCIA' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_INADIMPLENCIA.MES_29Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property MES_30() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_INADIMPLENCIA.MES_30Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'MES_30' na tabela 'REL_INADIMPLENCIA' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_INADIMPLENCIA.MES_30Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property MES_31() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_INADIMPLENCIA.MES_31Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'MES_31' na tabela 'REL_INADIMPLENCIA' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_INADIMPLENCIA.MES_31Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property MES_32() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_INADIMPLENCIA.MES_32Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'MES_32' na tabela 'REL_INADIMPLENCIA' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_INADIMPLENCIA.MES_32Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property MES_33() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_INADIMPLENCIA.MES_33Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'MES_33' na tabela 'REL_INADIMPLENCIA' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_INADIMPLENCIA.MES_33Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property MES_34() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_INADIMPLENCIA.MES_34Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'MES_34' na tabela 'REL_INADIMPLENCIA' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_INADIMPLENCIA.MES_34Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property MES_35() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_INADIMPLENCIA.MES_35Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'MES_35' na tabela 'REL_INADIMPLENCIA' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_INADIMPLENCIA.MES_35Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property MES_36() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_INADIMPLENCIA.MES_36Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'MES_36' na tabela 'REL_INADIMPLENCIA' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_INADIMPLENCIA.MES_36Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property PER_00() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_INADIMPLENCIA.PER_00Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'PER_00' na tabela 'REL_INADIMPLENCIA' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_INADIMPLENCIA.PER_00Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property PER_01() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_INADIMPLENCIA.PER_01Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'PER_01' na tabela 'REL_INADIMPLENCIA' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_INADIMPLENCIA.PER_01Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property PER_02() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_INADIMPLENCIA.PER_02Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'PER_02' na tabela 'REL_INADIMPLENCIA' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_INADIMPLENCIA.PER_02Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property PER_03() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_INADIMPLENCIA.PER_03Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'PER_03' na tabela 'REL_INADIMPLENCIA' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_INADIMPLENCIA.PER_03Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property PER_04() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_INADIMPLENCIA.PER_04Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'PER_04' na tabela 'REL_INADIMPLENCIA' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_INADIMPLENCIA.PER_04Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property PER_05() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_INADIMPLENCIA.PER_05Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'PER_05' na tabela 'REL_INADIMPLENCIA' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_INADIMPLENCIA.PER_05Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property PER_06() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_INADIMPLENCIA.PER_06Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'PER_06' na tabela 'REL_INADIMPLENCIA' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_INADIMPLENCIA.PER_06Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property PER_07() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_INADIMPLENCIA.PER_07Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'PER_07' na tabela 'REL_INADIMPLENCIA' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_INADIMPLENCIA.PER_07Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property PER_08() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_INADIMPLENCIA.PER_08Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'PER_08' na tabela 'REL_INADIMPLENCIA' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_INADIMPLENCIA.PER_08Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property PER_09() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_INADIMPLENCIA.PER_09Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'PER_09' na tabela 'REL_INADIMPLENCIA' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_INADIMPLENCIA.PER_09Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property PER_10() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_INADIMPLENCIA.PER_10Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'PER_10' na tabela 'REL_INADIMPLENCIA' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_INADIMPLENCIA.PER_10Column) = value
            End Set
        End Property
        
    End Class
    
End Class
