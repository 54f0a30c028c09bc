Imports dalmera.ENTIDADE

Namespace Repositorio
    ''' <summary>
    ''' The table `tarifas_composicao`: the split of the tariffs by date.
    ''' </summary>
    Public Class repositorioTarifaComposicao
        Inherits repositorioBase

        Public Function [Select](obj As entidadeTarifaComposicao) As List(Of entidadeTarifaComposicao)
            Return Selecionar(Of entidadeTarifaComposicao)("tarifas_composicao", obj)
        End Function

        ''' <summary>The dates that have a split (REFERENCIA), latest first, for a list.</summary>
        Public Function SelectOthersTables(obj As entidadeTarifaComposicao) As List(Of entidadeTarifaComposicao)
            Return Consultar(Of entidadeTarifaComposicao)("SELECT DISTINCT `referencia` FROM `tarifas_composicao` ORDER BY `referencia` DESC")
        End Function

        Public Sub Insert(obj As entidadeTarifaComposicao)
            Inserir("tarifas_composicao", obj)
        End Sub

        Public Sub Delete(obj As entidadeTarifaComposicao)
            Excluir("tarifas_composicao", New With {obj.REFERENCIA})
        End Sub
    End Class
End Namespace
