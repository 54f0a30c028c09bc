Partial Public Class dsGlobal
    Inherits Global.System.Data.DataSet
    
    Partial Public Class REL_LEITURA_GRUPO_ARow
        Inherits Global.System.Data.DataRow
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ULT_LEIT_KW_FP() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_LEITURA_GRUPO_A.ULT_LEIT_KW_FPColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'ULT_LEIT_KW_FP' na tabela 'REL_LEITURA_GRUPO_A' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_LEITURA_GRUPO_A.ULT_LEIT_KW_FPColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ULT_LEIT_KVARH_P() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_LEITURA_GRUPO_A.ULT_LEIT_KVARH_PColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'ULT_LEIT_KVARH_P' na tabela 'REL_LEITURA_GRUPO_A' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_LEITURA_GRUPO_A.ULT_LEIT_KVARH_PColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ULT_LEIT_KVARH_I() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_LEITURA_GRUPO_A.ULT_LEIT_KVARH_IColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'ULT_LEIT_KVARH_I' na tabela 'REL_LEITURA_GRUPO_A' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_LEITURA_GRUPO_A.ULT_LEIT_KVARH_IColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ULT_LEIT_KVARH_FP() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_LEITURA_GRUPO_A.ULT_LEIT_KVARH_FPColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'ULT_LEIT_KVARH_FP' na tabela 'REL_LEITURA_GRUPO_A' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_LEITURA_GRUPO_A.ULT_LEIT_KVARH_FPColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ULT_CONS_KWH_P() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_LEITURA_GRUPO_A.ULT_CONS_KWH_PColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'ULT_CONS_KWH_P' na tabela 'REL_LEITURA_GRUPO_A' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_LEITURA_GRUPO_A.ULT_CONS_KWH_PColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ULT_CONS_KWH_I() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_LEITURA_GRUPO_A.ULT_CONS_KWH_IColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'ULT_CONS_KWH_I' na tabela 'REL_LEITURA_GRUPO_A' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_LEITURA_GRUPO_A.ULT_CONS_KWH_IColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ULT_CONS_KWH_FP() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_LEITURA_GRUPO_A.ULT_CONS_KWH_FPColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'ULT_CONS_KWH_FP' na tabela 'REL_LEITURA_GRUPO_A' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_LEITURA_GRUPO_A.ULT_CONS_KWH_FPColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ULT_CONS_KW_P() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_LEITURA_GRUPO_A.ULT_CONS_KW_PColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'ULT_CONS_KW_P' na tabela 'REL_LEITURA_GRUPO_A' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_LEITURA_GRUPO_A.ULT_CONS_KW_PColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ULT_CONS_KW_FP() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_LEITURA_GRUPO_A.ULT_CONS_KW_FPColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'ULT_CONS_KW_FP' na tabela 'REL_LEITURA_GRUPO_A' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_LEITURA_GRUPO_A.ULT_CONS_KW_FPColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ULT_CONS_KVARH_P() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_LEITURA_GRUPO_A.ULT_CONS_KVARH_PColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'ULT_CONS_KVARH_P' na tabela 'REL_LEITURA_GRUPO_A' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_LEITURA_GRUPO_A.ULT_CONS_KVARH_PColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ULT_CONS_KVARH_I() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_LEITURA_GRUPO_A.ULT_CONS_KVARH_IColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'ULT_CONS_KVARH_I' na tabela 'REL_LEITURA_GRUPO_A' é DBNull."& _ 
                            "", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_LEITURA_GRUPO_A.ULT_CONS_KVARH_IColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ULT_CONS_KVARH_FP() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_LEITURA_GRUPO_A.ULT_CONS_KVARH_FPColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'ULT_CONS_KVARH_FP' na tabela 'REL_LEITURA_GRUPO_A' é DBNul"& _ 
                            "l.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_LEITURA_GRUPO_A.ULT_CONS_KVARH_FPColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property KWH_RES_P() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_LEITURA_GRUPO_A.KWH_RES_PColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'KWH_RES_P' na tabela 'REL_LEITURA_GRUPO_A' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_LEITURA_GRUPO_A.KWH_RES_PColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property KWH_RES_I() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_LEITURA_GRUPO_A.KWH_RES_IColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'KWH_RES_I' na tabela 'REL_LEITURA_GRUPO_A' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_LEITURA_GRUPO_A.KWH_RES_IColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property KWH_RES_FP() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_LEITURA_GRUPO_A.KWH_RES_FPColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'KWH_RES_FP' na tabela 'REL_LEITURA_GRUPO_A' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_LEITURA_GRUPO_A.KWH_RES_FPColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ULT_LEIT_IRRIGANTE_P() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_LEITURA_GRUPO_A.ULT_LEIT_IRRIGANTE_PColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'ULT_LEIT_IRRIGANTE_P' na tabela 'REL_LEITURA_GRUPO_A' é DBN"& _ 
                            "ull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_LEITURA_GRUPO_A.ULT_LEIT_IRRIGANTE_PColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ULT_LEIT_IRRIGANTE_I() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_LEITURA_GRUPO_A.ULT_LEIT_IRRIGANTE_IColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'ULT_LEIT_IRRIGANTE_I' na tabela 'REL_LEITURA_GRUPO_A' é DB"& _ 
                            "Null.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_LEITURA_GRUPO_A.ULT_LEIT_IRRIGANTE_IColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ULT_LEIT_IRRIGANTE_FP() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_LEITURA_GRUPO_A.ULT_LEIT_IRRIGANTE_FPColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'ULT_LEIT_IRRIGANTE_FP' na tabela 'REL_LEITURA_GRUPO_A' é DB"& _ 
                            "Null.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_LEITURA_GRUPO_A.ULT_LEIT_IRRIGANTE_FPColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property KWH_IRRIGANTE_RES_P() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_LEITURA_GRUPO_A.KWH_IRRIGANTE_RES_PColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'KWH_IRRIGANTE_RES_P' na tabela 'REL_LEITURA_GRUPO_A' é DBN"& _ 
                            "ull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_LEITURA_GRUPO_A.KWH_IRRIGANTE_RES_PColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property KWH_IRRIGANTE_RES_I() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_LEITURA_GRUPO_A.KWH_IRRIGANTE_RES_IColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'KWH_IRRIGANTE_RES_I' na tabela 'REL_LEITURA_GRUPO_A' é DB"& _ 
                            "Null.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_LEITURA_GRUPO_A.KWH_IRRIGANTE_RES_IColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property KWH_IRRIGANTE_RES_FP() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_LEITURA_GRUPO_A.KWH_IRRIGANTE_RES_FPColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'KWH_IRRIGANTE_RES_FP' na tabela 'REL_LEITURA_GRUPO_A' é DB"& _ 
                            "Null.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_LEITURA_GRUPO_A.KWH_IRRIGANTE_RES_FPColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ULT_LEIT_DESLIGAMENTO_P() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_LEITURA_GRUPO_A.ULT_LEIT_DESLIGAMENTO_PColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'ULT_LEIT_DESLIGAMENTO_P' na tabela 'REL_LEITURA_GRUPO_A' é "& _ 
                            "DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_LEITURA_GRUPO_A.ULT_LEIT_DESLIGAMENTO_PColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ULT_LEIT_DESLIGAMENTO_I() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_LEITURA_GRUPO_A.ULT_LEIT_DESLIGAMENTO_IColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'ULT_LEIT_DESLIGAMENTO_I' na tabela 'REL_LEITURA_GRUPO_A' é "& _ 
                            "DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_LEITURA_GRUPO_A.ULT_LEIT_DESLIGAMENTO_IColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ULT_LEIT_DESLIGAMENTO_FP() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_LEITURA_GRUPO_A.ULT_LEIT_DESLIGAMENTO_FPColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'ULT_LEIT_DESLIGAMENTO_FP' na tabela 'REL_LEITURA_GRUPO_A' é"& _ 
                            " DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_LEITURA_GRUPO_A.ULT_LEIT_DESLIGAMENTO_FPColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ULT_LEIT_CORTE_P() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_LEITURA_GRUPO_A.ULT_LEIT_CORTE_PColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'ULT_LEIT_CORTE_P' na tabela 'REL_LEITURA_GRUPO_A' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_LEITURA_GRUPO_A.ULT_LEIT_CORTE_PColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ULT_LEIT_CORTE_I() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_LEITURA_GRUPO_A.ULT_LEIT_CORTE_IColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'ULT_LEIT_CORTE_I' na tabela 'REL_LEITURA_GRUPO_A' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_LEITURA_GRUPO_A.ULT_LEIT_CORTE_IColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ULT_LEIT_CORTE_FP() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_LEITURA_GRUPO_A.ULT_LEIT_CORTE_FPColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'ULT_LEIT_CORTE_FP' na tabela 'REL_LEITURA_GRUPO_A' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_LEITURA_GRUPO_A.ULT_LEIT_CORTE_FPColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property CONST_KWH_P() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_LEITURA_GRUPO_A.CONST_KWH_PColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'CONST_KWH_P' na tabela 'REL_LEITURA_GRUPO_A' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_LEITURA_GRUPO_A.CONST_KWH_PColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property CONST_KWH_I() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_LEITURA_GRUPO_A.CONST_KWH_IColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'CONST_KWH_I' na tabela 'REL_LEITURA_GRUPO_A' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_LEITURA_GRUPO_A.CONST_KWH_IColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property CONST_KWH_FP() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_LEITURA_GRUPO_A.CONST_KWH_FPColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'CONST_KWH_FP' na tabela 'REL_LEITURA_GRUPO_A' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_LEITURA_GRUPO_A.CONST_KWH_FPColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property CONST_KW_P() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_LEITURA_GRUPO_A.CONST_KW_PColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'CONST_KW_P' na tabela 'REL_LEITURA_GRUPO_A' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_LEITURA_GRUPO_A.CONST_KW_PColumn) = value
            End Set
        End Property
        
    End Class
    
End Class
