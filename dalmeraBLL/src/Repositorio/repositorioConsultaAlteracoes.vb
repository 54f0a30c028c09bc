Imports dalmera.ENTIDADE

Namespace Repositorio
    ''' <summary>
    ''' The database's catalogue (information_schema.TABLES and COLUMNS) of the schema in use.
    ''' </summary>
    Public Class repositorioConsultaAlteracoes
        Inherits repositorioBase

        ''' <summary>The tables of TABLE_SCHEMA whose name is like TABLE_NAME (all for an empty TABLE_NAME), by name.</summary>
        Public Function [Select](obj As entidadeConsultaAlteracoes) As List(Of entidadeConsultaAlteracoes)
            Return Consultar(Of entidadeConsultaAlteracoes)("SELECT `TABLE_SCHEMA`, `TABLE_NAME`, `TABLE_COMMENT` FROM `information_schema`.`TABLES` WHERE `TABLE_SCHEMA` = @TABLE_SCHEMA " &
                                                           "AND (IFNULL(@TABLE_NAME, '') = '' OR `TABLE_NAME` LIKE @TABLE_NAME) ORDER BY `TABLE_NAME`",
                                                           New Dictionary(Of String, Object) From {{"TABLE_SCHEMA", obj.TABLE_SCHEMA}, {"TABLE_NAME", obj.TABLE_NAME}})
        End Function

        ''' <summary>The rows of the query QUERY_NAME that the audit viewer built.</summary>
        Public Function Select_1(obj As entidadeConsultaAlteracoes) As DataTable
            Return ConsultarTabela(obj.QUERY_NAME)
        End Function

        ''' <summary>The table TABLE_NAME of TABLE_SCHEMA, with its comment.</summary>
        Public Function Select_2(obj As entidadeConsultaAlteracoes) As List(Of entidadeConsultaAlteracoes)
            Return Consultar(Of entidadeConsultaAlteracoes)("SELECT `TABLE_SCHEMA`, `TABLE_NAME`, `TABLE_COMMENT` FROM `information_schema`.`TABLES` " &
                                                           "WHERE `TABLE_SCHEMA` = @TABLE_SCHEMA AND `TABLE_NAME` = @TABLE_NAME", New With {obj.TABLE_SCHEMA, obj.TABLE_NAME})
        End Function

        ''' <summary>The columns of the table TABLE_NAME of TABLE_SCHEMA, in their order.</summary>
        Public Function Select_3(obj As entidadeConsultaAlteracoes) As List(Of entidadeConsultaAlteracoes)
            Return Consultar(Of entidadeConsultaAlteracoes)("SELECT `TABLE_SCHEMA`, `TABLE_NAME`, `COLUMN_NAME` FROM `information_schema`.`COLUMNS` " &
                                                           "WHERE `TABLE_SCHEMA` = @TABLE_SCHEMA AND `TABLE_NAME` = @TABLE_NAME ORDER BY `ORDINAL_POSITION`", New With {obj.TABLE_SCHEMA, obj.TABLE_NAME})
        End Function

        ''' <summary>Every column of every table of TABLE_SCHEMA, by table and position (the SQL console's tree).</summary>
        Public Function Select_4(obj As entidadeConsultaAlteracoes) As List(Of entidadeConsultaAlteracoes)
            Return Consultar(Of entidadeConsultaAlteracoes)("SELECT `TABLE_SCHEMA`, `TABLE_NAME`, `COLUMN_NAME` FROM `information_schema`.`COLUMNS` " &
                                                           "WHERE `TABLE_SCHEMA` = @TABLE_SCHEMA ORDER BY `TABLE_NAME`, `ORDINAL_POSITION`", New With {obj.TABLE_SCHEMA})
        End Function
    End Class
End Namespace
