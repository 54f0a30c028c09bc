Imports dalmera.ENTIDADE

Namespace Repositorio
    ''' <summary>
    ''' The table `fabricantes` of the meter register's basic tables.
    ''' </summary>
    Public Class repositorioFabricante
        Inherits repositorioBase

        ''' <summary>The row ID when set, else every row, by description.</summary>
        Public Function [Select](obj As entidadeFabricante) As List(Of entidadeFabricante)
            Return Selecionar(Of entidadeFabricante)("fabricantes", New With {obj.ID}, "ORDER BY `descricao`")
        End Function

        ''' <summary>One row: the highest ID (the row just inserted), in ID.</summary>
        Public Function SelectMax(obj As entidadeFabricante) As List(Of entidadeFabricante)
            Return Consultar(Of entidadeFabricante)("SELECT MAX(`id`) AS `ID` FROM `fabricantes`")
        End Function

        Public Sub Insert(obj As entidadeFabricante)
            Inserir("fabricantes", obj)
        End Sub

        Public Sub Update(obj As entidadeFabricante)
            Atualizar("fabricantes", obj, "ID")
        End Sub

        ''' <summary>Writes the set fields (the situation) over the row ID.</summary>
        Public Sub Update_1(obj As entidadeFabricante)
            Atualizar("fabricantes", obj, "ID")
        End Sub

        Public Sub Delete(obj As entidadeFabricante)
            Excluir("fabricantes", New With {obj.ID})
        End Sub
    End Class
End Namespace
