Option Strict Off
Option Explicit On

Partial Public Class dsFatura_v2
    Inherits Global.System.Data.DataSet
    
    Partial Public Class dt_Faturamento_Balanco_EnergiaRow
        Inherits Global.System.Data.DataRow
        
        Private tabledt_Faturamento_Balanco_Energia As dt_Faturamento_Balanco_EnergiaDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property saldo_mes_be_ponta() As String
            Get
                Try 
                    Return CType(Me(Me.tabledt_Faturamento_Balanco_Energia.saldo_mes_be_pontaColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'saldo_mes_be_ponta' na tabela 'dt_Faturamento_Balanco_Energia'"& _ 
                            " é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledt_Faturamento_Balanco_Energia.saldo_mes_be_pontaColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property utilizado_mes_be_ponta() As String
            Get
                Try 
                    Return CType(Me(Me.tabledt_Faturamento_Balanco_Energia.utilizado_mes_be_pontaColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'utilizado_mes_be_ponta' na tabela 'dt_Faturamento_Balanco_Ene"& _ 
                            "rgia' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledt_Faturamento_Balanco_Energia.utilizado_mes_be_pontaColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property enviado_outra_uc_be_ponta() As String
            Get
                Try 
                    Return CType(Me(Me.tabledt_Faturamento_Balanco_Energia.enviado_outra_uc_be_pontaColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'enviado_outra_uc_be_ponta' na tabela 'dt_Faturamento_Balanco_"& _ 
                            "Energia' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledt_Faturamento_Balanco_Energia.enviado_outra_uc_be_pontaColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property utilizado_anterior_be_ponta() As String
            Get
                Try 
                    Return CType(Me(Me.tabledt_Faturamento_Balanco_Energia.utilizado_anterior_be_pontaColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'utilizado_anterior_be_ponta' na tabela 'dt_Faturamento_Balanc"& _ 
                            "o_Energia' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledt_Faturamento_Balanco_Energia.utilizado_anterior_be_pontaColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property saldo_proximo_mes_be_ponta() As String
            Get
                Try 
                    Return CType(Me(Me.tabledt_Faturamento_Balanco_Energia.saldo_proximo_mes_be_pontaColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'saldo_proximo_mes_be_ponta' na tabela 'dt_Faturamento_Balanco_"& _ 
                            "Energia' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledt_Faturamento_Balanco_Energia.saldo_proximo_mes_be_pontaColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property imprime_be_ponta() As Integer
            Get
                Try 
                    Return CType(Me(Me.tabledt_Faturamento_Balanco_Energia.imprime_be_pontaColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'imprime_be_ponta' na tabela 'dt_Faturamento_Balanco_Energia'"& _ 
                            " é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledt_Faturamento_Balanco_Energia.imprime_be_pontaColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property sub_grupo_be_intermediario() As String
            Get
                Try 
                    Return CType(Me(Me.tabledt_Faturamento_Balanco_Energia.sub_grupo_be_intermediarioColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'sub_grupo_be_intermediario' na tabela 'dt_Faturamento_Balanco_"& _ 
                            "Energia' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledt_Faturamento_Balanco_Energia.sub_grupo_be_intermediarioColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property saldo_anterior_be_intermediario() As String
            Get
                Try 
                    Return CType(Me(Me.tabledt_Faturamento_Balanco_Energia.saldo_anterior_be_intermediarioColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'saldo_anterior_be_intermediario' na tabela 'dt_Faturamento_Bala"& _ 
                            "nco_Energia' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledt_Faturamento_Balanco_Energia.saldo_anterior_be_intermediarioColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property saldo_mes_be_intermediario() As String
            Get
                Try 
                    Return CType(Me(Me.tabledt_Faturamento_Balanco_Energia.saldo_mes_be_intermediarioColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'saldo_mes_be_intermediario' na tabela 'dt_Faturamento_Balanco_"& _ 
                            "Energia' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledt_Faturamento_Balanco_Energia.saldo_mes_be_intermediarioColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property utilizado_mes_be_intermediario() As String
            Get
                Try 
                    Return CType(Me(Me.tabledt_Faturamento_Balanco_Energia.utilizado_mes_be_intermediarioColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'utilizado_mes_be_intermediario' na tabela 'dt_Faturamento_Bala"& _ 
                            "nco_Energia' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledt_Faturamento_Balanco_Energia.utilizado_mes_be_intermediarioColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property enviado_outra_uc_be_intermediario() As String
            Get
                Try 
                    Return CType(Me(Me.tabledt_Faturamento_Balanco_Energia.enviado_outra_uc_be_intermediarioColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'enviado_outra_uc_be_intermediario' na tabela 'dt_Faturamento_Ba"& _ 
                            "lanco_Energia' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledt_Faturamento_Balanco_Energia.enviado_outra_uc_be_intermediarioColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property utilizado_anterior_be_intermediario() As String
            Get
                Try 
                    Return CType(Me(Me.tabledt_Faturamento_Balanco_Energia.utilizado_anterior_be_intermediarioColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'utilizado_anterior_be_intermediario' na tabela 'dt_Faturamento_B"& _ 
                            "alanco_Energia' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledt_Faturamento_Balanco_Energia.utilizado_anterior_be_intermediarioColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property saldo_proximo_mes_be_intermediario() As String
            Get
                Try 
                    Return CType(Me(Me.tabledt_Faturamento_Balanco_Energia.saldo_proximo_mes_be_intermediarioColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'saldo_proximo_mes_be_intermediario' na tabela 'dt_Faturamento_B"& _ 
                            "alanco_Energia' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledt_Faturamento_Balanco_Energia.saldo_proximo_mes_be_intermediarioColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property imprime_be_intermediario() As Integer
            Get
                Try 
                    Return CType(Me(Me.tabledt_Faturamento_Balanco_Energia.imprime_be_intermediarioColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'imprime_be_intermediario' na tabela 'dt_Faturamento_Balanco_Ene"& _ 
                            "rgia' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledt_Faturamento_Balanco_Energia.imprime_be_intermediarioColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property sub_grupo_be_normal_fora_ponta() As String
            Get
                Try 
                    Return CType(Me(Me.tabledt_Faturamento_Balanco_Energia.sub_grupo_be_normal_fora_pontaColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'sub_grupo_be_normal_fora_ponta' na tabela 'dt_Faturamento_Balanc"& _ 
                            "o_Energia' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledt_Faturamento_Balanco_Energia.sub_grupo_be_normal_fora_pontaColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property saldo_anterior_be_normal_fora_ponta() As String
            Get
                Try 
                    Return CType(Me(Me.tabledt_Faturamento_Balanco_Energia.saldo_anterior_be_normal_fora_pontaColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'saldo_anterior_be_normal_fora_ponta' na tabela 'dt_Faturamento_Ba"& _ 
                            "lanco_Energia' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledt_Faturamento_Balanco_Energia.saldo_anterior_be_normal_fora_pontaColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property saldo_mes_be_normal_fora_ponta() As String
            Get
                Try 
                    Return CType(Me(Me.tabledt_Faturamento_Balanco_Energia.saldo_mes_be_normal_fora_pontaColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'saldo_mes_be_normal_fora_ponta' na tabela 'dt_Faturamento_Balanco"& _ 
                            "_Energia' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledt_Faturamento_Balanco_Energia.saldo_mes_be_normal_fora_pontaColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property utilizado_mes_be_normal_fora_ponta() As String
            Get
                Try 
                    Return CType(Me(Me.tabledt_Faturamento_Balanco_Energia.utilizado_mes_be_normal_fora_pontaColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'utilizado_mes_be_normal_fora_ponta' na tabela 'dt_Faturamento_Ba"& _ 
                            "lanco_Energia' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledt_Faturamento_Balanco_Energia.utilizado_mes_be_normal_fora_pontaColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property enviado_outra_uc_be_normal_fora_ponta() As String
            Get
                Try 
                    Return CType(Me(Me.tabledt_Faturamento_Balanco_Energia.enviado_outra_uc_be_normal_fora_pontaColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'enviado_outra_uc_be_normal_fora_ponta' na tabela 'dt_Faturamento"& _ 
                            "_Balanco_Energia' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledt_Faturamento_Balanco_Energia.enviado_outra_uc_be_normal_fora_pontaColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property utilizado_anterior_be_normal_fora_ponta() As String
            Get
                Try 
                    Return CType(Me(Me.tabledt_Faturamento_Balanco_Energia.utilizado_anterior_be_normal_fora_pontaColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'utilizado_anterior_be_normal_fora_ponta' na tabela 'dt_Faturamen"& _ 
                            "to_Balanco_Energia' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledt_Faturamento_Balanco_Energia.utilizado_anterior_be_normal_fora_pontaColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property saldo_proximo_mes_be_normal_fora_ponta() As String
            Get
                Try 
                    Return CType(Me(Me.tabledt_Faturamento_Balanco_Energia.saldo_proximo_mes_be_normal_fora_pontaColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'saldo_proximo_mes_be_normal_fora_ponta' na tabela 'dt_Faturament"& _ 
                            "o_Balanco_Energia' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledt_Faturamento_Balanco_Energia.saldo_proximo_mes_be_normal_fora_pontaColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property imprime_be_normal_fora_ponta() As Integer
            Get
                Try 
                    Return CType(Me(Me.tabledt_Faturamento_Balanco_Energia.imprime_be_normal_fora_pontaColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'imprime_be_normal_fora_ponta' na tabela 'dt_Faturamento_Balanco"& _ 
                            "_Energia' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledt_Faturamento_Balanco_Energia.imprime_be_normal_fora_pontaColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property sub_grupo_be_incentivado() As String
            Get
                Try 
                    Return CType(Me(Me.tabledt_Faturamento_Balanco_Energia.sub_grupo_be_incentivadoColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'sub_grupo_be_incentivado' na tabela 'dt_Faturamento_Balanco_Ene"& _ 
                            "rgia' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledt_Faturamento_Balanco_Energia.sub_grupo_be_incentivadoColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property saldo_anterior_be_incentivado() As String
            Get
                Try 
                    Return CType(Me(Me.tabledt_Faturamento_Balanco_Energia.saldo_anterior_be_incentivadoColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'saldo_anterior_be_incentivado' na tabela 'dt_Faturamento_Balanc"& _ 
                            "o_Energia' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledt_Faturamento_Balanco_Energia.saldo_anterior_be_incentivadoColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property saldo_mes_be_incentivado() As String
            Get
                Try 
                    Return CType(Me(Me.tabledt_Faturamento_Balanco_Energia.saldo_mes_be_incentivadoColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'saldo_mes_be_incentivado' na tabela 'dt_Faturamento_Balanco_Ene"& _ 
                            "rgia' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledt_Faturamento_Balanco_Energia.saldo_mes_be_incentivadoColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property utilizado_mes_be_incentivado() As String
            Get
                Try 
                    Return CType(Me(Me.tabledt_Faturamento_Balanco_Energia.utilizado_mes_be_incentivadoColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'utilizado_mes_be_incentivado' na tabela 'dt_Faturamento_Balanco"& _ 
                            "_Energia' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledt_Faturamento_Balanco_Energia.utilizado_mes_be_incentivadoColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property enviado_outra_uc_be_incentivado() As String
            Get
                Try 
                    Return CType(Me(Me.tabledt_Faturamento_Balanco_Energia.enviado_outra_uc_be_incentivadoColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'enviado_outra_uc_be_incentivado' na tabela 'dt_Faturamento_Balanc"& _ 
                            "o_Energia' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledt_Faturamento_Balanco_Energia.enviado_outra_uc_be_incentivadoColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property utilizado_anterior_be_incentivado() As String
            Get
                Try 
                    Return CType(Me(Me.tabledt_Faturamento_Balanco_Energia.utilizado_anterior_be_incentivadoColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'utilizado_anterior_be_incentivado' na tabela 'dt_Faturamento_Ba"& _ 
                            "lanco_Energia' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledt_Faturamento_Balanco_Energia.utilizado_anterior_be_incentivadoColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property saldo_proximo_mes_be_incentivado() As String
            Get
                Try 
                    Return CType(Me(Me.tabledt_Faturamento_Balanco_Energia.saldo_proximo_mes_be_incentivadoColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'saldo_proximo_mes_be_incentivado' na tabela 'dt_Faturamento_Balanc"& _ 
                            "o_Energia' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledt_Faturamento_Balanco_Energia.saldo_proximo_mes_be_incentivadoColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property imprime_be_incentivado() As Integer
            Get
                Try 
                    Return CType(Me(Me.tabledt_Faturamento_Balanco_Energia.imprime_be_incentivadoColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'imprime_be_incentivado' na tabela 'dt_Faturamento_Balanco_Energ"& _ 
                            "ia' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledt_Faturamento_Balanco_Energia.imprime_be_incentivadoColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Function IsnumnfNull() As Boolean
            Return Me.IsNull(Me.tabledt_Faturamento_Balanco_Energia.numnfColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Sub SetnumnfNull()
            Me(Me.tabledt_Faturamento_Balanco_Energia.numnfColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Function Isanomes_fatNull() As Boolean
            Return Me.IsNull(Me.tabledt_Faturamento_Balanco_Energia.anomes_fatColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Sub Setanomes_fatNull()
            Me(Me.tabledt_Faturamento_Balanco_Energia.anomes_fatColumn) = Global.System.Convert.DBNull
        End Sub
        
    End Class
    
End Class
