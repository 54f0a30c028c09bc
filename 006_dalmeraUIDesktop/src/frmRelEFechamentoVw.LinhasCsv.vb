' Turns one statistics record of type entidadeTempEstatis into one semicolon-separated text line
' for a CSV export built by the form. Every field is first read into a local, with database nulls
' replaced by 0 or an empty string, so later arithmetic and formatting never see DBNull. Energy,
' demand and reactive values are then appended in a fixed column order, with a few totals computed
' on the way. Three grand totals close the line: two computed here with different add-ons and one
' copied from the record.
Imports dalmera.ENTIDADE
Imports System.Data.SqlClient

Partial Public Class frmRelEFechamentoVw
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Reads the record and does not change it; the result is the finished line with 57 fields,
    ''' each followed by a semicolon, so the line ends in one. If anything throws, the error is
    ''' shown in a message box and the function returns Nothing, so callers get no line for that
    ''' record.
    ''' </summary>
    Private Function MontaLinhasCsv(ByRef objTempEstatis As entidadeTempEstatis) As String
        Try
            Dim vzona As String
            Dim vlivro As String
            Dim vconta As String
            Dim vnome As String
            Dim vqkwh_cons As Double
            Dim vqkwh_tot As Double
            Dim vqkwh_fat As Double
            Dim vqkwh_fat_p As Double
            Dim vqkwh_fat_fp As Double
            Dim vqkwh_dev_p As Double
            Dim vqkwh_dev_fp As Double
            Dim vqkwh_utr_p As Double
            Dim vqkwh_utr_fp As Double
            Dim vvkwh_cons As Double
            Dim vvkwh_tot As Double
            Dim vvkwh_fat As Double
            Dim vvkwh_fat_p As Double
            Dim vvkwh_fat_fp As Double
            Dim vvkwh_dev_p As Double
            Dim vvkwh_dev_fp As Double
            Dim vvkwh_utr_p As Double
            Dim vvkwh_utr_fp As Double
            Dim vvconreat As Double
            Dim vvconreat_p As Double
            Dim vvconreat_fp As Double
            Dim vvdemreat As Double
            Dim vvdemreat_p As Double
            Dim vvdemreat_fp As Double
            Dim vqkw_tot As Double
            Dim vqkw_fat As Double
            Dim vqkw_contr As Double
            Dim vqkw_fat_p As Double
            Dim vqkw_fat_fp As Double
            Dim vqkw_contr_p As Double
            Dim vqkw_contr_fp As Double
            Dim vqkw_fatu_p As Double
            Dim vqkw_fatu_fp As Double
            Dim vvkw_tot As Double
            Dim vvkw_fat As Double
            Dim vvkw_fat_p As Double
            Dim vvkw_fat_fp As Double
            Dim vvkw_fatu_p As Double
            Dim vvkw_fatu_fp As Double
            Dim vvkw_dsc_prov As Double
            Dim vvkw_dsc_real As Double
            Dim vvkw_dev_ccee As Double
            Dim vvkw_cob_ccee As Double
            Dim vtip As Double
            Dim vsld_arred As Double
            Dim venc_finan As Double
            Dim vdif_eltrbr As Double
            Dim vjuros As Double
            Dim vencargo As Double
            Dim vmust As Double
            Dim vconvenios As Double
            Dim vdescontos As Double
            Dim vretencao As Double
            Dim vdiversos As Double
            Dim vtaxados As Double
            Dim vicms As Double
            Dim vpis As Double
            Dim vcofins As Double
            Dim vbaseicms As Double
            Dim vbasepis As Double
            Dim vbasecofins As Double
            Dim vicmspiscof As Double
            Dim valor_total As Double
            Dim valor2_total As Double
            Dim vtotal As Double
            Dim vlinha As String

            ' IIf evaluates both branches and returns Object, which is then converted implicitly
            ' to Double; a null field becomes 0 and so adds nothing to the sums below. A
            ' non-numeric value fails the conversion and lands in the Catch.
            vqkwh_cons = IIf(IsDBNull(objTempEstatis.QKWH_CONS), 0, objTempEstatis.QKWH_CONS)
            vqkwh_fat = IIf(IsDBNull(objTempEstatis.QKWH_FAT), 0, objTempEstatis.QKWH_FAT)
            vqkwh_fat_p = IIf(IsDBNull(objTempEstatis.QKWH_FAT_P), 0, objTempEstatis.QKWH_FAT_P)
            vqkwh_fat_fp = IIf(IsDBNull(objTempEstatis.QKWH_FAT_FP), 0, objTempEstatis.QKWH_FAT_FP)
            vqkwh_dev_p = IIf(IsDBNull(objTempEstatis.QKWH_DEV_P), 0, objTempEstatis.QKWH_DEV_P)
            vqkwh_dev_fp = IIf(IsDBNull(objTempEstatis.QKWH_DEV_FP), 0, objTempEstatis.QKWH_DEV_FP)
            vqkwh_utr_p = IIf(IsDBNull(objTempEstatis.QKWH_UTR_P), 0, objTempEstatis.QKWH_UTR_P)
            vqkwh_utr_fp = IIf(IsDBNull(objTempEstatis.QKWH_UTR_FP), 0, objTempEstatis.QKWH_UTR_FP)
            vvkwh_cons = IIf(IsDBNull(objTempEstatis.VKWH_CONS), 0, objTempEstatis.VKWH_CONS)
            vvkwh_fat = IIf(IsDBNull(objTempEstatis.VKWH_FAT), 0, objTempEstatis.VKWH_FAT)
            vvkwh_fat_p = IIf(IsDBNull(objTempEstatis.VKWH_FAT_P), 0, objTempEstatis.VKWH_FAT_P)
            vvkwh_fat_fp = IIf(IsDBNull(objTempEstatis.VKWH_FAT_FP), 0, objTempEstatis.VKWH_FAT_FP)
            vvkwh_dev_p = IIf(IsDBNull(objTempEstatis.VKWH_DEV_P), 0, objTempEstatis.VKWH_DEV_P)
            vvkwh_dev_fp = IIf(IsDBNull(objTempEstatis.VKWH_DEV_FP), 0, objTempEstatis.VKWH_DEV_FP)
            vvkwh_utr_p = IIf(IsDBNull(objTempEstatis.VKWH_UTR_P), 0, objTempEstatis.VKWH_UTR_P)
            vvkwh_utr_fp = IIf(IsDBNull(objTempEstatis.VKWH_UTR_FP), 0, objTempEstatis.VKWH_UTR_FP)

            vvconreat = IIf(IsDBNull(objTempEstatis.VCONREAT), 0, objTempEstatis.VCONREAT)
            vvconreat_p = IIf(IsDBNull(objTempEstatis.VCONREAT_P), 0, objTempEstatis.VCONREAT_P)
            vvconreat_fp = IIf(IsDBNull(objTempEstatis.VCONREAT_FP), 0, objTempEstatis.VCONREAT_FP)
            vvdemreat = IIf(IsDBNull(objTempEstatis.VDEMREAT), 0, objTempEstatis.VDEMREAT)
            vvdemreat_p = IIf(IsDBNull(objTempEstatis.VDEMREAT_P), 0, objTempEstatis.VDEMREAT_P)
            vvdemreat_fp = IIf(IsDBNull(objTempEstatis.VDEMREAT_FP), 0, objTempEstatis.VDEMREAT_FP)

            vqkw_fat = IIf(IsDBNull(objTempEstatis.QKW_FAT), 0, objTempEstatis.QKW_FAT)
            vqkw_contr = IIf(IsDBNull(objTempEstatis.QKW_CONTR), 0, objTempEstatis.QKW_CONTR)
            vqkw_fat_p = IIf(IsDBNull(objTempEstatis.QKW_FAT_P), 0, objTempEstatis.QKW_FAT_P)
            vqkw_fat_fp = IIf(IsDBNull(objTempEstatis.QKW_FAT_FP), 0, objTempEstatis.QKW_FAT_FP)
            vqkw_contr_p = IIf(IsDBNull(objTempEstatis.QKW_CONTR_P), 0, objTempEstatis.QKW_CONTR_P)
            vqkw_contr_fp = IIf(IsDBNull(objTempEstatis.QKW_CONTR_FP), 0, objTempEstatis.QKW_CONTR_FP)
            vqkw_fatu_p = IIf(IsDBNull(objTempEstatis.QKW_FATU_P), 0, objTempEstatis.QKW_FATU_P)
            vqkw_fatu_fp = IIf(IsDBNull(objTempEstatis.QKW_FATU_FP), 0, objTempEstatis.QKW_FATU_FP)
            vvkw_fat = IIf(IsDBNull(objTempEstatis.VKW_FAT), 0, objTempEstatis.VKW_FAT)
            vvkw_fat_p = IIf(IsDBNull(objTempEstatis.VKW_FAT_P), 0, objTempEstatis.VKW_FAT_P)
            vvkw_fat_fp = IIf(IsDBNull(objTempEstatis.VKW_FAT_FP), 0, objTempEstatis.VKW_FAT_FP)
            vvkw_fatu_p = IIf(IsDBNull(objTempEstatis.VKW_FATU_P), 0, objTempEstatis.VKW_FATU_P)
            vvkw_fatu_fp = IIf(IsDBNull(objTempEstatis.VKW_FATU_FP), 0, objTempEstatis.VKW_FATU_FP)
            vvkw_dsc_prov = IIf(IsDBNull(objTempEstatis.VKW_DSC_PROV), 0, objTempEstatis.VKW_DSC_PROV)
            vvkw_dsc_real = IIf(IsDBNull(objTempEstatis.VKW_DSC_REAL), 0, objTempEstatis.VKW_DSC_REAL)
            vvkw_dev_ccee = IIf(IsDBNull(objTempEstatis.VKW_DEV_CCEE), 0, objTempEstatis.VKW_DEV_CCEE)
            vvkw_cob_ccee = IIf(IsDBNull(objTempEstatis.VKW_COB_CCEE), 0, objTempEstatis.VKW_COB_CCEE)
            vtip = IIf(IsDBNull(objTempEstatis.TIP), 0, objTempEstatis.TIP)
            vsld_arred = IIf(IsDBNull(objTempEstatis.SLD_ARRED), 0, objTempEstatis.SLD_ARRED)
            venc_finan = IIf(IsDBNull(objTempEstatis.ENC_FINAN), 0, objTempEstatis.ENC_FINAN)
            vdif_eltrbr = IIf(IsDBNull(objTempEstatis.DIF_ELTRBR), 0, objTempEstatis.DIF_ELTRBR)

            vjuros = IIf(IsDBNull(objTempEstatis.JUROS), 0, objTempEstatis.JUROS)
            vencargo = IIf(IsDBNull(objTempEstatis.ENCARGO), 0, objTempEstatis.ENCARGO)
            vmust = IIf(IsDBNull(objTempEstatis.MUST), 0, objTempEstatis.MUST)
            vconvenios = IIf(IsDBNull(objTempEstatis.CONVENIOS), 0, objTempEstatis.CONVENIOS)
            vdescontos = IIf(IsDBNull(objTempEstatis.DESCONTOS), 0, objTempEstatis.DESCONTOS)
            vretencao = IIf(IsDBNull(objTempEstatis.RETENCAO), 0, objTempEstatis.RETENCAO)
            vdiversos = IIf(IsDBNull(objTempEstatis.DIVERSOS), 0, objTempEstatis.DIVERSOS)
            vtaxados = IIf(IsDBNull(objTempEstatis.TAXADOS), 0, objTempEstatis.TAXADOS)
            vicms = IIf(IsDBNull(objTempEstatis.ICMS), 0, objTempEstatis.ICMS)
            vpis = IIf(IsDBNull(objTempEstatis.PIS), 0, objTempEstatis.PIS)
            vcofins = IIf(IsDBNull(objTempEstatis.COFINS), 0, objTempEstatis.COFINS)

            vbaseicms = IIf(IsDBNull(objTempEstatis.BASEICMS), 0, objTempEstatis.BASEICMS)
            vbasepis = IIf(IsDBNull(objTempEstatis.BASEPIS), 0, objTempEstatis.BASEPIS)
            vbasecofins = IIf(IsDBNull(objTempEstatis.BASECOFINS), 0, objTempEstatis.BASECOFINS)
            vicmspiscof = IIf(IsDBNull(objTempEstatis.ICMSPISCOF), 0, objTempEstatis.ICMSPISCOF)
            vtotal = IIf(IsDBNull(objTempEstatis.TOTAL), 0, objTempEstatis.TOTAL)

            ' The four identifying columns fall back to an empty string, so a null still keeps its
            ' column and the following values stay aligned.
            vzona = IIf(IsDBNull(objTempEstatis.ZONA), "", objTempEstatis.ZONA)
            vlivro = IIf(IsDBNull(objTempEstatis.LIVRO), "", objTempEstatis.LIVRO)
            vconta = IIf(IsDBNull(objTempEstatis.CONTA), "", objTempEstatis.CONTA)
            vnome = IIf(IsDBNull(objTempEstatis.NOME), "", objTempEstatis.NOME)

            ' vlinha starts as Nothing, which the string concatenation operator treats as an empty
            ' string, so the first append needs no initialisation.
            vlinha &= vzona & ";" & vlivro & ";" & vconta & ";" & vnome & ";"

            ' The peak reactive value stands alone, while the off-peak and plain reactive values
            ' share one column; for example 3.5 + 1.25 is written as 4.75 with two decimals.
            vlinha &= FormatNumber(vvconreat_p, 2) & ";" & FormatNumber(vvconreat_fp + vvconreat, 2) & ";"
            vlinha &= FormatNumber(vvdemreat_p, 2) & ";" & FormatNumber(vvdemreat_fp + vvdemreat, 2) & ";"

            ' The energy total adds the billed, peak, off-peak, both utr and both dev quantities;
            ' vqkwh_cons is left out and printed on its own. For example, fat 100, fat_p 20,
            ' fat_fp 80, utr 0 and dev_p 5, dev_fp 5 give 210.
            vqkwh_tot = vqkwh_fat + vqkwh_fat_p + vqkwh_fat_fp + vqkwh_utr_p + vqkwh_utr_fp + (vqkwh_dev_p + vqkwh_dev_fp)
            vvkwh_tot = vvkwh_fat + vvkwh_fat_p + vvkwh_fat_fp + vvkwh_utr_p + vvkwh_utr_fp + (vvkwh_dev_p + vvkwh_dev_fp)
            ' Quantities use zero decimals and money uses two; FormatNumber follows the current
            ' regional settings for the decimal separator and digit grouping, so 1234.6 prints as
            ' 1235 with that locale's grouping.
            vlinha &= FormatNumber(vqkwh_cons, 0) & ";" & FormatNumber(vqkwh_tot, 0) & ";" & FormatNumber(vvkwh_tot, 2) & ";"
            ' Each quantity column is followed by its matching value column, in the order fat,
            ' dev, utr, with peak before off-peak.
            vlinha &= FormatNumber(vqkwh_fat_p, 0) & ";" & FormatNumber(vvkwh_fat_p, 2) & ";"
            vlinha &= FormatNumber(vqkwh_fat_fp, 0) & ";" & FormatNumber(vvkwh_fat_fp, 2) & ";"
            vlinha &= FormatNumber(vqkwh_dev_p, 0) & ";" & FormatNumber(vvkwh_dev_p, 2) & ";"
            vlinha &= FormatNumber(vqkwh_dev_fp, 0) & ";" & FormatNumber(vvkwh_dev_fp, 2) & ";"
            vlinha &= FormatNumber(vqkwh_utr_p, 0) & ";" & FormatNumber(vvkwh_utr_p, 2) & ";"
            vlinha &= FormatNumber(vqkwh_utr_fp, 0) & ";" & FormatNumber(vvkwh_utr_fp, 2) & ";"

            ' The demand total sums five billed demand parts; the contracted demand values are not
            ' part of it and appear only in the last three columns.
            vqkw_tot = vqkw_fat + vqkw_fat_p + vqkw_fat_fp + vqkw_fatu_p + vqkw_fatu_fp
            vvkw_tot = vvkw_fat + vvkw_fat_p + vvkw_fat_fp + vvkw_fatu_p + vvkw_fatu_fp
            ' This total column comes before the four peak and off-peak demand pairs that make it
            ' up.
            vlinha &= FormatNumber(vqkw_tot, 0) & ";" & FormatNumber(vvkw_tot, 2) & ";"

            vlinha &= FormatNumber(vqkw_fat_p, 0) & ";" & FormatNumber(vvkw_fat_p, 2) & ";"
            vlinha &= FormatNumber(vqkw_fat_fp, 0) & ";" & FormatNumber(vvkw_fat_fp, 2) & ";"
            vlinha &= FormatNumber(vqkw_fatu_p, 0) & ";" & FormatNumber(vvkw_fatu_p, 2) & ";"
            vlinha &= FormatNumber(vqkw_fatu_fp, 0) & ";" & FormatNumber(vvkw_fatu_fp, 2) & ";"

            ' The two discounts and the CCEE refund and charge each get their own column here;
            ' they are left out of vvkw_tot and are netted into the totals further down.
            vlinha &= FormatNumber(vvkw_dsc_prov, 2) & ";" & FormatNumber(vvkw_dsc_real, 2) & ";"
            vlinha &= FormatNumber(vvkw_dev_ccee, 2) & ";" & FormatNumber(vvkw_cob_ccee, 2) & ";"

            ' Eleven money columns in the order convenios, diversos, taxados, descontos,
            ' enc_finan, retencao, tip, juros, dif_eltrbr, encargo, must; only diversos,
            ' enc_finan, taxados and descontos feed valor_total below.
            vlinha &= FormatNumber(vconvenios, 2) & ";" & FormatNumber(vdiversos, 2) & ";"
            vlinha &= FormatNumber(vtaxados, 2) & ";" & FormatNumber(vdescontos, 2) & ";"
            vlinha &= FormatNumber(venc_finan, 2) & ";" & FormatNumber(vretencao, 2) & ";"
            vlinha &= FormatNumber(vtip, 2) & ";" & FormatNumber(vjuros, 2) & ";"
            vlinha &= FormatNumber(vdif_eltrbr, 2) & ";" & FormatNumber(vencargo, 2) & ";"
            vlinha &= FormatNumber(vmust, 2) & ";"

            ' The three tax columns are shown here and also added into valor2_total.
            vlinha &= FormatNumber(vicms, 2) & ";" & FormatNumber(vpis, 2) & ";" & FormatNumber(vcofins, 2) & ";"

            ' Both computed totals start from the same base: energy total, demand total and all
            ' six reactive parts, so the plain reactive values count once even though they share a
            ' column with off-peak above.
            valor_total = vvkwh_tot + vvkw_tot
            valor_total = valor_total + vvconreat + vvconreat_p + vvconreat_fp + vvdemreat + vvdemreat_p + vvdemreat_fp
            valor_total += vdiversos + venc_finan + vtaxados - vdescontos
            ' The CCEE charge is added and both discounts plus the CCEE refund are subtracted; for
            ' example charge 50 with discounts 10 and 5 and refund 20 nets +15.
            valor_total += vvkw_cob_ccee - (vvkw_dsc_prov + vvkw_dsc_real + vvkw_dev_ccee)

            ' valor2_total repeats the base and the CCEE netting of valor_total but adds ICMS, PIS
            ' and COFINS in place of diversos, enc_finan, taxados and descontos.
            valor2_total = vvkwh_tot + vvkw_tot
            valor2_total = valor2_total + vvconreat + vvconreat_p + vvconreat_fp + vvdemreat + vvdemreat_p + vvdemreat_fp
            valor2_total += vicms + vpis + vcofins
            valor2_total += vvkw_cob_ccee - (vvkw_dsc_prov + vvkw_dsc_real + vvkw_dev_ccee)

            ' The record's own TOTAL is written unchanged after the two computed totals, so the
            ' three can be compared side by side.
            vlinha &= FormatNumber(valor_total, 2) & ";" & FormatNumber(valor2_total, 2) & ";" & FormatNumber(vtotal, 2) & ";"

            ' The three contracted demand quantities, overall then peak then off-peak, are the
            ' last columns, with zero decimals.
            vlinha &= FormatNumber(vqkw_contr, 0) & ";"
            vlinha &= FormatNumber(vqkw_contr_p, 0) & ";"
            vlinha &= FormatNumber(vqkw_contr_fp, 0) & ";"

            ' The result is set only at the end, so a failure anywhere above leaves it as Nothing.
            MontaLinhasCsv = vlinha

        Catch Excecao As Exception
            ' Err.Description holds the message of the exception that was caught, and the message
            ' names this routine so the source of the failure is known.
            System.Windows.Forms.MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & "MontaLinhasCsv" & "", "Aviso de Erro", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
        End Try
    End Function

End Class
