Imports dalmera.ENTIDADE

Namespace Repositorio
    ''' <summary>
    ''' The table `cnae`: economic-activity codes.
    ''' </summary>
    Public Class repositorioCnae
        Inherits repositorioBase

        ''' <summary>Every code, in tree order (sections before their members, parents before their children).</summary>
        Public Function [Select](obj As entidadeCnae) As List(Of entidadeCnae)
            Return Selecionar(Of entidadeCnae)("cnae", Nothing, "ORDER BY `secao`, `codigo`, `id`")
        End Function

        ''' <summary>The code of ID when it is above 0, else the code CODIGO.</summary>
        Public Function Select_1(obj As entidadeCnae) As List(Of entidadeCnae)
            If obj.ID.GetValueOrDefault > 0 Then Return Selecionar(Of entidadeCnae)("cnae", New With {obj.ID})
            Return Selecionar(Of entidadeCnae)("cnae", New With {obj.CODIGO})
        End Function
    End Class
End Namespace
