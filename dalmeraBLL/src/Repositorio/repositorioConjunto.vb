Imports dalmera.ENTIDADE

Namespace Repositorio
    ''' <summary>
    ''' The table `conjunto` (ANEEL consumer sets) of the billing database.
    ''' </summary>
    Public Class repositorioConjunto
        Inherits repositorioBase

        ''' <summary>Every row by name; the caller's placeholder (ID_CONJUNTO 0, " Selecione") is no filter.</summary>
        Public Function SelectOthersTables(obj As entidadeConjunto) As List(Of entidadeConjunto)
            Return Selecionar(Of entidadeConjunto)("conjunto", Nothing, "ORDER BY `nome`")
        End Function
    End Class
End Namespace
