Option Strict Off
Option Explicit On

Partial Public Class dsGlobal
    Inherits Global.System.Data.DataSet
    
    Partial Public Class REL_MEDIDORES_LEVANTAMENTORow
        Inherits Global.System.Data.DataRow
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property AREA() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.AREAColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'AREA' na tabela 'REL_MEDIDORES_LEVANTAMENTO' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.AREAColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property LACRE() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.LACREColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'LACRE' na tabela 'REL_MEDIDORES_LEVANTAMENTO' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.LACREColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property RESIDUO_CONSUMO() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.RESIDUO_CONSUMOColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'RESIDUO_CONSUMO' na tabela 'REL_MEDIDORES_LEVANTAMENTO' é DB"& _ 
                            "Null.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.RESIDUO_CONSUMOColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DECAP_NUM() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.DECAP_NUMColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'DECAP_NUM' na tabela 'REL_MEDIDORES_LEVANTAMENTO' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.DECAP_NUMColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DECAP_DATA() As Date
            Get
                Try 
                    Return CType(Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.DECAP_DATAColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'DECAP_DATA' na tabela 'REL_MEDIDORES_LEVANTAMENTO' é DBNull"& _ 
                            ".", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.DECAP_DATAColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property BANARREC() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.BANARRECColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'BANARREC' na tabela 'REL_MEDIDORES_LEVANTAMENTO' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.BANARRECColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property AP_SAUDE() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.AP_SAUDEColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'AP_SAUDE' na tabela 'REL_MEDIDORES_LEVANTAMENTO' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.AP_SAUDEColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property LUZ_TODOS() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.LUZ_TODOSColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'LUZ_TODOS' na tabela 'REL_MEDIDORES_LEVANTAMENTO' é DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.LUZ_TODOSColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property RES694() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.RES694Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'RES694' na tabela 'REL_MEDIDORES_LEVANTAMENTO' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.RES694Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ISENTO() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.ISENTOColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'ISENTO' na tabela 'REL_MEDIDORES_LEVANTAMENTO' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.ISENTOColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ALTA_TENSAO() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.ALTA_TENSAOColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'ALTA_TENSAO' na tabela 'REL_MEDIDORES_LEVANTAMENTO' é DBN"& _ 
                            "ull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.ALTA_TENSAOColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property TP_LIGACAO() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.TP_LIGACAOColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'TP_LIGACAO' na tabela 'REL_MEDIDORES_LEVANTAMENTO' é DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.TP_LIGACAOColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property SOLICITANTE() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.SOLICITANTEColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'SOLICITANTE' na tabela 'REL_MEDIDORES_LEVANTAMENTO' é DB"& _ 
                            "Null.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.SOLICITANTEColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property AGRUPA() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.AGRUPAColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'AGRUPA' na tabela 'REL_MEDIDORES_LEVANTAMENTO' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.AGRUPAColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property AGRUPA_ZONA() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.AGRUPA_ZONAColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'AGRUPA_ZONA' na tabela 'REL_MEDIDORES_LEVANTAMENTO' é DBN"& _ 
                            "ull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.AGRUPA_ZONAColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property AGRUPA_LIVRO() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.AGRUPA_LIVROColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'AGRUPA_LIVRO' na tabela 'REL_MEDIDORES_LEVANTAMENTO' é DB"& _ 
                            "Null.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.AGRUPA_LIVROColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property AGRUPA_CONTA() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.AGRUPA_CONTAColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'AGRUPA_CONTA' na tabela 'REL_MEDIDORES_LEVANTAMENTO' é D"& _ 
                            "BNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.AGRUPA_CONTAColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property BXRENDA() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.BXRENDAColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'BXRENDA' na tabela 'REL_MEDIDORES_LEVANTAMENTO' é DBNull"& _ 
                            ".", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.BXRENDAColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property REGIAO() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.REGIAOColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'REGIAO' na tabela 'REL_MEDIDORES_LEVANTAMENTO' é DBNull."& _ 
                            "", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.REGIAOColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property SGDENVIO() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.SGDENVIOColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'SGDENVIO' na tabela 'REL_MEDIDORES_LEVANTAMENTO' é DBNull"& _ 
                            ".", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.SGDENVIOColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property BX0402() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.BX0402Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'BX0402' na tabela 'REL_MEDIDORES_LEVANTAMENTO' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.BX0402Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property PAGTO_DUVIDOSO() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.PAGTO_DUVIDOSOColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'PAGTO_DUVIDOSO' na tabela 'REL_MEDIDORES_LEVANTAMENTO' é "& _ 
                            "DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.PAGTO_DUVIDOSOColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ID_BCO_ANT() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.ID_BCO_ANTColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'ID_BCO_ANT' na tabela 'REL_MEDIDORES_LEVANTAMENTO' é DBN"& _ 
                            "ull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.ID_BCO_ANTColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ID_BCO_ATUAL() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.ID_BCO_ATUALColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'ID_BCO_ATUAL' na tabela 'REL_MEDIDORES_LEVANTAMENTO' é DBN"& _ 
                            "ull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.ID_BCO_ATUALColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property COMPROVANTE_RURAL() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.COMPROVANTE_RURALColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'COMPROVANTE_RURAL' na tabela 'REL_MEDIDORES_LEVANTAMENTO'"& _ 
                            " é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.COMPROVANTE_RURALColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property JUL2010() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.JUL2010Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'JUL2010' na tabela 'REL_MEDIDORES_LEVANTAMENTO' é DBNull"& _ 
                            ".", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.JUL2010Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property IDTIPO_MEDIDOR() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.IDTIPO_MEDIDORColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'IDTIPO_MEDIDOR' na tabela 'REL_MEDIDORES_LEVANTAMENTO' é D"& _ 
                            "BNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.IDTIPO_MEDIDORColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property MODELO() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.MODELOColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'MODELO' na tabela 'REL_MEDIDORES_LEVANTAMENTO' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.MODELOColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property IDCONDUTOR() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.IDCONDUTORColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'IDCONDUTOR' na tabela 'REL_MEDIDORES_LEVANTAMENTO' é DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.IDCONDUTORColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property COMPRIMENTO_FIO() As Double
            Get
                Try 
                    Return CType(Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.COMPRIMENTO_FIOColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'COMPRIMENTO_FIO' na tabela 'REL_MEDIDORES_LEVANTAMENTO' é"& _ 
                            " DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.COMPRIMENTO_FIOColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property COD_TIPO_MEDICAO() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.COD_TIPO_MEDICAOColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'COD_TIPO_MEDICAO' na tabela 'REL_MEDIDORES_LEVANTAMENTO'"& _ 
                            " é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.COD_TIPO_MEDICAOColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property TIPO_MEDICAO() As String
            Get
                Try 
                    Return CType(Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.TIPO_MEDICAOColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'TIPO_MEDICAO' na tabela 'REL_MEDIDORES_LEVANTAMENTO' é D"& _ 
                            "BNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREL_MEDIDORES_LEVANTAMENTO.TIPO_MEDICAOColumn) = value
            End Set
        End Property
        
    End Class
    
End Class
