Option Strict Off
Option Explicit On

Partial Public Class dsGlobal
    Inherits Global.System.Data.DataSet
    
    Partial Public Class REL_MEDIDORES_LEVANTAMENTORow
        Inherits Global.System.Data.DataRow
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ULTLEIT_IRRIGANTE() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.ULTLEIT_IRRIGANTEColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'ULTLEIT_IRRIGANTE' na tabela 'REL_MEDIDORES_LEVANTAMENTO' é" & _ 
                            " DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.ULTLEIT_IRRIGANTEColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property KWH_IRRIGANTE_RES() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.KWH_IRRIGANTE_RESColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'KWH_IRRIGANTE_RES' na tabela 'REL_MEDIDORES_LEVANTAMENTO'"& _ 
                            " é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.KWH_IRRIGANTE_RESColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property LIVRE_VERDE() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.LIVRE_VERDEColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'LIVRE_VERDE' na tabela 'REL_MEDIDORES_LEVANTAMENTO' é DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.LIVRE_VERDEColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ULTLEIT_DESLIGAMENTO() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.ULTLEIT_DESLIGAMENTOColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'ULTLEIT_DESLIGAMENTO' na tabela 'REL_MEDIDORES_LEVANTAMEN"& _ 
                            "TO' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.ULTLEIT_DESLIGAMENTOColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property LIVRE_LEITURA_CONSUMO() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.LIVRE_LEITURA_CONSUMOColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'LIVRE_LEITURA_CONSUMO' na tabela 'REL_MEDIDORES_LEVANTAM"& _ 
                            "ENTO' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.LIVRE_LEITURA_CONSUMOColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property INI_PERIODO_TESTE() As Date
            Get
                Try 
                    Return CType(Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.INI_PERIODO_TESTEColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'INI_PERIODO_TESTE' na tabela 'REL_MEDIDORES_LEVANTAMENTO' "& _ 
                            "é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.INI_PERIODO_TESTEColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property FIM_PERIODO_TESTE() As Date
            Get
                Try 
                    Return CType(Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.FIM_PERIODO_TESTEColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'FIM_PERIODO_TESTE' na tabela 'REL_MEDIDORES_LEVANTAMENTO' "& _ 
                            "é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.FIM_PERIODO_TESTEColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ULT_LEIT_CORTE() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.ULT_LEIT_CORTEColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'ULT_LEIT_CORTE' na tabela 'REL_MEDIDORES_LEVANTAMENTO' é "& _ 
                            "DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.ULT_LEIT_CORTEColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property LATITUDE() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.LATITUDEColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'LATITUDE' na tabela 'REL_MEDIDORES_LEVANTAMENTO' é DBNul"& _ 
                            "l.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.LATITUDEColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property LONGITUDE() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.LONGITUDEColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'LONGITUDE' na tabela 'REL_MEDIDORES_LEVANTAMENTO' é DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.LONGITUDEColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property IRR_HR_INI() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.IRR_HR_INIColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'IRR_HR_INI' na tabela 'REL_MEDIDORES_LEVANTAMENTO' é DBN"& _ 
                            "ull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.IRR_HR_INIColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property IRR_HR_FIM() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.IRR_HR_FIMColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'IRR_HR_FIM' na tabela 'REL_MEDIDORES_LEVANTAMENTO' é DBN"& _ 
                            "ull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.IRR_HR_FIMColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property TARIFA_BRANCA() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.TARIFA_BRANCAColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'TARIFA_BRANCA' na tabela 'REL_MEDIDORES_LEVANTAMENTO' é "& _ 
                            "DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.TARIFA_BRANCAColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property REATIVO() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.REATIVOColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'REATIVO' na tabela 'REL_MEDIDORES_LEVANTAMENTO' é DBNul"& _ 
                            "l.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.REATIVOColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ISENTO_ICMS_TUSD() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.ISENTO_ICMS_TUSDColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'ISENTO_ICMS_TUSD' na tabela 'REL_MEDIDORES_LEVANTAMENTO'"& _ 
                            " é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.ISENTO_ICMS_TUSDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ENVIO_COB_JUDICIAL() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.ENVIO_COB_JUDICIALColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'ENVIO_COB_JUDICIAL' na tabela 'REL_MEDIDORES_LEVANTAMENT"& _ 
                            "O' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.ENVIO_COB_JUDICIALColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property BLOQUEA_SEG_VIA_FAT() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.BLOQUEA_SEG_VIA_FATColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'BLOQUEA_SEG_VIA_FAT' na tabela 'REL_MEDIDORES_LEVANTAMEN"& _ 
                            "TO' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.BLOQUEA_SEG_VIA_FATColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property BLOQUEA_RELIGACAO() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.BLOQUEA_RELIGACAOColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'BLOQUEA_RELIGACAO' na tabela 'REL_MEDIDORES_LEVANTAMENTO"& _ 
                            "' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.BLOQUEA_RELIGACAOColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ULT_LEIT_KWH_P() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.ULT_LEIT_KWH_PColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'ULT_LEIT_KWH_P' na tabela 'REL_MEDIDORES_LEVANTAMENTO' é"& _ 
                            " DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.ULT_LEIT_KWH_PColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ULT_LEIT_KWH_I() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.ULT_LEIT_KWH_IColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'ULT_LEIT_KWH_I' na tabela 'REL_MEDIDORES_LEVANTAMENTO' é"& _ 
                            " DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.ULT_LEIT_KWH_IColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ULT_LEIT_KWH_FP() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.ULT_LEIT_KWH_FPColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'ULT_LEIT_KWH_FP' na tabela 'REL_MEDIDORES_LEVANTAMENTO' "& _ 
                            "é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.ULT_LEIT_KWH_FPColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ULT_LEIT_KW_P() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.ULT_LEIT_KW_PColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'ULT_LEIT_KW_P' na tabela 'REL_MEDIDORES_LEVANTAMENTO' é D"& _ 
                            "BNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.ULT_LEIT_KW_PColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ULT_LEIT_KW_FP() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.ULT_LEIT_KW_FPColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'ULT_LEIT_KW_FP' na tabela 'REL_MEDIDORES_LEVANTAMENTO' é "& _ 
                            "DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.ULT_LEIT_KW_FPColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ULT_LEIT_KVARH_P() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.ULT_LEIT_KVARH_PColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'ULT_LEIT_KVARH_P' na tabela 'REL_MEDIDORES_LEVANTAMENTO'"& _ 
                            " é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.ULT_LEIT_KVARH_PColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ULT_LEIT_KVARH_I() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.ULT_LEIT_KVARH_IColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'ULT_LEIT_KVARH_I' na tabela 'REL_MEDIDORES_LEVANTAMENTO'"& _ 
                            " é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.ULT_LEIT_KVARH_IColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ULT_LEIT_KVARH_FP() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.ULT_LEIT_KVARH_FPColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'ULT_LEIT_KVARH_FP' na tabela 'REL_MEDIDORES_LEVANTAMENTO'"& _ 
                            " é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.ULT_LEIT_KVARH_FPColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ULT_CONS_KWH_P() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.ULT_CONS_KWH_PColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'ULT_CONS_KWH_P' na tabela 'REL_MEDIDORES_LEVANTAMENTO' é"& _ 
                            " DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.ULT_CONS_KWH_PColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ULT_CONS_KWH_I() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.ULT_CONS_KWH_IColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'ULT_CONS_KWH_I' na tabela 'REL_MEDIDORES_LEVANTAMENTO' é"& _ 
                            " DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.ULT_CONS_KWH_IColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ULT_CONS_KWH_FP() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.ULT_CONS_KWH_FPColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'ULT_CONS_KWH_FP' na tabela 'REL_MEDIDORES_LEVANTAMENTO' é"& _ 
                            " DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.ULT_CONS_KWH_FPColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ULT_CONS_KW_P() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.ULT_CONS_KW_PColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'ULT_CONS_KW_P' na tabela 'REL_MEDIDORES_LEVANTAMENTO' é D"& _ 
                            "BNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.ULT_CONS_KW_PColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ULT_CONS_KW_FP() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.ULT_CONS_KW_FPColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'ULT_CONS_KW_FP' na tabela 'REL_MEDIDORES_LEVANTAMENTO' é "& _ 
                            "DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.ULT_CONS_KW_FPColumn) = value
            End Set
        End Property
        
    End Class
    
End Class
