Imports dalmera.ENTIDADE

Namespace Repositorio
    ''' <summary>
    ''' The regions (`regiao`).
    ''' </summary>
    Public Class repositorioRegiao
        Inherits repositorioBase

        ''' <summary>The regions that match the set fields, by id.</summary>
        Public Function [Select](obj As entidadeRegiao) As List(Of entidadeRegiao)
            Return Selecionar(Of entidadeRegiao)("regiao", obj, "ORDER BY `id`")
        End Function

        ''' <summary>The region of the acronym SIGLA.</summary>
        Public Function Select_1(obj As entidadeRegiao) As List(Of entidadeRegiao)
            Return Selecionar(Of entidadeRegiao)("regiao", New With {obj.SIGLA})
        End Function

        Public Sub Insert(obj As entidadeRegiao)
            Inserir("regiao", obj)
        End Sub

        Public Sub Update(obj As entidadeRegiao)
            Atualizar("regiao", obj, "ID")
        End Sub

        Public Sub Delete(obj As entidadeRegiao)
            Excluir("regiao", New With {obj.ID})
        End Sub
    End Class
End Namespace
