Imports dalmera.ENTIDADE

Namespace Repositorio
    ''' <summary>
    ''' The table `medidores`: meters.
    ''' </summary>
    Public Class repositorioMedidores
        Inherits repositorioBase

        ''' <summary>The meter ID.</summary>
        Public Function [Select](obj As entidadeMedidores) As List(Of entidadeMedidores)
            Return Selecionar(Of entidadeMedidores)("medidores", New With {obj.ID})
        End Function

        ''' <summary>Every meter (the measurement view passes none), by number.</summary>
        Public Function SelectOthersTables(obj As entidadeMedidores) As List(Of entidadeMedidores)
            Return Selecionar(Of entidadeMedidores)("medidores", Nothing, "ORDER BY `numero`")
        End Function

        ''' <summary>One row: the highest ID (the meter just written), in ID.</summary>
        Public Function SelectMax(obj As entidadeMedidores) As List(Of entidadeMedidores)
            Return Consultar(Of entidadeMedidores)("SELECT MAX(`id`) AS `ID` FROM `medidores`")
        End Function

        Public Sub Insert(obj As entidadeMedidores)
            Inserir("medidores", obj)
        End Sub

        Public Sub Update(obj As entidadeMedidores)
            Atualizar("medidores", obj, "ID")
        End Sub

        ''' <summary>Writes the set fields (the situation) over the meter ID.</summary>
        Public Sub Update_1(obj As entidadeMedidores)
            Atualizar("medidores", obj, "ID")
        End Sub

        Public Sub Delete(obj As entidadeMedidores)
            Excluir("medidores", New With {obj.ID})
        End Sub
    End Class
End Namespace
