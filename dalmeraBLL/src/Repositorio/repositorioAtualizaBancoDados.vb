Imports dalmera.ENTIDADE

Namespace Repositorio
    ''' <summary>
    ''' Runs the SQL text that callers build (QUERY_NAME) on the shared connection (repositorioGlobal),
    ''' so START TRANSACTION / COMMIT / ROLLBACK sent from separate instances act on one session.
    ''' Errors are not caught: the caller gets the connector's exception (Err.Source "MySql.Data").
    ''' Consultar and Execute wait the connection's Default Command Timeout (30 s unless the
    ''' connection string says otherwise); Consultar2, Execute2 and Consultar_TimeOut, which the
    ''' reports and batch jobs use for their long statements, wait with no limit.
    ''' </summary>
    Public Class repositorioAtualizaBancoDados

        ''' <summary>The rows of the first result of the text (an empty table for a statement).</summary>
        Public Function Consultar(entidade As entidadeAtualizaBancoDados) As DataTable
            Return repositorioBase.ConsultarTabela(entidade.QUERY_NAME, Nothing, Nothing)
        End Function

        Public Function Consultar2(entidade As entidadeAtualizaBancoDados) As DataTable
            Return repositorioBase.ConsultarTabela(entidade.QUERY_NAME, Nothing, 0)
        End Function

        Public Function Consultar_TimeOut(entidade As entidadeAtualizaBancoDados) As DataTable
            Return repositorioBase.ConsultarTabela(entidade.QUERY_NAME, Nothing, 0)
        End Function

        ''' <summary>Runs the text; returns the rows it changed.</summary>
        Public Function Execute(entidade As entidadeAtualizaBancoDados) As Integer
            Return repositorioBase.Executar(entidade.QUERY_NAME, Nothing, Nothing)
        End Function

        Public Function Execute2(entidade As entidadeAtualizaBancoDados) As Integer
            Return repositorioBase.Executar(entidade.QUERY_NAME, Nothing, 0)
        End Function
    End Class
End Namespace
