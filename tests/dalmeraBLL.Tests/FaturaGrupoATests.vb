Imports dalmera.ENTIDADE
Imports Xunit

' The tax rule of a group A invoice item (entidadeItensFatura.itemFaturadoV3): the taxes go on top of the item,
' ICMS on the item with its taxes and PIS/COFINS on that less the ICMS, as the older group A billing grossed up.
Public Class FaturaGrupoATests

    Private Shared Function Item(tarifa As Decimal, icms As Decimal, isentoItem As Boolean, clienteIsento As Boolean, Optional cstIcms As String = "00") As entidadeItensFatura
        Return entidadeItensFatura.itemFaturadoV3("CONSUMO PONTA", 100D, tarifa, "0302020010", "0601100", "2", "2", "01", 1.65D, "01", 7.6D, cstIcms, icms,
                                                  "000", "000001", 0.1D, 0D, 0.9D, isentoItem, True, clienteIsento, False, 0D, 0D, 0D, 1.2D,
                                                  tarifa, Nothing, "", "", "", "03", "1", New Consumo_Medido(10, 20, 0, 10, 100))
    End Function

    <Fact>
    Public Sub ImpostosSaoSomadosAoItemComoNoGrupoAAntigo()
        Dim i = Item(0.8D, 18D, False, False)

        Assert.Equal(80D, i.valor)                                       ' 100 x 0.8
        Assert.Equal(88.15D, Math.Round(i.base_pis_cofins, 2))           ' 80 / (1 - 0.0925)
        Assert.Equal(107.51D, Math.Round(i.valor_imposto, 2))            ' 88.15 / (1 - 0.18)
        Assert.Equal(19.35D, Math.Round(i.icms, 2))
        Assert.Equal(1.45D, Math.Round(i.pis, 2))
        Assert.Equal(6.7D, Math.Round(i.cofins, 2))
        ' the group B relation: ICMS on the item with its taxes, PIS/COFINS on it less the ICMS
        Assert.Equal(i.valor_imposto, i.base_icms)
        Assert.Equal(Math.Round(i.valor_imposto - i.icms, 10), Math.Round(i.base_pis, 10))
        Assert.Equal(Math.Round(i.valor_imposto, 10), Math.Round(i.valor + i.pis + i.cofins + i.icms, 10))
        Assert.Equal(Math.Round(i.valor_imposto, 10), Math.Round(i.tarifa_imposto * i.quantidade, 10))
        ' IBS/CBS on the item without taxes; the withholdings on the item with them
        Assert.Equal(0.08D, i.ibs)
        Assert.Equal(0.72D, i.cbs)
        Assert.Equal(Math.Round(i.valor_imposto * 0.012D, 10), Math.Round(i.ret_irrf.Value, 10))
        Assert.Equal(20D, i.v_med_atu)
    End Sub

    <Fact>
    Public Sub SemIcmsNoItemIsentoNemParaOClienteIsento()
        Dim naoTributado = Item(1D, 18D, True, False, "41")
        Assert.Equal(0D, naoTributado.icms)
        Assert.Equal(0D, naoTributado.base_icms)
        Assert.Equal(Math.Round(naoTributado.base_pis_cofins, 10), Math.Round(naoTributado.valor_imposto, 10))

        Dim clienteIsento = Item(1D, 18D, False, True, "40")
        Assert.Equal(0D, clienteIsento.icms)
        Assert.Equal(clienteIsento.valor_imposto, clienteIsento.base_icms)
        Assert.Equal(110.19D, Math.Round(clienteIsento.valor_imposto, 2))
    End Sub
End Class
