Option Strict Off
Option Explicit On

Partial Public Class dsGlobal
    Inherits Global.System.Data.DataSet
    
    Partial Public Class REL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_BRow
        Inherits Global.System.Data.DataRow
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property PCONSP8() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_B.PCONSP8Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'PCONSP8' na tabela 'REL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_B' é "& _ 
                            "DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_B.PCONSP8Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property PCONSP9() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_B.PCONSP9Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'PCONSP9' na tabela 'REL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_B' é "& _ 
                            "DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_B.PCONSP9Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property PCONSP10() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_B.PCONSP10Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'PCONSP10' na tabela 'REL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_B' é "& _ 
                            "DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_B.PCONSP10Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property PCONSP11() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_B.PCONSP11Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'PCONSP11' na tabela 'REL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_B' é "& _ 
                            "DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_B.PCONSP11Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property PCONSP12() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_B.PCONSP12Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'PCONSP12' na tabela 'REL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_B' é "& _ 
                            "DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_B.PCONSP12Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property PCONSP13() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_B.PCONSP13Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'PCONSP13' na tabela 'REL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_B' é "& _ 
                            "DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_B.PCONSP13Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property PCONSFP1() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_B.PCONSFP1Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'PCONSFP1' na tabela 'REL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_B' é "& _ 
                            "DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_B.PCONSFP1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property PCONSFP2() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_B.PCONSFP2Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'PCONSFP2' na tabela 'REL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_B' é "& _ 
                            "DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_B.PCONSFP2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property PCONSFP3() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_B.PCONSFP3Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'PCONSFP3' na tabela 'REL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_B' é "& _ 
                            "DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_B.PCONSFP3Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property PCONSFP4() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_B.PCONSFP4Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'PCONSFP4' na tabela 'REL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_B' é "& _ 
                            "DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_B.PCONSFP4Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property PCONSFP5() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_B.PCONSFP5Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'PCONSFP5' na tabela 'REL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_B' é "& _ 
                            "DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_B.PCONSFP5Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property PCONSFP6() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_B.PCONSFP6Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'PCONSFP6' na tabela 'REL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_B' é "& _ 
                            "DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_B.PCONSFP6Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property PCONSFP7() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_B.PCONSFP7Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'PCONSFP7' na tabela 'REL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_B' é "& _ 
                            "DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_B.PCONSFP7Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property PCONSFP8() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_B.PCONSFP8Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'PCONSFP8' na tabela 'REL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_B' é "& _ 
                            "DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_B.PCONSFP8Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property PCONSFP9() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_B.PCONSFP9Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'PCONSFP9' na tabela 'REL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_B' é "& _ 
                            "DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_B.PCONSFP9Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property PCONSFP10() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_B.PCONSFP10Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'PCONSFP10' na tabela 'REL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_B' é "& _ 
                            "DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_B.PCONSFP10Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property PCONSFP11() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_B.PCONSFP11Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'PCONSFP11' na tabela 'REL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_B' é "& _ 
                            "DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_B.PCONSFP11Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property PCONSFP12() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_B.PCONSFP12Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'PCONSFP12' na tabela 'REL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_B' é "& _ 
                            "DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_B.PCONSFP12Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property PCONSFP13() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_B.PCONSFP13Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'PCONSFP13' na tabela 'REL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_B' é "& _ 
                            "DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_B.PCONSFP13Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property PDEMP1() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_B.PDEMP1Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'PDEMP1' na tabela 'REL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_B' é DBN"& _ 
                            "ull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_B.PDEMP1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property PDEMP2() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_B.PDEMP2Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'PDEMP2' na tabela 'REL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_B' é DBN"& _ 
                            "ull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_B.PDEMP2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property PDEMP3() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_B.PDEMP3Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'PDEMP3' na tabela 'REL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_B' é DBN"& _ 
                            "ull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_B.PDEMP3Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property PDEMP4() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_B.PDEMP4Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'PDEMP4' na tabela 'REL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_B' é DBN"& _ 
                            "ull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_B.PDEMP4Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property PDEMP5() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_B.PDEMP5Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'PDEMP5' na tabela 'REL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_B' é DBN"& _ 
                            "ull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_B.PDEMP5Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property PDEMP6() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_B.PDEMP6Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'PDEMP6' na tabela 'REL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_B' é DBN"& _ 
                            "ull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_B.PDEMP6Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property PDEMP7() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_B.PDEMP7Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'PDEMP7' na tabela 'REL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_B' é DBN"& _ 
                            "ull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_B.PDEMP7Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property PDEMP8() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_B.PDEMP8Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'PDEMP8' na tabela 'REL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_B' é DBN"& _ 
                            "ull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_B.PDEMP8Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property PDEMP9() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_B.PDEMP9Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'PDEMP9' na tabela 'REL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_B' é DBN"& _ 
                            "ull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_B.PDEMP9Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property PDEMP10() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_B.PDEMP10Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'PDEMP10' na tabela 'REL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_B' é DB"& _ 
                            "Null.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_B.PDEMP10Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property PDEMP11() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_B.PDEMP11Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'PDEMP11' na tabela 'REL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_B' é DB"& _ 
                            "Null.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_B.PDEMP11Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property PDEMP12() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_B.PDEMP12Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'PDEMP12' na tabela 'REL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_B' é DB"& _ 
                            "Null.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_B.PDEMP12Column) = value
            End Set
        End Property
        
    End Class
    
End Class
