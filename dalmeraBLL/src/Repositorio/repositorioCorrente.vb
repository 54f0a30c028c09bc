Imports dalmera.ENTIDADE

Namespace Repositorio
    ''' <summary>
    ''' The table `corrente` of the billing database.
    ''' </summary>
    Public Class repositorioCorrente
        Inherits repositorioBase

        ''' <summary>Every row by description; the caller's placeholder (ID 0, " Selecione") is no filter.</summary>
        Public Function SelectOthersTables(obj As entidadeCorrente) As List(Of entidadeCorrente)
            Return Selecionar(Of entidadeCorrente)("corrente", Nothing, "ORDER BY `descricao`")
        End Function
    End Class
End Namespace
