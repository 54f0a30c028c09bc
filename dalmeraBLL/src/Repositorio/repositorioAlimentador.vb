Imports dalmera.ENTIDADE

Namespace Repositorio
    ''' <summary>
    ''' The table `alimentador` of the billing database.
    ''' </summary>
    Public Class repositorioAlimentador
        Inherits repositorioBase

        ''' <summary>Every row by description; the caller's placeholder (ID 0, " Selecione") is no filter.</summary>
        Public Function SelectOthersTables(obj As entidadeAlimentador) As List(Of entidadeAlimentador)
            Return Selecionar(Of entidadeAlimentador)("alimentador", Nothing, "ORDER BY `descricao`")
        End Function
    End Class
End Namespace
