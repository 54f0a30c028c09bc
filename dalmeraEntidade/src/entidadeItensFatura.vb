''' <summary>
''' An item of a group A invoice (frmFaturamentoGrupoA), as the NF3e item writes it. quantidade times tarifa is valor,
''' the item without taxes (tarifa_valor, vTarifHom); the taxes are added on top of it, as the older group A billing
''' did: the PIS/COFINS base is valor / (1 - (PIS + COFINS)), the ICMS base that divided by (1 - ICMS), and each tax is
''' its rate on its base. So the ICMS base is the item with its taxes (valor_imposto, vProd; tarifa_imposto, vItem),
''' ICMS is charged on it and PIS/COFINS on it less the ICMS, the rule of the group B items (entidadeItensFaturados).
''' Rates come as percentages (percentual_*); aliquota_* are the same as fractions for the grid. No ICMS is charged on
''' an item not subject to it (item_isento_icms: no base either) nor for an exempt customer (icms_diferido: the base is
''' kept, the tax is 0). An item with ICMS CST 10 carries the ICMS of the energy bought on the free market (icms_st),
''' which the invoice totals count apart. IBS and CBS are their rates on the item without taxes (base_ibscbs) and are
''' not added to it. The public-sector withholdings (retencao_pp) are their rates on the item with its taxes.
''' tp_gr_med, c_pos_tarif and the reading (medicao) describe the measured quantity the item bills, when it bills one.
''' </summary>
Public Class entidadeItensFatura
    Public Property id As Integer
    Public Property descricao As String
    Public Property quantidade As Decimal
    Public Property tarifa As Decimal
    Public Property valor As Decimal
    Public Property tarifa_imposto As Decimal
    Public Property valor_imposto As Decimal
    Public Property tarifa_tusd As Decimal?
    Public Property tarifa_te As Decimal?
    Public Property cProd As String
    Public Property cClass As String
    Public Property uMed As String
    Public Property indOrigemQtd As String
    Public Property referencia As String

    Public Property cst_pis As String
    Public Property cst_cofins As String
    Public Property cst_icms As String
    Public Property percentual_pis As Decimal
    Public Property percentual_cofins As Decimal
    Public Property percentual_icms As Decimal
    Public Property coeficiente_pis_cofins As Decimal
    Public Property coeficiente_icms As Decimal
    Public Property base_pis_cofins As Decimal
    Public Property base_pis As Decimal
    Public Property base_cofins As Decimal
    Public Property pis As Decimal
    Public Property cofins As Decimal
    Public Property base_icms As Decimal
    Public Property icms As Decimal
    Public Property item_isento_icms As Boolean
    Public Property icms_diferido As Boolean
    Public Property subvencao As Boolean

    Public Property retencao_pp As Boolean
    Public Property base_retencao_pp As Decimal
    Public Property ret_pis As Decimal?
    Public Property ret_cofins As Decimal?
    Public Property ret_csll As Decimal?
    Public Property ret_base_irrf As Decimal?
    Public Property ret_irrf As Decimal?

    Public Property cst_ibscbs As String
    Public Property cclass_trib_ibscbs As String
    Public Property base_ibscbs As Decimal
    Public Property base_ibs As Decimal
    Public Property base_cbs As Decimal
    Public Property percentual_ibs_uf As Decimal
    Public Property percentual_ibs_mun As Decimal
    Public Property percentual_cbs As Decimal
    Public Property ibs_uf As Decimal
    Public Property ibs_mun As Decimal
    Public Property ibs As Decimal
    Public Property cbs As Decimal

    Public Property tp_gr_med As String
    Public Property c_pos_tarif As String
    Public Property med_u_med As String
    Public Property v_med_ant As Decimal?
    Public Property v_med_atu As Decimal?
    Public Property v_med_const As Decimal?
    Public Property v_med As Decimal?
    Public Property v_med_perda_tran As Decimal?

    Public ReadOnly Property aliquota_pis As Decimal
        Get
            Return percentual_pis / 100D
        End Get
    End Property
    Public ReadOnly Property aliquota_cofins As Decimal
        Get
            Return percentual_cofins / 100D
        End Get
    End Property
    Public ReadOnly Property aliquota_icms As Decimal
        Get
            Return percentual_icms / 100D
        End Get
    End Property
    ''' <summary>The item carries the ICMS of the energy bought on the free market (CST 10).</summary>
    Public ReadOnly Property icms_st As Boolean
        Get
            Return cst_icms = "10"
        End Get
    End Property

    ''' <summary>
    ''' The item quantidade x tarifa with its codes and taxes (rates in percent). codigo_tusd and codigo_te are taken
    ''' and not kept (every caller passes them empty).
    ''' </summary>
    Public Shared Function itemFaturadoV3(descricao As String, quantidade As Decimal, tarifa As Decimal, cProd As String, cClass As String,
                                          uMed As String, indOrigemQtd As String, cst_pis As String, aliquota_pis As Decimal,
                                          cst_cofins As String, aliquota_cofins As Decimal, cst_icms As String, aliquota_icms As Decimal,
                                          cst_ibscbs As String, cclass_trib_ibscbs As String, aliquota_ibs_uf As Decimal,
                                          aliquota_ibs_mun As Decimal, aliquota_cbs As Decimal, item_isento_icms As Boolean,
                                          retencao_pp As Boolean, icms_diferido As Boolean, subvencao As Boolean,
                                          aliquota_ret_pis As Decimal, aliquota_ret_cofins As Decimal, aliquota_ret_csll As Decimal,
                                          aliquota_ret_irrf As Decimal, tarifa_tusd As Decimal?, tarifa_te As Decimal?,
                                          codigo_tusd As String, codigo_te As String, referencia As String, tp_gr_med As String,
                                          c_pos_tarif As String, medicao As Consumo_Medido) As entidadeItensFatura
        Dim item As New entidadeItensFatura With {
            .descricao = descricao, .quantidade = quantidade, .tarifa = tarifa, .valor = quantidade * tarifa,
            .tarifa_tusd = tarifa_tusd, .tarifa_te = tarifa_te, .cProd = cProd, .cClass = cClass, .uMed = uMed,
            .indOrigemQtd = indOrigemQtd, .referencia = referencia, .cst_pis = cst_pis, .cst_cofins = cst_cofins,
            .cst_icms = cst_icms, .percentual_pis = aliquota_pis, .percentual_cofins = aliquota_cofins,
            .percentual_icms = aliquota_icms, .item_isento_icms = item_isento_icms, .icms_diferido = icms_diferido,
            .subvencao = subvencao, .retencao_pp = retencao_pp, .cst_ibscbs = cst_ibscbs,
            .cclass_trib_ibscbs = cclass_trib_ibscbs, .percentual_ibs_uf = aliquota_ibs_uf,
            .percentual_ibs_mun = aliquota_ibs_mun, .percentual_cbs = aliquota_cbs, .tp_gr_med = tp_gr_med,
            .c_pos_tarif = c_pos_tarif}

        ' ICMS, PIS and COFINS on top of the item
        Dim cobraIcms As Boolean = Not item_isento_icms AndAlso Not icms_diferido
        item.coeficiente_pis_cofins = 1D - (aliquota_pis + aliquota_cofins) / 100D
        item.coeficiente_icms = If(cobraIcms, 1D - aliquota_icms / 100D, 1D)
        item.base_pis_cofins = item.valor / item.coeficiente_pis_cofins
        item.base_pis = item.base_pis_cofins
        item.base_cofins = item.base_pis_cofins
        item.pis = item.base_pis_cofins * aliquota_pis / 100D
        item.cofins = item.base_pis_cofins * aliquota_cofins / 100D
        item.valor_imposto = item.base_pis_cofins / item.coeficiente_icms
        item.tarifa_imposto = tarifa / (item.coeficiente_pis_cofins * item.coeficiente_icms)
        item.base_icms = If(item_isento_icms, 0D, item.valor_imposto)
        item.icms = If(cobraIcms, item.valor_imposto * aliquota_icms / 100D, 0D)

        ' IBS and CBS
        item.base_ibscbs = item.valor
        item.ibs_uf = item.base_ibscbs * aliquota_ibs_uf / 100D
        item.ibs_mun = item.base_ibscbs * aliquota_ibs_mun / 100D
        item.ibs = item.ibs_uf + item.ibs_mun
        item.cbs = item.base_ibscbs * aliquota_cbs / 100D

        ' withholdings of the public sector
        If retencao_pp Then
            item.base_retencao_pp = item.valor_imposto
            item.ret_pis = item.base_retencao_pp * aliquota_ret_pis / 100D
            item.ret_cofins = item.base_retencao_pp * aliquota_ret_cofins / 100D
            item.ret_csll = item.base_retencao_pp * aliquota_ret_csll / 100D
            item.ret_base_irrf = item.base_retencao_pp
            item.ret_irrf = item.base_retencao_pp * aliquota_ret_irrf / 100D
        End If

        ' the reading of the quantity billed
        If medicao IsNot Nothing Then
            item.med_u_med = uMed
            item.v_med_ant = CDec(medicao.LeituraAnterior)
            item.v_med_atu = CDec(medicao.LeituraAtual)
            item.v_med_const = CDec(medicao.Constante)
            item.v_med = CDec(medicao.ConsumoLido)
        End If
        Return item
    End Function

    ''' <summary>The item of the older calculation (CalcularFatura): no codes, one IBS rate.</summary>
    Public Shared Function itemFaturadoV2(descricao As String, quantidade As Decimal, tarifa As Decimal, aliquota_pis As Decimal,
                                          aliquota_cofins As Decimal, aliquota_icms As Decimal, aliquota_ibs As Decimal,
                                          aliquota_cbs As Decimal, item_isento_icms As Boolean, retencao_pp As Boolean,
                                          icms_diferido As Boolean, Optional subvencao As Boolean = False) As entidadeItensFatura
        Return itemFaturadoV3(descricao, quantidade, tarifa, "", "", "", "", "", aliquota_pis, "", aliquota_cofins, "", aliquota_icms,
                              "", "", aliquota_ibs, 0, aliquota_cbs, item_isento_icms, retencao_pp, icms_diferido, subvencao,
                              0, 0, 0, 0, Nothing, Nothing, "", "", "", "", "", Nothing)
    End Function
End Class
