Option Strict Off
Option Explicit On

Partial Public Class dsGlobal
    Inherits Global.System.Data.DataSet
    
    Partial Public Class REL_FECHAMENTO_FATURAMENTO_1Row
        Inherits Global.System.Data.DataRow
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GRUPO233() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO233Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'GRUPO233' na tabela 'REL_FECHAMENTO_FATURAMENTO_1' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO233Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GRUPO234() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO234Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'GRUPO234' na tabela 'REL_FECHAMENTO_FATURAMENTO_1' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO234Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GRUPO235() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO235Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'GRUPO235' na tabela 'REL_FECHAMENTO_FATURAMENTO_1' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO235Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GRUPO236() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO236Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'GRUPO236' na tabela 'REL_FECHAMENTO_FATURAMENTO_1' é DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO236Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GRUPO237() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO237Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'GRUPO237' na tabela 'REL_FECHAMENTO_FATURAMENTO_1' é DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO237Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GRUPO238() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO238Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'GRUPO238' na tabela 'REL_FECHAMENTO_FATURAMENTO_1' é DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO238Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GRUPO239() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO239Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'GRUPO239' na tabela 'REL_FECHAMENTO_FATURAMENTO_1' é DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO239Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GRUPO240() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO240Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'GRUPO240' na tabela 'REL_FECHAMENTO_FATURAMENTO_1' é DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO240Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GRUPO241() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO241Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'GRUPO241' na tabela 'REL_FECHAMENTO_FATURAMENTO_1' é DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO241Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GRUPO242() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO242Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'GRUPO242' na tabela 'REL_FECHAMENTO_FATURAMENTO_1' é DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO242Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GRUPO243() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO243Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'GRUPO243' na tabela 'REL_FECHAMENTO_FATURAMENTO_1' é DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO243Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GRUPO244() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO244Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'GRUPO244' na tabela 'REL_FECHAMENTO_FATURAMENTO_1' é DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO244Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GRUPO245() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO245Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'GRUPO245' na tabela 'REL_FECHAMENTO_FATURAMENTO_1' é DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO245Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GRUPO246() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO246Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'GRUPO246' na tabela 'REL_FECHAMENTO_FATURAMENTO_1' é DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO246Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GRUPO247() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO247Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'GRUPO247' na tabela 'REL_FECHAMENTO_FATURAMENTO_1' é DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO247Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GRUPO248() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO248Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'GRUPO248' na tabela 'REL_FECHAMENTO_FATURAMENTO_1' é DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO248Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GRUPO249() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO249Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'GRUPO249' na tabela 'REL_FECHAMENTO_FATURAMENTO_1' é DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO249Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GRUPO250() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO250Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'GRUPO250' na tabela 'REL_FECHAMENTO_FATURAMENTO_1' é DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO250Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GRUPO251() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO251Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'GRUPO251' na tabela 'REL_FECHAMENTO_FATURAMENTO_1' é DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO251Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GRUPO252() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO252Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'GRUPO252' na tabela 'REL_FECHAMENTO_FATURAMENTO_1' é DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO252Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GRUPO253() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO253Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'GRUPO253' na tabela 'REL_FECHAMENTO_FATURAMENTO_1' é DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO253Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GRUPO254() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO254Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'GRUPO254' na tabela 'REL_FECHAMENTO_FATURAMENTO_1' é DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO254Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GRUPO255() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO255Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'GRUPO255' na tabela 'REL_FECHAMENTO_FATURAMENTO_1' é DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO255Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GRUPO256() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO256Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'GRUPO256' na tabela 'REL_FECHAMENTO_FATURAMENTO_1' é DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO256Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GRUPO257() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO257Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'GRUPO257' na tabela 'REL_FECHAMENTO_FATURAMENTO_1' é DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO257Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GRUPO258() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO258Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'GRUPO258' na tabela 'REL_FECHAMENTO_FATURAMENTO_1' é DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO258Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GRUPO301() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO301Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'GRUPO301' na tabela 'REL_FECHAMENTO_FATURAMENTO_1' é DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO301Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GRUPO302() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO302Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'GRUPO302' na tabela 'REL_FECHAMENTO_FATURAMENTO_1' é DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO302Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GRUPO303() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO303Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'GRUPO303' na tabela 'REL_FECHAMENTO_FATURAMENTO_1' é DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO303Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GRUPO304() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO304Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'GRUPO304' na tabela 'REL_FECHAMENTO_FATURAMENTO_1' é DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO304Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GRUPO305() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO305Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'GRUPO305' na tabela 'REL_FECHAMENTO_FATURAMENTO_1' é DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO305Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GRUPO306() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO306Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'GRUPO306' na tabela 'REL_FECHAMENTO_FATURAMENTO_1' é DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO306Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GRUPO307() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO307Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'GRUPO307' na tabela 'REL_FECHAMENTO_FATURAMENTO_1' é DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FECHAMENTO_FATURAMENTO_1.GRUPO307Column) = value
            End Set
        End Property
        
    End Class
    
End Class
