' Saves the billed items of an NF-3e invoice into the nf3e_item table, keyed by the form's
' strNumNF, strMesAno and strAnomesFat fields. The rows already stored under that key are deleted
' first. Then one INSERT ... SET statement is built and run through objDB and repDB for each item
' whose value is not zero. Saved items are numbered in order as they are written. Most columns are
' copied from the item, while a few flags are worked out from its ICMS CST, tax value and class
' code.
Imports MetroFramework

Imports dalmera.BLL

Partial Public Class frmFaturamentoGrupoA
    Inherits System.Windows.Forms.Form

#Region "Variáveis e Objetos da Classe"
#End Region

    ''' <summary>
    ''' Takes an invoice entity whose itensFaturados holds the lines to store, and uses
    ''' entidade.cfop and entidade.perdas_consumo for per-item columns. The key columns and
    ''' strModalidade come from form fields, so those must be set before this is called.
    ''' </summary>
    Private Sub SalvarItensNF3e(ByRef entidade As ENTIDADE.entidadeFaturaNova)
        Dim strSQL As String = ""
        ' Counts only the items actually inserted, so it is both the running item number and the
        ' n_item value.
        Dim contItensNf3e As Integer = 0


        ' Deleting before inserting makes the save repeatable. Saving the same invoice again
        ' replaces its items instead of adding a second set with the same n_item values.
        strSQL = ""
        '   DELETA OS ITENS DA NF3E
        strSQL &= String.Format(" DELETE FROM `nf3e_item` WHERE `numnf` = '{0}' AND `mesano` = '{1}' AND `anomes_fat` = '{2}' ", SetStringMySql(strNumNF, False), SetStringMySql(strMesAno, False), SetStringMySql(strAnomesFat, False))
        ' The delete runs through the same objDB/repDB pair as the inserts that follow, with
        ' QUERY_NAME carrying the statement text.
        objDB.QUERY_NAME = strSQL
        repDB.Execute(objDB)
        '   SALVAR ITENS DA NF-3e
        For Each item As ENTIDADE.entidadeItensFatura In entidade.itensFaturados
            '   ELIMINA PALAVRA FORA PONTA
            If strModalidade = "AV" Then
                ' These product codes have "FORA PONTA" removed from their description only when
                ' the modality is "AV". Items with other codes, or any item under another
                ' modality, keep their description as given.
                If {"0302020023", "0302020123", "0302020026", "0302020028",
                    "0305020023", "0305020123", "0305020026", "0305020028",
                    "0302020063",
                    "0302020067"}.Contains(item.cProd) Then
                    ' Trim removes the spaces left behind after the phrase is cut out. The cleaned
                    ' description is the one written to prod_x_prod further down.
                    item.descricao = item.descricao.Replace("FORA PONTA", "").Trim
                End If
            End If
            '   NÃO SALVA AS LINHAS COM VALOR ZERADO
            If item.valor = 0 Then
            Else
                ' Zero-valued items are skipped before the counter moves, so numbering has no
                ' gaps. For example, item values 10, 0 and 5 are saved as n_item 1 and 2.
                contItensNf3e += 1
                strSQL = ""
                ' Uses MySQL's INSERT ... SET form, so each column is paired with its value by
                ' name. That keeps the statement correct even though some column names change with
                ' the CST.
                strSQL += " INSERT INTO `nf3e_item` " & vbCrLf
                strSQL += String.Format(" SET `numnf`                  = '{0}', ", SetStringMySql(strNumNF, False)) & vbCrLf
                strSQL += String.Format("     `mesano`                 = '{0}', ", SetStringMySql(strMesAno, False)) & vbCrLf
                strSQL += String.Format("     `anomes_fat`             = '{0}', ", SetStringMySql(strAnomesFat, False)) & vbCrLf
                ' The item number is written without quotes as a plain integer.
                strSQL += String.Format("     `n_item`                 = {0}, ", contItensNf3e) & vbCrLf
                strSQL += String.Format("     `ind_origem_qtd`         = '{0}', ", SetStringMySql(item.indOrigemQtd, False)) & vbCrLf
                strSQL += String.Format("     `referencia`             = {0}, ", SetNullMySql(item.referencia)) & vbCrLf
                strSQL += String.Format("     `tarifa_valor`           = {0}, ", SetDecimalMySql(item.tarifa)) & vbCrLf
                strSQL += String.Format("     `tarifa_tusd_valor`      = {0}, ", SetDecimalMySql(item.tarifa_tusd)) & vbCrLf
                strSQL += String.Format("     `tarifa_te_valor`        = {0}, ", SetDecimalMySql(item.tarifa_te)) & vbCrLf
                strSQL += String.Format("     `valor_item`             = {0}, ", SetDecimalMySql(item.valor)) & vbCrLf
                strSQL += String.Format("     `prod_c_prod`            = '{0}', ", SetStringMySql(item.cProd, False)) & vbCrLf
                strSQL += String.Format("     `prod_x_prod`            = '{0}', ", SetStringMySql(item.descricao.Trim, False)) & vbCrLf
                strSQL += String.Format("     `prod_c_class`           = '{0}', ", SetStringMySql(item.cClass, False)) & vbCrLf
                ' CFOP is left null for items with an empty ICMS CST. Otherwise the invoice-level
                ' entidade.cfop is quoted and written on every item.
                strSQL += String.Format("     `prod_cfop`              = {0}, ", If(item.cst_icms = "", "null", "'" & SetStringMySql(CStr(entidade.cfop), False) & "'")) & vbCrLf
                strSQL += String.Format("     `prod_u_med`             = '{0}', ", SetStringMySql(item.uMed, False)) & vbCrLf
                strSQL += String.Format("     `prod_q_faturada`        = {0}, ", SetDecimalMySql(item.quantidade)) & vbCrLf
                strSQL += String.Format("     `prod_v_item`            = {0}, ", SetDecimalMySql(item.tarifa_imposto)) & vbCrLf
                strSQL += String.Format("     `prod_v_prod`            = {0}, ", SetDecimalMySql(item.valor_imposto)) & vbCrLf
                ' The devolution flag is 1 only when the taxed value is negative and the class
                ' code does not start with "590". For example, valor_imposto -12.50 with cClass
                ' "0101" gives 1, while the same value with "5901" gives null.
                strSQL += String.Format("     `prod_ind_devolucao`     = {0}, ", If(item.valor_imposto < 0 And item.cClass.StartsWith("590") = False, "1", "null")) & vbCrLf
                ' The ACL price flag follows CST "10" alone, the same test that picks the ST
                ' columns below.
                strSQL += String.Format("     `prod_ind_preco_acl`     = {0}, ", If(item.cst_icms = "10", "1", "null")) & vbCrLf
                strSQL += String.Format("     `icms_cst`               = {0}, ", SetNullMySql(item.cst_icms)) & vbCrLf
                ' An empty CST is marked with this "without CST" flag, and also nulls prod_cfop
                ' above.
                strSQL += String.Format("     `icms_ind_sem_cst`       = {0}, ", If(item.cst_icms = "", "1", "null")) & vbCrLf
                ' With CST "10" the base, rate and ICMS amount go to the icms_*_st columns and the
                ' plain ICMS columns are not set. Any other CST fills the plain columns instead.
                If item.cst_icms = "10" Then
                    strSQL += String.Format("     `icms_v_bc_st`           = {0}, ", SetDecimalMySql(item.base_icms)) & vbCrLf
                    strSQL += String.Format("     `icms_p_icms_st`         = {0}, ", SetDecimalMySql(item.percentual_icms)) & vbCrLf
                    strSQL += String.Format("     `icms_v_icms_st`         = {0}, ", SetDecimalMySql(item.icms)) & vbCrLf
                Else
                    strSQL += String.Format("     `icms_v_bc`              = {0}, ", SetDecimalMySql(item.base_icms)) & vbCrLf
                    strSQL += String.Format("     `icms_p_icms`            = {0}, ", SetDecimalMySql(item.percentual_icms)) & vbCrLf
                    strSQL += String.Format("     `icms_v_icms`            = {0}, ", SetDecimalMySql(item.icms)) & vbCrLf
                End If

                ' Reduction, exemption, benefit and FCP columns are always written as null,
                ' whatever the item holds.
                strSQL += String.Format("     `icms_p_red_bc`          = null, ") & vbCrLf
                strSQL += String.Format("     `icms_v_icms_deson`      = null, ") & vbCrLf
                strSQL += String.Format("     `icms_c_benef`           = null, ") & vbCrLf
                strSQL += String.Format("     `icms_p_fcp`             = null, ") & vbCrLf
                strSQL += String.Format("     `icms_v_fcp`             = null, ") & vbCrLf
                strSQL += String.Format("     `icms_p_fcp_st`          = null, ") & vbCrLf
                strSQL += String.Format("     `icms_v_fcp_st`          = null, ") & vbCrLf
                ' SetNullMySql and SetDecimalMySql output is placed without surrounding quotes.
                ' Those helpers therefore supply the complete SQL literal, unlike SetStringMySql,
                ' which is wrapped in quotes here.
                strSQL += String.Format("     `pis_cst`                = {0}, ", SetNullMySql(item.cst_pis)) & vbCrLf
                strSQL += String.Format("     `pis_v_bc`               = {0}, ", SetDecimalMySql(item.base_pis)) & vbCrLf
                strSQL += String.Format("     `pis_p_pis`              = {0}, ", SetDecimalMySql(item.percentual_pis)) & vbCrLf
                strSQL += String.Format("     `pis_v_pis`              = {0}, ", SetDecimalMySql(item.pis)) & vbCrLf
                strSQL += String.Format("     `cofins_cst`             = {0}, ", SetNullMySql(item.cst_cofins)) & vbCrLf
                strSQL += String.Format("     `cofins_v_bc`            = {0}, ", SetDecimalMySql(item.base_cofins)) & vbCrLf
                strSQL += String.Format("     `cofins_p_cofins`        = {0}, ", SetDecimalMySql(item.percentual_cofins)) & vbCrLf
                strSQL += String.Format("     `cofins_v_cofins`        = {0}, ", SetDecimalMySql(item.cofins)) & vbCrLf
                strSQL += String.Format("     `ret_v_pis`              = {0}, ", SetDecimalMySql(item.ret_pis)) & vbCrLf
                strSQL += String.Format("     `ret_v_cofins`           = {0}, ", SetDecimalMySql(item.ret_cofins)) & vbCrLf
                strSQL += String.Format("     `ret_v_csll`             = {0}, ", SetDecimalMySql(item.ret_csll)) & vbCrLf
                strSQL += String.Format("     `ret_v_bc_irrf`          = {0}, ", SetDecimalMySql(item.ret_base_irrf)) & vbCrLf
                strSQL += String.Format("     `ret_v_irrf`             = {0}, ", SetDecimalMySql(item.ret_irrf)) & vbCrLf
                ' The IBS/CBS group stores the state and municipal IBS rates and amounts
                ' separately, next to the total IBS and the CBS rate and amount.
                strSQL += String.Format("     `ibscbs_cst`             = {0}, ", SetNullMySql(item.cst_ibscbs)) & vbCrLf
                strSQL += String.Format("     `ibscbs_c_class_trib`    = {0}, ", SetNullMySql(item.cclass_trib_ibscbs)) & vbCrLf
                strSQL += String.Format("     `ibscbs_v_bc`            = {0}, ", SetDecimalMySql(item.base_ibscbs)) & vbCrLf
                strSQL += String.Format("     `ibs_uf_p_ibs`           = {0}, ", SetDecimalMySql(item.percentual_ibs_uf)) & vbCrLf
                strSQL += String.Format("     `ibs_uf_v_ibs`           = {0}, ", SetDecimalMySql(item.ibs_uf)) & vbCrLf
                strSQL += String.Format("     `ibs_mun_p_ibs`          = {0}, ", SetDecimalMySql(item.percentual_ibs_mun)) & vbCrLf
                strSQL += String.Format("     `ibs_mun_v_ibs`          = {0}, ", SetDecimalMySql(item.ibs_mun)) & vbCrLf
                strSQL += String.Format("     `ibscbs_v_ibs`           = {0}, ", SetDecimalMySql(item.ibs)) & vbCrLf
                strSQL += String.Format("     `cbs_p_cbs`              = {0}, ", SetDecimalMySql(item.percentual_cbs)) & vbCrLf
                strSQL += String.Format("     `cbs_v_cbs`              = {0}, ", SetDecimalMySql(item.cbs)) & vbCrLf
                ' Measurement group columns come straight from the item: group type, tariff
                ' position, unit, previous and current readings, constant and measured value.
                strSQL += String.Format("     `med_tp_gr_med`          = {0}, ", SetNullMySql(item.tp_gr_med)) & vbCrLf
                strSQL += String.Format("     `med_c_pos_tarif`        = {0}, ", SetNullMySql(item.c_pos_tarif)) & vbCrLf
                strSQL += String.Format("     `med_u_med`              = {0}, ", SetNullMySql(item.med_u_med)) & vbCrLf
                strSQL += String.Format("     `med_v_med_ant`          = {0}, ", SetDecimalMySql(item.v_med_ant)) & vbCrLf
                strSQL += String.Format("     `med_v_med_atu`          = {0}, ", SetDecimalMySql(item.v_med_atu)) & vbCrLf
                strSQL += String.Format("     `med_v_const`            = {0}, ", SetDecimalMySql(item.v_med_const)) & vbCrLf
                strSQL += String.Format("     `med_v_med`              = {0}, ", SetDecimalMySql(item.v_med)) & vbCrLf
                ' The loss percentage is the invoice's transformation loss (a fraction, as txtPerdas shows it) x 100,
                ' written only beside a loss measurement.
                strSQL += String.Format("     `med_p_perda_tran`       = {0}, ", SetDecimalMySql(If(item.v_med_perda_tran.HasValue, CDec(entidade.perdas_consumo * 100), CType(Nothing, Decimal?)))) & vbCrLf
                ' This is the last column, so it has no trailing comma. Any column added after it
                ' must put a comma back here.
                strSQL += String.Format("     `med_v_med_perda_tran`   = {0} ", SetDecimalMySql(item.v_med_perda_tran)) & vbCrLf
                ' Each item's statement is sent on its own as soon as it is built, reusing the
                ' same objDB by overwriting QUERY_NAME.
                objDB.QUERY_NAME = strSQL
                repDB.Execute(objDB)
            End If
        Next
    End Sub

End Class
