' Holds helpers for the report form. They reset the column buffers, turn the checked entries of
' the route list into a two-digit range label, and set up the temporary tables and INSERT
' statement prefixes used to collect report data. CriaTabelas can create and prepare the header
' and items temporary tables. It then passes back, through its ByRef arguments, the INSERT ...
' VALUES prefixes that callers finish with value tuples whose order must match the column lists.
' Each routine catches its own exceptions, shows an error box naming the routine, and then returns
' whatever its result variable held at that point.
Imports Microsoft.VisualBasic.Compatibility
Imports dalmera.BLL
Imports dalmera.ENTIDADE

Partial Public Class frmRelEFechamentoVw
    Inherits System.Windows.Forms.Form

#Region "Collect"

    ''' <summary>
    ''' Clears the break flag and every cell of strCol for rows 1 to 4 and columns 1 to 30, so the
    ''' array must be sized to at least those bounds. The returned sRet is never assigned, so the
    ''' function returns Nothing.
    ''' </summary>
    Private Function LimpaCols()
        Dim sRet As Object

        Try

            iblnQuebra = False

            For i As Short = 1 To 4

                For j As Short = 1 To 30
                    strCol(i, j) = ""
                Next j

            Next i

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: LimpaCols", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
        Return sRet
    End Function

#End Region

    ''' <summary>
    ''' Returns "low-high" built from the numeric texts of the checked entries in lsvRotas, or an
    ''' empty string when nothing is checked. If a text is not numeric, CInt throws, the error box
    ''' is shown and the unassigned String result, Nothing, is returned.
    ''' </summary>
    Private Function GetFiltroPrefixo() As String

        Dim intI As Integer
        Dim intMax, intMin As Integer
        Dim strPre As String
        Dim intVal As Integer
        Dim blnTem As Boolean
        Dim sRet As String
   
        Try

            strPre = ""
            ' Despite their names, intMax ends as the smallest checked value and intMin as the
            ' largest. intMax starts at 99 and takes any value at or below it, while intMin starts
            ' at 0 and takes any value at or above it, so values above 99 never lower intMax.
            intMax = 99
            intMin = 0
            blnTem = False

            With lsvRotas
                ' The loop counts from 1, but Items is zero-based, hence the intI - 1 index.
                For intI = 1 To .Items.Count
                    If .Items(intI - 1).Checked Then
                        blnTem = True
                        intVal = CInt(.Items(intI - 1).Text)
                        If intVal <= intMax Then
                            intMax = intVal
                        End If
                        If intVal >= intMin Then
                            intMin = intVal
                        End If
                    End If
                Next intI
            End With

            If blnTem Then
                ' Example: checked texts "07", "03" and "12" leave intMax at 3 and intMin at 12,
                ' giving "03-12". A single checked "05" gives "05-05", and a single checked 150
                ' gives "99-150".
                strPre = VB6.Format(intMax, "00") & "-" & VB6.Format(intMin, "00")
            Else
                strPre = ""
            End If

            sRet = strPre

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: GetFiltroPrefixo", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

        Return sRet
   
    End Function

    ''' <summary>
    ''' Can create the header table named by istrTabTemp and the items table named by
    ''' istrTabTempItens. It then writes INSERT prefixes into the ByRef strings whose flags are set,
    ''' and leaves strings whose flags are off as the caller passed them. Returns True on success,
    ''' or False when table preparation throws, in which case no prefix is written.
    ''' </summary>
    Private Function CriaTabelas(ByRef astrSqlPri As String,
                                 ByRef astrSqlIte As String,
                                 ByRef aboolCriarTabela As Boolean,
                                 ByRef aboolCriarSqlPri As Boolean,
                                 ByRef aboolCriarSqlIte As Boolean) As Boolean
        Dim sRet As Boolean
        Dim blnOk As Boolean
        Dim entRows As New dalmera.ENTIDADE.entidadeTempEstatisItens
        Dim repRows As New dalmera.BLL.Repositorio.repositorioTempEstatisItens
        Dim entPriCab As New dalmera.ENTIDADE.entidadeTempEstatis
        Dim repPriCab As New dalmera.BLL.Repositorio.repositorioTempEstatis

        Try
            blnOk = False

            ' Execute_1 runs for both tables before Execute runs for either, and in each pass the
            ' header table is handled before the items table.
            If aboolCriarTabela = True Then
                'tabela temporária principal cabeçario 
                entPriCab.TABLE = istrTabTemp
                'tabela temporária consumidores itens 
                entRows.TABLE = istrTabTempItens
                'DDL
                repPriCab.Execute_1(entPriCab)
                repRows.Execute_1(entRows)
                'DML
                repPriCab.Execute(entPriCab)
                repRows.Execute(entRows)
                blnOk = True
            Else
                ' Skipping creation still counts as success, so the prefixes below are built
                ' against the current table names.
                blnOk = True
            End If

            If blnOk = True Then
                If aboolCriarSqlIte = True Then
                    ' The caller appends one or more value tuples after VALUES, each holding ten
                    ' values in the order CODIGO through MATRICULA.
                    astrSqlIte = "INSERT INTO " & istrTabTempItens & " (CODIGO, NOME, VALOR, ZONA, GRUPO, LIVRO, CONTA, CLASSE, MESANO, MATRICULA ) VALUES "
                End If

                If aboolCriarSqlPri = True Then
                    ' The header column list spans all the concatenations below and ends with
                    ' VALUES. Every appended tuple must give its values in exactly this column
                    ' order, so adding, removing or moving a column here needs the same change in
                    ' the values the caller appends.
                    astrSqlPri = "INSERT INTO " & istrTabTemp & " (CLASSE, "
                    astrSqlPri = astrSqlPri & "QKWH_CONS, QKWH_FAT, QKWH_FAT_BAN, QKW_CONTR, QKW_FAT, "
                    astrSqlPri = astrSqlPri & "VKWH_CONS, VKWH_FAT, VKWH_FAT_BAN, VKW_FAT, VCONREAT, VDEMREAT, "
                    astrSqlPri = astrSqlPri & "QKWH_FAT_P,QKWH_FAT_I, QKWH_FAT_FP, QKWH_FAT_P_BAN, QKWH_FAT_I_BAN, QKWH_FAT_FP_BAN, QKWH_FAT_P_LIV, QKWH_FAT_FP_LIV, "
                    astrSqlPri = astrSqlPri & "QKWH_DEV_P, QKWH_DEV_FP, QKWH_UTR_P, QKWH_UTR_FP, QKW_CONTR_P, QKW_CONTR_FP, "
                    astrSqlPri = astrSqlPri & "QKW_FAT_P, QKW_FAT_FP, QKW_DIF_FAT_P, QKW_DIF_FAT_FP, QKW_FATU_P, QKW_FATU_FP, "
                    astrSqlPri = astrSqlPri & "VKWH_FAT_P, VKWH_FAT_I, VKWH_FAT_FP, VKWH_FAT_P_BAN, VKWH_FAT_I_BAN, VKWH_FAT_FP_BAN, VKWH_FAT_P_LIV, VKWH_FAT_FP_LIV, "
                    astrSqlPri = astrSqlPri & "VKWH_DEV_P, VKWH_DEV_FP, VKWH_UTR_P, VKWH_UTR_FP, VKW_FAT_P, VKW_FAT_FP, VKW_DIF_FAT_P, VKW_DIF_FAT_FP, VKW_FATU_P, VKW_FATU_FP, "
                    astrSqlPri = astrSqlPri & "VKW_DSC_PROV, VKW_DSC_REAL, VKW_DEV_CCEE, VKW_COB_CCEE,VKWH_DSC_PROV, VKWH_DSC_REAL, VKWH_DEV_CCEE, VKWH_COB_CCEE, "
                    astrSqlPri = astrSqlPri & "VCONREAT_P, VCONREAT_FP, VDEMREAT_P, VDEMREAT_FP, "
                    ' This segment ends with a comma and no trailing space, so TIP from the next
                    ' segment follows the comma directly, which is still valid column-list syntax.
                    astrSqlPri = astrSqlPri & "QKWH_REVERSOP, QKWH_REVERSOI, QKWH_REVERSOFP, VKWH_REVERSOP, VKWH_REVERSOI, VKWH_REVERSOFP, QKWH_REVERSOP_SEFAZ, QKWH_REVERSOI_SEFAZ, QKWH_REVERSOFP_SEFAZ, VKWH_REVERSOP_SEFAZ, VKWH_REVERSOI_SEFAZ, VKWH_REVERSOFP_SEFAZ,"
                    astrSqlPri = astrSqlPri & "TIP, SLD_ARRED, ENC_FINAN, ICMS, PIS, COFINS, "
                    astrSqlPri = astrSqlPri & "ICMS_ST, PIS_ST, COFINS_ST, "
                    astrSqlPri = astrSqlPri & "BASEICMS, BASEPIS, BASECOFINS, ICMSPISCOF, ISENTOICMS, DIFERIDO, "
                    astrSqlPri = astrSqlPri & "DIF_ELTRBR, JUROS, ENCARGO, MUST, TOTAL, TAXADOS, DIVERSOS, CONVENIOS, DESCONTOS, DESCONTOS_1, RETENCAO, FLGMEDFAT, FATURA_FINAL, IRRIGACAO_AQUICULTURA, "
                    astrSqlPri = astrSqlPri & "MICRO_GERACAO, MICRO_GERACAO_DISTRIBUIDA, MICRO_GERACAO_CONVENIO_SEFAZ, TARIFA_BRANCA, VKWH_REVERSO_IMPORTE, "
                    ' The lowercase and mixed-case names here and below are kept exactly as
                    ' written. Whether they match the table's columns depends on how the database
                    ' treats identifier case.
                    astrSqlPri = astrSqlPri & "FLGST, FASE, GRUPO, ZONA, LIVRO,CONTA, NOME, GRUPOT, SEQUENCIA, MESANO, MATRICULA, NUMNF, grupo_tarifario, classe_faturada, descricao_classe,mesano_referencia,anomes_fat, "
                    astrSqlPri = astrSqlPri & "DATA_EMISSAO, DATA_APRESENTACAO,data_vencimento,data_leitura_atual, data_leitura_anterior,  "
                    astrSqlPri = astrSqlPri & "valor_juros_ece, valor_diferenca_ece, valor_ece, valor_liquido, "
                    astrSqlPri = astrSqlPri & "qtde_fx1, qtde_fx2, qtde_fx3, qtde_fx4, "
                    astrSqlPri = astrSqlPri & "vlr_fx1, vlr_fx2, vlr_fx3, vlr_fx4, "
                    astrSqlPri = astrSqlPri & "kwh_lido, base_icms_1, aliquota_icms_1, valor_icms_1, base_icms_2, "
                    astrSqlPri = astrSqlPri & "aliquota_icms_2, valor_icms_2, "
                    astrSqlPri = astrSqlPri & "Aliquota_PIS, Aliquota_COFINS, "
                    astrSqlPri = astrSqlPri & "receitas_financeiras, ressarcimento_idqual, "
                    astrSqlPri = astrSqlPri & "valor_encargo_uso_sis_trans, "
                    astrSqlPri = astrSqlPri & "desconto_must, "
                    astrSqlPri = astrSqlPri & "encargo_kwh_faturado_ponta, "
                    astrSqlPri = astrSqlPri & "encargo_valor_kwh_faturado_ponta, "
                    astrSqlPri = astrSqlPri & "encargo_kwh_faturado_fora_ponta, "
                    astrSqlPri = astrSqlPri & "encargo_valor_kwh_faturado_fora_ponta, "
                    astrSqlPri = astrSqlPri & "mwh_medio, "
                    astrSqlPri = astrSqlPri & "mwh_medio_horas, "
                    astrSqlPri = astrSqlPri & "VALOR_REVERSO, "
                    astrSqlPri = astrSqlPri & "VALOR_REVERSO_BAN, "
                    astrSqlPri = astrSqlPri & "REVERSO_PONTA, "
                    astrSqlPri = astrSqlPri & "REVERSO_PONTA_BANDEIRA, "
                    astrSqlPri = astrSqlPri & "REVERSO_FORA_DE_PONTA, "
                    astrSqlPri = astrSqlPri & "REVERSO_FORA_DE_PONTA_BANDEIRA, "
                    astrSqlPri = astrSqlPri & "bandeira_vlr_kwh_fat, "
                    astrSqlPri = astrSqlPri & "bandeira_valor_kwh_fat_ponta, "
                    astrSqlPri = astrSqlPri & "bandeira_valor_kwh_fat_fora_ponta, "
                    astrSqlPri = astrSqlPri & "valor_energia_desconto_provisorio,  "
                    astrSqlPri = astrSqlPri & "valor_energia_desconto_realizado, "
                    astrSqlPri = astrSqlPri & "valor_energia_devolucao_diferenca_ccee, "
                    astrSqlPri = astrSqlPri & "valor_energia_cobranca_diferenca_ccee, "
                    astrSqlPri = astrSqlPri & "CONSUMO_PONTA, "
                    astrSqlPri = astrSqlPri & "CONSUMO_FORA_PONTA,  "
                    astrSqlPri = astrSqlPri & "REVERSO_FORA_PONTA, "
                    astrSqlPri = astrSqlPri & "REVERSO_RESIDUO_FORA_PONTA, "
                    astrSqlPri = astrSqlPri & "TUSD, "
                    astrSqlPri = astrSqlPri & "CONSUMO_MEDIDO, "
                    astrSqlPri = astrSqlPri & "REVERSO_LIDO, "
                    astrSqlPri = astrSqlPri & "datast, "
                    astrSqlPri = astrSqlPri & "data_pagamento,"
                    astrSqlPri = astrSqlPri & "kwh_faturado_Ponta, "
                    astrSqlPri = astrSqlPri & "kwh_faturado_Intermediaria, "
                    astrSqlPri = astrSqlPri & "kwh_faturado_Fora_Ponta, "
                    astrSqlPri = astrSqlPri & "vlr_faturado_Ponta, "
                    astrSqlPri = astrSqlPri & "vlr_faturado_Intermediaria, "
                    astrSqlPri = astrSqlPri & "vlr_faturado_Fora_Ponta, "
                    ' The closing parenthesis ends the column list, and the trailing space after
                    ' VALUES lets the caller append the first tuple directly.
                    astrSqlPri = astrSqlPri & "valor_diversos_impostos ) VALUES "
                End If
            End If

            ' sRet stays at its default False if an exception was raised before this line, so
            ' after the error box the caller receives False.
            sRet = blnOk
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: CriaTabelas", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

        Return sRet
    End Function

End Class
