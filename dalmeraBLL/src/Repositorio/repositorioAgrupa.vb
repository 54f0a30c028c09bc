Imports dalmera.ENTIDADE

Namespace Repositorio
    ''' <summary>
    ''' The table `agrupa` (grouping codes) of the billing database.
    ''' </summary>
    Public Class repositorioAgrupa
        Inherits repositorioBase

        ''' <summary>Every row by description; the caller's placeholder (CODIGO 0, " Todos") is no filter.</summary>
        Public Function SelectOthersTables(obj As entidadeAgrupa) As List(Of entidadeAgrupa)
            Return Selecionar(Of entidadeAgrupa)("agrupa", Nothing, "ORDER BY `descricao`")
        End Function
    End Class
End Namespace
