Imports dalmera.ENTIDADE

Namespace Repositorio
    ''' <summary>
    ''' The table `classes` of the billing database.
    ''' </summary>
    Public Class repositorioClasses
        Inherits repositorioBase

        ''' <summary>The rows of the ID set.</summary>
        Public Function Select_1(obj As entidadeClasses) As List(Of entidadeClasses)
            Return Selecionar(Of entidadeClasses)("classes", obj)
        End Function
    End Class
End Namespace
