Imports dalmera.ENTIDADE

Namespace Repositorio
    ''' <summary>
    ''' The general locator: the columns of a table and the SQL the screens build over them.
    ''' </summary>
    Public Class repositorioLocalizadorGeral
        Inherits repositorioBase

        ''' <summary>The columns of the table TABLE_NAME of the database TABLE_SCHEMA (the database in use when none), in order.</summary>
        Public Function [Select](obj As entidadeLocalizadorGeral) As List(Of entidadeLocalizadorGeral)
            Return Consultar(Of entidadeLocalizadorGeral)("SELECT `TABLE_SCHEMA`, `TABLE_NAME`, `COLUMN_NAME`, `COLUMN_KEY`, `DATA_TYPE` FROM `information_schema`.`COLUMNS` " &
                                                          "WHERE `TABLE_SCHEMA` = IFNULL(NULLIF(@TABLE_SCHEMA, ''), DATABASE()) AND `TABLE_NAME` = @TABLE_NAME ORDER BY `ORDINAL_POSITION`",
                                                          New Dictionary(Of String, Object) From {{"TABLE_SCHEMA", obj.TABLE_SCHEMA}, {"TABLE_NAME", obj.TABLE_NAME}})
        End Function

        ''' <summary>Runs the caller's SQL text QUERY_NAME, with the caller's @parameters when given; its first result as a DataTable.</summary>
        Public Function Select_1(obj As entidadeLocalizadorGeral, Optional parametros As Object = Nothing) As DataTable
            Return ConsultarTabela(obj.QUERY_NAME, parametros)
        End Function
    End Class
End Namespace
