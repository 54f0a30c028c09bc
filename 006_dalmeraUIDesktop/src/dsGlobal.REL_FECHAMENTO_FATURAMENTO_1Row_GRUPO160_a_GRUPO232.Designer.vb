Option Strict Off
Option Explicit On

Partial Public Class dsGlobal
    Inherits Global.System.Data.DataSet
    
    Partial Public Class REL_FECHAMENTO_FATURAMENTO_1Row
        Inherits Global.System.Data.DataRow
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GRUPO160() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO160Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'GRUPO160' na tabela 'REL_FECHAMENTO_FATURAMENTO_1' é DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO160Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GRUPO201() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO201Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'GRUPO201' na tabela 'REL_FECHAMENTO_FATURAMENTO_1' é DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO201Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GRUPO202() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO202Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'GRUPO202' na tabela 'REL_FECHAMENTO_FATURAMENTO_1' é DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO202Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GRUPO203() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO203Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'GRUPO203' na tabela 'REL_FECHAMENTO_FATURAMENTO_1' é DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO203Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GRUPO204() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO204Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'GRUPO204' na tabela 'REL_FECHAMENTO_FATURAMENTO_1' é DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO204Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GRUPO205() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO205Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'GRUPO205' na tabela 'REL_FECHAMENTO_FATURAMENTO_1' é DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO205Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GRUPO206() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO206Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'GRUPO206' na tabela 'REL_FECHAMENTO_FATURAMENTO_1' é DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO206Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GRUPO207() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO207Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'GRUPO207' na tabela 'REL_FECHAMENTO_FATURAMENTO_1' é DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO207Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GRUPO208() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO208Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'GRUPO208' na tabela 'REL_FECHAMENTO_FATURAMENTO_1' é DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO208Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GRUPO209() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO209Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'GRUPO209' na tabela 'REL_FECHAMENTO_FATURAMENTO_1' é DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO209Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GRUPO210() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO210Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'GRUPO210' na tabela 'REL_FECHAMENTO_FATURAMENTO_1' é DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO210Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GRUPO211() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO211Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'GRUPO211' na tabela 'REL_FECHAMENTO_FATURAMENTO_1' é DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO211Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GRUPO212() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO212Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'GRUPO212' na tabela 'REL_FECHAMENTO_FATURAMENTO_1' é DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO212Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GRUPO213() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO213Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'GRUPO213' na tabela 'REL_FECHAMENTO_FATURAMENTO_1' é DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO213Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GRUPO214() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO214Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'GRUPO214' na tabela 'REL_FECHAMENTO_FATURAMENTO_1' é DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO214Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GRUPO215() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO215Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'GRUPO215' na tabela 'REL_FECHAMENTO_FATURAMENTO_1' é DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO215Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GRUPO216() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO216Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'GRUPO216' na tabela 'REL_FECHAMENTO_FATURAMENTO_1' é DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO216Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GRUPO217() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO217Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'GRUPO217' na tabela 'REL_FECHAMENTO_FATURAMENTO_1' é DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO217Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GRUPO218() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO218Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'GRUPO218' na tabela 'REL_FECHAMENTO_FATURAMENTO_1' é DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO218Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GRUPO219() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO219Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'GRUPO219' na tabela 'REL_FECHAMENTO_FATURAMENTO_1' é DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO219Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GRUPO220() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO220Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'GRUPO220' na tabela 'REL_FECHAMENTO_FATURAMENTO_1' é DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO220Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GRUPO221() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO221Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'GRUPO221' na tabela 'REL_FECHAMENTO_FATURAMENTO_1' é DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO221Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GRUPO222() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO222Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'GRUPO222' na tabela 'REL_FECHAMENTO_FATURAMENTO_1' é DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO222Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GRUPO223() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO223Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'GRUPO223' na tabela 'REL_FECHAMENTO_FATURAMENTO_1' é DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO223Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GRUPO224() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO224Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'GRUPO224' na tabela 'REL_FECHAMENTO_FATURAMENTO_1' é DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO224Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GRUPO225() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO225Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'GRUPO225' na tabela 'REL_FECHAMENTO_FATURAMENTO_1' é DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO225Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GRUPO226() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO226Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'GRUPO226' na tabela 'REL_FECHAMENTO_FATURAMENTO_1' é DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO226Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GRUPO227() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO227Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'GRUPO227' na tabela 'REL_FECHAMENTO_FATURAMENTO_1' é DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO227Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GRUPO228() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO228Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'GRUPO228' na tabela 'REL_FECHAMENTO_FATURAMENTO_1' é DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO228Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GRUPO229() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO229Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'GRUPO229' na tabela 'REL_FECHAMENTO_FATURAMENTO_1' é DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO229Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GRUPO230() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO230Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'GRUPO230' na tabela 'REL_FECHAMENTO_FATURAMENTO_1' é DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO230Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GRUPO231() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO231Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'GRUPO231' na tabela 'REL_FECHAMENTO_FATURAMENTO_1' é DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO231Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GRUPO232() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO232Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'GRUPO232' na tabela 'REL_FECHAMENTO_FATURAMENTO_1' é DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO232Column) = value
            End Set
        End Property
        
    End Class
    
End Class
