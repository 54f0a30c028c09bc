Option Strict Off
Option Explicit On

Partial Public Class dsGlobal
    Inherits Global.System.Data.DataSet
    
    Partial Public Class REL_INADIMPLENCIARow
        Inherits Global.System.Data.DataRow
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property PER_11() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_INADIMPLENCIA.PER_11Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'PER_11' na tabela 'REL_INADIMPLENCIA' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_INADIMPLENCIA.PER_11Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property PER_12() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_INADIMPLENCIA.PER_12Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'PER_12' na tabela 'REL_INADIMPLENCIA' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_INADIMPLENCIA.PER_12Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property PER_13() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_INADIMPLENCIA.PER_13Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'PER_13' na tabela 'REL_INADIMPLENCIA' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_INADIMPLENCIA.PER_13Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property PER_14() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_INADIMPLENCIA.PER_14Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'PER_14' na tabela 'REL_INADIMPLENCIA' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_INADIMPLENCIA.PER_14Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property PER_15() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_INADIMPLENCIA.PER_15Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'PER_15' na tabela 'REL_INADIMPLENCIA' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_INADIMPLENCIA.PER_15Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property PER_16() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_INADIMPLENCIA.PER_16Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'PER_16' na tabela 'REL_INADIMPLENCIA' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_INADIMPLENCIA.PER_16Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property PER_17() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_INADIMPLENCIA.PER_17Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'PER_17' na tabela 'REL_INADIMPLENCIA' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_INADIMPLENCIA.PER_17Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property PER_18() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_INADIMPLENCIA.PER_18Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'PER_18' na tabela 'REL_INADIMPLENCIA' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_INADIMPLENCIA.PER_18Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property PER_19() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_INADIMPLENCIA.PER_19Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'PER_19' na tabela 'REL_INADIMPLENCIA' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_INADIMPLENCIA.PER_19Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property PER_20() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_INADIMPLENCIA.PER_20Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'PER_20' na tabela 'REL_INADIMPLENCIA' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_INADIMPLENCIA.PER_20Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property PER_21() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_INADIMPLENCIA.PER_21Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'PER_21' na tabela 'REL_INADIMPLENCIA' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_INADIMPLENCIA.PER_21Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property PER_22() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_INADIMPLENCIA.PER_22Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'PER_22' na tabela 'REL_INADIMPLENCIA' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_INADIMPLENCIA.PER_22Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property PER_23() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_INADIMPLENCIA.PER_23Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'PER_23' na tabela 'REL_INADIMPLENCIA' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_INADIMPLENCIA.PER_23Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property PER_24() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_INADIMPLENCIA.PER_24Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'PER_24' na tabela 'REL_INADIMPLENCIA' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_INADIMPLENCIA.PER_24Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property PER_25() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_INADIMPLENCIA.PER_25Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'PER_25' na tabela 'REL_INADIMPLENCIA' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_INADIMPLENCIA.PER_25Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property PER_26() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_INADIMPLENCIA.PER_26Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'PER_26' na tabela 'REL_INADIMPLENCIA' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_INADIMPLENCIA.PER_26Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property PER_27() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_INADIMPLENCIA.PER_27Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'PER_27' na tabela 'REL_INADIMPLENCIA' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_INADIMPLENCIA.PER_27Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property PER_28() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_INADIMPLENCIA.PER_28Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'PER_28' na tabela 'REL_INADIMPLENCIA' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_INADIMPLENCIA.PER_28Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property PER_29() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_INADIMPLENCIA.PER_29Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'PER_29' na tabela 'REL_INADIMPLENCIA' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_INADIMPLENCIA.PER_29Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property PER_30() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_INADIMPLENCIA.PER_30Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'PER_30' na tabela 'REL_INADIMPLENCIA' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_INADIMPLENCIA.PER_30Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property PER_31() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_INADIMPLENCIA.PER_31Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'PER_31' na tabela 'REL_INADIMPLENCIA' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_INADIMPLENCIA.PER_31Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property PER_32() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_INADIMPLENCIA.PER_32Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'PER_32' na tabela 'REL_INADIMPLENCIA' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_INADIMPLENCIA.PER_32Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property PER_33() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_INADIMPLENCIA.PER_33Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'PER_33' na tabela 'REL_INADIMPLENCIA' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_INADIMPLENCIA.PER_33Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property PER_34() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_INADIMPLENCIA.PER_34Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'PER_34' na tabela 'REL_INADIMPLENCIA' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_INADIMPLENCIA.PER_34Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property PER_35() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_INADIMPLENCIA.PER_35Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'PER_35' na tabela 'REL_INADIMPLENCIA' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_INADIMPLENCIA.PER_35Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property PER_36() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_INADIMPLENCIA.PER_36Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'PER_36' na tabela 'REL_INADIMPLENCIA' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_INADIMPLENCIA.PER_36Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property FAT_00() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_INADIMPLENCIA.FAT_00Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'FAT_00' na tabela 'REL_INADIMPLENCIA' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_INADIMPLENCIA.FAT_00Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property FAT_01() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_INADIMPLENCIA.FAT_01Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'FAT_01' na tabela 'REL_INADIMPLENCIA' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_INADIMPLENCIA.FAT_01Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property FAT_02() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_INADIMPLENCIA.FAT_02Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'FAT_02' na tabela 'REL_INADIMPLENCIA' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_INADIMPLENCIA.FAT_02Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property FAT_03() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_INADIMPLENCIA.FAT_03Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'FAT_03' na tabela 'REL_INADIMPLENCIA' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_INADIMPLENCIA.FAT_03Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property FAT_04() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_INADIMPLENCIA.FAT_04Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'FAT_04' na tabela 'REL_INADIMPLENCIA' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_INADIMPLENCIA.FAT_04Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property FAT_05() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_INADIMPLENCIA.FAT_05Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'FAT_05' na tabela 'REL_INADIMPLENCIA' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_INADIMPLENCIA.FAT_05Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property FAT_06() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_INADIMPLENCIA.FAT_06Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'FAT_06' na tabela 'REL_INADIMPLENCIA' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_INADIMPLENCIA.FAT_06Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property FAT_07() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_INADIMPLENCIA.FAT_07Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'FAT_07' na tabela 'REL_INADIMPLENCIA' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_INADIMPLENCIA.FAT_07Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property FAT_08() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_INADIMPLENCIA.FAT_08Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'FAT_08' na tabela 'REL_INADIMPLENCIA' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_INADIMPLENCIA.FAT_08Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property FAT_09() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_INADIMPLENCIA.FAT_09Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'FAT_09' na tabela 'REL_INADIMPLENCIA' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_INADIMPLENCIA.FAT_09Column) = value
            End Set
        End Property
        
    End Class
    
End Class
