Imports dalmera.ENTIDADE

Namespace Repositorio
    ''' <summary>
    ''' The table `unidade_consumidora_ceg`: the generation plant codes of the consumer units.
    ''' </summary>
    Public Class repositorioUnidadeConsumidoraCeg
        Inherits repositorioBase

        Public Function [Select](obj As entidadeUnidadeConsumidoraCeg) As List(Of entidadeUnidadeConsumidoraCeg)
            Return Selecionar(Of entidadeUnidadeConsumidoraCeg)("unidade_consumidora_ceg", obj)
        End Function

        ''' <summary>The row of the highest ID: the one just saved.</summary>
        Public Function SelectMax(obj As entidadeUnidadeConsumidoraCeg) As List(Of entidadeUnidadeConsumidoraCeg)
            Return Selecionar(Of entidadeUnidadeConsumidoraCeg)("unidade_consumidora_ceg", Nothing, "ORDER BY `id` DESC LIMIT 1")
        End Function

        Public Sub Insert(obj As entidadeUnidadeConsumidoraCeg)
            Inserir("unidade_consumidora_ceg", obj)
        End Sub

        Public Sub Update(obj As entidadeUnidadeConsumidoraCeg)
            Atualizar("unidade_consumidora_ceg", obj, "ID")
        End Sub

        ''' <summary>Deactivates the row ID (ATIVO 0): the screen's way out when Delete fails.</summary>
        Public Sub Update_1(obj As entidadeUnidadeConsumidoraCeg)
            Atualizar("unidade_consumidora_ceg", New With {.ATIVO = False, obj.ID}, "ID")
        End Sub

        Public Sub Delete(obj As entidadeUnidadeConsumidoraCeg)
            Excluir("unidade_consumidora_ceg", New With {obj.ID})
        End Sub
    End Class
End Namespace
