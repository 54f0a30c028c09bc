Option Strict Off
Option Explicit On

Partial Public Class DS_Relatorios
    Inherits Global.System.Data.DataSet
    
    Partial Public Class rel_fechamento_faturamento_911Row
        Inherits Global.System.Data.DataRow
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property kwh_inj_faturado_incentivado() As Double
            Get
                Try 
                    Return CType(Me(Me.tablerel_fechamento_faturamento_911.kwh_inj_faturado_incentivadoColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'kwh_inj_faturado_incentivado' na tabela 'rel_fechamento_faturame"& _ 
                            "nto_911' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablerel_fechamento_faturamento_911.kwh_inj_faturado_incentivadoColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property vlr_kwh_inj_faturado_incentivado() As Double
            Get
                Try 
                    Return CType(Me(Me.tablerel_fechamento_faturamento_911.vlr_kwh_inj_faturado_incentivadoColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'vlr_kwh_inj_faturado_incentivado' na tabela 'rel_fechamento_fatur"& _ 
                            "amento_911' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablerel_fechamento_faturamento_911.vlr_kwh_inj_faturado_incentivadoColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property kw_faturado_ponta() As Double
            Get
                Try 
                    Return CType(Me(Me.tablerel_fechamento_faturamento_911.kw_faturado_pontaColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'kw_faturado_ponta' na tabela 'rel_fechamento_faturamento_911' é "& _ 
                            "DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablerel_fechamento_faturamento_911.kw_faturado_pontaColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property vlr_kw_faturado_ponta() As Double
            Get
                Try 
                    Return CType(Me(Me.tablerel_fechamento_faturamento_911.vlr_kw_faturado_pontaColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'vlr_kw_faturado_ponta' na tabela 'rel_fechamento_faturamento_9"& _ 
                            "11' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablerel_fechamento_faturamento_911.vlr_kw_faturado_pontaColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property kw_faturado_fora_ponta() As Double
            Get
                Try 
                    Return CType(Me(Me.tablerel_fechamento_faturamento_911.kw_faturado_fora_pontaColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'kw_faturado_fora_ponta' na tabela 'rel_fechamento_faturament"& _ 
                            "o_911' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablerel_fechamento_faturamento_911.kw_faturado_fora_pontaColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property vlr_kw_faturado_fora_ponta() As Double
            Get
                Try 
                    Return CType(Me(Me.tablerel_fechamento_faturamento_911.vlr_kw_faturado_fora_pontaColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'vlr_kw_faturado_fora_ponta' na tabela 'rel_fechamento_fatura"& _ 
                            "mento_911' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablerel_fechamento_faturamento_911.vlr_kw_faturado_fora_pontaColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property dif_kw_faturado_ponta() As Double
            Get
                Try 
                    Return CType(Me(Me.tablerel_fechamento_faturamento_911.dif_kw_faturado_pontaColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'dif_kw_faturado_ponta' na tabela 'rel_fechamento_faturamento_9"& _ 
                            "11' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablerel_fechamento_faturamento_911.dif_kw_faturado_pontaColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property vlr_dif_kw_faturado_ponta() As Double
            Get
                Try 
                    Return CType(Me(Me.tablerel_fechamento_faturamento_911.vlr_dif_kw_faturado_pontaColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'vlr_dif_kw_faturado_ponta' na tabela 'rel_fechamento_faturamen"& _ 
                            "to_911' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablerel_fechamento_faturamento_911.vlr_dif_kw_faturado_pontaColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property dif_kw_faturado_fora_ponta() As Double
            Get
                Try 
                    Return CType(Me(Me.tablerel_fechamento_faturamento_911.dif_kw_faturado_fora_pontaColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'dif_kw_faturado_fora_ponta' na tabela 'rel_fechamento_faturamen"& _ 
                            "to_911' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablerel_fechamento_faturamento_911.dif_kw_faturado_fora_pontaColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property vlr_dif_kw_faturado_fora_ponta() As Double
            Get
                Try 
                    Return CType(Me(Me.tablerel_fechamento_faturamento_911.vlr_dif_kw_faturado_fora_pontaColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'vlr_dif_kw_faturado_fora_ponta' na tabela 'rel_fechamento_faturam"& _ 
                            "ento_911' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablerel_fechamento_faturamento_911.vlr_dif_kw_faturado_fora_pontaColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ult_kw_faturado_ponta() As Double
            Get
                Try 
                    Return CType(Me(Me.tablerel_fechamento_faturamento_911.ult_kw_faturado_pontaColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'ult_kw_faturado_ponta' na tabela 'rel_fechamento_faturamento_91"& _ 
                            "1' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablerel_fechamento_faturamento_911.ult_kw_faturado_pontaColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property vlr_ult_kw_faturado_ponta() As Double
            Get
                Try 
                    Return CType(Me(Me.tablerel_fechamento_faturamento_911.vlr_ult_kw_faturado_pontaColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'vlr_ult_kw_faturado_ponta' na tabela 'rel_fechamento_faturamento"& _ 
                            "_911' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablerel_fechamento_faturamento_911.vlr_ult_kw_faturado_pontaColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ult_kw_faturado_fora_ponta() As Double
            Get
                Try 
                    Return CType(Me(Me.tablerel_fechamento_faturamento_911.ult_kw_faturado_fora_pontaColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'ult_kw_faturado_fora_ponta' na tabela 'rel_fechamento_faturamen"& _ 
                            "to_911' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablerel_fechamento_faturamento_911.ult_kw_faturado_fora_pontaColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property vlr_ult_kw_faturado_fora_ponta() As Double
            Get
                Try 
                    Return CType(Me(Me.tablerel_fechamento_faturamento_911.vlr_ult_kw_faturado_fora_pontaColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'vlr_ult_kw_faturado_fora_ponta' na tabela 'rel_fechamento_fatur"& _ 
                            "amento_911' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablerel_fechamento_faturamento_911.vlr_ult_kw_faturado_fora_pontaColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property enc_faturado_ponta() As Double
            Get
                Try 
                    Return CType(Me(Me.tablerel_fechamento_faturamento_911.enc_faturado_pontaColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'enc_faturado_ponta' na tabela 'rel_fechamento_faturamento_911' "& _ 
                            "é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablerel_fechamento_faturamento_911.enc_faturado_pontaColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property vlr_enc_faturado_ponta() As Double
            Get
                Try 
                    Return CType(Me(Me.tablerel_fechamento_faturamento_911.vlr_enc_faturado_pontaColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'vlr_enc_faturado_ponta' na tabela 'rel_fechamento_faturamento_9"& _ 
                            "11' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablerel_fechamento_faturamento_911.vlr_enc_faturado_pontaColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property enc_faturado_fora_ponta() As Double
            Get
                Try 
                    Return CType(Me(Me.tablerel_fechamento_faturamento_911.enc_faturado_fora_pontaColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'enc_faturado_fora_ponta' na tabela 'rel_fechamento_faturament"& _ 
                            "o_911' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablerel_fechamento_faturamento_911.enc_faturado_fora_pontaColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property vlr_enc_faturado_fora_ponta() As Double
            Get
                Try 
                    Return CType(Me(Me.tablerel_fechamento_faturamento_911.vlr_enc_faturado_fora_pontaColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'vlr_enc_faturado_fora_ponta' na tabela 'rel_fechamento_fatura"& _ 
                            "mento_911' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablerel_fechamento_faturamento_911.vlr_enc_faturado_fora_pontaColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ban_faturado_ponta() As Double
            Get
                Try 
                    Return CType(Me(Me.tablerel_fechamento_faturamento_911.ban_faturado_pontaColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'ban_faturado_ponta' na tabela 'rel_fechamento_faturamento_911' "& _ 
                            "é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablerel_fechamento_faturamento_911.ban_faturado_pontaColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property vlr_ban_faturado_ponta() As Double
            Get
                Try 
                    Return CType(Me(Me.tablerel_fechamento_faturamento_911.vlr_ban_faturado_pontaColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'vlr_ban_faturado_ponta' na tabela 'rel_fechamento_faturamento_91"& _ 
                            "1' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablerel_fechamento_faturamento_911.vlr_ban_faturado_pontaColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ban_faturado_fora_ponta() As Double
            Get
                Try 
                    Return CType(Me(Me.tablerel_fechamento_faturamento_911.ban_faturado_fora_pontaColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'ban_faturado_fora_ponta' na tabela 'rel_fechamento_faturamento"& _ 
                            "_911' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablerel_fechamento_faturamento_911.ban_faturado_fora_pontaColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property vlr_ban_faturado_fora_ponta() As Double
            Get
                Try 
                    Return CType(Me(Me.tablerel_fechamento_faturamento_911.vlr_ban_faturado_fora_pontaColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'vlr_ban_faturado_fora_ponta' na tabela 'rel_fechamento_fatura"& _ 
                            "mento_911' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablerel_fechamento_faturamento_911.vlr_ban_faturado_fora_pontaColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ban_faturado_intermediario() As Double
            Get
                Try 
                    Return CType(Me(Me.tablerel_fechamento_faturamento_911.ban_faturado_intermediarioColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'ban_faturado_intermediario' na tabela 'rel_fechamento_faturamen"& _ 
                            "to_911' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablerel_fechamento_faturamento_911.ban_faturado_intermediarioColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property vlr_ban_faturado_intermediario() As Double
            Get
                Try 
                    Return CType(Me(Me.tablerel_fechamento_faturamento_911.vlr_ban_faturado_intermediarioColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'vlr_ban_faturado_intermediario' na tabela 'rel_fechamento_faturam"& _ 
                            "ento_911' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablerel_fechamento_faturamento_911.vlr_ban_faturado_intermediarioColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ban_faturado_incentivado() As Double
            Get
                Try 
                    Return CType(Me(Me.tablerel_fechamento_faturamento_911.ban_faturado_incentivadoColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'ban_faturado_incentivado' na tabela 'rel_fechamento_faturamento"& _ 
                            "_911' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablerel_fechamento_faturamento_911.ban_faturado_incentivadoColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property vlr_ban_faturado_incentivado() As Double
            Get
                Try 
                    Return CType(Me(Me.tablerel_fechamento_faturamento_911.vlr_ban_faturado_incentivadoColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'vlr_ban_faturado_incentivado' na tabela 'rel_fechamento_fatura"& _ 
                            "mento_911' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablerel_fechamento_faturamento_911.vlr_ban_faturado_incentivadoColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property kvarh_faturado_ponta() As Double
            Get
                Try 
                    Return CType(Me(Me.tablerel_fechamento_faturamento_911.kvarh_faturado_pontaColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'kvarh_faturado_ponta' na tabela 'rel_fechamento_faturamento_91"& _ 
                            "1' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablerel_fechamento_faturamento_911.kvarh_faturado_pontaColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property vlr_kvarh_faturado_ponta() As Double
            Get
                Try 
                    Return CType(Me(Me.tablerel_fechamento_faturamento_911.vlr_kvarh_faturado_pontaColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'vlr_kvarh_faturado_ponta' na tabela 'rel_fechamento_faturamento"& _ 
                            "_911' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablerel_fechamento_faturamento_911.vlr_kvarh_faturado_pontaColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property kvarh_faturado_fora_ponta() As Double
            Get
                Try 
                    Return CType(Me(Me.tablerel_fechamento_faturamento_911.kvarh_faturado_fora_pontaColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'kvarh_faturado_fora_ponta' na tabela 'rel_fechamento_faturamen"& _ 
                            "to_911' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablerel_fechamento_faturamento_911.kvarh_faturado_fora_pontaColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property vlr_kvarh_faturado_fora_ponta() As Double
            Get
                Try 
                    Return CType(Me(Me.tablerel_fechamento_faturamento_911.vlr_kvarh_faturado_fora_pontaColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'vlr_kvarh_faturado_fora_ponta' na tabela 'rel_fechamento_faturam"& _ 
                            "ento_911' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablerel_fechamento_faturamento_911.vlr_kvarh_faturado_fora_pontaColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property kvar_faturado_ponta() As Double
            Get
                Try 
                    Return CType(Me(Me.tablerel_fechamento_faturamento_911.kvar_faturado_pontaColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'kvar_faturado_ponta' na tabela 'rel_fechamento_faturamento_911"& _ 
                            "' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablerel_fechamento_faturamento_911.kvar_faturado_pontaColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property vlr_kvar_faturado_ponta() As Double
            Get
                Try 
                    Return CType(Me(Me.tablerel_fechamento_faturamento_911.vlr_kvar_faturado_pontaColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'vlr_kvar_faturado_ponta' na tabela 'rel_fechamento_faturamento_9"& _ 
                            "11' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablerel_fechamento_faturamento_911.vlr_kvar_faturado_pontaColumn) = value
            End Set
        End Property
        
    End Class
    
End Class
