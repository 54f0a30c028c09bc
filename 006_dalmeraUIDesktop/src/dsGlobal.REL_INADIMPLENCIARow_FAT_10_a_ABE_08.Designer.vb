Option Strict Off
Option Explicit On

Partial Public Class dsGlobal
    Inherits Global.System.Data.DataSet
    
    Partial Public Class REL_INADIMPLENCIARow
        Inherits Global.System.Data.DataRow
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property FAT_10() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_INADIMPLENCIA.FAT_10Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'FAT_10' na tabela 'REL_INADIMPLENCIA' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_INADIMPLENCIA.FAT_10Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property FAT_11() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_INADIMPLENCIA.FAT_11Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'FAT_11' na tabela 'REL_INADIMPLENCIA' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_INADIMPLENCIA.FAT_11Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property FAT_12() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_INADIMPLENCIA.FAT_12Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'FAT_12' na tabela 'REL_INADIMPLENCIA' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_INADIMPLENCIA.FAT_12Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property FAT_13() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_INADIMPLENCIA.FAT_13Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'FAT_13' na tabela 'REL_INADIMPLENCIA' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_INADIMPLENCIA.FAT_13Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property FAT_14() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_INADIMPLENCIA.FAT_14Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'FAT_14' na tabela 'REL_INADIMPLENCIA' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_INADIMPLENCIA.FAT_14Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property FAT_15() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_INADIMPLENCIA.FAT_15Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'FAT_15' na tabela 'REL_INADIMPLENCIA' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_INADIMPLENCIA.FAT_15Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property FAT_16() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_INADIMPLENCIA.FAT_16Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'FAT_16' na tabela 'REL_INADIMPLENCIA' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_INADIMPLENCIA.FAT_16Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property FAT_17() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_INADIMPLENCIA.FAT_17Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'FAT_17' na tabela 'REL_INADIMPLENCIA' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_INADIMPLENCIA.FAT_17Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property FAT_18() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_INADIMPLENCIA.FAT_18Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'FAT_18' na tabela 'REL_INADIMPLENCIA' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_INADIMPLENCIA.FAT_18Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property FAT_19() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_INADIMPLENCIA.FAT_19Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'FAT_19' na tabela 'REL_INADIMPLENCIA' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_INADIMPLENCIA.FAT_19Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property FAT_20() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_INADIMPLENCIA.FAT_20Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'FAT_20' na tabela 'REL_INADIMPLENCIA' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_INADIMPLENCIA.FAT_20Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property FAT_21() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_INADIMPLENCIA.FAT_21Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'FAT_21' na tabela 'REL_INADIMPLENCIA' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_INADIMPLENCIA.FAT_21Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property FAT_22() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_INADIMPLENCIA.FAT_22Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'FAT_22' na tabela 'REL_INADIMPLENCIA' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_INADIMPLENCIA.FAT_22Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property FAT_23() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_INADIMPLENCIA.FAT_23Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'FAT_23' na tabela 'REL_INADIMPLENCIA' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_INADIMPLENCIA.FAT_23Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property FAT_24() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_INADIMPLENCIA.FAT_24Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'FAT_24' na tabela 'REL_INADIMPLENCIA' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_INADIMPLENCIA.FAT_24Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property FAT_25() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_INADIMPLENCIA.FAT_25Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'FAT_25' na tabela 'REL_INADIMPLENCIA' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_INADIMPLENCIA.FAT_25Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property FAT_26() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_INADIMPLENCIA.FAT_26Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'FAT_26' na tabela 'REL_INADIMPLENCIA' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_INADIMPLENCIA.FAT_26Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property FAT_27() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_INADIMPLENCIA.FAT_27Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'FAT_27' na tabela 'REL_INADIMPLENCIA' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_INADIMPLENCIA.FAT_27Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property FAT_28() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_INADIMPLENCIA.FAT_28Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'FAT_28' na tabela 'REL_INADIMPLENCIA' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_INADIMPLENCIA.FAT_28Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property FAT_29() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_INADIMPLENCIA.FAT_29Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'FAT_29' na tabela 'REL_INADIMPLENCIA' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_INADIMPLENCIA.FAT_29Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property FAT_30() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_INADIMPLENCIA.FAT_30Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'FAT_30' na tabela 'REL_INADIMPLENCIA' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_INADIMPLENCIA.FAT_30Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property FAT_31() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_INADIMPLENCIA.FAT_31Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'FAT_31' na tabela 'REL_INADIMPLENCIA' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_INADIMPLENCIA.FAT_31Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property FAT_32() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_INADIMPLENCIA.FAT_32Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'FAT_32' na tabela 'REL_INADIMPLENCIA' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_INADIMPLENCIA.FAT_32Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property FAT_33() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_INADIMPLENCIA.FAT_33Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'FAT_33' na tabela 'REL_INADIMPLENCIA' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_INADIMPLENCIA.FAT_33Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property FAT_34() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_INADIMPLENCIA.FAT_34Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'FAT_34' na tabela 'REL_INADIMPLENCIA' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_INADIMPLENCIA.FAT_34Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property FAT_35() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_INADIMPLENCIA.FAT_35Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'FAT_35' na tabela 'REL_INADIMPLENCIA' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_INADIMPLENCIA.FAT_35Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property FAT_36() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_INADIMPLENCIA.FAT_36Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'FAT_36' na tabela 'REL_INADIMPLENCIA' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_INADIMPLENCIA.FAT_36Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ABE_00() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_INADIMPLENCIA.ABE_00Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'ABE_00' na tabela 'REL_INADIMPLENCIA' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_INADIMPLENCIA.ABE_00Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ABE_01() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_INADIMPLENCIA.ABE_01Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'ABE_01' na tabela 'REL_INADIMPLENCIA' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_INADIMPLENCIA.ABE_01Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ABE_02() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_INADIMPLENCIA.ABE_02Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'ABE_02' na tabela 'REL_INADIMPLENCIA' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_INADIMPLENCIA.ABE_02Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ABE_03() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_INADIMPLENCIA.ABE_03Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'ABE_03' na tabela 'REL_INADIMPLENCIA' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_INADIMPLENCIA.ABE_03Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ABE_04() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_INADIMPLENCIA.ABE_04Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'ABE_04' na tabela 'REL_INADIMPLENCIA' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_INADIMPLENCIA.ABE_04Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ABE_05() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_INADIMPLENCIA.ABE_05Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'ABE_05' na tabela 'REL_INADIMPLENCIA' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_INADIMPLENCIA.ABE_05Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ABE_06() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_INADIMPLENCIA.ABE_06Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'ABE_06' na tabela 'REL_INADIMPLENCIA' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_INADIMPLENCIA.ABE_06Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ABE_07() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_INADIMPLENCIA.ABE_07Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'ABE_07' na tabela 'REL_INADIMPLENCIA' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_INADIMPLENCIA.ABE_07Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ABE_08() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_INADIMPLENCIA.ABE_08Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'ABE_08' na tabela 'REL_INADIMPLENCIA' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_INADIMPLENCIA.ABE_08Column) = value
            End Set
        End Property
        
    End Class
    
End Class
