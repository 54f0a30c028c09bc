Imports dalmera.ENTIDADE

Namespace Repositorio
    ''' <summary>
    ''' The table `cargaequip`: appliances and their loads.
    ''' </summary>
    Public Class repositorioCargaEquipamento
        Inherits repositorioBase

        ''' <summary>The appliances that match the set fields (the grids pass none: all), by code.</summary>
        Public Function [Select](obj As entidadeCargaEquipamento) As List(Of entidadeCargaEquipamento)
            Return Selecionar(Of entidadeCargaEquipamento)("cargaequip", obj, "ORDER BY `cod_equipamento`")
        End Function

        ''' <summary>The appliance COD_EQUIPAMENTO.</summary>
        Public Function Select_1(obj As entidadeCargaEquipamento) As List(Of entidadeCargaEquipamento)
            Return Selecionar(Of entidadeCargaEquipamento)("cargaequip", New With {obj.COD_EQUIPAMENTO})
        End Function

        Public Sub Insert(obj As entidadeCargaEquipamento)
            Inserir("cargaequip", obj)
        End Sub

        Public Sub Update(obj As entidadeCargaEquipamento)
            Atualizar("cargaequip", obj, "COD_EQUIPAMENTO")
        End Sub

        Public Sub Delete(obj As entidadeCargaEquipamento)
            Excluir("cargaequip", obj)
        End Sub
    End Class
End Namespace
