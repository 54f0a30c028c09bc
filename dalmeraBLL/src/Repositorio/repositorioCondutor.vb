Imports dalmera.ENTIDADE

Namespace Repositorio
    ''' <summary>
    ''' The table `condutor` of the billing database.
    ''' </summary>
    Public Class repositorioCondutor
        Inherits repositorioBase

        ''' <summary>Every row by description; the caller's placeholder (ID 0, " Selecione") is no filter.</summary>
        Public Function SelectOthersTables(obj As entidadeCondutor) As List(Of entidadeCondutor)
            Return Selecionar(Of entidadeCondutor)("condutor", Nothing, "ORDER BY `descricao`")
        End Function
    End Class
End Namespace
