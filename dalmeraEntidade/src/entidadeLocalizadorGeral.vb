''' <summary>
''' A column of a table (TABLE_SCHEMA, TABLE_NAME: COLUMN_NAME, COLUMN_KEY as information_schema names them),
''' or the SQL text QUERY_NAME that the general locator runs.
''' </summary>
Public Class entidadeLocalizadorGeral
    Public Property TABLE_SCHEMA As String
    Public Property TABLE_NAME As String
    Public Property COLUMN_NAME As String
    Public Property COLUMN_KEY As String
    Public Property DATA_TYPE As String
    Public Property QUERY_NAME As String
End Class
