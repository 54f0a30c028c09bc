Option Strict Off
Option Explicit On

Partial Public Class dsGlobal
    Inherits Global.System.Data.DataSet
    
    Partial Public Class REL_FATURA_PRITAVEX_GRUPO_B_BRow
        Inherits Global.System.Data.DataRow
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property MESANO2() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_B_B.MESANO2Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'MESANO2' na tabela 'REL_FATURA_PRITAVEX_GRUPO_B_B' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_B_B.MESANO2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property MESANO3() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_B_B.MESANO3Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'MESANO3' na tabela 'REL_FATURA_PRITAVEX_GRUPO_B_B' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_B_B.MESANO3Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property MESANO4() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_B_B.MESANO4Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'MESANO4' na tabela 'REL_FATURA_PRITAVEX_GRUPO_B_B' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_B_B.MESANO4Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property MESANO5() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_B_B.MESANO5Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'MESANO5' na tabela 'REL_FATURA_PRITAVEX_GRUPO_B_B' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_B_B.MESANO5Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property MESANO6() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_B_B.MESANO6Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'MESANO6' na tabela 'REL_FATURA_PRITAVEX_GRUPO_B_B' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_B_B.MESANO6Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property MESANO7() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_B_B.MESANO7Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'MESANO7' na tabela 'REL_FATURA_PRITAVEX_GRUPO_B_B' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_B_B.MESANO7Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property MESANO8() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_B_B.MESANO8Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'MESANO8' na tabela 'REL_FATURA_PRITAVEX_GRUPO_B_B' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_B_B.MESANO8Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property MESANO9() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_B_B.MESANO9Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'MESANO9' na tabela 'REL_FATURA_PRITAVEX_GRUPO_B_B' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_B_B.MESANO9Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property MESANO10() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_B_B.MESANO10Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'MESANO10' na tabela 'REL_FATURA_PRITAVEX_GRUPO_B_B' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_B_B.MESANO10Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property MESANO11() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_B_B.MESANO11Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'MESANO11' na tabela 'REL_FATURA_PRITAVEX_GRUPO_B_B' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_B_B.MESANO11Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property CONSUMO0() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_B_B.CONSUMO0Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'CONSUMO0' na tabela 'REL_FATURA_PRITAVEX_GRUPO_B_B' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_B_B.CONSUMO0Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property CONSUMO1() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_B_B.CONSUMO1Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'CONSUMO1' na tabela 'REL_FATURA_PRITAVEX_GRUPO_B_B' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_B_B.CONSUMO1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property CONSUMO2() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_B_B.CONSUMO2Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'CONSUMO2' na tabela 'REL_FATURA_PRITAVEX_GRUPO_B_B' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_B_B.CONSUMO2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property CONSUMO3() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_B_B.CONSUMO3Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'CONSUMO3' na tabela 'REL_FATURA_PRITAVEX_GRUPO_B_B' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_B_B.CONSUMO3Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property CONSUMO4() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_B_B.CONSUMO4Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'CONSUMO4' na tabela 'REL_FATURA_PRITAVEX_GRUPO_B_B' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_B_B.CONSUMO4Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property CONSUMO5() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_B_B.CONSUMO5Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'CONSUMO5' na tabela 'REL_FATURA_PRITAVEX_GRUPO_B_B' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_B_B.CONSUMO5Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property CONSUMO6() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_B_B.CONSUMO6Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'CONSUMO6' na tabela 'REL_FATURA_PRITAVEX_GRUPO_B_B' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_B_B.CONSUMO6Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property CONSUMO7() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_B_B.CONSUMO7Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'CONSUMO7' na tabela 'REL_FATURA_PRITAVEX_GRUPO_B_B' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_B_B.CONSUMO7Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property CONSUMO8() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_B_B.CONSUMO8Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'CONSUMO8' na tabela 'REL_FATURA_PRITAVEX_GRUPO_B_B' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_B_B.CONSUMO8Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property CONSUMO9() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_B_B.CONSUMO9Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'CONSUMO9' na tabela 'REL_FATURA_PRITAVEX_GRUPO_B_B' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_B_B.CONSUMO9Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property CONSUMO10() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_B_B.CONSUMO10Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'CONSUMO10' na tabela 'REL_FATURA_PRITAVEX_GRUPO_B_B' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_B_B.CONSUMO10Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property CONSUMO11() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_B_B.CONSUMO11Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'CONSUMO11' na tabela 'REL_FATURA_PRITAVEX_GRUPO_B_B' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_B_B.CONSUMO11Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DATAPAG0() As Date
            Get
                Try 
                    Return CType(Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_B_B.DATAPAG0Column),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'DATAPAG0' na tabela 'REL_FATURA_PRITAVEX_GRUPO_B_B' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_B_B.DATAPAG0Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DATAPAG1() As Date
            Get
                Try 
                    Return CType(Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_B_B.DATAPAG1Column),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'DATAPAG1' na tabela 'REL_FATURA_PRITAVEX_GRUPO_B_B' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_B_B.DATAPAG1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DATAPAG2() As Date
            Get
                Try 
                    Return CType(Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_B_B.DATAPAG2Column),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'DATAPAG2' na tabela 'REL_FATURA_PRITAVEX_GRUPO_B_B' é DBNull."& _ 
                            "", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_B_B.DATAPAG2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DATAPAG3() As Date
            Get
                Try 
                    Return CType(Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_B_B.DATAPAG3Column),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'DATAPAG3' na tabela 'REL_FATURA_PRITAVEX_GRUPO_B_B' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_B_B.DATAPAG3Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DATAPAG4() As Date
            Get
                Try 
                    Return CType(Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_B_B.DATAPAG4Column),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'DATAPAG4' na tabela 'REL_FATURA_PRITAVEX_GRUPO_B_B' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_B_B.DATAPAG4Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DATAPAG5() As Date
            Get
                Try 
                    Return CType(Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_B_B.DATAPAG5Column),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'DATAPAG5' na tabela 'REL_FATURA_PRITAVEX_GRUPO_B_B' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_B_B.DATAPAG5Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DATAPAG6() As Date
            Get
                Try 
                    Return CType(Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_B_B.DATAPAG6Column),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'DATAPAG6' na tabela 'REL_FATURA_PRITAVEX_GRUPO_B_B' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_B_B.DATAPAG6Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DATAPAG7() As Date
            Get
                Try 
                    Return CType(Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_B_B.DATAPAG7Column),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'DATAPAG7' na tabela 'REL_FATURA_PRITAVEX_GRUPO_B_B' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_B_B.DATAPAG7Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DATAPAG8() As Date
            Get
                Try 
                    Return CType(Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_B_B.DATAPAG8Column),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'DATAPAG8' na tabela 'REL_FATURA_PRITAVEX_GRUPO_B_B' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_B_B.DATAPAG8Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DATAPAG9() As Date
            Get
                Try 
                    Return CType(Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_B_B.DATAPAG9Column),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'DATAPAG9' na tabela 'REL_FATURA_PRITAVEX_GRUPO_B_B' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_B_B.DATAPAG9Column) = value
            End Set
        End Property
        
    End Class
    
End Class
