' Reads the rows that the screens wrote, straight from the database of the tests' .config.
Public Module Banco
    Public Function Valor(ByVal sql As String) As Object
        Dim rs As New ADODB.Recordset
        rs.Open(sql, Modulos.classMySQL.dbConnection)
        Return If(rs.RecordCount = 0, Nothing, rs.Fields(0).Value)
    End Function
End Module
