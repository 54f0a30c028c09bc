Option Strict Off
Option Explicit On

Partial Public Class dsGlobal
    Inherits Global.System.Data.DataSet
    
    Partial Public Class REL_FATURA_PRITAVEX_GRUPO_B_ARow
        Inherits Global.System.Data.DataRow
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property FRENTEVERSO() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_B_A.FRENTEVERSOColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'FRENTEVERSO' na tabela 'REL_FATURA_PRITAVEX_GRUPO_B_A' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_B_A.FRENTEVERSOColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property REAVISO_VECTO() As Date
            Get
                Try 
                    Return CType(Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_B_A.REAVISO_VECTOColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'REAVISO_VECTO' na tabela 'REL_FATURA_PRITAVEX_GRUPO_B_A' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_B_A.REAVISO_VECTOColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property REAVISO_NUMNF() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_B_A.REAVISO_NUMNFColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'REAVISO_NUMNF' na tabela 'REL_FATURA_PRITAVEX_GRUPO_B_A' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_B_A.REAVISO_NUMNFColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property REAVISO_VALOR() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_B_A.REAVISO_VALORColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'REAVISO_VALOR' na tabela 'REL_FATURA_PRITAVEX_GRUPO_B_A' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_B_A.REAVISO_VALORColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property REAVISO_MESANO() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_B_A.REAVISO_MESANOColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'REAVISO_MESANO' na tabela 'REL_FATURA_PRITAVEX_GRUPO_B_A' é DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_B_A.REAVISO_MESANOColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property REAVISO_IDENTIFICADOR() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_B_A.REAVISO_IDENTIFICADORColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'REAVISO_IDENTIFICADOR' na tabela 'REL_FATURA_PRITAVEX_GRUPO_B_A'"& _ 
                            " é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_B_A.REAVISO_IDENTIFICADORColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property REAVISO_MENSAGEM() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_B_A.REAVISO_MENSAGEMColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'REAVISO_MENSAGEM' na tabela 'REL_FATURA_PRITAVEX_GRUPO_B_A' é DB"& _ 
                            "Null.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_B_A.REAVISO_MENSAGEMColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property IRRIGACAO_AQUICULTURA() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_B_A.IRRIGACAO_AQUICULTURAColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'IRRIGACAO_AQUICULTURA' na tabela 'REL_FATURA_PRITAVEX_GRUPO_B_A'"& _ 
                            " é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_B_A.IRRIGACAO_AQUICULTURAColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property LIVRE_VERDE() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_B_A.LIVRE_VERDEColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'LIVRE_VERDE' na tabela 'REL_FATURA_PRITAVEX_GRUPO_B_A' é DBNull"& _ 
                            ".", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_B_A.LIVRE_VERDEColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property MICRO_GERACAO() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_B_A.MICRO_GERACAOColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'MICRO_GERACAO' na tabela 'REL_FATURA_PRITAVEX_GRUPO_B_A' é DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_B_A.MICRO_GERACAOColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property KWH_IRRIGANTE_RES() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_B_A.KWH_IRRIGANTE_RESColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'KWH_IRRIGANTE_RES' na tabela 'REL_FATURA_PRITAVEX_GRUPO_B_A' é D"& _ 
                            "BNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_B_A.KWH_IRRIGANTE_RESColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property NOME_CONJUGE() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_B_A.NOME_CONJUGEColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'NOME_CONJUGE' na tabela 'REL_FATURA_PRITAVEX_GRUPO_B_A' é DBNul"& _ 
                            "l.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_B_A.NOME_CONJUGEColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property LEITURA_ANTER_PONTA() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_B_A.LEITURA_ANTER_PONTAColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'LEITURA_ANTER_PONTA' na tabela 'REL_FATURA_PRITAVEX_GRUPO_B_A'"& _ 
                            " é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_B_A.LEITURA_ANTER_PONTAColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property LEITURA_ATUAL_PONTA() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_B_A.LEITURA_ATUAL_PONTAColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'LEITURA_ATUAL_PONTA' na tabela 'REL_FATURA_PRITAVEX_GRUPO_B_A' "& _ 
                            "é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_B_A.LEITURA_ATUAL_PONTAColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property LEITURA_ANTER_INTER() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_B_A.LEITURA_ANTER_INTERColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'LEITURA_ANTER_INTER' na tabela 'REL_FATURA_PRITAVEX_GRUPO_B_A' é"& _ 
                            " DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_B_A.LEITURA_ANTER_INTERColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property LEITURA_ATUAL_INTER() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_B_A.LEITURA_ATUAL_INTERColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'LEITURA_ATUAL_INTER' na tabela 'REL_FATURA_PRITAVEX_GRUPO_B_A' "& _ 
                            "é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_B_A.LEITURA_ATUAL_INTERColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property LEITURA_ANTER_FORAP() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_B_A.LEITURA_ANTER_FORAPColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'LEITURA_ANTER_FORAP' na tabela 'REL_FATURA_PRITAVEX_GRUPO_B_A' "& _ 
                            "é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_B_A.LEITURA_ANTER_FORAPColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property LEITURA_ATUAL_FORAP() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_B_A.LEITURA_ATUAL_FORAPColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'LEITURA_ATUAL_FORAP' na tabela 'REL_FATURA_PRITAVEX_GRUPO_B_A' "& _ 
                            "é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_B_A.LEITURA_ATUAL_FORAPColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property RESIDUO_PONTA() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_B_A.RESIDUO_PONTAColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'RESIDUO_PONTA' na tabela 'REL_FATURA_PRITAVEX_GRUPO_B_A' é DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_B_A.RESIDUO_PONTAColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property RESIDUO_INTER() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_B_A.RESIDUO_INTERColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'RESIDUO_INTER' na tabela 'REL_FATURA_PRITAVEX_GRUPO_B_A' é DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_B_A.RESIDUO_INTERColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property RESIDUO_FORAP() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_B_A.RESIDUO_FORAPColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'RESIDUO_FORAP' na tabela 'REL_FATURA_PRITAVEX_GRUPO_B_A' é DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_B_A.RESIDUO_FORAPColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property TARIFA_BRANCA() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_B_A.TARIFA_BRANCAColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'TARIFA_BRANCA' na tabela 'REL_FATURA_PRITAVEX_GRUPO_B_A' é DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_B_A.TARIFA_BRANCAColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property CONSUMO_PONTA() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_B_A.CONSUMO_PONTAColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'CONSUMO_PONTA' na tabela 'REL_FATURA_PRITAVEX_GRUPO_B_A' é DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_B_A.CONSUMO_PONTAColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property CONSUMO_INTER() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_B_A.CONSUMO_INTERColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'CONSUMO_INTER' na tabela 'REL_FATURA_PRITAVEX_GRUPO_B_A' é DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_B_A.CONSUMO_INTERColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property CONSUMO_FORAP() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_B_A.CONSUMO_FORAPColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'CONSUMO_FORAP' na tabela 'REL_FATURA_PRITAVEX_GRUPO_B_A' é DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_B_A.CONSUMO_FORAPColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property CONSUMORESERVADO() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_B_A.CONSUMORESERVADOColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'CONSUMORESERVADO' na tabela 'REL_FATURA_PRITAVEX_GRUPO_B_A' é DB"& _ 
                            "Null.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_B_A.CONSUMORESERVADOColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property IDTIPO_BANDEIRA() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_B_A.IDTIPO_BANDEIRAColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'IDTIPO_BANDEIRA' na tabela 'REL_FATURA_PRITAVEX_GRUPO_B_A' é DB"& _ 
                            "Null.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_B_A.IDTIPO_BANDEIRAColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property LEITRESERVADOANT() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_B_A.LEITRESERVADOANTColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'LEITRESERVADOANT' na tabela 'REL_FATURA_PRITAVEX_GRUPO_B_A' é D"& _ 
                            "BNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_B_A.LEITRESERVADOANTColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property LEITRESERVADOATU() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_B_A.LEITRESERVADOATUColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'LEITRESERVADOATU' na tabela 'REL_FATURA_PRITAVEX_GRUPO_B_A' é D"& _ 
                            "BNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_B_A.LEITRESERVADOATUColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property PAGTO_GOVERNO() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_B_A.PAGTO_GOVERNOColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'PAGTO_GOVERNO' na tabela 'REL_FATURA_PRITAVEX_GRUPO_B_A' é DBN"& _ 
                            "ull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_B_A.PAGTO_GOVERNOColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property PERDAS() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_B_A.PERDASColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'PERDAS' na tabela 'REL_FATURA_PRITAVEX_GRUPO_B_A' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_B_A.PERDASColumn) = value
            End Set
        End Property
        
    End Class
    
End Class
