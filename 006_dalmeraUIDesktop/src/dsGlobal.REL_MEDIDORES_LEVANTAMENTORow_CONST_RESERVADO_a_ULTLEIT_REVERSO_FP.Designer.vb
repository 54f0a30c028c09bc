Option Strict Off
Option Explicit On

Partial Public Class dsGlobal
    Inherits Global.System.Data.DataSet
    
    Partial Public Class REL_MEDIDORES_LEVANTAMENTORow
        Inherits Global.System.Data.DataRow
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property CONST_RESERVADO() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.CONST_RESERVADOColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'CONST_RESERVADO' na tabela 'REL_MEDIDORES_LEVANTAMENTO' é DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.CONST_RESERVADOColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property CONSTKVFP() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.CONSTKVFPColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'CONSTKVFP' na tabela 'REL_MEDIDORES_LEVANTAMENTO' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.CONSTKVFPColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property CONSTKVP() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.CONSTKVPColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'CONSTKVP' na tabela 'REL_MEDIDORES_LEVANTAMENTO' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.CONSTKVPColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DATA_CONTRATO_DEMANDA() As Date
            Get
                Try 
                    Return CType(Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.DATA_CONTRATO_DEMANDAColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'DATA_CONTRATO_DEMANDA' na tabela 'REL_MEDIDORES_LEVANTAMENTO"& _ 
                            "' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.DATA_CONTRATO_DEMANDAColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DEM_CONTR_FP() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.DEM_CONTR_FPColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'DEM_CONTR_FP' na tabela 'REL_MEDIDORES_LEVANTAMENTO' é DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.DEM_CONTR_FPColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DEM_CONTR_PONTA() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.DEM_CONTR_PONTAColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'DEM_CONTR_PONTA' na tabela 'REL_MEDIDORES_LEVANTAMENTO' é DB"& _ 
                            "Null.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.DEM_CONTR_PONTAColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DEMALIDA() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.DEMALIDAColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'DEMALIDA' na tabela 'REL_MEDIDORES_LEVANTAMENTO' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.DEMALIDAColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DEMANDA() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.DEMANDAColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'DEMANDA' na tabela 'REL_MEDIDORES_LEVANTAMENTO' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.DEMANDAColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DEMANDA_CONTR() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.DEMANDA_CONTRColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'DEMANDA_CONTR' na tabela 'REL_MEDIDORES_LEVANTAMENTO' é DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.DEMANDA_CONTRColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DEMANDAANT() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.DEMANDAANTColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'DEMANDAANT' na tabela 'REL_MEDIDORES_LEVANTAMENTO' é DBNull"& _ 
                            ".", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.DEMANDAANTColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DMCR() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.DMCRColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'DMCR' na tabela 'REL_MEDIDORES_LEVANTAMENTO' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.DMCRColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DP12() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.DP12Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'DP12' na tabela 'REL_MEDIDORES_LEVANTAMENTO' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.DP12Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ELETR() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.ELETRColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'ELETR' na tabela 'REL_MEDIDORES_LEVANTAMENTO' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.ELETRColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ICMS_DEMANDA_LIDA() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.ICMS_DEMANDA_LIDAColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'ICMS_DEMANDA_LIDA' na tabela 'REL_MEDIDORES_LEVANTAMENTO' é "& _ 
                            "DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.ICMS_DEMANDA_LIDAColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ICMS_DIFERIDO() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.ICMS_DIFERIDOColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'ICMS_DIFERIDO' na tabela 'REL_MEDIDORES_LEVANTAMENTO' é DBN"& _ 
                            "ull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.ICMS_DIFERIDOColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ICMS_ISENTO_DEMANDA() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.ICMS_ISENTO_DEMANDAColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'ICMS_ISENTO_DEMANDA' na tabela 'REL_MEDIDORES_LEVANTAMENTO'"& _ 
                            " é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.ICMS_ISENTO_DEMANDAColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property KVAR() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.KVARColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'KVAR' na tabela 'REL_MEDIDORES_LEVANTAMENTO' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.KVARColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property KVARHFPN() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.KVARHFPNColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'KVARHFPN' na tabela 'REL_MEDIDORES_LEVANTAMENTO' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.KVARHFPNColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property KVARHPN() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.KVARHPNColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'KVARHPN' na tabela 'REL_MEDIDORES_LEVANTAMENTO' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.KVARHPNColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property KVARKN() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.KVARKNColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'KVARKN' na tabela 'REL_MEDIDORES_LEVANTAMENTO' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.KVARKNColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property KVARKNANT() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.KVARKNANTColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'KVARKNANT' na tabela 'REL_MEDIDORES_LEVANTAMENTO' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.KVARKNANTColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property LEITANT() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.LEITANTColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'LEITANT' na tabela 'REL_MEDIDORES_LEVANTAMENTO' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.LEITANTColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property LEITDEMA() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.LEITDEMAColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'LEITDEMA' na tabela 'REL_MEDIDORES_LEVANTAMENTO' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.LEITDEMAColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property LEITREATIVO() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.LEITREATIVOColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'LEITREATIVO' na tabela 'REL_MEDIDORES_LEVANTAMENTO' é DBNul"& _ 
                            "l.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.LEITREATIVOColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property LIVREESPECIAL() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.LIVREESPECIALColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'LIVREESPECIAL' na tabela 'REL_MEDIDORES_LEVANTAMENTO' é DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.LIVREESPECIALColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property MEDKW() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.MEDKWColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'MEDKW' na tabela 'REL_MEDIDORES_LEVANTAMENTO' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.MEDKWColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property CNAE() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.CNAEColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'CNAE' na tabela 'REL_MEDIDORES_LEVANTAMENTO' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.CNAEColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property IDCCEE() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.IDCCEEColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'IDCCEE' na tabela 'REL_MEDIDORES_LEVANTAMENTO' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.IDCCEEColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ULTLEIT_REVERSO() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.ULTLEIT_REVERSOColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'ULTLEIT_REVERSO' na tabela 'REL_MEDIDORES_LEVANTAMENTO' é DB"& _ 
                            "Null.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.ULTLEIT_REVERSOColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ULTLEIT_REVERSO_P() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.ULTLEIT_REVERSO_PColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'ULTLEIT_REVERSO_P' na tabela 'REL_MEDIDORES_LEVANTAMENTO' é "& _ 
                            "DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.ULTLEIT_REVERSO_PColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ULTLEIT_REVERSO_I() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.ULTLEIT_REVERSO_IColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'ULTLEIT_REVERSO_I' na tabela 'REL_MEDIDORES_LEVANTAMENTO' é "& _ 
                            "DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.ULTLEIT_REVERSO_IColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ULTLEIT_REVERSO_FP() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.ULTLEIT_REVERSO_FPColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'ULTLEIT_REVERSO_FP' na tabela 'REL_MEDIDORES_LEVANTAMENTO' é"& _ 
                            " DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.ULTLEIT_REVERSO_FPColumn) = value
            End Set
        End Property
        
    End Class
    
End Class
