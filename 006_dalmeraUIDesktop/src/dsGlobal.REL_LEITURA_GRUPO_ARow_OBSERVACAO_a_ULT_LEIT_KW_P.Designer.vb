Option Strict Off
Option Explicit On

Partial Public Class dsGlobal
    Inherits Global.System.Data.DataSet
    
    Partial Public Class REL_LEITURA_GRUPO_ARow
        Inherits Global.System.Data.DataRow
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property OBSERVACAO() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_LEITURA_GRUPO_A.OBSERVACAOColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'OBSERVACAO' na tabela 'REL_LEITURA_GRUPO_A' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_LEITURA_GRUPO_A.OBSERVACAOColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property PAGTO_GOVERNO() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_LEITURA_GRUPO_A.PAGTO_GOVERNOColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'PAGTO_GOVERNO' na tabela 'REL_LEITURA_GRUPO_A' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_LEITURA_GRUPO_A.PAGTO_GOVERNOColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property RG_ORGAO() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_LEITURA_GRUPO_A.RG_ORGAOColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'RG_ORGAO' na tabela 'REL_LEITURA_GRUPO_A' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_LEITURA_GRUPO_A.RG_ORGAOColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property RG_UF() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_LEITURA_GRUPO_A.RG_UFColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'RG_UF' na tabela 'REL_LEITURA_GRUPO_A' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_LEITURA_GRUPO_A.RG_UFColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property TIPO_MEDIDOR() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_LEITURA_GRUPO_A.TIPO_MEDIDORColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'TIPO_MEDIDOR' na tabela 'REL_LEITURA_GRUPO_A' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_LEITURA_GRUPO_A.TIPO_MEDIDORColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property UNIVERSALIZACAO() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableREL_LEITURA_GRUPO_A.UNIVERSALIZACAOColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'UNIVERSALIZACAO' na tabela 'REL_LEITURA_GRUPO_A' é DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_LEITURA_GRUPO_A.UNIVERSALIZACAOColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property VECTOPROXMES() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_LEITURA_GRUPO_A.VECTOPROXMESColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'VECTOPROXMES' na tabela 'REL_LEITURA_GRUPO_A' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_LEITURA_GRUPO_A.VECTOPROXMESColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property VIP_COMERCIAL() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_LEITURA_GRUPO_A.VIP_COMERCIALColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'VIP_COMERCIAL' na tabela 'REL_LEITURA_GRUPO_A' é DBNul"& _ 
                            "l.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_LEITURA_GRUPO_A.VIP_COMERCIALColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property VIP_TECNICO() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_LEITURA_GRUPO_A.VIP_TECNICOColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'VIP_TECNICO' na tabela 'REL_LEITURA_GRUPO_A' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_LEITURA_GRUPO_A.VIP_TECNICOColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property IRRIGACAO_AQUICULTURA() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableREL_LEITURA_GRUPO_A.IRRIGACAO_AQUICULTURAColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'IRRIGACAO_AQUICULTURA' na tabela 'REL_LEITURA_GRUPO_A'"& _ 
                            " é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_LEITURA_GRUPO_A.IRRIGACAO_AQUICULTURAColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ULTLEIT_IRRIGANTE() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_LEITURA_GRUPO_A.ULTLEIT_IRRIGANTEColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'ULTLEIT_IRRIGANTE' na tabela 'REL_LEITURA_GRUPO_A' é DBN"& _ 
                            "ull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_LEITURA_GRUPO_A.ULTLEIT_IRRIGANTEColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property KWH_IRRIGANTE_RES() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_LEITURA_GRUPO_A.KWH_IRRIGANTE_RESColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'KWH_IRRIGANTE_RES' na tabela 'REL_LEITURA_GRUPO_A' é DBN"& _ 
                            "ull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_LEITURA_GRUPO_A.KWH_IRRIGANTE_RESColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property LIVRE_VERDE() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableREL_LEITURA_GRUPO_A.LIVRE_VERDEColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'LIVRE_VERDE' na tabela 'REL_LEITURA_GRUPO_A' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_LEITURA_GRUPO_A.LIVRE_VERDEColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ULTLEIT_DESLIGAMENTO() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_LEITURA_GRUPO_A.ULTLEIT_DESLIGAMENTOColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'ULTLEIT_DESLIGAMENTO' na tabela 'REL_LEITURA_GRUPO_A' é D"& _ 
                            "BNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_LEITURA_GRUPO_A.ULTLEIT_DESLIGAMENTOColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property LIVRE_LEITURA_CONSUMO() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableREL_LEITURA_GRUPO_A.LIVRE_LEITURA_CONSUMOColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'LIVRE_LEITURA_CONSUMO' na tabela 'REL_LEITURA_GRUPO_A' é "& _ 
                            "DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_LEITURA_GRUPO_A.LIVRE_LEITURA_CONSUMOColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property INI_PERIODO_TESTE() As Date
            Get
                Try 
                    Return CType(Me(Me.tableREL_LEITURA_GRUPO_A.INI_PERIODO_TESTEColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'INI_PERIODO_TESTE' na tabela 'REL_LEITURA_GRUPO_A' é DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_LEITURA_GRUPO_A.INI_PERIODO_TESTEColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property FIM_PERIODO_TESTE() As Date
            Get
                Try 
                    Return CType(Me(Me.tableREL_LEITURA_GRUPO_A.FIM_PERIODO_TESTEColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'FIM_PERIODO_TESTE' na tabela 'REL_LEITURA_GRUPO_A' é DBN"& _ 
                            "ull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_LEITURA_GRUPO_A.FIM_PERIODO_TESTEColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ULT_LEIT_CORTE() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_LEITURA_GRUPO_A.ULT_LEIT_CORTEColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'ULT_LEIT_CORTE' na tabela 'REL_LEITURA_GRUPO_A' é DBNull"& _ 
                            ".", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_LEITURA_GRUPO_A.ULT_LEIT_CORTEColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property LATITUDE() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_LEITURA_GRUPO_A.LATITUDEColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'LATITUDE' na tabela 'REL_LEITURA_GRUPO_A' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_LEITURA_GRUPO_A.LATITUDEColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property LONGITUDE() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_LEITURA_GRUPO_A.LONGITUDEColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'LONGITUDE' na tabela 'REL_LEITURA_GRUPO_A' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_LEITURA_GRUPO_A.LONGITUDEColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property IRR_HR_INI() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_LEITURA_GRUPO_A.IRR_HR_INIColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'IRR_HR_INI' na tabela 'REL_LEITURA_GRUPO_A' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_LEITURA_GRUPO_A.IRR_HR_INIColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property IRR_HR_FIM() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_LEITURA_GRUPO_A.IRR_HR_FIMColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'IRR_HR_FIM' na tabela 'REL_LEITURA_GRUPO_A' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_LEITURA_GRUPO_A.IRR_HR_FIMColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property TARIFA_BRANCA() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableREL_LEITURA_GRUPO_A.TARIFA_BRANCAColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'TARIFA_BRANCA' na tabela 'REL_LEITURA_GRUPO_A' é DBNull."& _ 
                            "", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_LEITURA_GRUPO_A.TARIFA_BRANCAColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property REATIVO() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_LEITURA_GRUPO_A.REATIVOColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'REATIVO' na tabela 'REL_LEITURA_GRUPO_A' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_LEITURA_GRUPO_A.REATIVOColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ISENTO_ICMS_TUSD() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableREL_LEITURA_GRUPO_A.ISENTO_ICMS_TUSDColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'ISENTO_ICMS_TUSD' na tabela 'REL_LEITURA_GRUPO_A' é DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_LEITURA_GRUPO_A.ISENTO_ICMS_TUSDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ENVIO_COB_JUDICIAL() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableREL_LEITURA_GRUPO_A.ENVIO_COB_JUDICIALColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'ENVIO_COB_JUDICIAL' na tabela 'REL_LEITURA_GRUPO_A' é DBN"& _ 
                            "ull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_LEITURA_GRUPO_A.ENVIO_COB_JUDICIALColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property BLOQUEA_SEG_VIA_FAT() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableREL_LEITURA_GRUPO_A.BLOQUEA_SEG_VIA_FATColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'BLOQUEA_SEG_VIA_FAT' na tabela 'REL_LEITURA_GRUPO_A' é D"& _ 
                            "BNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_LEITURA_GRUPO_A.BLOQUEA_SEG_VIA_FATColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property BLOQUEA_RELIGACAO() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableREL_LEITURA_GRUPO_A.BLOQUEA_RELIGACAOColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'BLOQUEA_RELIGACAO' na tabela 'REL_LEITURA_GRUPO_A' é DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_LEITURA_GRUPO_A.BLOQUEA_RELIGACAOColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ULT_LEIT_KWH_P() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_LEITURA_GRUPO_A.ULT_LEIT_KWH_PColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'ULT_LEIT_KWH_P' na tabela 'REL_LEITURA_GRUPO_A' é DBNull"& _ 
                            ".", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_LEITURA_GRUPO_A.ULT_LEIT_KWH_PColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ULT_LEIT_KWH_I() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_LEITURA_GRUPO_A.ULT_LEIT_KWH_IColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'ULT_LEIT_KWH_I' na tabela 'REL_LEITURA_GRUPO_A' é DBNull"& _ 
                            ".", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_LEITURA_GRUPO_A.ULT_LEIT_KWH_IColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ULT_LEIT_KWH_FP() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_LEITURA_GRUPO_A.ULT_LEIT_KWH_FPColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'ULT_LEIT_KWH_FP' na tabela 'REL_LEITURA_GRUPO_A' é DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_LEITURA_GRUPO_A.ULT_LEIT_KWH_FPColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ULT_LEIT_KW_P() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_LEITURA_GRUPO_A.ULT_LEIT_KW_PColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'ULT_LEIT_KW_P' na tabela 'REL_LEITURA_GRUPO_A' é DBNull"& _ 
                            ".", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_LEITURA_GRUPO_A.ULT_LEIT_KW_PColumn) = value
            End Set
        End Property
        
    End Class
    
End Class
