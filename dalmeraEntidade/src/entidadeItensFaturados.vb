''' <summary>
''' An item of a group B invoice as the billing sums its taxes: valor is what the item adds to the invoice (taxes
''' included, so it is the ICMS base); ICMS is charged on it, PIS and COFINS on what is left without the ICMS; the
''' rates are percentages. id groups the items (the consumption range they total into); subsidio_icms marks the
''' items whose ICMS base the SC rule counts apart; the toll items of compensated energy are told by their description.
''' </summary>
Public Class entidadeItensFaturados

    ''' <summary>What kind of distributed-generation item it is (the ICMS bases leave the toll items out).</summary>
    Public Enum tipoItemGd
        GD_NENHUM = 0
        GD_ENERGIA_COMPENSADA_PEDAGIO = 1
        GD_SUBVENCAO_ENERGIA_COMPENSADA_PEDAGIO = 2
    End Enum

    Public Property id As Integer
    Public Property descricao As String
    Public Property valor As Decimal
    Public Property aliq_pis As Decimal
    Public Property aliq_cofins As Decimal
    Public Property aliq_icms As Decimal
    Public Property subsidio_icms As Boolean
    Public Property tipo_item_gd_id As tipoItemGd
    Public Property base_icms As Decimal
    Public Property icms As Decimal
    Public Property base_pis_cofins As Decimal
    Public Property pis As Decimal
    Public Property cofins As Decimal

    ''' <summary>The ICMS rate (aliq_icms), under the name the SC band totals use.</summary>
    Public ReadOnly Property aliquota_icms As Decimal
        Get
            Return aliq_icms
        End Get
    End Property

    ''' <summary>The item of the value valor (taxes included) with its taxes at the rates given (percentages).</summary>
    Public Shared Function itemFaturado(id As Integer, descricao As String, valor As Decimal, aliquotaPis As Decimal, aliquotaCofins As Decimal,
                                        aliquotaIcms As Decimal, subsidioIcms As Boolean) As entidadeItensFaturados
        Dim item As New entidadeItensFaturados With {.id = id, .descricao = descricao, .valor = valor, .aliq_pis = aliquotaPis, .aliq_cofins = aliquotaCofins,
                                                     .aliq_icms = aliquotaIcms, .subsidio_icms = subsidioIcms, .tipo_item_gd_id = TipoGd(descricao)}
        item.base_icms = valor
        item.icms = valor * aliquotaIcms / 100D
        item.base_pis_cofins = valor - item.icms
        item.pis = item.base_pis_cofins * aliquotaPis / 100D
        item.cofins = item.base_pis_cofins * aliquotaCofins / 100D
        Return item
    End Function

    ''' <summary>The toll items of compensated energy, by their description ("ENERGIA COMPENSADA ... (PEDAGIO)", and its subsidy).</summary>
    Private Shared Function TipoGd(descricao As String) As tipoItemGd
        Dim texto = descricao.ToUpperInvariant()
        If Not (texto.Contains("ENERGIA COMPENSADA") AndAlso texto.Contains("(PEDAGIO)")) Then Return tipoItemGd.GD_NENHUM
        If texto.StartsWith("SUBVEN") Then Return tipoItemGd.GD_SUBVENCAO_ENERGIA_COMPENSADA_PEDAGIO
        Return tipoItemGd.GD_ENERGIA_COMPENSADA_PEDAGIO
    End Function
End Class
