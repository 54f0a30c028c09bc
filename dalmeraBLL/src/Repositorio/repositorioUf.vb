Imports dalmera.ENTIDADE

Namespace Repositorio
    ''' <summary>
    ''' The table `uf`: the states.
    ''' </summary>
    Public Class repositorioUf
        Inherits repositorioBase

        ''' <summary>The states (CODNUM, UF) by letters, for a list (the placeholder that the caller passes is no filter).</summary>
        Public Function SelectOthersTables(obj As entidadeUf) As List(Of entidadeUf)
            Return Selecionar(Of entidadeUf)("uf", Nothing, "ORDER BY `uf`")
        End Function

        ''' <summary>The state of the letters UF, or every state when UF is blank.</summary>
        Public Function SelectOthersTables_1(obj As entidadeUf) As List(Of entidadeUf)
            Return Selecionar(Of entidadeUf)("uf", New With {.UF = If(String.IsNullOrEmpty(obj.UF), Nothing, obj.UF)}, "ORDER BY `uf`")
        End Function
    End Class
End Namespace
