' Reads, adds and removes the dated event rows of the consumer units, each method passing its
' entity straight to the base class's Selecionar, Inserir or Excluir with this table's name.
Imports dalmera.ENTIDADE

Namespace Repositorio
    ''' <summary>
    ''' The table `unidade_consumidora_datas_controle`: dated events of the consumer units.
    ''' </summary>
    Public Class repositorioUnidadeConsumidoraDatasControle
        Inherits repositorioBase

        Public Function [Select](obj As entidadeUnidadeConsumidoraDatasControle) As List(Of entidadeUnidadeConsumidoraDatasControle)
            ' Sorted by dt_movto, so the events come back in date order.
            Return Selecionar(Of entidadeUnidadeConsumidoraDatasControle)("unidade_consumidora_datas_controle", obj, "ORDER BY `dt_movto`")
        End Function

        Public Sub Insert(obj As entidadeUnidadeConsumidoraDatasControle)
            Inserir("unidade_consumidora_datas_controle", obj)
        End Sub

        Public Sub Delete(obj As entidadeUnidadeConsumidoraDatasControle)
            ' The whole entity goes to Excluir, not just its ID.
            Excluir("unidade_consumidora_datas_controle", obj)
        End Sub
    End Class
End Namespace
