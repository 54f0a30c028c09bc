Imports dalmera.ENTIDADE

Namespace Repositorio
    ''' <summary>
    ''' The table `configuracao_empresa_sistema` of the login database (selteza): each company's database settings.
    ''' </summary>
    Public Class repositorioConfiguracaoEmpresaSistema
        Inherits repositorioBase

        ''' <summary>The rows of SIGLA_EMPRESA, one per system; callers read SIGLA_SISTEMA, SERVER, PORT, USER, PASSWORD and TABLE.</summary>
        Public Function Execute(obj As entidadeConfiguracaoEmpresaSistema) As DataTable
            Return ConsultarTabela("SELECT * FROM " & NomeTabela("selteza", "configuracao_empresa_sistema") & " WHERE `sigla_empresa` = @SIGLA_EMPRESA", obj)
        End Function
    End Class
End Namespace
