Option Strict Off
Option Explicit On

Partial Public Class dsGlobal
    Inherits Global.System.Data.DataSet
    
    Partial Public Class REL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_ARow
        Inherits Global.System.Data.DataRow
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ELETR() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A.ELETRColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'ELETR' na tabela 'REL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A' é DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A.ELETRColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property PERDA() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A.PERDAColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'PERDA' na tabela 'REL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A' é DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A.PERDAColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property FER_P() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A.FER_PColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'FER_P' na tabela 'REL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A' é DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A.FER_PColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property FER_FP() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A.FER_FPColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'FER_FP' na tabela 'REL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A' é DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A.FER_FPColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property CONSMEDIDOP() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A.CONSMEDIDOPColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'CONSMEDIDOP' na tabela 'REL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A' é"& _ 
                            " DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A.CONSMEDIDOPColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property CONSMEDIDOFP() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A.CONSMEDIDOFPColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'CONSMEDIDOFP' na tabela 'REL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A"& _ 
                            "' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A.CONSMEDIDOFPColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property CONSFATURADOP() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A.CONSFATURADOPColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'CONSFATURADOP' na tabela 'REL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_"& _ 
                            "A' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A.CONSFATURADOPColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property CONSFATURADOFP() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A.CONSFATURADOFPColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'CONSFATURADOFP' na tabela 'REL_FATURA_PRITAVEX_GRUPO_A_H_NOVO"& _ 
                            "_A' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A.CONSFATURADOFPColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property CONSCONTRP() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A.CONSCONTRPColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'CONSCONTRP' na tabela 'REL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A'"& _ 
                            " é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A.CONSCONTRPColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property CONSCONTRFP() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A.CONSCONTRFPColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'CONSCONTRFP' na tabela 'REL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A'"& _ 
                            " é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A.CONSCONTRFPColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DEMMEDIDAP() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A.DEMMEDIDAPColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'DEMMEDIDAP' na tabela 'REL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A'"& _ 
                            " é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A.DEMMEDIDAPColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DEMMEDIDAFP() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A.DEMMEDIDAFPColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'DEMMEDIDAFP' na tabela 'REL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A"& _ 
                            "' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A.DEMMEDIDAFPColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DEMCONTRP() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A.DEMCONTRPColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'DEMCONTRP' na tabela 'REL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A' é"& _ 
                            " DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A.DEMCONTRPColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DEMCONTRFP() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A.DEMCONTRFPColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'DEMCONTRFP' na tabela 'REL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A' é"& _ 
                            " DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A.DEMCONTRFPColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DEMCONTRPANTERIOR() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A.DEMCONTRPANTERIORColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'DEMCONTRPANTERIOR' na tabela 'REL_FATURA_PRITAVEX_GRUPO_A_H"& _ 
                            "_NOVO_A' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A.DEMCONTRPANTERIORColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DEMCONTRFPANTERIOR() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A.DEMCONTRFPANTERIORColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'DEMCONTRFPANTERIOR' na tabela 'REL_FATURA_PRITAVEX_GRUPO_A_H"& _ 
                            "_NOVO_A' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A.DEMCONTRFPANTERIORColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property PERIODO_TESTE() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A.PERIODO_TESTEColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'PERIODO_TESTE' na tabela 'REL_FATURA_PRITAVEX_GRUPO_A_H_NOVO"& _ 
                            "_A' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A.PERIODO_TESTEColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DEMFATURP() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A.DEMFATURPColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'DEMFATURP' na tabela 'REL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A' é"& _ 
                            " DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A.DEMFATURPColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DEMFATURFP() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A.DEMFATURFPColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'DEMFATURFP' na tabela 'REL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A' é"& _ 
                            " DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A.DEMFATURFPColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property BASE_ICMS() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A.BASE_ICMSColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'BASE_ICMS' na tabela 'REL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A' é"& _ 
                            " DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A.BASE_ICMSColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ALIQ_ICMS() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A.ALIQ_ICMSColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'ALIQ_ICMS' na tabela 'REL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A' é"& _ 
                            " DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A.ALIQ_ICMSColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property VLR_ICMS() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A.VLR_ICMSColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'VLR_ICMS' na tabela 'REL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A' é D"& _ 
                            "BNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A.VLR_ICMSColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property CODBARRA() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A.CODBARRAColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'CODBARRA' na tabela 'REL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A' é "& _ 
                            "DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A.CODBARRAColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DVCODBARRA() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A.DVCODBARRAColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'DVCODBARRA' na tabela 'REL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A' é "& _ 
                            "DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A.DVCODBARRAColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property LINHADIGITAVEL() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A.LINHADIGITAVELColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'LINHADIGITAVEL' na tabela 'REL_FATURA_PRITAVEX_GRUPO_A_H_NOV"& _ 
                            "O_A' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A.LINHADIGITAVELColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DEC_META() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A.DEC_METAColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'DEC_META' na tabela 'REL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A' é D"& _ 
                            "BNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A.DEC_METAColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property FEC_META() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A.FEC_METAColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'FEC_META' na tabela 'REL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A' é D"& _ 
                            "BNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A.FEC_METAColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DIC_META() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A.DIC_METAColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'DIC_META' na tabela 'REL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A' é D"& _ 
                            "BNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A.DIC_METAColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property FIC_META() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A.FIC_METAColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'FIC_META' na tabela 'REL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A' é D"& _ 
                            "BNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A.FIC_METAColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DEC_REA() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A.DEC_REAColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'DEC_REA' na tabela 'REL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A' é D"& _ 
                            "BNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A.DEC_REAColumn) = value
            End Set
        End Property
        
    End Class
    
End Class
