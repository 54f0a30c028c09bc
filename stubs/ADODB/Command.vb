' Stand-in for ADODB.Command (ActiveX Data Objects, a COM library not to be had here): CommandText with
' positional ? markers, filled in order from the appended parameters, run on ActiveConnection.
Imports MySql.Data.MySqlClient
Imports System.Text

Public Class Command
    Public Property ActiveConnection As Connection
    Public Property CommandType As CommandTypeEnum = CommandTypeEnum.adCmdText
    Public Property CommandText As String = ""
    Public ReadOnly Property Parameters As New Parameters

    Public Function CreateParameter(Optional ByVal Name As String = "", Optional ByVal Type As DataTypeEnum = DataTypeEnum.adEmpty, Optional ByVal Direction As ParameterDirectionEnum = ParameterDirectionEnum.adParamInput, Optional ByVal Size As Integer = 0, Optional ByVal Value As Object = Nothing) As Parameter
        Return New Parameter With {.Name = Name, .Type = Type, .Direction = Direction, .Size = Size, .Value = Value}
    End Function

    ''' <summary>
    ''' Only RecordsAffected is taken and CommandType is never read, so CommandText always runs as
    ''' SQL text; ADO's Execute also takes a Parameters array and Options, and reads CommandText
    ''' according to CommandType.
    ''' </summary>
    Public Function Execute(Optional ByRef RecordsAffected As Object = Nothing) As Recordset
        Dim cmd As New MySqlCommand()
        Dim sql As New StringBuilder
        Dim aspa As Char = Nothing
        Dim n As Integer = 0
        ' A ? outside quotes and backticks is the next parameter.
        For Each c As Char In CommandText
            If aspa <> Nothing Then
                If c = aspa Then aspa = Nothing
                sql.Append(c)
            ElseIf c = "'"c Or c = """"c Or c = "`"c Then
                aspa = c
                sql.Append(c)
            ElseIf c = "?"c Then
                If n >= Parameters.Count Then Throw New ArgumentException("No value given for one or more required parameters.")
                sql.Append("@p" & n)
                cmd.Parameters.AddWithValue("@p" & n, Parameters(n).Valor())
                n += 1
            Else
                sql.Append(c)
            End If
        Next
        cmd.CommandText = sql.ToString()
        Return ActiveConnection.Executar(cmd, RecordsAffected)
    End Function
End Class

Public Class Parameter
    Public Property Name As String
    Public Property Type As DataTypeEnum
    Public Property Direction As ParameterDirectionEnum
    Public Property Size As Integer
    Public Property Value As Object

    ' The value as the parameter's type asks.
    Friend Function Valor() As Object
        If Value Is Nothing OrElse IsDBNull(Value) Then Return DBNull.Value
        Select Case Type
            Case DataTypeEnum.adVarChar, DataTypeEnum.adVarWChar
                Dim s As String = CStr(Value)
                Return If(Size > 0 AndAlso s.Length > Size, s.Substring(0, Size), s)
            Case DataTypeEnum.adDouble
                Return CDbl(Value)
            Case DataTypeEnum.adInteger
                Return CInt(Value)
            Case DataTypeEnum.adDate
                Return CDate(Value)
            Case Else
                Return Value
        End Select
    End Function
End Class

Public Class Parameters
    Private ReadOnly lista As New List(Of Parameter)

    Public ReadOnly Property Count As Integer
        Get
            Return lista.Count
        End Get
    End Property

    ''' <summary>
    ''' By ordinal only; ADO's Parameters collection also finds an item by its name.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal Index As Integer) As Parameter
        Get
            Return lista(Index)
        End Get
    End Property

    Public Sub Append(ByVal [Object] As Parameter)
        lista.Add([Object])
    End Sub
End Class
