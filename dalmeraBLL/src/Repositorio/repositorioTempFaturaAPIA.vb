Imports dalmera.ENTIDADE

Namespace Repositorio
    ''' <summary>
    ''' The group A invoice of a print batch as the API hands it on.
    ''' </summary>
    Public Class repositorioTempFaturaAPIA
        Inherits repositorioBase

        ''' <summary>The invoice of the batch's table (its last row), as one entity; an empty one when the table has no rows.</summary>
        Public Function ConvertDataTableToEntity(tabela As DataTable) As entidadeTempFaturaAPIA
            Return If(Mapear(Of entidadeTempFaturaAPIA)(tabela).LastOrDefault(), New entidadeTempFaturaAPIA)
        End Function
    End Class
End Namespace
