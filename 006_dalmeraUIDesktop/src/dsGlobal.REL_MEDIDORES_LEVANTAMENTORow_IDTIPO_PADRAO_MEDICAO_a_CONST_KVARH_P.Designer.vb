Option Strict Off
Option Explicit On

Partial Public Class dsGlobal
    Inherits Global.System.Data.DataSet
    
    Partial Public Class REL_MEDIDORES_LEVANTAMENTORow
        Inherits Global.System.Data.DataRow
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property IDTIPO_PADRAO_MEDICAO() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.IDTIPO_PADRAO_MEDICAOColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'IDTIPO_PADRAO_MEDICAO' na tabela 'REL_MEDIDORES_LEVANTAMENTO' é " &
                            "DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.IDTIPO_PADRAO_MEDICAOColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property TC_RELACAO_PRIMARIA() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.TC_RELACAO_PRIMARIAColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'TC_RELACAO_PRIMARIA' na tabela 'REL_MEDIDORES_LEVANTAMENTO' " &
                            "é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.TC_RELACAO_PRIMARIAColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property TC_RELACAO_SECUNDARIA() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.TC_RELACAO_SECUNDARIAColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'TC_RELACAO_SECUNDARIA' na tabela 'REL_MEDIDORES_LEVANTAMENT"& _ 
                            "O' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.TC_RELACAO_SECUNDARIAColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property TP_RELACAO_PRIMARIA() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.TP_RELACAO_PRIMARIAColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'TP_RELACAO_PRIMARIA' na tabela 'REL_MEDIDORES_LEVANTAMENTO' "& _ 
                            "é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.TP_RELACAO_PRIMARIAColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property TP_RELACAO_SECUNDARIA() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.TP_RELACAO_SECUNDARIAColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'TP_RELACAO_SECUNDARIA' na tabela 'REL_MEDIDORES_LEVANTAMENT"& _ 
                            "O' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.TP_RELACAO_SECUNDARIAColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property IDALIMENTADOR() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.IDALIMENTADORColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'IDALIMENTADOR' na tabela 'REL_MEDIDORES_LEVANTAMENTO' é DBN"& _ 
                            "ull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.IDALIMENTADORColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property IDCORRENTE() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.IDCORRENTEColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'IDCORRENTE' na tabela 'REL_MEDIDORES_LEVANTAMENTO' é DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.IDCORRENTEColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ESTUFA() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.ESTUFAColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'ESTUFA' na tabela 'REL_MEDIDORES_LEVANTAMENTO' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.ESTUFAColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property RAMAL() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.RAMALColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'RAMAL' na tabela 'REL_MEDIDORES_LEVANTAMENTO' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.RAMALColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DATA_RAMAL() As Date
            Get
                Try 
                    Return CType(Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.DATA_RAMALColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'DATA_RAMAL' na tabela 'REL_MEDIDORES_LEVANTAMENTO' é DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.DATA_RAMALColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property CLIENTEPENDENTE() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.CLIENTEPENDENTEColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'CLIENTEPENDENTE' na tabela 'REL_MEDIDORES_LEVANTAMENTO' é D"& _ 
                            "BNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.CLIENTEPENDENTEColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property FLG_AVISO_DEBITO() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.FLG_AVISO_DEBITOColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'FLG_AVISO_DEBITO' na tabela 'REL_MEDIDORES_LEVANTAMENTO' "& _ 
                            "é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.FLG_AVISO_DEBITOColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property IDMEDIDOR() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.IDMEDIDORColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'IDMEDIDOR' na tabela 'REL_MEDIDORES_LEVANTAMENTO' é DBNull."& _ 
                            "", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.IDMEDIDORColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property CAP() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.CAPColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'CAP' na tabela 'REL_MEDIDORES_LEVANTAMENTO' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.CAPColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property CFOP() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.CFOPColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'CFOP' na tabela 'REL_MEDIDORES_LEVANTAMENTO' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.CFOPColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DAP() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.DAPColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'DAP' na tabela 'REL_MEDIDORES_LEVANTAMENTO' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.DAPColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ENCARGO() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.ENCARGOColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'ENCARGO' na tabela 'REL_MEDIDORES_LEVANTAMENTO' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.ENCARGOColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property FLG_SAZONAL() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.FLG_SAZONALColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'FLG_SAZONAL' na tabela 'REL_MEDIDORES_LEVANTAMENTO' é DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.FLG_SAZONALColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property FONE() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.FONEColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'FONE' na tabela 'REL_MEDIDORES_LEVANTAMENTO' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.FONEColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property MAIOR() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.MAIORColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'MAIOR' na tabela 'REL_MEDIDORES_LEVANTAMENTO' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.MAIORColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property MAXIMO() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.MAXIMOColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'MAXIMO' na tabela 'REL_MEDIDORES_LEVANTAMENTO' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.MAXIMOColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property PERC() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.PERCColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'PERC' na tabela 'REL_MEDIDORES_LEVANTAMENTO' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.PERCColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property PERC_RETENCAO() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.PERC_RETENCAOColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'PERC_RETENCAO' na tabela 'REL_MEDIDORES_LEVANTAMENTO' é D"& _ 
                            "BNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.PERC_RETENCAOColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property QH() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.QHColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'QH' na tabela 'REL_MEDIDORES_LEVANTAMENTO' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.QHColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property CONST_CONS_FP() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.CONST_CONS_FPColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'CONST_CONS_FP' na tabela 'REL_MEDIDORES_LEVANTAMENTO' é DB"& _ 
                            "Null.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.CONST_CONS_FPColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property CONST_CONS_P() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.CONST_CONS_PColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'CONST_CONS_P' na tabela 'REL_MEDIDORES_LEVANTAMENTO' é DBN"& _ 
                            "ull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.CONST_CONS_PColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property CONST_CONSUMO() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.CONST_CONSUMOColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'CONST_CONSUMO' na tabela 'REL_MEDIDORES_LEVANTAMENTO' é DB"& _ 
                            "Null.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.CONST_CONSUMOColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property CONST_DEMANDA() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.CONST_DEMANDAColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'CONST_DEMANDA' na tabela 'REL_MEDIDORES_LEVANTAMENTO' é D"& _ 
                            "BNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.CONST_DEMANDAColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property CONST_DEMANDA_FP() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.CONST_DEMANDA_FPColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'CONST_DEMANDA_FP' na tabela 'REL_MEDIDORES_LEVANTAMENTO' é "& _ 
                            "DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.CONST_DEMANDA_FPColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property CONST_KVARH() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.CONST_KVARHColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'CONST_KVARH' na tabela 'REL_MEDIDORES_LEVANTAMENTO' é DBN"& _ 
                            "ull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.CONST_KVARHColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property CONST_KVARH_FP() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.CONST_KVARH_FPColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'CONST_KVARH_FP' na tabela 'REL_MEDIDORES_LEVANTAMENTO' é D"& _ 
                            "BNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.CONST_KVARH_FPColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property CONST_KVARH_P() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.CONST_KVARH_PColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'CONST_KVARH_P' na tabela 'REL_MEDIDORES_LEVANTAMENTO' é D"& _ 
                            "BNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.CONST_KVARH_PColumn) = value
            End Set
        End Property
        
    End Class
    
End Class
