Imports dalmera.ENTIDADE

Namespace Repositorio
    ''' <summary>
    ''' The group B invoices of a print batch as the API hands them on.
    ''' </summary>
    Public Class repositorioTempFaturaAPIB
        Inherits repositorioBase

        ''' <summary>Each row of the batch's table as an entity.</summary>
        Public Function ConvertDataTableToEntity(tabela As DataTable) As List(Of entidadeTempFaturaAPIB)
            Return Mapear(Of entidadeTempFaturaAPIB)(tabela)
        End Function
    End Class
End Namespace
