Imports dalmera.BLL.Repositorio

Namespace RegraNegocio
    ''' <summary>Helpers of the business rules that the screens share.</summary>
    Public Class regraNegocioGlobal

        ''' <summary>The rows of tabela as entities T, columns mapped onto the properties of the same name.</summary>
        Public Shared Function ConvertDataTable(Of T As New)(tabela As DataTable) As List(Of T)
            Return repositorioBase.Mapear(Of T)(tabela)
        End Function
    End Class
End Namespace
