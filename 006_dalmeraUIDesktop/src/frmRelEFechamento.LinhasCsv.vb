' Turns one entidadeTempEstatis record into a single semicolon-separated line of text for a CSV
' export, as part of the frmRelEFechamento form. Each field is read first, with DBNull replaced by
' 0 for numbers or "" for text. Some fields are then summed into group totals. Everything is
' appended in a fixed column order, so a header or reader elsewhere must follow that same order.
' Any exception is shown in a message box, and the function then ends without a Return, so the
' caller receives Nothing instead of a line.
Imports dalmera.ENTIDADE
Imports dalmera.BLL
Imports dalmera.Util
Imports dalmera.Facade

Imports GemBox.Spreadsheet

Partial Public Class frmRelEFechamento
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Only reads the record, so passing it ByRef changes nothing here. The result ends with a
    ''' semicolon after the last field and has no line break.
    ''' </summary>
    Private Function MontaLinhasCsv(ByRef objTempEstatis As entidadeTempEstatis) As String
        ' Starts as Nothing, and the first & concatenation treats Nothing as an empty string, so
        ' no explicit initialisation is needed.
        Dim mRegistroIMP As String
        Try
            Dim strZona, strLivro, strConta, strCliente As String
            Dim dblQCons, dblQKwh, dblQKwhFat, dblQKwhFatP, dblQKwhFatFP, dblQKwhDevP, dblQKwhDevFP, dblQKwhUtrP, dblQKwhUtrFP As Double
            Dim dblVCons, dblVKwh, dblVKwhFat, dblVKwhFatP, dblVKwhFatFP, dblVKwhDevP, dblVKwhDevFP, dblVKwhUtrP, dblVKwhUtrFP As Double
            Dim dblVConReat, dblVConReatP, dblVConReatFP, dblVDemReat, dblVDemReatP, dblVDemReatFP As Double

            Dim dblQKw, dblQKwFat, dblQKwContr, dblQKwFatP, dblQKwFatFP, dblQKwContrP, dblQKwContrFP, dblQKwFatuP, dblQKwFatuFP As Double
            Dim dblVKw, dblVKwFat, dblVKwFatP, dblVKwFatFP, dblVKwFatuP, dblVKwFatuFP As Double

            Dim dblVDscProv, dblVDscReal, dblVDevCcee, dblVCobCcee, dblVTip, dblVSldArred, dblVEncFinan, dblVDifEltrbr, dblVJuros, dblVEncargo, dblVMust, dblVConvenios, dblVDescontos, dblVRetencao, dblVDiversos, dblVTaxados As Double
            Dim dblVIcms, dblVPis, dblVCofins, dblVBaseIcms, dblVBasePis, dblVBaseCofins, dblVIcmsPisCof As Double
            Dim mTotal, mValorReceita As Double
            Dim dblTotal As Double

            ' IIf evaluates both branches, so each property is read even when it holds DBNull. The
            ' Object result is converted implicitly to Double, and every numeric read below
            ' follows this same pattern.
            dblQCons = IIf(IsDBNull(objTempEstatis.QKWH_CONS), 0, objTempEstatis.QKWH_CONS)

            dblQKwhFat = IIf(IsDBNull(objTempEstatis.QKWH_FAT), 0, objTempEstatis.QKWH_FAT)
            dblQKwhFatP = IIf(IsDBNull(objTempEstatis.QKWH_FAT_P), 0, objTempEstatis.QKWH_FAT_P)
            dblQKwhFatFP = IIf(IsDBNull(objTempEstatis.QKWH_FAT_FP), 0, objTempEstatis.QKWH_FAT_FP)
            dblQKwhDevP = IIf(IsDBNull(objTempEstatis.QKWH_DEV_P), 0, objTempEstatis.QKWH_DEV_P)
            dblQKwhDevFP = IIf(IsDBNull(objTempEstatis.QKWH_DEV_FP), 0, objTempEstatis.QKWH_DEV_FP)
            dblQKwhUtrP = IIf(IsDBNull(objTempEstatis.QKWH_UTR_P), 0, objTempEstatis.QKWH_UTR_P)
            dblQKwhUtrFP = IIf(IsDBNull(objTempEstatis.QKWH_UTR_FP), 0, objTempEstatis.QKWH_UTR_FP)

            dblVCons = IIf(IsDBNull(objTempEstatis.VKWH_CONS), 0, objTempEstatis.VKWH_CONS)

            dblVKwhFat = IIf(IsDBNull(objTempEstatis.VKWH_FAT), 0, objTempEstatis.VKWH_FAT)
            dblVKwhFatP = IIf(IsDBNull(objTempEstatis.VKWH_FAT_P), 0, objTempEstatis.VKWH_FAT_P)
            dblVKwhFatFP = IIf(IsDBNull(objTempEstatis.VKWH_FAT_FP), 0, objTempEstatis.VKWH_FAT_FP)
            dblVKwhDevP = IIf(IsDBNull(objTempEstatis.VKWH_DEV_P), 0, objTempEstatis.VKWH_DEV_P)
            dblVKwhDevFP = IIf(IsDBNull(objTempEstatis.VKWH_DEV_FP), 0, objTempEstatis.VKWH_DEV_FP)
            dblVKwhUtrP = IIf(IsDBNull(objTempEstatis.VKWH_UTR_P), 0, objTempEstatis.VKWH_UTR_P)
            dblVKwhUtrFP = IIf(IsDBNull(objTempEstatis.VKWH_UTR_FP), 0, objTempEstatis.VKWH_UTR_FP)

            dblVConReat = IIf(IsDBNull(objTempEstatis.VCONREAT), 0, objTempEstatis.VCONREAT)
            dblVConReatP = IIf(IsDBNull(objTempEstatis.VCONREAT_P), 0, objTempEstatis.VCONREAT_P)
            dblVConReatFP = IIf(IsDBNull(objTempEstatis.VCONREAT_FP), 0, objTempEstatis.VCONREAT_FP)
            dblVDemReat = IIf(IsDBNull(objTempEstatis.VDEMREAT), 0, objTempEstatis.VDEMREAT)
            dblVDemReatP = IIf(IsDBNull(objTempEstatis.VDEMREAT_P), 0, objTempEstatis.VDEMREAT_P)
            dblVDemReatFP = IIf(IsDBNull(objTempEstatis.VDEMREAT_FP), 0, objTempEstatis.VDEMREAT_FP)

            dblQKwFat = IIf(IsDBNull(objTempEstatis.QKW_FAT), 0, objTempEstatis.QKW_FAT)
            dblQKwContr = IIf(IsDBNull(objTempEstatis.QKW_CONTR), 0, objTempEstatis.QKW_CONTR)
            dblQKwFatP = IIf(IsDBNull(objTempEstatis.QKW_FAT_P), 0, objTempEstatis.QKW_FAT_P)
            dblQKwFatFP = IIf(IsDBNull(objTempEstatis.QKW_FAT_FP), 0, objTempEstatis.QKW_FAT_FP)
            dblQKwContrP = IIf(IsDBNull(objTempEstatis.QKW_CONTR_P), 0, objTempEstatis.QKW_CONTR_P)
            dblQKwContrFP = IIf(IsDBNull(objTempEstatis.QKW_CONTR_FP), 0, objTempEstatis.QKW_CONTR_FP)
            dblQKwFatuP = IIf(IsDBNull(objTempEstatis.QKW_FATU_P), 0, objTempEstatis.QKW_FATU_P)
            dblQKwFatuFP = IIf(IsDBNull(objTempEstatis.QKW_FATU_FP), 0, objTempEstatis.QKW_FATU_FP)

            dblVKwFat = IIf(IsDBNull(objTempEstatis.VKW_FAT), 0, objTempEstatis.VKW_FAT)
            dblVKwFatP = IIf(IsDBNull(objTempEstatis.VKW_FAT_P), 0, objTempEstatis.VKW_FAT_P)
            dblVKwFatFP = IIf(IsDBNull(objTempEstatis.VKW_FAT_FP), 0, objTempEstatis.VKW_FAT_FP)
            dblVKwFatuP = IIf(IsDBNull(objTempEstatis.VKW_FATU_P), 0, objTempEstatis.VKW_FATU_P)
            dblVKwFatuFP = IIf(IsDBNull(objTempEstatis.VKW_FATU_FP), 0, objTempEstatis.VKW_FATU_FP)

            dblVDscProv = IIf(IsDBNull(objTempEstatis.VKW_DSC_PROV), 0, objTempEstatis.VKW_DSC_PROV)
            dblVDscReal = IIf(IsDBNull(objTempEstatis.VKW_DSC_REAL), 0, objTempEstatis.VKW_DSC_REAL)
            dblVDevCcee = IIf(IsDBNull(objTempEstatis.VKW_DEV_CCEE), 0, objTempEstatis.VKW_DEV_CCEE)
            dblVCobCcee = IIf(IsDBNull(objTempEstatis.VKW_COB_CCEE), 0, objTempEstatis.VKW_COB_CCEE)
            dblVTip = IIf(IsDBNull(objTempEstatis.TIP), 0, objTempEstatis.TIP)
            dblVSldArred = IIf(IsDBNull(objTempEstatis.SLD_ARRED), 0, objTempEstatis.SLD_ARRED)
            dblVEncFinan = IIf(IsDBNull(objTempEstatis.ENC_FINAN), 0, objTempEstatis.ENC_FINAN)
            dblVDifEltrbr = IIf(IsDBNull(objTempEstatis.DIF_ELTRBR), 0, objTempEstatis.DIF_ELTRBR)
            dblVJuros = IIf(IsDBNull(objTempEstatis.JUROS), 0, objTempEstatis.JUROS)
            dblVEncargo = IIf(IsDBNull(objTempEstatis.ENCARGO), 0, objTempEstatis.ENCARGO)
            dblVMust = IIf(IsDBNull(objTempEstatis.MUST), 0, objTempEstatis.MUST)
            dblVConvenios = IIf(IsDBNull(objTempEstatis.CONVENIOS), 0, objTempEstatis.CONVENIOS)
            dblVDescontos = IIf(IsDBNull(objTempEstatis.DESCONTOS), 0, objTempEstatis.DESCONTOS)
            dblVRetencao = IIf(IsDBNull(objTempEstatis.RETENCAO), 0, objTempEstatis.RETENCAO)
            dblVDiversos = IIf(IsDBNull(objTempEstatis.DIVERSOS), 0, objTempEstatis.DIVERSOS)
            dblVTaxados = IIf(IsDBNull(objTempEstatis.TAXADOS), 0, objTempEstatis.TAXADOS)
            dblVIcms = IIf(IsDBNull(objTempEstatis.ICMS), 0, objTempEstatis.ICMS)
            dblVPis = IIf(IsDBNull(objTempEstatis.PIS), 0, objTempEstatis.PIS)
            dblVCofins = IIf(IsDBNull(objTempEstatis.COFINS), 0, objTempEstatis.COFINS)
            dblVBaseIcms = IIf(IsDBNull(objTempEstatis.BASEICMS), 0, objTempEstatis.BASEICMS)
            dblVBasePis = IIf(IsDBNull(objTempEstatis.BASEPIS), 0, objTempEstatis.BASEPIS)
            dblVBaseCofins = IIf(IsDBNull(objTempEstatis.BASECOFINS), 0, objTempEstatis.BASECOFINS)
            dblVIcmsPisCof = IIf(IsDBNull(objTempEstatis.ICMSPISCOF), 0, objTempEstatis.ICMSPISCOF)

            ' Stored TOTAL is read only to be written next to the two totals computed further
            ' down.
            dblTotal = IIf(IsDBNull(objTempEstatis.TOTAL), 0, objTempEstatis.TOTAL)

            ' Text columns fall back to an empty string, so a null identifier still produces an
            ' empty field and keeps the later columns in place.
            strZona = IIf(IsDBNull(objTempEstatis.ZONA), "", objTempEstatis.ZONA)
            strLivro = IIf(IsDBNull(objTempEstatis.LIVRO), "", objTempEstatis.LIVRO)
            strConta = IIf(IsDBNull(objTempEstatis.CONTA), "", objTempEstatis.CONTA)
            strCliente = IIf(IsDBNull(objTempEstatis.NOME), "", objTempEstatis.NOME)

            ' The four identifiers are appended as they are, without quotes or escaping, so a
            ' semicolon inside a value would add an extra column.
            mRegistroIMP = mRegistroIMP & strZona & ";" & strLivro & ";" & strConta & ";" & strCliente & ";"

            ' The peak column holds only the _P value, while the off-peak column adds the _FP
            ' value and the unsuffixed value together. For example, VCONREAT_P 10, VCONREAT_FP 5
            ' and VCONREAT 2 give 10 and 7. FormatNumber follows the machine's regional settings
            ' for separators, and a comma decimal separator does not clash with the semicolon
            ' delimiter.
            mRegistroIMP = mRegistroIMP & FormatNumber(dblVConReatP, 2) & ";" & FormatNumber(dblVConReatFP + dblVConReat, 2) & ";"
            mRegistroIMP = mRegistroIMP & FormatNumber(dblVDemReatP, 2) & ";" & FormatNumber(dblVDemReatFP + dblVDemReat, 2) & ";"

            dblQKwh = dblQKwhFat + dblQKwhFatP + dblQKwhFatFP + dblQKwhUtrP + dblQKwhUtrFP + (dblQKwhDevP + dblQKwhDevFP)
            dblVKwh = dblVKwhFat + dblVKwhFatP + dblVKwhFatFP + dblVKwhUtrP + dblVKwhUtrFP + (dblVKwhDevP + dblVKwhDevFP)

            ' Consumption quantity is written on its own and is not part of the summed quantity.
            ' Quantities are rounded to whole numbers and values to two decimals.
            mRegistroIMP = mRegistroIMP & FormatNumber(dblQCons, 0) & ";" & FormatNumber(dblQKwh, 0) & ";" & FormatNumber(dblVKwh, 2) & ";"

            ' Quantity/value pairs follow the fixed order P, FP, DevP, DevFP, UtrP, UtrFP. The
            ' unsuffixed Fat part appears only inside the sums above.
            mRegistroIMP = mRegistroIMP & FormatNumber(dblQKwhFatP, 0) & ";" & FormatNumber(dblVKwhFatP, 2) & ";"
            mRegistroIMP = mRegistroIMP & FormatNumber(dblQKwhFatFP, 0) & ";" & FormatNumber(dblVKwhFatFP, 2) & ";"
            mRegistroIMP = mRegistroIMP & FormatNumber(dblQKwhDevP, 0) & ";" & FormatNumber(dblVKwhDevP, 2) & ";"
            mRegistroIMP = mRegistroIMP & FormatNumber(dblQKwhDevFP, 0) & ";" & FormatNumber(dblVKwhDevFP, 2) & ";"
            mRegistroIMP = mRegistroIMP & FormatNumber(dblQKwhUtrP, 0) & ";" & FormatNumber(dblVKwhUtrP, 2) & ";"
            mRegistroIMP = mRegistroIMP & FormatNumber(dblQKwhUtrFP, 0) & ";" & FormatNumber(dblVKwhUtrFP, 2) & ";"

            ' Demand totals leave out contracted demand, which is written separately at the end.
            ' For example, Fat 0, FatP 50, FatFP 120, FatuP 5 and FatuFP 0 give 175.
            dblQKw = dblQKwFat + dblQKwFatP + dblQKwFatFP + dblQKwFatuP + dblQKwFatuFP
            dblVKw = dblVKwFat + dblVKwFatP + dblVKwFatFP + dblVKwFatuP + dblVKwFatuFP

            mRegistroIMP = mRegistroIMP & FormatNumber(dblQKw, 0) & ";" & FormatNumber(dblVKw, 2) & ";"
            mRegistroIMP = mRegistroIMP & FormatNumber(dblQKwFatP, 0) & ";" & FormatNumber(dblVKwFatP, 2) & ";"
            mRegistroIMP = mRegistroIMP & FormatNumber(dblQKwFatFP, 0) & ";" & FormatNumber(dblVKwFatFP, 2) & ";"
            mRegistroIMP = mRegistroIMP & FormatNumber(dblQKwFatuP, 0) & ";" & FormatNumber(dblVKwFatuP, 2) & ";"
            mRegistroIMP = mRegistroIMP & FormatNumber(dblQKwFatuFP, 0) & ";" & FormatNumber(dblVKwFatuFP, 2) & ";"

            ' From here the column order differs from the read order: discounts and CCEE, then
            ' Convenios, Diversos, Taxados, Descontos, EncFinan, Retencao, Tip, Juros, DifEltrbr,
            ' Encargo and Must.
            mRegistroIMP = mRegistroIMP & FormatNumber(dblVDscProv, 2) & ";" & FormatNumber(dblVDscReal, 2) & ";"
            mRegistroIMP = mRegistroIMP & FormatNumber(dblVDevCcee, 2) & ";" & FormatNumber(dblVCobCcee, 2) & ";"

            mRegistroIMP = mRegistroIMP & FormatNumber(dblVConvenios, 2) & ";" & FormatNumber(dblVDiversos, 2) & ";"
            mRegistroIMP = mRegistroIMP & FormatNumber(dblVTaxados, 2) & ";" & FormatNumber(dblVDescontos, 2) & ";"
            mRegistroIMP = mRegistroIMP & FormatNumber(dblVEncFinan, 2) & ";" & FormatNumber(dblVRetencao, 2) & ";"
            mRegistroIMP = mRegistroIMP & FormatNumber(dblVTip, 2) & ";" & FormatNumber(dblVJuros, 2) & ";"
            mRegistroIMP = mRegistroIMP & FormatNumber(dblVDifEltrbr, 2) & ";" & FormatNumber(dblVEncargo, 2) & ";"
            mRegistroIMP = mRegistroIMP & FormatNumber(dblVMust, 2) & ";"

            ' Only the three tax amounts become columns. The tax bases read above are not written
            ' to the line.
            mRegistroIMP = mRegistroIMP & FormatNumber(dblVIcms, 2) & ";" & FormatNumber(dblVPis, 2) & ";" & FormatNumber(dblVCofins, 2) & ";"

            ' mTotal takes energy and demand, all six reactive values, Diversos, EncFinan and
            ' Taxados, minus Descontos, plus CobCcee, minus both discounts and DevCcee. It adds
            ' all three reactive parts, while the columns above show only two combined groups. For
            ' example, VKwh 1000, VKw 500, reactive 50, Diversos 10, EncFinan 5, Taxados 0,
            ' Descontos 20, CobCcee 30, DscProv 15, DscReal 5 and DevCcee 10 give 1545.
            mTotal = dblVKwh + dblVKw
            mTotal = mTotal + dblVConReat + dblVConReatP + dblVConReatFP + dblVDemReat + dblVDemReatP + dblVDemReatFP
            mTotal += dblVDiversos + dblVEncFinan + dblVTaxados - dblVDescontos
            mTotal += dblVCobCcee - (dblVDscProv + dblVDscReal + dblVDevCcee)

            ' Uses the same energy, demand, reactive and CCEE/discount terms as mTotal, but adds
            ' ICMS, PIS and COFINS instead of Diversos, EncFinan, Taxados and Descontos. With the
            ' numbers above plus ICMS 200, PIS 10 and COFINS 40, the result is 1800.
            mValorReceita = dblVKwh + dblVKw
            mValorReceita = mValorReceita + dblVConReat + dblVConReatP + dblVConReatFP + dblVDemReat + dblVDemReatP + dblVDemReatFP
            mValorReceita += dblVIcms + dblVPis + dblVCofins
            mValorReceita += dblVCobCcee - (dblVDscProv + dblVDscReal + dblVDevCcee)

            ' The two computed totals are written next to the stored TOTAL in that order, so any
            ' difference between them shows up in adjacent columns.
            mRegistroIMP = mRegistroIMP & FormatNumber(mTotal, 2) & ";" & FormatNumber(mValorReceita, 2) & ";" & FormatNumber(dblTotal, 2) & ";"

            ' The last three columns hold the contracted demand (general, peak, off-peak) as whole
            ' numbers, and each is followed by a semicolon.
            mRegistroIMP = mRegistroIMP & FormatNumber(dblQKwContr, 0) & ";"

            mRegistroIMP = mRegistroIMP & FormatNumber(dblQKwContrP, 0) & ";"

            mRegistroIMP = mRegistroIMP & FormatNumber(dblQKwContrFP, 0) & ";"

            Return mRegistroIMP

        Catch ex As Exception
            ' Inside this Catch, Err.Description carries the message of the caught exception.
            ' Nothing is rethrown, so execution reaches End Function and the caller gets Nothing.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: MontaLinhasCsv" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try


    End Function

End Class
