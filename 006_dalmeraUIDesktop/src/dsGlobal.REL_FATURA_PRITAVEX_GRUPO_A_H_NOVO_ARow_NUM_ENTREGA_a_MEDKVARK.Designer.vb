Option Strict Off
Option Explicit On

Partial Public Class dsGlobal
    Inherits Global.System.Data.DataSet
    
    Partial Public Class REL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_ARow
        Inherits Global.System.Data.DataRow
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property NUM_ENTREGA() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A.NUM_ENTREGAColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'NUM_ENTREGA' na tabela 'REL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A' é "& _ 
                            "DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A.NUM_ENTREGAColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property COMPL_ENTREGA() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A.COMPL_ENTREGAColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'COMPL_ENTREGA' na tabela 'REL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A' é"& _ 
                            " DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A.COMPL_ENTREGAColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property QUA_ENTREGA() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A.QUA_ENTREGAColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'QUA_ENTREGA' na tabela 'REL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A' é "& _ 
                            "DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A.QUA_ENTREGAColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property LOT_ENTREGA() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A.LOT_ENTREGAColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'LOT_ENTREGA' na tabela 'REL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A' é "& _ 
                            "DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A.LOT_ENTREGAColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property CEP_ENTREGA() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A.CEP_ENTREGAColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'CEP_ENTREGA' na tabela 'REL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A' é "& _ 
                            "DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A.CEP_ENTREGAColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property UF_ENTREGA() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A.UF_ENTREGAColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'UF_ENTREGA' na tabela 'REL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A' é D"& _ 
                            "BNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A.UF_ENTREGAColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DATAAPR() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A.DATAAPRColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'DATAAPR' na tabela 'REL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A' é DBN"& _ 
                            "ull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A.DATAAPRColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DATAEMISSAO() As Date
            Get
                Try 
                    Return CType(Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A.DATAEMISSAOColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'DATAEMISSAO' na tabela 'REL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A' é "& _ 
                            "DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A.DATAEMISSAOColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DATAPROXLEIT() As Date
            Get
                Try 
                    Return CType(Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A.DATAPROXLEITColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'DATAPROXLEIT' na tabela 'REL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A'"& _ 
                            " é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A.DATAPROXLEITColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DATALEIT() As Date
            Get
                Try 
                    Return CType(Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A.DATALEITColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'DATALEIT' na tabela 'REL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A' é D"& _ 
                            "BNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A.DATALEITColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DATALEITANT() As Date
            Get
                Try 
                    Return CType(Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A.DATALEITANTColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'DATALEITANT' na tabela 'REL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A'"& _ 
                            " é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A.DATALEITANTColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property TA_CONSP() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A.TA_CONSPColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'TA_CONSP' na tabela 'REL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A' é DB"& _ 
                            "Null.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A.TA_CONSPColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property TA_CONSFP() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A.TA_CONSFPColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'TA_CONSFP' na tabela 'REL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A' é D"& _ 
                            "BNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A.TA_CONSFPColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property TA_DEMP() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A.TA_DEMPColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'TA_DEMP' na tabela 'REL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A' é DBN"& _ 
                            "ull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A.TA_DEMPColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property TA_DEMFP() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A.TA_DEMFPColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'TA_DEMFP' na tabela 'REL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A' é D"& _ 
                            "BNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A.TA_DEMFPColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property TA_ULTRAP() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A.TA_ULTRAPColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'TA_ULTRAP' na tabela 'REL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A' é "& _ 
                            "DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A.TA_ULTRAPColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property TA_ULTRAFP() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A.TA_ULTRAFPColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'TA_ULTRAFP' na tabela 'REL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A' é "& _ 
                            "DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A.TA_ULTRAFPColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property FASE() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A.FASEColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'FASE' na tabela 'REL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A' é DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A.FASEColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property TA() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A.TAColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'TA' na tabela 'REL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A' é DBNull.",  _
                            e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A.TAColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property TENSAO() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A.TENSAOColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'TENSAO' na tabela 'REL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A' é DBN"& _ 
                            "ull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A.TENSAOColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GRUPO() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A.GRUPOColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'GRUPO' na tabela 'REL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A' é DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A.GRUPOColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property CODHASH() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A.CODHASHColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'CODHASH' na tabela 'REL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A' é DB"& _ 
                            "Null.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A.CODHASHColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property CONST_DEMANDA() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A.CONST_DEMANDAColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'CONST_DEMANDA' na tabela 'REL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A"& _ 
                            "' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A.CONST_DEMANDAColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property CONST_DEMANDA_FP() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A.CONST_DEMANDA_FPColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'CONST_DEMANDA_FP' na tabela 'REL_FATURA_PRITAVEX_GRUPO_A_H_NO"& _ 
                            "VO_A' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A.CONST_DEMANDA_FPColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property CONST_CONS_FP() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A.CONST_CONS_FPColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'CONST_CONS_FP' na tabela 'REL_FATURA_PRITAVEX_GRUPO_A_H_NOVO"& _ 
                            "_A' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A.CONST_CONS_FPColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property CONST_CONS_P() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A.CONST_CONS_PColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'CONST_CONS_P' na tabela 'REL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A"& _ 
                            "' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A.CONST_CONS_PColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property CONST_KVARH_P() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A.CONST_KVARH_PColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'CONST_KVARH_P' na tabela 'REL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_"& _ 
                            "A' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A.CONST_KVARH_PColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property CONST_KVARH_FP() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A.CONST_KVARH_FPColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'CONST_KVARH_FP' na tabela 'REL_FATURA_PRITAVEX_GRUPO_A_H_NOV"& _ 
                            "O_A' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A.CONST_KVARH_FPColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property MEDKW() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A.MEDKWColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'MEDKW' na tabela 'REL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A' é DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A.MEDKWColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property MEDKVARK() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A.MEDKVARKColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'MEDKVARK' na tabela 'REL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A' é DB"& _ 
                            "Null.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A.MEDKVARKColumn) = value
            End Set
        End Property
        
    End Class
    
End Class
