''' <summary>
''' A table or column of the database's catalogue (information_schema) for the audit viewer, the backup and the SQL console: TABLE_SCHEMA, TABLE_NAME (a LIKE pattern in the audit list), TABLE_COMMENT, COLUMN_NAME; QUERY_NAME carries a query the viewer built.
''' </summary>
Public Class entidadeConsultaAlteracoes
    Public Property TABLE_SCHEMA As String
    Public Property TABLE_NAME As String
    Public Property TABLE_COMMENT As String
    Public Property COLUMN_NAME As String
    Public Property QUERY_NAME As String
End Class
