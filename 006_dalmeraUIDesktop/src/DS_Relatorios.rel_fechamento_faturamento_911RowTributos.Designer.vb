Option Strict Off
Option Explicit On

Partial Public Class DS_Relatorios
    Inherits Global.System.Data.DataSet
    
    Partial Public Class rel_fechamento_faturamento_911Row
        Inherits Global.System.Data.DataRow
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property kvar_faturado_fora_ponta() As Double
            Get
                Try 
                    Return CType(Me(Me.tablerel_fechamento_faturamento_911.kvar_faturado_fora_pontaColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'kvar_faturado_fora_ponta' na tabela 'rel_fechamento_faturamento_" & _ 
                            "911' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablerel_fechamento_faturamento_911.kvar_faturado_fora_pontaColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property vlr_kvar_faturado_fora_ponta() As Double
            Get
                Try 
                    Return CType(Me(Me.tablerel_fechamento_faturamento_911.vlr_kvar_faturado_fora_pontaColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'vlr_kvar_faturado_fora_ponta' na tabela 'rel_fechamento_fatura" & _ 
                            "mento_911' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablerel_fechamento_faturamento_911.vlr_kvar_faturado_fora_pontaColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property receita_energia_compensada_ponta() As Double
            Get
                Try 
                    Return CType(Me(Me.tablerel_fechamento_faturamento_911.receita_energia_compensada_pontaColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'receita_energia_compensada_ponta' na tabela 'rel_fechamento_fat"& _ 
                            "uramento_911' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablerel_fechamento_faturamento_911.receita_energia_compensada_pontaColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property receita_energia_compensada_intermediario() As Double
            Get
                Try 
                    Return CType(Me(Me.tablerel_fechamento_faturamento_911.receita_energia_compensada_intermediarioColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'receita_energia_compensada_intermediario' na tabela 'rel_fecham"& _ 
                            "ento_faturamento_911' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablerel_fechamento_faturamento_911.receita_energia_compensada_intermediarioColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property receita_energia_compensada_fora_ponta() As Double
            Get
                Try 
                    Return CType(Me(Me.tablerel_fechamento_faturamento_911.receita_energia_compensada_fora_pontaColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'receita_energia_compensada_fora_ponta' na tabela 'rel_fechament"& _ 
                            "o_faturamento_911' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablerel_fechamento_faturamento_911.receita_energia_compensada_fora_pontaColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property receita_energia_compensada_incentivado() As Double
            Get
                Try 
                    Return CType(Me(Me.tablerel_fechamento_faturamento_911.receita_energia_compensada_incentivadoColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'receita_energia_compensada_incentivado' na tabela 'rel_fechamen"& _ 
                            "to_faturamento_911' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablerel_fechamento_faturamento_911.receita_energia_compensada_incentivadoColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property convenios() As Double
            Get
                Try 
                    Return CType(Me(Me.tablerel_fechamento_faturamento_911.conveniosColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'convenios' na tabela 'rel_fechamento_faturamento_911' é DBNull.",  _
                            e)
                End Try
            End Get
            Set
                Me(Me.tablerel_fechamento_faturamento_911.conveniosColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property diversos() As Double
            Get
                Try 
                    Return CType(Me(Me.tablerel_fechamento_faturamento_911.diversosColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'diversos' na tabela 'rel_fechamento_faturamento_911' é DBNull.",  _
                            e)
                End Try
            End Get
            Set
                Me(Me.tablerel_fechamento_faturamento_911.diversosColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property taxados() As Double
            Get
                Try 
                    Return CType(Me(Me.tablerel_fechamento_faturamento_911.taxadosColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'taxados' na tabela 'rel_fechamento_faturamento_911' é DBNull.",  _
                            e)
                End Try
            End Get
            Set
                Me(Me.tablerel_fechamento_faturamento_911.taxadosColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property devolucoes() As Double
            Get
                Try 
                    Return CType(Me(Me.tablerel_fechamento_faturamento_911.devolucoesColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'devolucoes' na tabela 'rel_fechamento_faturamento_911' é DBNull."& _ 
                            "",e)
                End Try
            End Get
            Set
                Me(Me.tablerel_fechamento_faturamento_911.devolucoesColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property subsidio_rural() As Double
            Get
                Try 
                    Return CType(Me(Me.tablerel_fechamento_faturamento_911.subsidio_ruralColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'subsidio_rural' na tabela 'rel_fechamento_faturamento_911' é DBN"& _ 
                            "ull.", e)
                End Try
            End Get
            Set
                Me(Me.tablerel_fechamento_faturamento_911.subsidio_ruralColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property subsidio_sanemaneto() As Double
            Get
                Try 
                    Return CType(Me(Me.tablerel_fechamento_faturamento_911.subsidio_sanemanetoColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'subsidio_sanemaneto' na tabela 'rel_fechamento_faturamento_911"& _ 
                            "' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablerel_fechamento_faturamento_911.subsidio_sanemanetoColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property subsidio_baixa_renda() As Double
            Get
                Try 
                    Return CType(Me(Me.tablerel_fechamento_faturamento_911.subsidio_baixa_rendaColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'subsidio_baixa_renda' na tabela 'rel_fechamento_faturamento_911"& _ 
                            "' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablerel_fechamento_faturamento_911.subsidio_baixa_rendaColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property subsidio_irrigante() As Double
            Get
                Try 
                    Return CType(Me(Me.tablerel_fechamento_faturamento_911.subsidio_irriganteColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'subsidio_irrigante' na tabela 'rel_fechamento_faturamento_911' é"& _ 
                            " DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablerel_fechamento_faturamento_911.subsidio_irriganteColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property subsidio_irrigante_bandeira() As Double
            Get
                Try 
                    Return CType(Me(Me.tablerel_fechamento_faturamento_911.subsidio_irrigante_bandeiraColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'subsidio_irrigante_bandeira' na tabela 'rel_fechamento_fatura"& _ 
                            "mento_911' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablerel_fechamento_faturamento_911.subsidio_irrigante_bandeiraColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property subsidio_usina() As Double
            Get
                Try 
                    Return CType(Me(Me.tablerel_fechamento_faturamento_911.subsidio_usinaColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'subsidio_usina' na tabela 'rel_fechamento_faturamento_911' é DB"& _ 
                            "Null.", e)
                End Try
            End Get
            Set
                Me(Me.tablerel_fechamento_faturamento_911.subsidio_usinaColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property iluminacao_publica() As Double
            Get
                Try 
                    Return CType(Me(Me.tablerel_fechamento_faturamento_911.iluminacao_publicaColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'iluminacao_publica' na tabela 'rel_fechamento_faturamento_911' "& _ 
                            "é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablerel_fechamento_faturamento_911.iluminacao_publicaColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property encargo_financeiro() As Double
            Get
                Try 
                    Return CType(Me(Me.tablerel_fechamento_faturamento_911.encargo_financeiroColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'encargo_financeiro' na tabela 'rel_fechamento_faturamento_911' "& _ 
                            "é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablerel_fechamento_faturamento_911.encargo_financeiroColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property EUSD() As Double
            Get
                Try 
                    Return CType(Me(Me.tablerel_fechamento_faturamento_911.EUSDColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'eusd' na tabela 'rel_fechamento_faturamento_911' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablerel_fechamento_faturamento_911.EUSDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property desc_kwh_livre() As Double
            Get
                Try 
                    Return CType(Me(Me.tablerel_fechamento_faturamento_911.desc_kwh_livreColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'desc_kwh_livre' na tabela 'rel_fechamento_faturamento_911' é DB"& _ 
                            "Null.", e)
                End Try
            End Get
            Set
                Me(Me.tablerel_fechamento_faturamento_911.desc_kwh_livreColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property dev_dif_kwh_livre() As Double
            Get
                Try 
                    Return CType(Me(Me.tablerel_fechamento_faturamento_911.dev_dif_kwh_livreColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'dev_dif_kwh_livre' na tabela 'rel_fechamento_faturamento_911' é"& _ 
                            " DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablerel_fechamento_faturamento_911.dev_dif_kwh_livreColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property cob_dif_kwh_livre() As Double
            Get
                Try 
                    Return CType(Me(Me.tablerel_fechamento_faturamento_911.cob_dif_kwh_livreColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'cob_dif_kwh_livre' na tabela 'rel_fechamento_faturamento_911' é"& _ 
                            " DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablerel_fechamento_faturamento_911.cob_dif_kwh_livreColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property desc_kw_livre() As Double
            Get
                Try 
                    Return CType(Me(Me.tablerel_fechamento_faturamento_911.desc_kw_livreColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'desc_kw_livre' na tabela 'rel_fechamento_faturamento_911' é DB"& _ 
                            "Null.", e)
                End Try
            End Get
            Set
                Me(Me.tablerel_fechamento_faturamento_911.desc_kw_livreColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property dev_dif_kw_livre() As Double
            Get
                Try 
                    Return CType(Me(Me.tablerel_fechamento_faturamento_911.dev_dif_kw_livreColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'dev_dif_kw_livre' na tabela 'rel_fechamento_faturamento_911' é D"& _ 
                            "BNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablerel_fechamento_faturamento_911.dev_dif_kw_livreColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property cob_dif_kw_livre() As Double
            Get
                Try 
                    Return CType(Me(Me.tablerel_fechamento_faturamento_911.cob_dif_kw_livreColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'cob_dif_kw_livre' na tabela 'rel_fechamento_faturamento_911' é D"& _ 
                            "BNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablerel_fechamento_faturamento_911.cob_dif_kw_livreColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property base_icms() As Double
            Get
                Try 
                    Return CType(Me(Me.tablerel_fechamento_faturamento_911.base_icmsColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'base_icms' na tabela 'rel_fechamento_faturamento_911' é DBNull.",  _
                            e)
                End Try
            End Get
            Set
                Me(Me.tablerel_fechamento_faturamento_911.base_icmsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property base_pis() As Double
            Get
                Try 
                    Return CType(Me(Me.tablerel_fechamento_faturamento_911.base_pisColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'base_pis' na tabela 'rel_fechamento_faturamento_911' é DBNull.",  _
                            e)
                End Try
            End Get
            Set
                Me(Me.tablerel_fechamento_faturamento_911.base_pisColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property base_cofins() As Double
            Get
                Try 
                    Return CType(Me(Me.tablerel_fechamento_faturamento_911.base_cofinsColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'base_cofins' na tabela 'rel_fechamento_faturamento_911' é DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tablerel_fechamento_faturamento_911.base_cofinsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property icms() As Double
            Get
                Try 
                    Return CType(Me(Me.tablerel_fechamento_faturamento_911.icmsColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'icms' na tabela 'rel_fechamento_faturamento_911' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablerel_fechamento_faturamento_911.icmsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property pis() As Double
            Get
                Try 
                    Return CType(Me(Me.tablerel_fechamento_faturamento_911.pisColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'pis' na tabela 'rel_fechamento_faturamento_911' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablerel_fechamento_faturamento_911.pisColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property cofins() As Double
            Get
                Try 
                    Return CType(Me(Me.tablerel_fechamento_faturamento_911.cofinsColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'cofins' na tabela 'rel_fechamento_faturamento_911' é DBNull.",  _
                            e)
                End Try
            End Get
            Set
                Me(Me.tablerel_fechamento_faturamento_911.cofinsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property icms_st() As Double
            Get
                Try 
                    Return CType(Me(Me.tablerel_fechamento_faturamento_911.icms_stColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'icms_st' na tabela 'rel_fechamento_faturamento_911' é DBNull.",  _
                            e)
                End Try
            End Get
            Set
                Me(Me.tablerel_fechamento_faturamento_911.icms_stColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property pis_st() As Double
            Get
                Try 
                    Return CType(Me(Me.tablerel_fechamento_faturamento_911.pis_stColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'pis_st' na tabela 'rel_fechamento_faturamento_911' é DBNull.",  _
                            e)
                End Try
            End Get
            Set
                Me(Me.tablerel_fechamento_faturamento_911.pis_stColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property cofins_st() As Double
            Get
                Try 
                    Return CType(Me(Me.tablerel_fechamento_faturamento_911.cofins_stColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'cofins_st' na tabela 'rel_fechamento_faturamento_911' é DBNul"& _ 
                            "l.", e)
                End Try
            End Get
            Set
                Me(Me.tablerel_fechamento_faturamento_911.cofins_stColumn) = value
            End Set
        End Property
        
    End Class
    
End Class
