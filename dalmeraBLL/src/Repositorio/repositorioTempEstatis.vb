' Manages a report work table whose name is held in the entity's TABLE field. Execute creates it
' through the base Criar with an auto-increment id_linha key, then one column per Colunas name:
' VARCHAR(255) when the name is in ColunasTexto, DECIMAL(18,4) otherwise. Select filters its rows
' by the entity's other set fields, while Select_1 and Select_2 aggregate over them, both narrowed
' by DoGrupo when GRUPO is set. The table must exist before any of these run, and creating it
' twice fails, since the CREATE TABLE has no IF NOT EXISTS; the inherited Execute_1 drops it
' first.
Imports dalmera.ENTIDADE

Namespace Repositorio
    ''' <summary>
    ''' The work table of the billing statistics reports (its name in TABLE, see repositorioTabelaTrabalho): one row a
    ''' group and class with quantities and values.
    ''' </summary>
    Public Class repositorioTempEstatis
        Inherits repositorioTabelaTrabalho(Of entidadeTempEstatis)

        ''' <summary>
        ''' The order here is the column order of the created table, after id_linha. A name given
        ''' twice would make CREATE TABLE fail with a duplicate column. Any name left out of
        ''' ColunasTexto becomes DECIMAL(18,4), for example anomes_fat.
        ''' </summary>
        Private Shared ReadOnly Colunas As String() = {"basecofins", "baseicms", "basepis", "classe", "cofins", "cofins_st", "conta", "convenios", "descontos", "descontos_1", _
                                                           "devolucoes", "dif_eltrbr", "diferido", "diversos", "enc_finan", "encargo", "fase", "fatura_final", "flgst", "grupot", _
                                                           "icms", "icms_st", "icmspiscof", "irrigacao_aquicultura", "isentoicms", "juros", "livro", "mesano", "micro_geracao", _
                                                           "micro_geracao_convenio_sefaz", "micro_geracao_distribuida", "multa", "must", "nome", "pis", "pis_st", "qkw_contr", _
                                                           "qkw_contr_fp", "qkw_contr_p", "qkw_dif_fat_fp", "qkw_dif_fat_p", "qkw_fat", "qkw_fat_fp", "qkw_fat_p", "qkw_fatu_fp", _
                                                           "qkw_fatu_p", "qkwh_dev_fp", "qkwh_dev_p", "qkwh_fat", "qkwh_fat_ban", "qkwh_fat_fp", "qkwh_fat_fp_ban", _
                                                           "qkwh_fat_fp_liv", "qkwh_fat_i", "qkwh_fat_i_ban", "qkwh_fat_p_ban", "qkwh_fat_p_liv", "qkwh_reversofp", _
                                                           "qkwh_reversofp_sefaz", "qkwh_reversoi", "qkwh_reversoi_sefaz", "qkwh_reversop", "qkwh_reversop_sefaz", "qkwh_utr_fp", "qkwh_utr_p", _
                                                           "retencao", "sequencia", "sld_arred", "tarifa_branca", "taxados", "tip", "total", "vconreat", "vconreat_fp", "vdemreat", _
                                                           "vdemreat_fp", "vdemreat_p", "vkw_cob_ccee", "vkw_dev_ccee", "vkw_dif_fat_fp", "vkw_dif_fat_p", "vkw_dsc_prov", _
                                                           "vkw_dsc_real", "vkw_fat", "vkw_fat_fp", "vkw_fat_p", "vkw_fatu_fp", "vkwh_cob_ccee", "vkwh_dev_ccee", "vkwh_dev_fp", _
                                                           "vkwh_dev_p", "vkwh_dsc_prov", "vkwh_dsc_real", "vkwh_fat", "vkwh_fat_ban", "vkwh_fat_fp", "vkwh_fat_fp_ban", _
                                                           "vkwh_fat_fp_liv", "vkwh_fat_i", "vkwh_fat_i_ban", "vkwh_fat_p_ban", "vkwh_fat_p_liv", "vkwh_reverso_importe", _
                                                           "vkwh_reversofp", "vkwh_reversofp_sefaz", "vkwh_reversoi", "vkwh_reversoi_sefaz", "vkwh_reversop", _
                                                           "vkwh_reversop_sefaz", "vkwh_utr_fp", "vkwh_utr_p", "zona", "grupo", "qkwh_cons", "qkwh_fat_p", "vconreat_p", _
                                                           "vkw_fatu_p", "vkwh_cons", "vkwh_fat_p", "flgmedfat", _
                                                           "matricula", "numnf", "grupo_tarifario", "classe_faturada", "descricao_classe", "mesano_referencia", "anomes_fat", "data_emissao", _
                                                           "data_apresentacao", "data_vencimento", "data_leitura_atual", "data_leitura_anterior", "valor_juros_ece", "valor_diferenca_ece", "valor_ece", _
                                                           "valor_liquido", "qtde_fx1", "qtde_fx2", "qtde_fx3", "qtde_fx4", "vlr_fx1", "vlr_fx2", "vlr_fx3", "vlr_fx4", "kwh_lido", "base_icms_1", _
                                                           "aliquota_icms_1", "valor_icms_1", "base_icms_2", "aliquota_icms_2", "valor_icms_2", "aliquota_pis", "aliquota_cofins", "receitas_financeiras", _
                                                           "ressarcimento_idqual", "valor_encargo_uso_sis_trans", "desconto_must", "encargo_kwh_faturado_ponta", "encargo_valor_kwh_faturado_ponta", _
                                                           "encargo_kwh_faturado_fora_ponta", "encargo_valor_kwh_faturado_fora_ponta", "mwh_medio", "mwh_medio_horas", "valor_reverso", "valor_reverso_ban", _
                                                           "reverso_ponta", "reverso_ponta_bandeira", "reverso_fora_de_ponta", "reverso_fora_de_ponta_bandeira", "bandeira_vlr_kwh_fat", _
                                                           "bandeira_valor_kwh_fat_ponta", "bandeira_valor_kwh_fat_fora_ponta", "valor_energia_desconto_provisorio", "valor_energia_desconto_realizado", _
                                                           "valor_energia_devolucao_diferenca_ccee", "valor_energia_cobranca_diferenca_ccee", "consumo_ponta", "consumo_fora_ponta", "reverso_fora_ponta", _
                                                           "reverso_residuo_fora_ponta", "tusd", "consumo_medido", "reverso_lido", "datast", "data_pagamento", "kwh_faturado_ponta", _
                                                           "kwh_faturado_intermediaria", "kwh_faturado_fora_ponta", "vlr_faturado_ponta", "vlr_faturado_intermediaria", "vlr_faturado_fora_ponta", _
                                                           "valor_diversos_impostos"}
        ''' <summary>
        ''' Each Colunas name is checked against this list with OrdinalIgnoreCase, so case does not
        ''' matter. A name here that Colunas lacks, such as tipo, creates no column.
        ''' </summary>
        Private Shared ReadOnly ColunasTexto As String() = {"classe", "conta", "grupo", "grupot", "livro", "mesano", "nome", "zona", "fase", "flgst", "sequencia", "tipo", _
                                                                 "matricula", "grupo_tarifario", "classe_faturada", "descricao_classe", "mesano_referencia", "data_emissao", "data_apresentacao", _
                                                                 "data_vencimento", "data_leitura_atual", "data_leitura_anterior", "datast", "data_pagamento"}

        ''' <summary>Creates the table named in TABLE.</summary>
        Public Sub Execute(obj As entidadeTempEstatis)
            ' TABLE is concatenated between backticks into the statement, so it has to be a plain
            ' table name.
            Criar(obj, Colunas, ColunasTexto)
        End Sub

        ''' <summary>The rows of the table named in TABLE of the set fields (GRUPO, CLASSE).</summary>
        Public Function [Select](obj As entidadeTempEstatis) As List(Of entidadeTempEstatis)
            ' Linhas removes the TABLE key and turns every other set field into an equality
            ' condition, for example GRUPO and CLASSE.
            Return Linhas(Of entidadeTempEstatis)(obj)
        End Function

        ''' <summary>The public lighting of each tariff group (GRUPO set: the groups that begin with it): GRUPO and the sum of TIP as TARIFA_BRANCA.</summary>
        Public Function Select_1(obj As entidadeTempEstatis) As List(Of entidadeTempEstatis)
            ' SUM skips rows whose tip is NULL. Aliasing the sum as tarifa_branca lets it fill the
            ' entity's TARIFA_BRANCA field. obj is passed as the parameter source so that @GRUPO
            ' binds when DoGrupo adds its condition.
            Return Consultar(Of entidadeTempEstatis)("SELECT `grupo`, SUM(`tip`) AS `tarifa_branca` FROM `" & Texto(obj) & "`" & DoGrupo(obj) & " GROUP BY `grupo`", obj)
        End Function

        ''' <summary>The extra invoices counted in one row: cancelled (FLGST "C"), rebilled (FLGMEDFAT 2) and final (FATURA_FINAL 1).</summary>
        Public Function Select_2(obj As entidadeTempEstatis) As List(Of entidadeTempEstatis)
            ' In MySQL a comparison yields 1 or 0, so each SUM counts the matching rows; for
            ' example, flgst values C, N, C give flgst 2. With no GROUP BY, the result is always a
            ' single row.
            Return Consultar(Of entidadeTempEstatis)("SELECT SUM(`flgst` = 'C') AS `flgst`, SUM(`flgmedfat` = 2) AS `flgmedfat`, SUM(`fatura_final` = 1) AS `fatura_final` FROM `" & Texto(obj) & "`" & DoGrupo(obj), obj)
        End Function

        ''' <summary>
        ''' Builds the group filter shared by Select_1 and Select_2. When GRUPO is Nothing it adds
        ''' no WHERE, so every row is included.
        ''' </summary>
        Private Shared Function DoGrupo(obj As entidadeTempEstatis) As String
            ' Prefix match: the first CHAR_LENGTH(@GRUPO) characters of grupo must equal GRUPO.
            ' For example, GRUPO "B" compares one character, so both "B1" and "B3" match.
            Return If(obj.GRUPO Is Nothing, "", " WHERE LEFT(`grupo`, CHAR_LENGTH(@GRUPO)) = @GRUPO")
        End Function
    End Class
End Namespace
