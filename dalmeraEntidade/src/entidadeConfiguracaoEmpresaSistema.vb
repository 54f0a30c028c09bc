''' <summary>
''' A row of `configuracao_empresa_sistema` (selteza): the MySQL server, port, user, password and database (TABLE) of each system (SIGLA_SISTEMA) of a company (SIGLA_EMPRESA).
''' </summary>
Public Class entidadeConfiguracaoEmpresaSistema
    Public Property SIGLA_EMPRESA As String
End Class
