Option Strict Off
Option Explicit On

Partial Public Class dsGlobal
    Inherits Global.System.Data.DataSet
    
    Partial Public Class REL_FECHAMENTO_FATURAMENTO_1Row
        Inherits Global.System.Data.DataRow
        
        Private tableREL_FECHAMENTO_FATURAMENTO_1 As REL_FECHAMENTO_FATURAMENTO_1DataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GRUPO127() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO127Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'GRUPO127' na tabela 'REL_FECHAMENTO_FATURAMENTO_1' é DB"& _ 
                            "Null.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO127Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GRUPO128() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO128Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'GRUPO128' na tabela 'REL_FECHAMENTO_FATURAMENTO_1' é DB"& _ 
                            "Null.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO128Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GRUPO129() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO129Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'GRUPO129' na tabela 'REL_FECHAMENTO_FATURAMENTO_1' é DB"& _ 
                            "Null.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO129Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GRUPO130() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO130Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'GRUPO130' na tabela 'REL_FECHAMENTO_FATURAMENTO_1' é DB"& _ 
                            "Null.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO130Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GRUPO131() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO131Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'GRUPO131' na tabela 'REL_FECHAMENTO_FATURAMENTO_1' é DB"& _ 
                            "Null.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO131Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GRUPO132() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO132Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'GRUPO132' na tabela 'REL_FECHAMENTO_FATURAMENTO_1' é DB"& _ 
                            "Null.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO132Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GRUPO133() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO133Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'GRUPO133' na tabela 'REL_FECHAMENTO_FATURAMENTO_1' é DB"& _ 
                            "Null.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO133Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GRUPO134() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO134Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'GRUPO134' na tabela 'REL_FECHAMENTO_FATURAMENTO_1' é DB"& _ 
                            "Null.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO134Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GRUPO135() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO135Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'GRUPO135' na tabela 'REL_FECHAMENTO_FATURAMENTO_1' é DB"& _ 
                            "Null.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO135Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GRUPO136() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO136Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'GRUPO136' na tabela 'REL_FECHAMENTO_FATURAMENTO_1' é DB"& _ 
                            "Null.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO136Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GRUPO137() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO137Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'GRUPO137' na tabela 'REL_FECHAMENTO_FATURAMENTO_1' é DB"& _ 
                            "Null.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO137Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GRUPO138() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO138Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'GRUPO138' na tabela 'REL_FECHAMENTO_FATURAMENTO_1' é DB"& _ 
                            "Null.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO138Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GRUPO139() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO139Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'GRUPO139' na tabela 'REL_FECHAMENTO_FATURAMENTO_1' é DB"& _ 
                            "Null.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO139Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GRUPO140() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO140Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'GRUPO140' na tabela 'REL_FECHAMENTO_FATURAMENTO_1' é DB"& _ 
                            "Null.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO140Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GRUPO141() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO141Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'GRUPO141' na tabela 'REL_FECHAMENTO_FATURAMENTO_1' é DB"& _ 
                            "Null.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO141Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GRUPO142() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO142Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'GRUPO142' na tabela 'REL_FECHAMENTO_FATURAMENTO_1' é DB"& _ 
                            "Null.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO142Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GRUPO143() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO143Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'GRUPO143' na tabela 'REL_FECHAMENTO_FATURAMENTO_1' é DB"& _ 
                            "Null.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO143Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GRUPO144() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO144Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'GRUPO144' na tabela 'REL_FECHAMENTO_FATURAMENTO_1' é DB"& _ 
                            "Null.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO144Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GRUPO145() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO145Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'GRUPO145' na tabela 'REL_FECHAMENTO_FATURAMENTO_1' é DB"& _ 
                            "Null.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO145Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GRUPO146() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO146Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'GRUPO146' na tabela 'REL_FECHAMENTO_FATURAMENTO_1' é DB"& _ 
                            "Null.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO146Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GRUPO147() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO147Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'GRUPO147' na tabela 'REL_FECHAMENTO_FATURAMENTO_1' é DB"& _ 
                            "Null.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO147Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GRUPO148() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO148Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'GRUPO148' na tabela 'REL_FECHAMENTO_FATURAMENTO_1' é DB"& _ 
                            "Null.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO148Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GRUPO149() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO149Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'GRUPO149' na tabela 'REL_FECHAMENTO_FATURAMENTO_1' é DB"& _ 
                            "Null.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO149Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GRUPO150() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO150Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'GRUPO150' na tabela 'REL_FECHAMENTO_FATURAMENTO_1' é DB"& _ 
                            "Null.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO150Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GRUPO151() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO151Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'GRUPO151' na tabela 'REL_FECHAMENTO_FATURAMENTO_1' é DB"& _ 
                            "Null.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO151Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GRUPO152() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO152Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'GRUPO152' na tabela 'REL_FECHAMENTO_FATURAMENTO_1' é DB"& _ 
                            "Null.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO152Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GRUPO153() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO153Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'GRUPO153' na tabela 'REL_FECHAMENTO_FATURAMENTO_1' é DB"& _ 
                            "Null.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO153Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GRUPO154() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO154Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'GRUPO154' na tabela 'REL_FECHAMENTO_FATURAMENTO_1' é DB"& _ 
                            "Null.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO154Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GRUPO155() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO155Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'GRUPO155' na tabela 'REL_FECHAMENTO_FATURAMENTO_1' é DB"& _ 
                            "Null.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO155Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GRUPO156() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO156Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'GRUPO156' na tabela 'REL_FECHAMENTO_FATURAMENTO_1' é DB"& _ 
                            "Null.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO156Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GRUPO157() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO157Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'GRUPO157' na tabela 'REL_FECHAMENTO_FATURAMENTO_1' é DB"& _ 
                            "Null.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO157Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GRUPO158() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO158Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'GRUPO158' na tabela 'REL_FECHAMENTO_FATURAMENTO_1' é DB"& _ 
                            "Null.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO158Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GRUPO159() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO159Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'GRUPO159' na tabela 'REL_FECHAMENTO_FATURAMENTO_1' é DB"& _ 
                            "Null.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO159Column) = value
            End Set
        End Property
        
    End Class
    
End Class
