Imports dalmera.ENTIDADE

Namespace Repositorio
    ''' <summary>
    ''' The months whose closing report was made official (`relatorio_oficializado`).
    ''' </summary>
    Public Class RepositorioRelatorioOficializado
        Inherits repositorioBase

        ''' <summary>The month ANOMES made official.</summary>
        Public Sub Insert(obj As entidadeRelatorioOficializado)
            Inserir("relatorio_oficializado", obj)
        End Sub
    End Class
End Namespace
