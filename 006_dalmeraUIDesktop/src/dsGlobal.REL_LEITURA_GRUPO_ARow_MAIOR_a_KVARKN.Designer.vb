Option Strict Off
Option Explicit On

Partial Public Class dsGlobal
    Inherits Global.System.Data.DataSet
    
    Partial Public Class REL_LEITURA_GRUPO_ARow
        Inherits Global.System.Data.DataRow
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property MAIOR() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_LEITURA_GRUPO_A.MAIORColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'MAIOR' na tabela 'REL_LEITURA_GRUPO_A' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_LEITURA_GRUPO_A.MAIORColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property MAXIMO() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_LEITURA_GRUPO_A.MAXIMOColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'MAXIMO' na tabela 'REL_LEITURA_GRUPO_A' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_LEITURA_GRUPO_A.MAXIMOColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property PERC() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_LEITURA_GRUPO_A.PERCColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'PERC' na tabela 'REL_LEITURA_GRUPO_A' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_LEITURA_GRUPO_A.PERCColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property PERC_RETENCAO() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_LEITURA_GRUPO_A.PERC_RETENCAOColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'PERC_RETENCAO' na tabela 'REL_LEITURA_GRUPO_A' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_LEITURA_GRUPO_A.PERC_RETENCAOColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property QH() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_LEITURA_GRUPO_A.QHColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'QH' na tabela 'REL_LEITURA_GRUPO_A' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_LEITURA_GRUPO_A.QHColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property CONST_CONS_FP() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_LEITURA_GRUPO_A.CONST_CONS_FPColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'CONST_CONS_FP' na tabela 'REL_LEITURA_GRUPO_A' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_LEITURA_GRUPO_A.CONST_CONS_FPColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property CONST_CONS_P() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_LEITURA_GRUPO_A.CONST_CONS_PColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'CONST_CONS_P' na tabela 'REL_LEITURA_GRUPO_A' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_LEITURA_GRUPO_A.CONST_CONS_PColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property CONST_CONSUMO() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_LEITURA_GRUPO_A.CONST_CONSUMOColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'CONST_CONSUMO' na tabela 'REL_LEITURA_GRUPO_A' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_LEITURA_GRUPO_A.CONST_CONSUMOColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property CONST_DEMANDA() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_LEITURA_GRUPO_A.CONST_DEMANDAColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'CONST_DEMANDA' na tabela 'REL_LEITURA_GRUPO_A' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_LEITURA_GRUPO_A.CONST_DEMANDAColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property CONST_DEMANDA_FP() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_LEITURA_GRUPO_A.CONST_DEMANDA_FPColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'CONST_DEMANDA_FP' na tabela 'REL_LEITURA_GRUPO_A' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_LEITURA_GRUPO_A.CONST_DEMANDA_FPColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property CONST_KVARH() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_LEITURA_GRUPO_A.CONST_KVARHColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'CONST_KVARH' na tabela 'REL_LEITURA_GRUPO_A' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_LEITURA_GRUPO_A.CONST_KVARHColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property CONST_KVARH_FP() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_LEITURA_GRUPO_A.CONST_KVARH_FPColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'CONST_KVARH_FP' na tabela 'REL_LEITURA_GRUPO_A' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_LEITURA_GRUPO_A.CONST_KVARH_FPColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property CONST_KVARH_P() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_LEITURA_GRUPO_A.CONST_KVARH_PColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'CONST_KVARH_P' na tabela 'REL_LEITURA_GRUPO_A' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_LEITURA_GRUPO_A.CONST_KVARH_PColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property CONST_RESERVADO() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_LEITURA_GRUPO_A.CONST_RESERVADOColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'CONST_RESERVADO' na tabela 'REL_LEITURA_GRUPO_A' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_LEITURA_GRUPO_A.CONST_RESERVADOColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property CONSTKVFP() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_LEITURA_GRUPO_A.CONSTKVFPColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'CONSTKVFP' na tabela 'REL_LEITURA_GRUPO_A' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_LEITURA_GRUPO_A.CONSTKVFPColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property CONSTKVP() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_LEITURA_GRUPO_A.CONSTKVPColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'CONSTKVP' na tabela 'REL_LEITURA_GRUPO_A' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_LEITURA_GRUPO_A.CONSTKVPColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DATA_CONTRATO_DEMANDA() As Date
            Get
                Try 
                    Return CType(Me(Me.tableREL_LEITURA_GRUPO_A.DATA_CONTRATO_DEMANDAColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'DATA_CONTRATO_DEMANDA' na tabela 'REL_LEITURA_GRUPO_A' é DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_LEITURA_GRUPO_A.DATA_CONTRATO_DEMANDAColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DEM_CONTR_FP() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_LEITURA_GRUPO_A.DEM_CONTR_FPColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'DEM_CONTR_FP' na tabela 'REL_LEITURA_GRUPO_A' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_LEITURA_GRUPO_A.DEM_CONTR_FPColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DEM_CONTR_PONTA() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_LEITURA_GRUPO_A.DEM_CONTR_PONTAColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'DEM_CONTR_PONTA' na tabela 'REL_LEITURA_GRUPO_A' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_LEITURA_GRUPO_A.DEM_CONTR_PONTAColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DEMALIDA() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_LEITURA_GRUPO_A.DEMALIDAColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'DEMALIDA' na tabela 'REL_LEITURA_GRUPO_A' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_LEITURA_GRUPO_A.DEMALIDAColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DEMANDA() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_LEITURA_GRUPO_A.DEMANDAColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'DEMANDA' na tabela 'REL_LEITURA_GRUPO_A' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_LEITURA_GRUPO_A.DEMANDAColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DEMANDA_CONTR() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_LEITURA_GRUPO_A.DEMANDA_CONTRColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'DEMANDA_CONTR' na tabela 'REL_LEITURA_GRUPO_A' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_LEITURA_GRUPO_A.DEMANDA_CONTRColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DEMANDAANT() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_LEITURA_GRUPO_A.DEMANDAANTColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'DEMANDAANT' na tabela 'REL_LEITURA_GRUPO_A' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_LEITURA_GRUPO_A.DEMANDAANTColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DMCR() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_LEITURA_GRUPO_A.DMCRColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'DMCR' na tabela 'REL_LEITURA_GRUPO_A' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_LEITURA_GRUPO_A.DMCRColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DP12() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_LEITURA_GRUPO_A.DP12Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'DP12' na tabela 'REL_LEITURA_GRUPO_A' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_LEITURA_GRUPO_A.DP12Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ELETR() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_LEITURA_GRUPO_A.ELETRColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'ELETR' na tabela 'REL_LEITURA_GRUPO_A' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_LEITURA_GRUPO_A.ELETRColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ICMS_DEMANDA_LIDA() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_LEITURA_GRUPO_A.ICMS_DEMANDA_LIDAColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'ICMS_DEMANDA_LIDA' na tabela 'REL_LEITURA_GRUPO_A' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_LEITURA_GRUPO_A.ICMS_DEMANDA_LIDAColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ICMS_DIFERIDO() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_LEITURA_GRUPO_A.ICMS_DIFERIDOColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'ICMS_DIFERIDO' na tabela 'REL_LEITURA_GRUPO_A' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_LEITURA_GRUPO_A.ICMS_DIFERIDOColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ICMS_ISENTO_DEMANDA() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_LEITURA_GRUPO_A.ICMS_ISENTO_DEMANDAColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'ICMS_ISENTO_DEMANDA' na tabela 'REL_LEITURA_GRUPO_A' é DBNul"& _ 
                            "l.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_LEITURA_GRUPO_A.ICMS_ISENTO_DEMANDAColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property KVAR() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_LEITURA_GRUPO_A.KVARColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'KVAR' na tabela 'REL_LEITURA_GRUPO_A' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_LEITURA_GRUPO_A.KVARColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property KVARHFPN() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_LEITURA_GRUPO_A.KVARHFPNColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'KVARHFPN' na tabela 'REL_LEITURA_GRUPO_A' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_LEITURA_GRUPO_A.KVARHFPNColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property KVARHPN() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_LEITURA_GRUPO_A.KVARHPNColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'KVARHPN' na tabela 'REL_LEITURA_GRUPO_A' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_LEITURA_GRUPO_A.KVARHPNColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property KVARKN() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_LEITURA_GRUPO_A.KVARKNColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'KVARKN' na tabela 'REL_LEITURA_GRUPO_A' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_LEITURA_GRUPO_A.KVARKNColumn) = value
            End Set
        End Property
        
    End Class
    
End Class
