Option Strict Off
Option Explicit On

Partial Public Class DS_Relatorios
    Inherits Global.System.Data.DataSet
    
    Partial Public Class rel_fechamento_faturamento_911Row
        Inherits Global.System.Data.DataRow
        
        Private tablerel_fechamento_faturamento_911 As rel_fechamento_faturamento_911DataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property conta() As Integer
            Get
                Try 
                    Return CType(Me(Me.tablerel_fechamento_faturamento_911.contaColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'conta' na tabela 'rel_fechamento_faturamento_911' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablerel_fechamento_faturamento_911.contaColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property numnf() As Integer
            Get
                Try 
                    Return CType(Me(Me.tablerel_fechamento_faturamento_911.numnfColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'numnf' na tabela 'rel_fechamento_faturamento_911' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablerel_fechamento_faturamento_911.numnfColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property anomes_fat() As Integer
            Get
                Try 
                    Return CType(Me(Me.tablerel_fechamento_faturamento_911.anomes_fatColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'anomes_fat' na tabela 'rel_fechamento_faturamento_911' é DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tablerel_fechamento_faturamento_911.anomes_fatColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property associado() As String
            Get
                Try 
                    Return CType(Me(Me.tablerel_fechamento_faturamento_911.associadoColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'associado' na tabela 'rel_fechamento_faturamento_911' é DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tablerel_fechamento_faturamento_911.associadoColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property grupo() As String
            Get
                Try 
                    Return CType(Me(Me.tablerel_fechamento_faturamento_911.grupoColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'grupo' na tabela 'rel_fechamento_faturamento_911' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablerel_fechamento_faturamento_911.grupoColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property classe() As String
            Get
                Try 
                    Return CType(Me(Me.tablerel_fechamento_faturamento_911.classeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'classe' na tabela 'rel_fechamento_faturamento_911' é DBNull."& _ 
                            "", e)
                End Try
            End Get
            Set
                Me(Me.tablerel_fechamento_faturamento_911.classeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property subclasse() As String
            Get
                Try 
                    Return CType(Me(Me.tablerel_fechamento_faturamento_911.subclasseColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'subclasse' na tabela 'rel_fechamento_faturamento_911' é DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tablerel_fechamento_faturamento_911.subclasseColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property modalidade() As String
            Get
                Try 
                    Return CType(Me(Me.tablerel_fechamento_faturamento_911.modalidadeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'modalidade' na tabela 'rel_fechamento_faturamento_911' é DB"& _ 
                            "Null.", e)
                End Try
            End Get
            Set
                Me(Me.tablerel_fechamento_faturamento_911.modalidadeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property subclasse_aux() As String
            Get
                Try 
                    Return CType(Me(Me.tablerel_fechamento_faturamento_911.subclasse_auxColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'subclasse_aux' na tabela 'rel_fechamento_faturamento_911' é "& _ 
                            "DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablerel_fechamento_faturamento_911.subclasse_auxColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property descricao() As String
            Get
                Try 
                    Return CType(Me(Me.tablerel_fechamento_faturamento_911.descricaoColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'descricao' na tabela 'rel_fechamento_faturamento_911' é DBN"& _ 
                            "ull.", e)
                End Try
            End Get
            Set
                Me(Me.tablerel_fechamento_faturamento_911.descricaoColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property cancelada() As String
            Get
                Try 
                    Return CType(Me(Me.tablerel_fechamento_faturamento_911.canceladaColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'cancelada' na tabela 'rel_fechamento_faturamento_911' é DBN"& _ 
                            "ull.", e)
                End Try
            End Get
            Set
                Me(Me.tablerel_fechamento_faturamento_911.canceladaColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property kwh_consumido_ponta() As Double
            Get
                Try 
                    Return CType(Me(Me.tablerel_fechamento_faturamento_911.kwh_consumido_pontaColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'kwh_consumido_ponta' na tabela 'rel_fechamento_faturamento_9"& _ 
                            "11' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablerel_fechamento_faturamento_911.kwh_consumido_pontaColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property kwh_faturado_ponta() As Double
            Get
                Try 
                    Return CType(Me(Me.tablerel_fechamento_faturamento_911.kwh_faturado_pontaColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'kwh_faturado_ponta' na tabela 'rel_fechamento_faturamento_91"& _ 
                            "1' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablerel_fechamento_faturamento_911.kwh_faturado_pontaColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property vlr_kwh_faturado_ponta() As Double
            Get
                Try 
                    Return CType(Me(Me.tablerel_fechamento_faturamento_911.vlr_kwh_faturado_pontaColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'vlr_kwh_faturado_ponta' na tabela 'rel_fechamento_faturamento"& _ 
                            "_911' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablerel_fechamento_faturamento_911.vlr_kwh_faturado_pontaColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property kwh_consumido_fora_ponta() As Double
            Get
                Try 
                    Return CType(Me(Me.tablerel_fechamento_faturamento_911.kwh_consumido_fora_pontaColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'kwh_consumido_fora_ponta' na tabela 'rel_fechamento_faturamen"& _ 
                            "to_911' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablerel_fechamento_faturamento_911.kwh_consumido_fora_pontaColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property kwh_faturado_fora_ponta() As Double
            Get
                Try 
                    Return CType(Me(Me.tablerel_fechamento_faturamento_911.kwh_faturado_fora_pontaColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'kwh_faturado_fora_ponta' na tabela 'rel_fechamento_faturament"& _ 
                            "o_911' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablerel_fechamento_faturamento_911.kwh_faturado_fora_pontaColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property vlr_kwh_faturado_fora_ponta() As Double
            Get
                Try 
                    Return CType(Me(Me.tablerel_fechamento_faturamento_911.vlr_kwh_faturado_fora_pontaColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'vlr_kwh_faturado_fora_ponta' na tabela 'rel_fechamento_faturam"& _ 
                            "ento_911' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablerel_fechamento_faturamento_911.vlr_kwh_faturado_fora_pontaColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property kwh_consumido_intermediario() As Double
            Get
                Try 
                    Return CType(Me(Me.tablerel_fechamento_faturamento_911.kwh_consumido_intermediarioColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'kwh_consumido_intermediario' na tabela 'rel_fechamento_faturam"& _ 
                            "ento_911' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablerel_fechamento_faturamento_911.kwh_consumido_intermediarioColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property kwh_faturado_intermediario() As Double
            Get
                Try 
                    Return CType(Me(Me.tablerel_fechamento_faturamento_911.kwh_faturado_intermediarioColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'kwh_faturado_intermediario' na tabela 'rel_fechamento_faturame"& _ 
                            "nto_911' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablerel_fechamento_faturamento_911.kwh_faturado_intermediarioColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property vlr_kwh_faturado_intermediario() As Double
            Get
                Try 
                    Return CType(Me(Me.tablerel_fechamento_faturamento_911.vlr_kwh_faturado_intermediarioColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'vlr_kwh_faturado_intermediario' na tabela 'rel_fechamento_fatu"& _ 
                            "ramento_911' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablerel_fechamento_faturamento_911.vlr_kwh_faturado_intermediarioColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property kwh_consumido_incentivado() As Double
            Get
                Try 
                    Return CType(Me(Me.tablerel_fechamento_faturamento_911.kwh_consumido_incentivadoColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'kwh_consumido_incentivado' na tabela 'rel_fechamento_faturame"& _ 
                            "nto_911' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablerel_fechamento_faturamento_911.kwh_consumido_incentivadoColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property kwh_faturado_incentivado() As Double
            Get
                Try 
                    Return CType(Me(Me.tablerel_fechamento_faturamento_911.kwh_faturado_incentivadoColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'kwh_faturado_incentivado' na tabela 'rel_fechamento_faturamen"& _ 
                            "to_911' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablerel_fechamento_faturamento_911.kwh_faturado_incentivadoColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property vlr_kwh_faturado_incentivado() As Double
            Get
                Try 
                    Return CType(Me(Me.tablerel_fechamento_faturamento_911.vlr_kwh_faturado_incentivadoColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'vlr_kwh_faturado_incentivado' na tabela 'rel_fechamento_faturam"& _ 
                            "ento_911' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablerel_fechamento_faturamento_911.vlr_kwh_faturado_incentivadoColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property kwh_inj_consumido_ponta() As Double
            Get
                Try 
                    Return CType(Me(Me.tablerel_fechamento_faturamento_911.kwh_inj_consumido_pontaColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'kwh_inj_consumido_ponta' na tabela 'rel_fechamento_faturament"& _ 
                            "o_911' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablerel_fechamento_faturamento_911.kwh_inj_consumido_pontaColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property kwh_inj_faturado_ponta() As Double
            Get
                Try 
                    Return CType(Me(Me.tablerel_fechamento_faturamento_911.kwh_inj_faturado_pontaColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'kwh_inj_faturado_ponta' na tabela 'rel_fechamento_faturamento_"& _ 
                            "911' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablerel_fechamento_faturamento_911.kwh_inj_faturado_pontaColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property vlr_kwh_inj_faturado_ponta() As Double
            Get
                Try 
                    Return CType(Me(Me.tablerel_fechamento_faturamento_911.vlr_kwh_inj_faturado_pontaColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'vlr_kwh_inj_faturado_ponta' na tabela 'rel_fechamento_faturame"& _ 
                            "nto_911' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablerel_fechamento_faturamento_911.vlr_kwh_inj_faturado_pontaColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property kwh_inj_consumido_fora_ponta() As Double
            Get
                Try 
                    Return CType(Me(Me.tablerel_fechamento_faturamento_911.kwh_inj_consumido_fora_pontaColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'kwh_inj_consumido_fora_ponta' na tabela 'rel_fechamento_faturam"& _ 
                            "ento_911' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablerel_fechamento_faturamento_911.kwh_inj_consumido_fora_pontaColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property kwh_inj_faturado_fora_ponta() As Double
            Get
                Try 
                    Return CType(Me(Me.tablerel_fechamento_faturamento_911.kwh_inj_faturado_fora_pontaColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'kwh_inj_faturado_fora_ponta' na tabela 'rel_fechamento_faturam"& _ 
                            "ento_911' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablerel_fechamento_faturamento_911.kwh_inj_faturado_fora_pontaColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property vlr_kwh_inj_faturado_fora_ponta() As Double
            Get
                Try 
                    Return CType(Me(Me.tablerel_fechamento_faturamento_911.vlr_kwh_inj_faturado_fora_pontaColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'vlr_kwh_inj_faturado_fora_ponta' na tabela 'rel_fechamento_fatu"& _ 
                            "ramento_911' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablerel_fechamento_faturamento_911.vlr_kwh_inj_faturado_fora_pontaColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property kwh_inj_consumido_intermediario() As Double
            Get
                Try 
                    Return CType(Me(Me.tablerel_fechamento_faturamento_911.kwh_inj_consumido_intermediarioColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'kwh_inj_consumido_intermediario' na tabela 'rel_fechamento_fat"& _ 
                            "uramento_911' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablerel_fechamento_faturamento_911.kwh_inj_consumido_intermediarioColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property kwh_inj_faturado_intermediario() As Double
            Get
                Try 
                    Return CType(Me(Me.tablerel_fechamento_faturamento_911.kwh_inj_faturado_intermediarioColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'kwh_inj_faturado_intermediario' na tabela 'rel_fechamento_fatu"& _ 
                            "ramento_911' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablerel_fechamento_faturamento_911.kwh_inj_faturado_intermediarioColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property vlr_kwh_inj_faturado_intermediario() As Double
            Get
                Try 
                    Return CType(Me(Me.tablerel_fechamento_faturamento_911.vlr_kwh_inj_faturado_intermediarioColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'vlr_kwh_inj_faturado_intermediario' na tabela 'rel_fechamento_fa"& _ 
                            "turamento_911' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablerel_fechamento_faturamento_911.vlr_kwh_inj_faturado_intermediarioColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property kwh_inj_consumido_incentivado() As Double
            Get
                Try 
                    Return CType(Me(Me.tablerel_fechamento_faturamento_911.kwh_inj_consumido_incentivadoColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'kwh_inj_consumido_incentivado' na tabela 'rel_fechamento_faturam"& _ 
                            "ento_911' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablerel_fechamento_faturamento_911.kwh_inj_consumido_incentivadoColumn) = value
            End Set
        End Property
        
    End Class
    
End Class
