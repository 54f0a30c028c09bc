Partial Public Module moduleGlobal

    ''' <summary>
    ''' Run on choosing the company: drops the work tables that reports leave in its database, named
    ''' temp_&lt;report&gt;&lt;yyyymmddHHMMSS&gt;[_itens...], those created before today, so that a report
    ''' running now on another machine keeps its own.
    ''' </summary>
    Public Sub DeletaTemporariasRelatorio()
        Dim vEntidade As New dalmera.ENTIDADE.entidadeAtualizaBancoDados
        Dim vRepositorio As New dalmera.BLL.Repositorio.repositorioAtualizaBancoDados

        vEntidade.QUERY_NAME = "SELECT `TABLE_NAME` FROM `information_schema`.`TABLES` WHERE `TABLE_SCHEMA` = DATABASE() AND `TABLE_NAME` REGEXP '^temp_[a-z_]+[0-9]{14}' AND `CREATE_TIME` < CURDATE()"
        For Each row As DataRow In vRepositorio.Consultar(vEntidade).Rows
            vEntidade.QUERY_NAME = "DROP TABLE IF EXISTS `" & row("TABLE_NAME") & "`"
            vRepositorio.Execute(vEntidade)
        Next
    End Sub

End Module
