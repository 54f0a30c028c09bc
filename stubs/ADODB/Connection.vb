' Stand-in for ADODB.Connection (ActiveX Data Objects, a COM library not to be had here): one open MySql.Data
' connection. Execute runs a statement; a query's rows come back in an open Recordset, other statements give a
' closed one. A failing statement fills Errors (as ADO does, the collection is cleared only by the next error)
' and raises the connector's exception.
Imports MySql.Data.MySqlClient

Public Class Connection
    Public Property ConnectionString As String = ""
    Public ReadOnly Property Errors As New Errors
    Private cnn As MySqlConnection

    Public ReadOnly Property State As Integer
        Get
            Return If(cnn IsNot Nothing AndAlso cnn.State = ConnectionState.Open, ObjectStateEnum.adStateOpen, ObjectStateEnum.adStateClosed)
        End Get
    End Property

    Public Sub Open(Optional ByVal ConnectionString As String = "")
        If ConnectionString.Length > 0 Then Me.ConnectionString = ConnectionString
        cnn = New MySqlConnection(Me.ConnectionString)
        Rodar(Sub() cnn.Open())
    End Sub

    Public Sub Close()
        If cnn IsNot Nothing Then cnn.Close()
    End Sub

    Public Function Execute(ByVal CommandText As String, Optional ByRef RecordsAffected As Object = Nothing) As Recordset
        Return Executar(New MySqlCommand(CommandText), RecordsAffected)
    End Function

    ' Runs a command on this connection; the rows of a query go into a DataTable.
    Friend Function Executar(ByVal cmd As MySqlCommand, ByRef RecordsAffected As Object) As Recordset
        Dim rs As New Recordset
        Dim afetados As Integer = 0
        cmd.Connection = cnn
        Rodar(Sub()
                  Using leitor = cmd.ExecuteReader()
                      If leitor.FieldCount > 0 Then rs.Abrir(Carregar(leitor))
                      afetados = leitor.RecordsAffected
                  End Using
              End Sub)
        RecordsAffected = afetados
        Return rs
    End Function

    Private Shared Function Carregar(ByVal leitor As MySqlDataReader) As DataTable
        Dim tabela As New DataTable
        For i As Integer = 0 To leitor.FieldCount - 1
            Dim nome As String = leitor.GetName(i)
            While tabela.Columns.Contains(nome)
                nome &= "_"
            End While
            tabela.Columns.Add(nome, leitor.GetFieldType(i))
        Next
        Dim valores(leitor.FieldCount - 1) As Object
        While leitor.Read()
            leitor.GetValues(valores)
            tabela.Rows.Add(valores)
        End While
        Return tabela
    End Function

    Private Sub Rodar(ByVal acao As Action)
        Try
            acao()
        Catch ex As MySqlException
            Errors.Clear()
            Errors.Add(New [Error] With {.Number = ex.Number, .Description = ex.Message, .Source = ex.Source})
            Throw
        End Try
    End Sub
End Class

Public Class [Error]
    Public Property Number As Integer
    Public Property Description As String
    Public Property Source As String
End Class

Public Class Errors
    Private ReadOnly lista As New List(Of [Error])

    Public ReadOnly Property Count As Integer
        Get
            Return lista.Count
        End Get
    End Property

    Default Public ReadOnly Property Item(ByVal Index As Integer) As [Error]
        Get
            Return lista(Index)
        End Get
    End Property

    Public Sub Clear()
        lista.Clear()
    End Sub

    Friend Sub Add(ByVal erro As [Error])
        lista.Add(erro)
    End Sub
End Class
