Partial Public Class dsGlobal
    Inherits Global.System.Data.DataSet
    
    Partial Public Class REL_LEITURA_GRUPO_ARow
        Inherits Global.System.Data.DataRow
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property TENSAO() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_LEITURA_GRUPO_A.TENSAOColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'TENSAO' na tabela 'REL_LEITURA_GRUPO_A' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_LEITURA_GRUPO_A.TENSAOColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property CARGA() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_LEITURA_GRUPO_A.CARGAColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'CARGA' na tabela 'REL_LEITURA_GRUPO_A' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_LEITURA_GRUPO_A.CARGAColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property TRANSF() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_LEITURA_GRUPO_A.TRANSFColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'TRANSF' na tabela 'REL_LEITURA_GRUPO_A' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_LEITURA_GRUPO_A.TRANSFColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property FASELIG() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_LEITURA_GRUPO_A.FASELIGColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'FASELIG' na tabela 'REL_LEITURA_GRUPO_A' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_LEITURA_GRUPO_A.FASELIGColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ELETROBRAS() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_LEITURA_GRUPO_A.ELETROBRASColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'ELETROBRAS' na tabela 'REL_LEITURA_GRUPO_A' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_LEITURA_GRUPO_A.ELETROBRASColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property FPFIXO() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_LEITURA_GRUPO_A.FPFIXOColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'FPFIXO' na tabela 'REL_LEITURA_GRUPO_A' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_LEITURA_GRUPO_A.FPFIXOColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property CODEND() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_LEITURA_GRUPO_A.CODENDColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'CODEND' na tabela 'REL_LEITURA_GRUPO_A' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_LEITURA_GRUPO_A.CODENDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property _END() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_LEITURA_GRUPO_A.ENDColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'END' na tabela 'REL_LEITURA_GRUPO_A' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_LEITURA_GRUPO_A.ENDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property COMPLEMENT() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_LEITURA_GRUPO_A.COMPLEMENTColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'COMPLEMENT' na tabela 'REL_LEITURA_GRUPO_A' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_LEITURA_GRUPO_A.COMPLEMENTColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property BAIRRO() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_LEITURA_GRUPO_A.BAIRROColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'BAIRRO' na tabela 'REL_LEITURA_GRUPO_A' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_LEITURA_GRUPO_A.BAIRROColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property CIDADE() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_LEITURA_GRUPO_A.CIDADEColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'CIDADE' na tabela 'REL_LEITURA_GRUPO_A' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_LEITURA_GRUPO_A.CIDADEColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property UF() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_LEITURA_GRUPO_A.UFColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'UF' na tabela 'REL_LEITURA_GRUPO_A' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_LEITURA_GRUPO_A.UFColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property QUADRA() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_LEITURA_GRUPO_A.QUADRAColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'QUADRA' na tabela 'REL_LEITURA_GRUPO_A' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_LEITURA_GRUPO_A.QUADRAColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property LOTE() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_LEITURA_GRUPO_A.LOTEColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'LOTE' na tabela 'REL_LEITURA_GRUPO_A' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_LEITURA_GRUPO_A.LOTEColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property NUMERO() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_LEITURA_GRUPO_A.NUMEROColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'NUMERO' na tabela 'REL_LEITURA_GRUPO_A' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_LEITURA_GRUPO_A.NUMEROColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property CONS_ID() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableREL_LEITURA_GRUPO_A.CONS_IDColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'CONS_ID' na tabela 'REL_LEITURA_GRUPO_A' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_LEITURA_GRUPO_A.CONS_IDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property CONSLOC_ID() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableREL_LEITURA_GRUPO_A.CONSLOC_IDColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'CONSLOC_ID' na tabela 'REL_LEITURA_GRUPO_A' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_LEITURA_GRUPO_A.CONSLOC_IDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property FLGRES() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_LEITURA_GRUPO_A.FLGRESColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'FLGRES' na tabela 'REL_LEITURA_GRUPO_A' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_LEITURA_GRUPO_A.FLGRESColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property UNID_ID() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableREL_LEITURA_GRUPO_A.UNID_IDColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'UNID_ID' na tabela 'REL_LEITURA_GRUPO_A' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_LEITURA_GRUPO_A.UNID_IDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ITENSESP() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_LEITURA_GRUPO_A.ITENSESPColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'ITENSESP' na tabela 'REL_LEITURA_GRUPO_A' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_LEITURA_GRUPO_A.ITENSESPColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property TIPOUC() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_LEITURA_GRUPO_A.TIPOUCColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'TIPOUC' na tabela 'REL_LEITURA_GRUPO_A' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_LEITURA_GRUPO_A.TIPOUCColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property CEP() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_LEITURA_GRUPO_A.CEPColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'CEP' na tabela 'REL_LEITURA_GRUPO_A' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_LEITURA_GRUPO_A.CEPColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property TA() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_LEITURA_GRUPO_A.TAColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'TA' na tabela 'REL_LEITURA_GRUPO_A' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_LEITURA_GRUPO_A.TAColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ARREDONDA() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tableREL_LEITURA_GRUPO_A.ARREDONDAColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'ARREDONDA' na tabela 'REL_LEITURA_GRUPO_A' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_LEITURA_GRUPO_A.ARREDONDAColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ARREDONDA_ANT() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tableREL_LEITURA_GRUPO_A.ARREDONDA_ANTColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'ARREDONDA_ANT' na tabela 'REL_LEITURA_GRUPO_A' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_LEITURA_GRUPO_A.ARREDONDA_ANTColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property HISTORICO() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_LEITURA_GRUPO_A.HISTORICOColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'HISTORICO' na tabela 'REL_LEITURA_GRUPO_A' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_LEITURA_GRUPO_A.HISTORICOColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DIAVENC() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_LEITURA_GRUPO_A.DIAVENCColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'DIAVENC' na tabela 'REL_LEITURA_GRUPO_A' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_LEITURA_GRUPO_A.DIAVENCColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property FORMULA_CIP() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_LEITURA_GRUPO_A.FORMULA_CIPColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'FORMULA_CIP' na tabela 'REL_LEITURA_GRUPO_A' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_LEITURA_GRUPO_A.FORMULA_CIPColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property SOCIAL() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_LEITURA_GRUPO_A.SOCIALColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'SOCIAL' na tabela 'REL_LEITURA_GRUPO_A' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_LEITURA_GRUPO_A.SOCIALColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property IDCNAE() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableREL_LEITURA_GRUPO_A.IDCNAEColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'IDCNAE' na tabela 'REL_LEITURA_GRUPO_A' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_LEITURA_GRUPO_A.IDCNAEColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property LOCALIDADE() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_LEITURA_GRUPO_A.LOCALIDADEColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'LOCALIDADE' na tabela 'REL_LEITURA_GRUPO_A' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_LEITURA_GRUPO_A.LOCALIDADEColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property CODEND_ENTREGA() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_LEITURA_GRUPO_A.CODEND_ENTREGAColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'CODEND_ENTREGA' na tabela 'REL_LEITURA_GRUPO_A' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_LEITURA_GRUPO_A.CODEND_ENTREGAColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property END_ENTREGA() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_LEITURA_GRUPO_A.END_ENTREGAColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'END_ENTREGA' na tabela 'REL_LEITURA_GRUPO_A' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_LEITURA_GRUPO_A.END_ENTREGAColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property NUM_ENTREGA() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_LEITURA_GRUPO_A.NUM_ENTREGAColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'NUM_ENTREGA' na tabela 'REL_LEITURA_GRUPO_A' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_LEITURA_GRUPO_A.NUM_ENTREGAColumn) = value
            End Set
        End Property
        
    End Class
    
End Class
