Option Strict Off
Option Explicit On

Partial Public Class DS_Relatorios
    Inherits Global.System.Data.DataSet
    
    Partial Public Class REL_PDD_SINTETICO_ITENSDataTable
        Inherits Global.System.Data.TypedTableBase(Of REL_PDD_SINTETICO_ITENSRow)
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.REL_PDD_SINTETICO_ITENSRowDeletedEvent) Is Nothing) Then
                RaiseEvent REL_PDD_SINTETICO_ITENSRowDeleted(Me, New REL_PDD_SINTETICO_ITENSRowChangeEvent(CType(e.Row,REL_PDD_SINTETICO_ITENSRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.REL_PDD_SINTETICO_ITENSRowDeletingEvent) Is Nothing) Then
                RaiseEvent REL_PDD_SINTETICO_ITENSRowDeleting(Me, New REL_PDD_SINTETICO_ITENSRowChangeEvent(CType(e.Row,REL_PDD_SINTETICO_ITENSRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Sub RemoveREL_PDD_SINTETICO_ITENSRow(ByVal row As REL_PDD_SINTETICO_ITENSRow)
            Me.Rows.Remove(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Shared Function GetTypedTableSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
            Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType()
            Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence()
            Dim ds As DS_Relatorios = New DS_Relatorios()
            Dim any1 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
            any1.Namespace = "http://www.w3.org/2001/XMLSchema"
            any1.MinOccurs = New Decimal(0)
            any1.MaxOccurs = Decimal.MaxValue
            any1.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any1)
            Dim any2 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
            any2.Namespace = "urn:schemas-microsoft-com:xml-diffgram-v1"
            any2.MinOccurs = New Decimal(1)
            any2.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any2)
            Dim attribute1 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute()
            attribute1.Name = "namespace"
            attribute1.FixedValue = ds.Namespace
            type.Attributes.Add(attribute1)
            Dim attribute2 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute()
            attribute2.Name = "tableTypeName"
            attribute2.FixedValue = "REL_PDD_SINTETICO_ITENSDataTable"
            type.Attributes.Add(attribute2)
            type.Particle = sequence
            Dim dsSchema As Global.System.Xml.Schema.XmlSchema = ds.GetSchemaSerializable
            If xs.Contains(dsSchema.TargetNamespace) Then
                Dim s1 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
                Dim s2 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
                Try 
                    Dim schema As Global.System.Xml.Schema.XmlSchema = Nothing
                    dsSchema.Write(s1)
                    Dim schemas As Global.System.Collections.IEnumerator = xs.Schemas(dsSchema.TargetNamespace).GetEnumerator
                    Do While schemas.MoveNext
                        schema = CType(schemas.Current,Global.System.Xml.Schema.XmlSchema)
                        s2.SetLength(0)
                        schema.Write(s2)
                        If (s1.Length = s2.Length) Then
                            s1.Position = 0
                            s2.Position = 0
                            
                            Do While ((s1.Position <> s1.Length)  _
                                        AndAlso (s1.ReadByte = s2.ReadByte))
                                
                                
                            Loop
                            If (s1.Position = s1.Length) Then
                                Return type
                            End If
                        End If
                        
                    Loop
                Finally
                    If (Not (s1) Is Nothing) Then
                        s1.Close
                    End If
                    If (Not (s2) Is Nothing) Then
                        s2.Close
                    End If
                End Try
            End If
            xs.Add(dsSchema)
            Return type
        End Function
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class Rel_Consumidor_aVencer_MunicipioRow
        Inherits Global.System.Data.DataRow
        
        Private tableRel_Consumidor_aVencer_Municipio As Rel_Consumidor_aVencer_MunicipioDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableRel_Consumidor_aVencer_Municipio = CType(Me.Table,Rel_Consumidor_aVencer_MunicipioDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property TIPO() As String
            Get
                Try 
                    Return CType(Me(Me.tableRel_Consumidor_aVencer_Municipio.TIPOColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'TIPO' na tabela 'Rel_Consumidor_aVencer_Municipio' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableRel_Consumidor_aVencer_Municipio.TIPOColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DATAAUX() As String
            Get
                Try 
                    Return CType(Me(Me.tableRel_Consumidor_aVencer_Municipio.DATAAUXColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'DATAAUX' na tabela 'Rel_Consumidor_aVencer_Municipio' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableRel_Consumidor_aVencer_Municipio.DATAAUXColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DIASAUX() As String
            Get
                Try 
                    Return CType(Me(Me.tableRel_Consumidor_aVencer_Municipio.DIASAUXColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'DIASAUX' na tabela 'Rel_Consumidor_aVencer_Municipio' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableRel_Consumidor_aVencer_Municipio.DIASAUXColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property CLASSE() As String
            Get
                Try 
                    Return CType(Me(Me.tableRel_Consumidor_aVencer_Municipio.CLASSEColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'CLASSE' na tabela 'Rel_Consumidor_aVencer_Municipio' é DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tableRel_Consumidor_aVencer_Municipio.CLASSEColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property TA() As String
            Get
                Try 
                    Return CType(Me(Me.tableRel_Consumidor_aVencer_Municipio.TAColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'TA' na tabela 'Rel_Consumidor_aVencer_Municipio' é DBNull"& _ 
                            ".", e)
                End Try
            End Get
            Set
                Me(Me.tableRel_Consumidor_aVencer_Municipio.TAColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property BANCO() As String
            Get
                Try 
                    Return CType(Me(Me.tableRel_Consumidor_aVencer_Municipio.BANCOColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'BANCO' na tabela 'Rel_Consumidor_aVencer_Municipio' é DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tableRel_Consumidor_aVencer_Municipio.BANCOColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property NMBANCO() As String
            Get
                Try 
                    Return CType(Me(Me.tableRel_Consumidor_aVencer_Municipio.NMBANCOColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'NMBANCO' na tabela 'Rel_Consumidor_aVencer_Municipio' é "& _ 
                            "DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableRel_Consumidor_aVencer_Municipio.NMBANCOColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ZONA() As String
            Get
                Try 
                    Return CType(Me(Me.tableRel_Consumidor_aVencer_Municipio.ZONAColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'ZONA' na tabela 'Rel_Consumidor_aVencer_Municipio' é DBN"& _ 
                            "ull.", e)
                End Try
            End Get
            Set
                Me(Me.tableRel_Consumidor_aVencer_Municipio.ZONAColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property NMCIDADE() As String
            Get
                Try 
                    Return CType(Me(Me.tableRel_Consumidor_aVencer_Municipio.NMCIDADEColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'NMCIDADE' na tabela 'Rel_Consumidor_aVencer_Municipio' "& _ 
                            "é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableRel_Consumidor_aVencer_Municipio.NMCIDADEColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property KWH_FAT() As String
            Get
                Try 
                    Return CType(Me(Me.tableRel_Consumidor_aVencer_Municipio.KWH_FATColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'KWH_FAT' na tabela 'Rel_Consumidor_aVencer_Municipio' é"& _ 
                            " DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableRel_Consumidor_aVencer_Municipio.KWH_FATColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property CONSUMO() As String
            Get
                Try 
                    Return CType(Me(Me.tableRel_Consumidor_aVencer_Municipio.CONSUMOColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'CONSUMO' na tabela 'Rel_Consumidor_aVencer_Municipio' é "& _ 
                            "DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableRel_Consumidor_aVencer_Municipio.CONSUMOColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property BANDEIRA() As String
            Get
                Try 
                    Return CType(Me(Me.tableRel_Consumidor_aVencer_Municipio.BANDEIRAColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'BANDEIRA' na tabela 'Rel_Consumidor_aVencer_Municipio' "& _ 
                            "é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableRel_Consumidor_aVencer_Municipio.BANDEIRAColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ICMS() As String
            Get
                Try 
                    Return CType(Me(Me.tableRel_Consumidor_aVencer_Municipio.ICMSColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'ICMS' na tabela 'Rel_Consumidor_aVencer_Municipio' é DB"& _ 
                            "Null.", e)
                End Try
            End Get
            Set
                Me(Me.tableRel_Consumidor_aVencer_Municipio.ICMSColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property REATIVO() As String
            Get
                Try 
                    Return CType(Me(Me.tableRel_Consumidor_aVencer_Municipio.REATIVOColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'REATIVO' na tabela 'Rel_Consumidor_aVencer_Municipio' é "& _ 
                            "DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableRel_Consumidor_aVencer_Municipio.REATIVOColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property TIP() As String
            Get
                Try 
                    Return CType(Me(Me.tableRel_Consumidor_aVencer_Municipio.TIPColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'TIP' na tabela 'Rel_Consumidor_aVencer_Municipio' é DBN"& _ 
                            "ull.", e)
                End Try
            End Get
            Set
                Me(Me.tableRel_Consumidor_aVencer_Municipio.TIPColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DIF_ELTRBR() As String
            Get
                Try 
                    Return CType(Me(Me.tableRel_Consumidor_aVencer_Municipio.DIF_ELTRBRColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'DIF_ELTRBR' na tabela 'Rel_Consumidor_aVencer_Municipio"& _ 
                            "' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableRel_Consumidor_aVencer_Municipio.DIF_ELTRBRColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ECE() As String
            Get
                Try 
                    Return CType(Me(Me.tableRel_Consumidor_aVencer_Municipio.ECEColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'ECE' na tabela 'Rel_Consumidor_aVencer_Municipio' é DBN"& _ 
                            "ull.", e)
                End Try
            End Get
            Set
                Me(Me.tableRel_Consumidor_aVencer_Municipio.ECEColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ICMS_ECE() As String
            Get
                Try 
                    Return CType(Me(Me.tableRel_Consumidor_aVencer_Municipio.ICMS_ECEColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'ICMS_ECE' na tabela 'Rel_Consumidor_aVencer_Municipio'"& _ 
                            " é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableRel_Consumidor_aVencer_Municipio.ICMS_ECEColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property MULTA_ECE() As String
            Get
                Try 
                    Return CType(Me(Me.tableRel_Consumidor_aVencer_Municipio.MULTA_ECEColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'MULTA_ECE' na tabela 'Rel_Consumidor_aVencer_Municipio'"& _ 
                            " é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableRel_Consumidor_aVencer_Municipio.MULTA_ECEColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property PIS() As String
            Get
                Try 
                    Return CType(Me(Me.tableRel_Consumidor_aVencer_Municipio.PISColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'PIS' na tabela 'Rel_Consumidor_aVencer_Municipio' é DBN"& _ 
                            "ull.", e)
                End Try
            End Get
            Set
                Me(Me.tableRel_Consumidor_aVencer_Municipio.PISColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property COFINS() As String
            Get
                Try 
                    Return CType(Me(Me.tableRel_Consumidor_aVencer_Municipio.COFINSColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'COFINS' na tabela 'Rel_Consumidor_aVencer_Municipio' é"& _ 
                            " DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableRel_Consumidor_aVencer_Municipio.COFINSColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ICMSPISCOF() As String
            Get
                Try 
                    Return CType(Me(Me.tableRel_Consumidor_aVencer_Municipio.ICMSPISCOFColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'ICMSPISCOF' na tabela 'Rel_Consumidor_aVencer_Municipio"& _ 
                            "' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableRel_Consumidor_aVencer_Municipio.ICMSPISCOFColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property TAXADOS() As String
            Get
                Try 
                    Return CType(Me(Me.tableRel_Consumidor_aVencer_Municipio.TAXADOSColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'TAXADOS' na tabela 'Rel_Consumidor_aVencer_Municipio' "& _ 
                            "é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableRel_Consumidor_aVencer_Municipio.TAXADOSColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DIVERSOS() As String
            Get
                Try 
                    Return CType(Me(Me.tableRel_Consumidor_aVencer_Municipio.DIVERSOSColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'DIVERSOS' na tabela 'Rel_Consumidor_aVencer_Municipio' "& _ 
                            "é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableRel_Consumidor_aVencer_Municipio.DIVERSOSColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property CONVENIOS() As String
            Get
                Try 
                    Return CType(Me(Me.tableRel_Consumidor_aVencer_Municipio.CONVENIOSColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'CONVENIOS' na tabela 'Rel_Consumidor_aVencer_Municipio"& _ 
                            "' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableRel_Consumidor_aVencer_Municipio.CONVENIOSColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property RETENCAO() As String
            Get
                Try 
                    Return CType(Me(Me.tableRel_Consumidor_aVencer_Municipio.RETENCAOColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'RETENCAO' na tabela 'Rel_Consumidor_aVencer_Municipio'"& _ 
                            " é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableRel_Consumidor_aVencer_Municipio.RETENCAOColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property VKWH_DEV_P() As String
            Get
                Try 
                    Return CType(Me(Me.tableRel_Consumidor_aVencer_Municipio.VKWH_DEV_PColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("O valor da coluna 'VKWH_DEV_P' na tabela 'Rel_Consumidor_aVencer_Municipio"& _ 
                            "' é DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableRel_Consumidor_aVencer_Municipio.VKWH_DEV_PColumn) = value
            End Set
        End Property
        
    End Class
    
End Class
