' Stand-in for ADODB.Recordset (ActiveX Data Objects, a COM library not to be had here): the rows of a query
' held in a DataTable, read forward from the first row.

Public Class Recordset
    Private tabela As DataTable
    Private posicao As Integer

    Public ReadOnly Property Fields As New Fields(Me)

    Public ReadOnly Property State As Integer
        Get
            Return If(tabela Is Nothing, ObjectStateEnum.adStateClosed, ObjectStateEnum.adStateOpen)
        End Get
    End Property

    ' Runs Source on ActiveConnection and keeps its rows.
    Public Sub Open(ByVal Source As String, ByVal ActiveConnection As Connection)
        ' Only Source and ActiveConnection are taken here; ADO's Open also takes CursorType,
        ' LockType and Options.
        Dim rs As Recordset = ActiveConnection.Execute(Source)
        If rs.tabela Is Nothing Then Throw New InvalidOperationException("The statement returned no rows to open.")
        Abrir(rs.tabela)
    End Sub

    Friend Sub Abrir(ByVal dados As DataTable)
        tabela = dados
        posicao = 0
    End Sub

    ''' <summary>
    ''' Always the real number of rows here; ADO gives -1 for a forward-only cursor, which is its
    ''' default.
    ''' </summary>
    Public ReadOnly Property RecordCount As Integer
        Get
            Return Aberta().Rows.Count
        End Get
    End Property

    Public ReadOnly Property EOF As Boolean
        Get
            Return posicao >= Aberta().Rows.Count
        End Get
    End Property

    Public Sub MoveNext()
        If EOF Then Throw New InvalidOperationException("Either BOF or EOF is True, or the current record has been deleted.")
        posicao += 1
    End Sub

    Public Sub Close()
        Aberta()
        tabela = Nothing
    End Sub

    Friend Function Valor(ByVal coluna As DataColumn) As Object
        If EOF Then Throw New InvalidOperationException("Either BOF or EOF is True, or the current record has been deleted.")
        Return tabela.Rows(posicao)(coluna)
    End Function

    Friend Function Aberta() As DataTable
        If tabela Is Nothing Then Throw New InvalidOperationException("Operation is not allowed when the object is closed.")
        Return tabela
    End Function
End Class

Public Class Fields
    Private ReadOnly rs As Recordset

    Friend Sub New(ByVal recordset As Recordset)
        rs = recordset
    End Sub

    Public ReadOnly Property Count As Integer
        Get
            Return rs.Aberta().Columns.Count
        End Get
    End Property

    ' By column name (case does not matter) or by ordinal.
    Default Public ReadOnly Property Item(ByVal Index As Object) As Field
        Get
            Dim colunas As DataColumnCollection = rs.Aberta().Columns
            Dim coluna As DataColumn = If(TypeOf Index Is String, colunas(CStr(Index)), colunas(CInt(Index)))
            If coluna Is Nothing Then Throw New IndexOutOfRangeException("Item cannot be found in the collection corresponding to the requested name or ordinal: " & CStr(Index))
            Return New Field(rs, coluna)
        End Get
    End Property
End Class

Public Class Field
    Private ReadOnly rs As Recordset
    Private ReadOnly coluna As DataColumn

    Friend Sub New(ByVal recordset As Recordset, ByVal col As DataColumn)
        rs = recordset
        coluna = col
    End Sub

    Public ReadOnly Property Name As String
        Get
            Return coluna.ColumnName
        End Get
    End Property

    ' DBNull.Value for a NULL column.
    Public ReadOnly Property Value As Object
        Get
            ' Read-only here; ADO's Field.Value can also be set on an updatable recordset.
            Return rs.Valor(coluna)
        End Get
    End Property
End Class
