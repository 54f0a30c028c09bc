Option Strict Off
Option Explicit On

Partial Public Class dsGlobal
    Inherits Global.System.Data.DataSet
    
    Partial Public Class REL_FECHAMENTO_FATURAMENTO_1Row
        Inherits Global.System.Data.DataRow
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GRUPO401_b() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO401_bColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'GRUPO401_b' na tabela 'REL_FECHAMENTO_FATURAMENTO_1' é DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO401_bColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GRUPO402_b() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO402_bColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'GRUPO402_b' na tabela 'REL_FECHAMENTO_FATURAMENTO_1' é DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO402_bColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GRUPO401() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO401Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'GRUPO401' na tabela 'REL_FECHAMENTO_FATURAMENTO_1' é DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO401Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GRUPO402() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO402Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'GRUPO402' na tabela 'REL_FECHAMENTO_FATURAMENTO_1' é DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO402Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GRUPO403() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO403Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'GRUPO403' na tabela 'REL_FECHAMENTO_FATURAMENTO_1' é DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO403Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GRUPO404() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO404Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'GRUPO404' na tabela 'REL_FECHAMENTO_FATURAMENTO_1' é DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO404Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GRUPO405() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO405Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'GRUPO405' na tabela 'REL_FECHAMENTO_FATURAMENTO_1' é DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO405Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GRUPO406() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO406Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'GRUPO406' na tabela 'REL_FECHAMENTO_FATURAMENTO_1' é DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO406Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GRUPO407() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO407Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'GRUPO407' na tabela 'REL_FECHAMENTO_FATURAMENTO_1' é DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO407Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GRUPO408() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO408Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'GRUPO408' na tabela 'REL_FECHAMENTO_FATURAMENTO_1' é DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO408Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GRUPO409() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO409Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'GRUPO409' na tabela 'REL_FECHAMENTO_FATURAMENTO_1' é DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO409Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GRUPO410() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO410Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'GRUPO410' na tabela 'REL_FECHAMENTO_FATURAMENTO_1' é DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO410Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GRUPO411() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO411Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'GRUPO411' na tabela 'REL_FECHAMENTO_FATURAMENTO_1' é DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO411Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GRUPO412() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO412Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'GRUPO412' na tabela 'REL_FECHAMENTO_FATURAMENTO_1' é DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO412Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GRUPO413() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO413Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'GRUPO413' na tabela 'REL_FECHAMENTO_FATURAMENTO_1' é DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO413Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GRUPO414() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO414Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'GRUPO414' na tabela 'REL_FECHAMENTO_FATURAMENTO_1' é DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO414Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GRUPO415() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO415Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'GRUPO415' na tabela 'REL_FECHAMENTO_FATURAMENTO_1' é DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO415Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GRUPO416() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO416Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'GRUPO416' na tabela 'REL_FECHAMENTO_FATURAMENTO_1' é DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO416Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GRUPO417() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO417Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'GRUPO417' na tabela 'REL_FECHAMENTO_FATURAMENTO_1' é DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO417Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GRUPO418() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO418Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'GRUPO418' na tabela 'REL_FECHAMENTO_FATURAMENTO_1' é DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO418Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GRUPO419() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO419Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'GRUPO419' na tabela 'REL_FECHAMENTO_FATURAMENTO_1' é DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO419Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GRUPO420() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO420Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'GRUPO420' na tabela 'REL_FECHAMENTO_FATURAMENTO_1' é DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO420Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GRUPO421() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO421Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'GRUPO421' na tabela 'REL_FECHAMENTO_FATURAMENTO_1' é DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO421Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GRUPO422() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO422Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'GRUPO422' na tabela 'REL_FECHAMENTO_FATURAMENTO_1' é DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO422Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GRUPO423() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO423Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'GRUPO423' na tabela 'REL_FECHAMENTO_FATURAMENTO_1' é DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO423Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GRUPO424() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO424Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'GRUPO424' na tabela 'REL_FECHAMENTO_FATURAMENTO_1' é DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO424Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GRUPO425() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO425Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'GRUPO425' na tabela 'REL_FECHAMENTO_FATURAMENTO_1' é DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO425Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GRUPO426() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO426Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'GRUPO426' na tabela 'REL_FECHAMENTO_FATURAMENTO_1' é DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO426Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GRUPO427() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO427Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'GRUPO427' na tabela 'REL_FECHAMENTO_FATURAMENTO_1' é DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO427Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GRUPO428() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO428Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'GRUPO428' na tabela 'REL_FECHAMENTO_FATURAMENTO_1' é DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO428Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GRUPO429() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO429Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'GRUPO429' na tabela 'REL_FECHAMENTO_FATURAMENTO_1' é DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO429Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GRUPO430() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO430Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'GRUPO430' na tabela 'REL_FECHAMENTO_FATURAMENTO_1' é DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO430Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GRUPO431() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO431Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'GRUPO431' na tabela 'REL_FECHAMENTO_FATURAMENTO_1' é DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO431Column) = value
            End Set
        End Property
        
    End Class
    
End Class
