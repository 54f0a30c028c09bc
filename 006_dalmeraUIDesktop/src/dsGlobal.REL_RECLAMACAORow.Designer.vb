Option Strict Off
Option Explicit On

Partial Public Class dsGlobal
    Inherits Global.System.Data.DataSet
    
    Partial Public Class REL_RECLAMACAORow
        Inherits Global.System.Data.DataRow
        
        Private tableREL_RECLAMACAO As REL_RECLAMACAODataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property PROTOCOLO() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_RECLAMACAO.PROTOCOLOColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'PROTOCOLO' na tabela 'REL_RECLAMACAO' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_RECLAMACAO.PROTOCOLOColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property AVULSA() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_RECLAMACAO.AVULSAColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'AVULSA' na tabela 'REL_RECLAMACAO' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_RECLAMACAO.AVULSAColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ZONA() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_RECLAMACAO.ZONAColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'ZONA' na tabela 'REL_RECLAMACAO' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_RECLAMACAO.ZONAColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property LIVRO() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_RECLAMACAO.LIVROColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'LIVRO' na tabela 'REL_RECLAMACAO' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_RECLAMACAO.LIVROColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property CONTA() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_RECLAMACAO.CONTAColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'CONTA' na tabela 'REL_RECLAMACAO' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_RECLAMACAO.CONTAColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property NOME() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_RECLAMACAO.NOMEColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'NOME' na tabela 'REL_RECLAMACAO' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_RECLAMACAO.NOMEColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property CPF_CNPJ() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_RECLAMACAO.CPF_CNPJColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'CPF_CNPJ' na tabela 'REL_RECLAMACAO' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_RECLAMACAO.CPF_CNPJColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property RG_IE() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_RECLAMACAO.RG_IEColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'RG_IE' na tabela 'REL_RECLAMACAO' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_RECLAMACAO.RG_IEColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DDD() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_RECLAMACAO.DDDColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'DDD' na tabela 'REL_RECLAMACAO' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_RECLAMACAO.DDDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property FONE() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_RECLAMACAO.FONEColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'FONE' na tabela 'REL_RECLAMACAO' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_RECLAMACAO.FONEColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property UF() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_RECLAMACAO.UFColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'UF' na tabela 'REL_RECLAMACAO' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_RECLAMACAO.UFColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property CEP() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_RECLAMACAO.CEPColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'CEP' na tabela 'REL_RECLAMACAO' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_RECLAMACAO.CEPColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property CIDADE() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_RECLAMACAO.CIDADEColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'CIDADE' na tabela 'REL_RECLAMACAO' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_RECLAMACAO.CIDADEColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DISTRITO() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_RECLAMACAO.DISTRITOColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'DISTRITO' na tabela 'REL_RECLAMACAO' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_RECLAMACAO.DISTRITOColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property BAIRRO() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_RECLAMACAO.BAIRROColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'BAIRRO' na tabela 'REL_RECLAMACAO' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_RECLAMACAO.BAIRROColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property _END() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_RECLAMACAO.ENDColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'END' na tabela 'REL_RECLAMACAO' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_RECLAMACAO.ENDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property NUMERO() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_RECLAMACAO.NUMEROColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'NUMERO' na tabela 'REL_RECLAMACAO' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_RECLAMACAO.NUMEROColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property COMPLEMENT() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_RECLAMACAO.COMPLEMENTColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'COMPLEMENT' na tabela 'REL_RECLAMACAO' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_RECLAMACAO.COMPLEMENTColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property QUADRA() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_RECLAMACAO.QUADRAColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'QUADRA' na tabela 'REL_RECLAMACAO' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_RECLAMACAO.QUADRAColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property LOTE() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_RECLAMACAO.LOTEColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'LOTE' na tabela 'REL_RECLAMACAO' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_RECLAMACAO.LOTEColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DT_SOLICITACAO() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_RECLAMACAO.DT_SOLICITACAOColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'DT_SOLICITACAO' na tabela 'REL_RECLAMACAO' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_RECLAMACAO.DT_SOLICITACAOColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property HR_SOLICITACAO() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_RECLAMACAO.HR_SOLICITACAOColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'HR_SOLICITACAO' na tabela 'REL_RECLAMACAO' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_RECLAMACAO.HR_SOLICITACAOColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property COD_EXECUTOR() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_RECLAMACAO.COD_EXECUTORColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'COD_EXECUTOR' na tabela 'REL_RECLAMACAO' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_RECLAMACAO.COD_EXECUTORColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property TIPO_RECLAMACAO() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_RECLAMACAO.TIPO_RECLAMACAOColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'TIPO_RECLAMACAO' na tabela 'REL_RECLAMACAO' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_RECLAMACAO.TIPO_RECLAMACAOColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property PRIORIDADE() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_RECLAMACAO.PRIORIDADEColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'PRIORIDADE' na tabela 'REL_RECLAMACAO' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_RECLAMACAO.PRIORIDADEColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ORIGEM() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_RECLAMACAO.ORIGEMColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'ORIGEM' na tabela 'REL_RECLAMACAO' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_RECLAMACAO.ORIGEMColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property REGIAO() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_RECLAMACAO.REGIAOColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'REGIAO' na tabela 'REL_RECLAMACAO' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_RECLAMACAO.REGIAOColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property RESOLVIDA() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_RECLAMACAO.RESOLVIDAColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'RESOLVIDA' na tabela 'REL_RECLAMACAO' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_RECLAMACAO.RESOLVIDAColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DT_CONCLUSAO() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_RECLAMACAO.DT_CONCLUSAOColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'DT_CONCLUSAO' na tabela 'REL_RECLAMACAO' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_RECLAMACAO.DT_CONCLUSAOColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property HR_CONCLUSAO() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_RECLAMACAO.HR_CONCLUSAOColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'HR_CONCLUSAO' na tabela 'REL_RECLAMACAO' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_RECLAMACAO.HR_CONCLUSAOColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property TXT_CONCLUSAO() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_RECLAMACAO.TXT_CONCLUSAOColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'TXT_CONCLUSAO' na tabela 'REL_RECLAMACAO' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_RECLAMACAO.TXT_CONCLUSAOColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DT_CANCELADA() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_RECLAMACAO.DT_CANCELADAColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'DT_CANCELADA' na tabela 'REL_RECLAMACAO' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_RECLAMACAO.DT_CANCELADAColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property HR_CANCELADA() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_RECLAMACAO.HR_CANCELADAColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'HR_CANCELADA' na tabela 'REL_RECLAMACAO' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_RECLAMACAO.HR_CANCELADAColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property TXT_CANCELADA() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_RECLAMACAO.TXT_CANCELADAColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'TXT_CANCELADA' na tabela 'REL_RECLAMACAO' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_RECLAMACAO.TXT_CANCELADAColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DT_ESTORNO() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_RECLAMACAO.DT_ESTORNOColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'DT_ESTORNO' na tabela 'REL_RECLAMACAO' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_RECLAMACAO.DT_ESTORNOColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property HR_ESTORNO() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_RECLAMACAO.HR_ESTORNOColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'HR_ESTORNO' na tabela 'REL_RECLAMACAO' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_RECLAMACAO.HR_ESTORNOColumn) = value
            End Set
        End Property
        
    End Class
    
End Class
