Option Strict Off
Option Explicit On

Partial Public Class dsGlobal
    Inherits Global.System.Data.DataSet
    
    Partial Public Class REL_MEDIDORES_LEVANTAMENTORow
        Inherits Global.System.Data.DataRow
        
        Private tableREL_MEDIDORES_LEVANTAMENTO As REL_MEDIDORES_LEVANTAMENTODataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property FLGRES() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.FLGRESColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'FLGRES' na tabela 'REL_MEDIDORES_LEVANTAMENTO' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.FLGRESColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property UNID_ID() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.UNID_IDColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'UNID_ID' na tabela 'REL_MEDIDORES_LEVANTAMENTO' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.UNID_IDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ITENSESP() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.ITENSESPColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'ITENSESP' na tabela 'REL_MEDIDORES_LEVANTAMENTO' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.ITENSESPColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property TIPOUC() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.TIPOUCColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'TIPOUC' na tabela 'REL_MEDIDORES_LEVANTAMENTO' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.TIPOUCColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property CEP() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.CEPColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'CEP' na tabela 'REL_MEDIDORES_LEVANTAMENTO' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.CEPColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property TA() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.TAColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'TA' na tabela 'REL_MEDIDORES_LEVANTAMENTO' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.TAColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ARREDONDA() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.ARREDONDAColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'ARREDONDA' na tabela 'REL_MEDIDORES_LEVANTAMENTO' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.ARREDONDAColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ARREDONDA_ANT() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.ARREDONDA_ANTColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'ARREDONDA_ANT' na tabela 'REL_MEDIDORES_LEVANTAMENTO' é" & _ 
                            " DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.ARREDONDA_ANTColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property HISTORICO() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.HISTORICOColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'HISTORICO' na tabela 'REL_MEDIDORES_LEVANTAMENTO' é DBNul"& _ 
                            "l.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.HISTORICOColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DIAVENC() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.DIAVENCColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'DIAVENC' na tabela 'REL_MEDIDORES_LEVANTAMENTO' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.DIAVENCColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property FORMULA_CIP() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.FORMULA_CIPColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'FORMULA_CIP' na tabela 'REL_MEDIDORES_LEVANTAMENTO' é DBN"& _ 
                            "ull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.FORMULA_CIPColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property SOCIAL() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.SOCIALColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'SOCIAL' na tabela 'REL_MEDIDORES_LEVANTAMENTO' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.SOCIALColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property IDCNAE() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.IDCNAEColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'IDCNAE' na tabela 'REL_MEDIDORES_LEVANTAMENTO' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.IDCNAEColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property LOCALIDADE() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.LOCALIDADEColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'LOCALIDADE' na tabela 'REL_MEDIDORES_LEVANTAMENTO' é DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.LOCALIDADEColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property CODEND_ENTREGA() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.CODEND_ENTREGAColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'CODEND_ENTREGA' na tabela 'REL_MEDIDORES_LEVANTAMENTO' é "& _ 
                            "DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.CODEND_ENTREGAColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property END_ENTREGA() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.END_ENTREGAColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'END_ENTREGA' na tabela 'REL_MEDIDORES_LEVANTAMENTO' é DB"& _ 
                            "Null.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.END_ENTREGAColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property NUM_ENTREGA() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.NUM_ENTREGAColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'NUM_ENTREGA' na tabela 'REL_MEDIDORES_LEVANTAMENTO' é DB"& _ 
                            "Null.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.NUM_ENTREGAColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property BAI_ENTREGA() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.BAI_ENTREGAColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'BAI_ENTREGA' na tabela 'REL_MEDIDORES_LEVANTAMENTO' é D"& _ 
                            "BNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.BAI_ENTREGAColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property COMPL_ENTREGA() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.COMPL_ENTREGAColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'COMPL_ENTREGA' na tabela 'REL_MEDIDORES_LEVANTAMENTO'"& _ 
                            " é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.COMPL_ENTREGAColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DIS_ENTREGA() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.DIS_ENTREGAColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'DIS_ENTREGA' na tabela 'REL_MEDIDORES_LEVANTAMENTO' é "& _ 
                            "DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.DIS_ENTREGAColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property CID_ENTREGA() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.CID_ENTREGAColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'CID_ENTREGA' na tabela 'REL_MEDIDORES_LEVANTAMENTO' é "& _ 
                            "DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.CID_ENTREGAColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property UF_ENTREGA() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.UF_ENTREGAColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'UF_ENTREGA' na tabela 'REL_MEDIDORES_LEVANTAMENTO' é DB"& _ 
                            "Null.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.UF_ENTREGAColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property QUA_ENTREGA() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.QUA_ENTREGAColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'QUA_ENTREGA' na tabela 'REL_MEDIDORES_LEVANTAMENTO' é D"& _ 
                            "BNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.QUA_ENTREGAColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property LOT_ENTREGA() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.LOT_ENTREGAColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'LOT_ENTREGA' na tabela 'REL_MEDIDORES_LEVANTAMENTO' é D"& _ 
                            "BNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.LOT_ENTREGAColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property CEP_ENTREGA() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.CEP_ENTREGAColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'CEP_ENTREGA' na tabela 'REL_MEDIDORES_LEVANTAMENTO' é "& _ 
                            "DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.CEP_ENTREGAColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property CPF_CNPJ() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.CPF_CNPJColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'CPF_CNPJ' na tabela 'REL_MEDIDORES_LEVANTAMENTO' é DBN"& _ 
                            "ull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.CPF_CNPJColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property RG() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.RGColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'RG' na tabela 'REL_MEDIDORES_LEVANTAMENTO' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.RGColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property INSC() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.INSCColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'INSC' na tabela 'REL_MEDIDORES_LEVANTAMENTO' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.INSCColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property PESSOA() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.PESSOAColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'PESSOA' na tabela 'REL_MEDIDORES_LEVANTAMENTO' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.PESSOAColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property NOME() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.NOMEColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'NOME' na tabela 'REL_MEDIDORES_LEVANTAMENTO' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.NOMEColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property CIRCUITO() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.CIRCUITOColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'CIRCUITO' na tabela 'REL_MEDIDORES_LEVANTAMENTO' é DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.CIRCUITOColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DISJUNTOR() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.DISJUNTORColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'DISJUNTOR' na tabela 'REL_MEDIDORES_LEVANTAMENTO' é D"& _ 
                            "BNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.DISJUNTORColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DISTRITO() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.DISTRITOColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'DISTRITO' na tabela 'REL_MEDIDORES_LEVANTAMENTO' é DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.DISTRITOColumn) = value
            End Set
        End Property
        
    End Class
    
End Class
