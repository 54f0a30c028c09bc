Option Strict Off
Option Explicit On

Partial Public Class dsGlobal
    Inherits Global.System.Data.DataSet
    
    Partial Public Class REL_FECHAMENTO_FATURAMENTO_1Row
        Inherits Global.System.Data.DataRow
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GRUPO308() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO308Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'GRUPO308' na tabela 'REL_FECHAMENTO_FATURAMENTO_1' é "& _ 
                            "DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO308Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GRUPO309() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO309Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'GRUPO309' na tabela 'REL_FECHAMENTO_FATURAMENTO_1' é "& _ 
                            "DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO309Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GRUPO310() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO310Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'GRUPO310' na tabela 'REL_FECHAMENTO_FATURAMENTO_1' é "& _ 
                            "DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO310Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GRUPO311() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO311Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'GRUPO311' na tabela 'REL_FECHAMENTO_FATURAMENTO_1' é "& _ 
                            "DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO311Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GRUPO312() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO312Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'GRUPO312' na tabela 'REL_FECHAMENTO_FATURAMENTO_1' é "& _ 
                            "DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO312Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GRUPO313() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO313Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'GRUPO313' na tabela 'REL_FECHAMENTO_FATURAMENTO_1' é "& _ 
                            "DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO313Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GRUPO314() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO314Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'GRUPO314' na tabela 'REL_FECHAMENTO_FATURAMENTO_1' é "& _ 
                            "DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO314Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GRUPO315() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO315Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'GRUPO315' na tabela 'REL_FECHAMENTO_FATURAMENTO_1' é "& _ 
                            "DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO315Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GRUPO316() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO316Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'GRUPO316' na tabela 'REL_FECHAMENTO_FATURAMENTO_1' é "& _ 
                            "DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO316Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GRUPO317() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO317Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'GRUPO317' na tabela 'REL_FECHAMENTO_FATURAMENTO_1' é "& _ 
                            "DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO317Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GRUPO318() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO318Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'GRUPO318' na tabela 'REL_FECHAMENTO_FATURAMENTO_1' é "& _ 
                            "DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO318Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GRUPO319() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO319Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'GRUPO319' na tabela 'REL_FECHAMENTO_FATURAMENTO_1' é "& _ 
                            "DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO319Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GRUPO320() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO320Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'GRUPO320' na tabela 'REL_FECHAMENTO_FATURAMENTO_1' é "& _ 
                            "DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO320Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GRUPO321() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO321Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'GRUPO321' na tabela 'REL_FECHAMENTO_FATURAMENTO_1' é "& _ 
                            "DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO321Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GRUPO322() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO322Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'GRUPO322' na tabela 'REL_FECHAMENTO_FATURAMENTO_1' é "& _ 
                            "DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO322Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GRUPO323() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO323Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'GRUPO323' na tabela 'REL_FECHAMENTO_FATURAMENTO_1' é "& _ 
                            "DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO323Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GRUPO324() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO324Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'GRUPO324' na tabela 'REL_FECHAMENTO_FATURAMENTO_1' é "& _ 
                            "DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO324Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GRUPO325() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO325Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'GRUPO325' na tabela 'REL_FECHAMENTO_FATURAMENTO_1' é "& _ 
                            "DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO325Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GRUPO326() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO326Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'GRUPO326' na tabela 'REL_FECHAMENTO_FATURAMENTO_1' é "& _ 
                            "DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO326Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GRUPO327() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO327Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'GRUPO327' na tabela 'REL_FECHAMENTO_FATURAMENTO_1' é "& _ 
                            "DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO327Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GRUPO328() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO328Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'GRUPO328' na tabela 'REL_FECHAMENTO_FATURAMENTO_1' é "& _ 
                            "DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO328Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GRUPO329() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO329Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'GRUPO329' na tabela 'REL_FECHAMENTO_FATURAMENTO_1' é "& _ 
                            "DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO329Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GRUPO330() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO330Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'GRUPO330' na tabela 'REL_FECHAMENTO_FATURAMENTO_1' é "& _ 
                            "DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO330Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GRUPO331() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO331Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'GRUPO331' na tabela 'REL_FECHAMENTO_FATURAMENTO_1' é "& _ 
                            "DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO331Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GRUPO332() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO332Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'GRUPO332' na tabela 'REL_FECHAMENTO_FATURAMENTO_1' é "& _ 
                            "DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO332Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GRUPO333() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO333Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'GRUPO333' na tabela 'REL_FECHAMENTO_FATURAMENTO_1' é "& _ 
                            "DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO333Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GRUPO334() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO334Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'GRUPO334' na tabela 'REL_FECHAMENTO_FATURAMENTO_1' é "& _ 
                            "DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO334Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GRUPO335() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO335Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'GRUPO335' na tabela 'REL_FECHAMENTO_FATURAMENTO_1' é "& _ 
                            "DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO335Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GRUPO336() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO336Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'GRUPO336' na tabela 'REL_FECHAMENTO_FATURAMENTO_1' é "& _ 
                            "DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO336Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GRUPO337() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO337Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'GRUPO337' na tabela 'REL_FECHAMENTO_FATURAMENTO_1' é "& _ 
                            "DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO337Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GRUPO338() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO338Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'GRUPO338' na tabela 'REL_FECHAMENTO_FATURAMENTO_1' é "& _ 
                            "DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO338Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GRUPO339() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO339Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'GRUPO339' na tabela 'REL_FECHAMENTO_FATURAMENTO_1' é "& _ 
                            "DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO339Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GRUPO400() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO400Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'GRUPO400' na tabela 'REL_FECHAMENTO_FATURAMENTO_1' é "& _ 
                            "DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO400Column) = value
            End Set
        End Property
        
    End Class
    
End Class
