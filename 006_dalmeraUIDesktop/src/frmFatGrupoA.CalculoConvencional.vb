' Computes a conventional-tariff electricity invoice for the form's current consumer unit and
' fills grid_fatura, the total labels and form fields such as BaseICMS, ICMS, FP and Item_Fatura.
' Unit settings come from uc_faturamento, and readings come from the form's text boxes. Previous
' readings and tariffs are used after Carr_Leit_Anterior and TarifaConvencional run. Energy, band
' surcharge, demand, excess demand and optional reactive charges each add a grid row, a
' two-decimal amount to VregNota and a grossed-up tax base. PIS, COFINS and ICMS lines are then
' computed from those bases. Surcharges, installments, agreements, fees, pending fines and
' interest, public lighting and optional rounding follow before the final total is shown.
Imports Microsoft.VisualBasic.Compatibility.VB6
Imports dalmera.ENTIDADE
Imports dalmera.BLL.Repositorio
Imports dalmera.SuiteClient
Imports CrystalDecisions.CrystalReports.Engine
Partial Public Class frmFatGrupoA
    Inherits System.Windows.Forms.Form
#Region "Classe Convenciona"

    ''' <summary>
    ''' Builds the whole invoice in one pass. Each charge block follows the same pattern: compute an
    ''' amount and, only when it is positive, write a grid row at IntCont, add its two-decimal value
    ''' to VregNota, add its ICMS base and append code?value pairs to Item_Fatura. Later blocks read
    ''' values computed by earlier ones, so the block order matters.
    ''' </summary>
    Private Sub Calc_Convencional()
        ' IntCont is the index of the last filled grid row and VregNota is the running invoice
        ' total. The Base* locals hold grossed-up tax bases per charge. vAux is passed to the
        ' closing charge routines after the base adjustment has read it.
        Dim IntCont As Short, VregNota As Double, _
            Demanda_Ultrap_Vlr As Double, _
            kwh15 As Double, _
            demanda_modal As Double, _
            ValorKVARH As Double, _
            ValorConsumoSemICMS As Double, _
            ValorConsumo As Double, _
            BaseIcms8 As Double, _
            ValorDemanda As Double, _
            ValorDemandaLida As Double, _
            kwar As Double, _
            ICMS_Pode_Cobrar As Double, _
            Val_PIS As Double, _
            Val_COFINS As Double, _
            vAux As Double, _
            AliqPIS As Double, _
            AliqIcms3 As Double, _
            BaseIcms6 As Double, _
            BaseIcms7 As Double, _
            AliqIcms7 As Double, _
            BaseIcms7Percentual As Double, _
            BaseKvarh As Double, _
            Base_reat_dmc As Double, _
            Dvalorkvar_fp As Double, _
            FatorPotencia As Double, _
            Consumo_Reativo As Double, _
            Demanda_Reativo As Double, _
            DemandaReferencia As Double, _
            vDemFatPonta As Double, _
            BaseCalcICMSDmd As Double, _
            tpcons As String, _
            tpfaixa As String, _
            Iluminacao As Double, _
            VperRetencao As Double
        Dim wDiasUltrapassagem As Short
        ' These remember the grid rows of the PIS, COFINS and ICMS lines so their base column can
        ' be rewritten after the final base adjustment. Zero means that line was not added.
        Dim LinhaPIS As Short, LinhaCOFINS As Short, LinhaICMS As Short
        Dim Problema_aa As Boolean

        Dim muezie As String, muelivr As String, muecont As String, wMunic As String, wCountClass As String, wInsc As String, wUF As String
        Dim wConsConst As Double, wDemConst As Double, wKvarh_const As Double, wPercAcresc As Double, wDemFinal As Double
        Dim wMedidorDemanda As Boolean, wMedidorReativo As Boolean, wMedidorQh As Boolean, wConsumoIlum As Boolean
        Dim wUnidadeIsenta As Boolean, wUnidadeIsentaDemanda As Boolean, wIcmsDemandaLido As Boolean

        Dim entidade As entidadeAtualizaBancoDados = New entidadeAtualizaBancoDados()
        Dim repositorio As repositorioAtualizaBancoDados = New repositorioAtualizaBancoDados()
        Dim dtRow As DataRow
        Try

            ' A stored value of "-1" and an empty string both fall back to 10 percent and write
            ' that default back through SetConfig, so later runs read 10. Any other text is
            ' converted to Double by the assignment in the Else branch.
            Dim per_kwh_ultrap As String = Trim(GetConfig("grupoa.percentual.kw.ultrap", Nothing, Nothing, ""))
            Dim wPercKwhUltrapassagem As Double
            If per_kwh_ultrap = "-1" Then
                wPercKwhUltrapassagem = 10
                SetConfig("grupoa.percentual.kw.ultrap", "String", wPercKwhUltrapassagem, wPercKwhUltrapassagem, "Percentual de Demanda Ultrapassagem", 0)

            ElseIf Len(per_kwh_ultrap) = 0 Then
                wPercKwhUltrapassagem = 10
                SetConfig("grupoa.percentual.kw.ultrap", "String", wPercKwhUltrapassagem, wPercKwhUltrapassagem, "Percentual de Demanda Ultrapassagem", 0)

            Else
                wPercKwhUltrapassagem = per_kwh_ultrap
            End If

            ' Redraw stays off while rows are written and is restored at the end or in the Catch
            ' block. The total label, the ICMS base and the item string start from zero for this
            ' calculation.
            grid_fatura.Redraw = False
            lblTotal.Text = "0,00"
            BaseICMS = 0
            IntCont = 0
            Item_Fatura = ""
            wDiasUltrapassagem = CDate(txtDt_Leit_Atual.Text).ToOADate - CDate(txtDt_Leit_Anterior.Text).ToOADate
            ' VperRetencao is used only for classes starting with 63. kwh15 is the consumption
            ' split point for the 01AS tariff and for the second ICMS rate lookup.
            VperRetencao = GetConfig("percentual.retencao.consumo", Nothing, Nothing, "")
            kwh15 = GetConfig("limite.rural", Nothing, Nothing, "")

            ' Only Yes enables the reactive section; No and Cancel both let the calculation
            ' continue without reactive charges.
            vResp = MessageBox.Show("Deseja calcular consumo e a demanda reativo?", "Informação", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
            Dim CalcularReativo As Boolean
            If vResp = vbYes Then CalcularReativo = True Else CalcularReativo = False

            ' Reads identification, meter constants, contract demand, meter flags and tax
            ' exemption flags for the current consumer id and unit id.
            Dim wSql As String = ""
            wSql += "SELECT "
            wSql += "     `uc_faturamento`.`zona`,"
            wSql += "     `uc_faturamento`.`livro`,"
            wSql += "     `uc_faturamento`.`conta`, "
            wSql += "     `uc_faturamento`.`cidade`, "
            wSql += "     `uc_faturamento`.`clas`, "
            wSql += "     `uc_faturamento`.`insc`, "
            wSql += "     `uc_faturamento`.`uf`, "
            wSql += "     `uc_faturamento`.`const_consumo`, "
            wSql += "     `uc_faturamento`.`const_demanda`, "
            wSql += "     `uc_faturamento`.`const_kvarh`, "
            wSql += "     `uc_faturamento`.`final`, "
            wSql += "     `uc_faturamento`.`demanda_contr`, "
            wSql += "     `uc_faturamento`.`data_contrato_demanda`, "
            wSql += "     `uc_faturamento`.`leitdema`, "
            wSql += "     `uc_faturamento`.`leitreativo`, "
            wSql += "     `uc_faturamento`.`qh`, "
            wSql += "     `uc_faturamento`.`ilum`, "
            wSql += "     `uc_faturamento`.`isento`,"
            wSql += "     `uc_faturamento`.`icms_isento_demanda`,"
            wSql += "     `uc_faturamento`.`icms_demanda_lida`"
            wSql += "  FROM `uc_faturamento` "
            wSql += " WHERE `uc_faturamento`.`cons_id` = " & idblConsId
            wSql += "   AND `uc_faturamento`.`id` = " & idblUnidId
            entidade.QUERY_NAME = wSql
            Dim dtDados = repositorio.Consultar(entidade)
            ' If several rows come back, the last row's values stick. With no rows every field
            ' keeps its default, and the empty UF check below ends the calculation.
            If dtDados.Rows.Count <> 0 Then
                For Each dtRow In dtDados.Rows
                    muezie = Trim(IIf(IsDBNull(dtRow.Item("zona")), "", dtRow.Item("zona")))
                    muelivr = Trim(IIf(IsDBNull(dtRow.Item("livro")), "", dtRow.Item("livro")))
                    muecont = Trim(IIf(IsDBNull(dtRow.Item("conta")), "", dtRow.Item("conta")))
                    wMunic = Trim(IIf(IsDBNull(dtRow.Item("cidade")), "", dtRow.Item("cidade")))
                    ' The class is formatted with "0000". Later tests look only at its first one
                    ' or two characters (5, 7 and 63).
                    wCountClass = Format(Trim(IIf(IsDBNull(dtRow.Item("clas")), "0", dtRow.Item("clas"))), "0000")
                    wInsc = Trim(IIf(IsDBNull(dtRow.Item("insc")), "", dtRow.Item("insc")))
                    wUF = Trim(IIf(IsDBNull(dtRow.Item("uf")), "", dtRow.Item("uf")))
                    wConsConst = IIf(IsDBNull(dtRow.Item("const_consumo")), 0, dtRow.Item("const_consumo"))
                    wDemConst = IIf(IsDBNull(dtRow.Item("const_demanda")), 0, dtRow.Item("const_demanda"))
                    wKvarh_const = IIf(IsDBNull(dtRow.Item("const_kvarh")), 0, dtRow.Item("const_kvarh"))
                    wPercAcresc = IIf(IsDBNull(dtRow.Item("final")), 0, dtRow.Item("final"))
                    wDemFinal = IIf(IsDBNull(dtRow.Item("demanda_contr")), 0, dtRow.Item("demanda_contr"))
                    ' A null contract date falls back to a fixed default before it is passed to
                    ' Carr_Leit_Anterior.
                    idteContratoDemanda = IIf(IsDBNull(dtRow.Item("data_contrato_demanda")), "1951-01-01", dtRow.Item("data_contrato_demanda"))
                    ' Each flag becomes a Boolean. "S" means true for most columns, but the
                    ' reactive meter flag is true only for "1". A null always counts as false.
                    wMedidorDemanda = IIf(IsDBNull(dtRow.Item("leitdema")), "N", dtRow.Item("leitdema")) = "S"
                    wMedidorReativo = IIf(IsDBNull(dtRow.Item("leitreativo")), "0", dtRow.Item("leitreativo")) = "1"
                    wMedidorQh = IIf(IsDBNull(dtRow.Item("qh")), "N", dtRow.Item("qh")) = "S"
                    wConsumoIlum = IIf(IsDBNull(dtRow.Item("ilum")), "N", dtRow.Item("ilum")) = "S"
                    wUnidadeIsenta = IIf(IsDBNull(dtRow.Item("isento")), "N", dtRow.Item("isento")) = "S"
                    wUnidadeIsentaDemanda = IIf(IsDBNull(dtRow.Item("icms_isento_demanda")), "N", dtRow.Item("icms_isento_demanda")) = "S"
                    wIcmsDemandaLido = IIf(IsDBNull(dtRow.Item("icms_demanda_lida")), "N", dtRow.Item("icms_demanda_lida")) = "S"
                Next
            End If

            ' Without a state code, neither the ICMS rate lookup nor the state-specific rules can
            ' run, so the unit is reported and not billed.
            If Len(wUF) < 1 Then
                MessageBox.Show("O consumidor " & muezie & "." & muelivr & "." & muecont & ", não possui Unidade Federativa!" & vbLf & vbCr & "*** Não será faturado! ***", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            ' Escapes backslash and double quote for the LIKE literal. The shortest matching
            ' name is used, so an exact match is preferred.
            Dim municSql As String = Replace(Replace(wMunic, "\", "\\"), """", """""")
            wSql = "SELECT *   FROM `munic`  WHERE nome LIKE ""%" & municSql & "%""  ORDER BY CHAR_LENGTH(nome)  LIMIT 1 "
            entidade.QUERY_NAME = wSql
            dtDados = repositorio.Consultar(entidade)
            ' wIBGE stays 0 when the city is not found. The message only warns, and the
            ' calculation goes on using 0 for the lighting lookup.
            Dim wIBGE As Integer
            If dtDados.Rows.Count <> 0 Then
                For Each dtRow In dtDados.Rows
                    wIBGE = IIf(IsDBNull(dtRow.Item("cod")), 0, dtRow.Item("cod"))
                Next
            Else
                MessageBox.Show("Atenção! O município " & wMunic & " não está cadastrado!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If


            ' Carr_Leit_Anterior and TarifaConvencional run before any ant_ or tar field is read
            ' below. The class-5 reduction must follow TarifaConvencional so that it changes the
            ' loaded tariffs.
            Carr_Leit_Anterior(idteContratoDemanda, wDemFinal, 0)
            TarifaConvencional()
#Region "ICMS RURAL"
            ' For classes starting with 5, except on the 01AS tariff, the three tariffs are cut by
            ' 10 percent and passed through Arredondar to 5 places. For example, 0.45678 becomes
            ' 0.411102.
            If Microsoft.VisualBasic.Left(wCountClass, 1) = 5 And (Microsoft.VisualBasic.Left(txtTA.Text, 4) <> "01AS") Then
                tarConsumo = Arredondar(tarConsumo * 0.9, 5)
                tarDemanda = Arredondar(tarDemanda * 0.9, 5)
                tarDemUltra = Arredondar(tarDemUltra * 0.9, 5)
            End If
#End Region
            ' Item_Fatura collects "code?value;" pairs. A reading typed with a dot as thousands
            ' separator and a comma as decimal mark becomes a plain dot decimal, so "1.234,5" is
            ' written as 1234.5.
            Item_Fatura = Trim(Item_Fatura & "0302040007?" & Replace(ant_consumo_p, ",", ".") & ";")
            Item_Fatura = Trim(Item_Fatura & "0302040008?" & Replace(Replace(txtLeit_Consumo.Text, ".", ""), ",", ".") & ";")
            ' Without a demand meter, the previous demand item is written as 0 instead of the
            ' stored value.
            If wMedidorDemanda Then
                Item_Fatura = Trim(Item_Fatura & "0302040011?" & Replace(ant_demanda_p, ",", ".") & ";")
            Else
                Item_Fatura = Trim(Item_Fatura & "0302040011?" & Replace(0, ",", ".") & ";")
            End If
            Item_Fatura = Trim(Item_Fatura & "0302040012?" & Replace(Replace(txtLeit_Demanda.Text, ".", ""), ",", ".") & ";")
            Item_Fatura = Trim(Item_Fatura & "0302040015?" & Replace(ant_kvarh, ",", ".") & ";")
            Item_Fatura = Trim(Item_Fatura & "0302040016?" & Replace(Replace(txtLeit_Kvarh.Text, ".", ""), ",", ".") & ";")
            ' Only tariff codes 01A4 and 01AS write tariff items. The band item code puts
            ' iintBanderiaVigente between the prefix and the trailing 1.
            If Microsoft.VisualBasic.Left(txtTA.Text, 4) = "01A4" Then
                Item_Fatura = Trim(Item_Fatura & "01A4011101?" & Replace(tarConsumo, ",", ".") & ";")
                Item_Fatura = Trim(Item_Fatura & "01A40111" & iintBanderiaVigente & "1?" & Replace(tarConsumoBan, ",", ".") & ";")
                Item_Fatura = Trim(Item_Fatura & "01A4012101?" & Replace(tarDemanda, ",", ".") & ";")
                Item_Fatura = Trim(Item_Fatura & "01A4012102?" & Replace(tarDemUltra, ",", ".") & ";")

            ElseIf Microsoft.VisualBasic.Left(txtTA.Text, 4) = "01AS" Then
                Item_Fatura = Trim(Item_Fatura & "01AS011101?" & Replace(tarConsumo, ",", ".") & ";")
                Item_Fatura = Trim(Item_Fatura & "01AS0111" & iintBanderiaVigente & "1?" & Replace(tarConsumoBan, ",", ".") & ";")
                Item_Fatura = Trim(Item_Fatura & "01AS012101?" & Replace(tarDemanda, ",", ".") & ";")
                Item_Fatura = Trim(Item_Fatura & "01AS012102?" & Replace(tarDemUltra, ",", ".") & ";")
            End If


            Val_PIS = 0
            Val_COFINS = 0
            VregNota = 0
            BaseICMS = 0 : BaseICMS2 = 0
            ICMS_Pode_Cobrar = 0
            BaseCalcICMSDmd = 0


#Region "TRATAMENTO DE VIRADA"
            Dim leitura As Double = txtLeit_Consumo.Text
            ' A current reading below the previous one is taken as a register wrap. Len of the
            ' previous reading picks the register size: a previous 9950 (length 4) and a current
            ' 30 give 9999 + 30 + 1 = 10030, which is a consumption of 80.
            If leitura - ant_consumo_p < 0 Then
                Select Case Microsoft.VisualBasic.Len(ant_consumo_p)
                    Case 4
                        leitura = 9999 + leitura + 1
                    Case 5
                        leitura = 99999 + leitura + 1
                    Case 6
                        leitura = 999999 + leitura + 1
                    Case 7
                        leitura = 9999999 + leitura + 1
                    Case 8
                        leitura = 99999999 + leitura + 1
                End Select
            End If
            ' Consumption is the reading difference times the meter constant (skipped when 0 or
            ' less), plus the percentage from column final. For example, 80 × 40 = 3200, and with
            ' final = 2 it becomes 3264. Demand and kvarh get the same constant-then-percentage
            ' order.
            Dim ConsPIcms As Double = leitura - ant_consumo_p
            'multiplica o consumo pela const de consumo VARIAVEL.CONSUMO
            If wConsConst > 0 Then
                ConsPIcms = ConsPIcms * wConsConst
            End If
            If wPercAcresc > 0 Then
                ConsPIcms += (ConsPIcms * (wPercAcresc / 100))
            End If
#End Region

#Region "CALCULO DA DEMANDA"
            Dim DemandaFaturada As Double, Demanda_Ultrapassada As Double, LeituraDemanda As Double

            ' AliqPIS is the fraction left after PIS and COFINS; rates of 1.65 and 7.6 give
            ' 0.9075. It is the divisor for demand charges of demand-exempt units.
            AliqPIS = 1 - (idblAliqPIS / 100 + idblAliqCofins / 100)
            idblAliqICMS = Busca_Aliquota_ICMS(wUF, ConsPIcms, wCountClass)
            ' AliqIcms3 is 1 minus (PIS + COFINS) / (1 − ICMS). With 1.65, 7.6 and 25 percent it
            ' is 1 − 0.0925 / 0.75 ≈ 0.87667, so a charge of 1000.00 gets a base of about 1140.68.
            AliqIcms3 = Truncate(1 - (idblAliqPIS / 100 + idblAliqCofins / 100) / (1 - idblAliqICMS / 100), 11)

#Region "Inserido Parte Ultrapassada p/ calc. com Tarifa Cheia"

            ' AliqIcms7 and idblAliqICMS2 are set only when the tariff code starts with 01AS, as
            ' tested by the split further down.
            If Microsoft.VisualBasic.Left(txtTA.Text, 4) = "01AS" Then
                ' idblAliqICMS2 is looked up as if consumption were exactly kwh15, and AliqIcms7
                ' is built from it the same way AliqIcms3 is built from the main rate.
                idblAliqICMS2 = Busca_Aliquota_ICMS(wUF, kwh15, wCountClass)
                AliqIcms7 = Truncate(1 - (idblAliqPIS / 100 + idblAliqCofins / 100) / (1 - idblAliqICMS2 / 100), 11)
            End If

#End Region

            ' The energy charge is consumption times tarConsumo through Truncate to 2 places. A
            ' zero or negative result skips the row, the ICMS base and the item entries.
            ValorConsumo = Truncate(ConsPIcms * tarConsumo, 2)
            If ValorConsumo > 0 Then
                IntCont = IntCont + 1
                ' Column 0 holds the item code, 1 the description with quantity × tariff, 2 the
                ' quantity, 3 the amount and 4 the formula text. Later rows mostly follow the same
                ' layout.
                grid_fatura.Row = IntCont : grid_fatura.Col = 0 : grid_fatura.Text = "0302020008" : grid_fatura.Col = 1 : grid_fatura.Text = Trim(codTodescri("0302020008")) & " ( " & Arredondar(ConsPIcms, 2) & " x " & tarConsumo & " )"
                grid_fatura.Col = 2 : grid_fatura.Text = Format(ConsPIcms, "#,##0.00") : grid_fatura.Col = 3 : grid_fatura.Text = Format(ValorConsumo, "#,##0.00") : grid_fatura.Col = 4 : grid_fatura.Text = "( " & Truncate(ConsPIcms, 5) & " x " & tarConsumo & " )"
#Region "ICMS RURAL OU URBANO"
                ' Class 5 in RS takes 90 percent of the amount and class 7 takes 85 percent,
                ' matching the 10 and 15 percent discount lines added near the end. Otherwise the
                ' full amount is grossed up by AliqIcms3.
                If Microsoft.VisualBasic.Left(wCountClass, 1) = 5 And wUF = "RS" Then
                    BaseIcms8 = Arredondar(ValorConsumo * 0.9 / AliqIcms3, 2)
                ElseIf Microsoft.VisualBasic.Left(wCountClass, 1) = 7 Then
                    BaseIcms8 = Truncate(ValorConsumo * 0.85 / AliqIcms3, 2)
                Else
                    If Microsoft.VisualBasic.Left(txtTA.Text, 4) = "01AS" Then

                        ' On 01AS, consumption is split at kwh15. The part above it is grossed up
                        ' for the main rate, and the part up to it for the second rate. With kwh15
                        ' = 500 and 800 kWh, 300 kWh go to BaseIcms8 and 500 kWh go to BaseIcms7.
                        BaseIcms8 = Truncate(Truncate(Math.Max(ConsPIcms - kwh15, 0) * tarConsumo, 2) / AliqIcms3, 2)

                        'Alíquota da tarifa cheia
                        BaseIcms7 = Truncate(Truncate(Math.Min(ConsPIcms, kwh15) * tarConsumo, 2) / AliqIcms7, 2)

                    Else
                        BaseIcms8 = Truncate(ValorConsumo / AliqIcms3, 2)
                    End If
                End If


                ' On 01AS, the two bases go through Calc_ICMS separately and accumulate in
                ' BaseICMS and BaseICMS2, which later get their own ICMS lines. Other tariffs use
                ' only BaseICMS.
                If Microsoft.VisualBasic.Left(txtTA.Text, 4) = "01AS" Then
                    ICMS_Pode_Cobrar = Calc_ICMS(BaseIcms8, wUF, idblAliqICMS, 5)
                    BaseICMS += ICMS_Pode_Cobrar

                    ICMS_Pode_Cobrar = Calc_ICMS(BaseIcms7, wUF, idblAliqICMS2, 5)
                    BaseICMS2 += ICMS_Pode_Cobrar
                Else
                    ICMS_Pode_Cobrar = Calc_ICMS(BaseIcms8, wUF, idblAliqICMS, 5)
                    BaseICMS += ICMS_Pode_Cobrar
                End If



#End Region
                ' Adding formatted text converts it back to a number, so the running total gathers
                ' the two-decimal amount shown in the grid.
                VregNota += Format(ValorConsumo, "#,##0.00")
                ' The same consumption is written under two item codes, followed by the amount.
                Item_Fatura = Trim(Item_Fatura & "0302010008?" & Replace(ConsPIcms, ",", ".") & ";")
                Item_Fatura = Trim(Item_Fatura & "0302010009?" & Replace(ConsPIcms, ",", ".") & ";")
                Item_Fatura = Trim(Item_Fatura & "0302020009?" & Replace(ValorConsumo, ",", ".") & ";")
            End If

            ' The band surcharge prices consumption at tarConsumoBan minus tarConsumoSemDesconto.
            ' When that difference is zero or negative, no line is added.
            ValorConsumoSemICMS = Truncate(ConsPIcms * (tarConsumoBan - tarConsumoSemDesconto), 2)
            If ValorConsumoSemICMS > 0 Then
                IntCont = IntCont + 1
                grid_fatura.Rows = IntCont + 1 : grid_fatura.Row = IntCont : grid_fatura.Col = 0 : grid_fatura.Text = "0302120008" : grid_fatura.Col = 1 : grid_fatura.Text = Trim(codTodescri("0302120008")) & " ( " & Arredondar(ConsPIcms, 2) & " x " & (tarConsumoBan - tarConsumoSemDesconto) & " )"
                grid_fatura.Col = 2 : grid_fatura.Text = Format(ConsPIcms, "#,##0.00") : grid_fatura.Col = 3 : grid_fatura.Text = Format(ValorConsumoSemICMS, "#,##0.00") : grid_fatura.Col = 4 : grid_fatura.Text = ""

#Region "ICMS RURAL"

                ' These rules mirror the energy block, except that the 90 and 85 percent shares
                ' are not applied to this amount.
                If Microsoft.VisualBasic.Left(wCountClass, 1) = 5 And wUF = "RS" Then
                    BaseIcms8 = Arredondar(ValorConsumoSemICMS / AliqIcms3, 2)
                ElseIf Microsoft.VisualBasic.Left(wCountClass, 1) = 7 Then
                    BaseIcms8 = Truncate(ValorConsumoSemICMS / AliqIcms3, 2)
                Else
                    If Microsoft.VisualBasic.Left(txtTA.Text, 4) = "01AS" Then
                        ' Same kwh15 split as the energy block, using the band tariff difference
                        ' instead of tarConsumo.
                        BaseIcms8 = Truncate(Truncate(Math.Max(ConsPIcms - kwh15, 0) * (tarConsumoBan - tarConsumoSemDesconto), 2) / AliqIcms3, 2)

                        'Alíquota da tarifa cheia
                        BaseIcms7 = Truncate(Truncate(Math.Min(ConsPIcms, kwh15) * (tarConsumoBan - tarConsumoSemDesconto), 2) / AliqIcms7, 2)
                    Else
                        BaseIcms8 = Truncate(ValorConsumoSemICMS / AliqIcms3, 2)
                    End If
                End If


                If Microsoft.VisualBasic.Left(txtTA.Text, 4) = "01AS" Then
                    ICMS_Pode_Cobrar = Calc_ICMS(BaseIcms8, wUF, idblAliqICMS, 5)
                    BaseICMS += ICMS_Pode_Cobrar

                    ICMS_Pode_Cobrar = Calc_ICMS(BaseIcms7, wUF, idblAliqICMS2, 5)
                    BaseICMS2 += ICMS_Pode_Cobrar
                Else
                    ICMS_Pode_Cobrar = Calc_ICMS(BaseIcms8, wUF, idblAliqICMS, 5)
                    BaseICMS += ICMS_Pode_Cobrar
                End If




#End Region
                VregNota += Format(ValorConsumoSemICMS, "#,##0.00")
                Item_Fatura = Trim(Item_Fatura & "0302110008?" & Replace(ConsPIcms, ",", ".") & ";")
                Item_Fatura = Trim(Item_Fatura & "0302110009?" & Replace(ConsPIcms, ",", ".") & ";")
                Item_Fatura = Trim(Item_Fatura & "0302120009?" & Replace(ValorConsumoSemICMS, ",", ".") & ";")
            End If


#End Region


#Region "CALCULO DEMANDA"
            ' With a demand meter, demand is the difference from the previous register. Without
            ' one, the typed value is the demand itself.
            If wMedidorDemanda Then
                LeituraDemanda = txtLeit_Demanda.Text - ant_demanda_p
            Else
                LeituraDemanda = txtLeit_Demanda.Text
            End If

            'multiplica pela const de demanda VARIAVEL.DEMANDA
            If wDemConst > 0 Then LeituraDemanda = LeituraDemanda * wDemConst

            If wPercAcresc > 0 Then LeituraDemanda += LeituraDemanda * (wPercAcresc / 100)

            ' A reading up to the tolerance above contract is billed as read. Above that, the
            ' excess is charged separately and the billed demand is the contract, or the full
            ' reading when istrRes414_Art104 is "S". With contract 100 and 10 percent, a reading
            ' of 105 bills 105, while 120 bills 100 plus an excess of 20.
            If wDemFinal > 0 Then
                If LeituraDemanda > wDemFinal Then
                    If LeituraDemanda <= wDemFinal * (wPercKwhUltrapassagem / 100 + 1) Then
                        DemandaFaturada = LeituraDemanda
                    Else
                        Demanda_Ultrapassada = LeituraDemanda - wDemFinal
                        If istrRes414_Art104 = "S" Then
                            DemandaFaturada = LeituraDemanda
                        Else
                            DemandaFaturada = wDemFinal
                        End If
                    End If
                Else
                    ' Below contract, classes starting with 5 pay at least the tolerance share of
                    ' the contract and otherwise the reading; other classes pay the full contract.
                    ' With contract 100 and 10 percent, a class-5 reading of 8 bills 10 and 50
                    ' bills 50, while another class bills 100.
                    If LeituraDemanda < wDemFinal Then
                        If Microsoft.VisualBasic.Left(wCountClass, 1) = 5 Then
                            If LeituraDemanda <= wDemFinal * (wPercKwhUltrapassagem / 100) Then
                                DemandaFaturada = wDemFinal * (wPercKwhUltrapassagem / 100)
                            Else
                                DemandaFaturada = LeituraDemanda
                            End If
                        Else
                            DemandaFaturada = wDemFinal
                        End If
                    Else
                        DemandaFaturada = LeituraDemanda
                    End If
                End If
            Else
                ' Without a contract demand, the reading is billed as is and no excess exists.
                Demanda_Ultrapassada = 0
                DemandaFaturada = LeituraDemanda
            End If
            ' ValorDemandaLida prices the measured demand and feeds the reactive demand charge.
            ' ValorDemanda prices the billed demand and becomes the invoice line.
            ValorDemandaLida = Truncate(LeituraDemanda * tarDemanda, 2)  'DMD
            ValorDemanda = Truncate(DemandaFaturada * tarDemanda, 2)  'DMD
            If ValorDemanda > 0 Then
                IntCont = IntCont + 1
                grid_fatura.Rows = IntCont + 1 : grid_fatura.Row = IntCont : grid_fatura.Col = 0 : grid_fatura.Text = "0302020015"
                grid_fatura.Col = 1 : grid_fatura.Text = codTodescri("0302020015") & " ( " & Arredondar(DemandaFaturada, 2) & " x " & tarDemanda & " )"
                grid_fatura.Col = 2 : grid_fatura.Text = Format(DemandaFaturada, "#,##0.00") : grid_fatura.Col = 3 : grid_fatura.Text = Format(ValorDemanda, "#,##0.00") : grid_fatura.Col = 4 : grid_fatura.Text = "( " & Truncate(DemandaFaturada, 5) & " x " & tarDemanda & " )"
#Region "ICMS RURAL"
                ' When the unit is not demand-exempt, the base goes into BaseICMS. Otherwise the
                ' amount is grossed up only by AliqPIS and collected in BaseCalcICMSDmd, which
                ' adds to PIS and COFINS but never to the ICMS line.
                If wUnidadeIsentaDemanda = False Then
                    If Microsoft.VisualBasic.Left(wCountClass, 1) = 5 And wUF = "RS" Then
                        BaseIcms6 = ValorDemanda * 0.9 / AliqIcms3
                    ElseIf Microsoft.VisualBasic.Left(wCountClass, 1) = 7 Then
                        BaseIcms6 = ValorDemanda * 0.85 / AliqIcms3
                    Else
                        BaseIcms6 = Truncate(ValorDemanda / AliqIcms3, 2)
                    End If
                    ICMS_Pode_Cobrar = Calc_ICMS(BaseIcms6, wUF, idblAliqICMS, 5)
                    BaseICMS += ICMS_Pode_Cobrar

                Else
                    If Microsoft.VisualBasic.Left(wCountClass, 1) = 5 And wUF = "RS" Then
                        BaseIcms6 = ValorDemanda * 0.9 / AliqPIS
                    ElseIf Microsoft.VisualBasic.Left(wCountClass, 1) = 7 Then
                        BaseIcms6 = ValorDemanda * 0.85 / AliqPIS
                    Else
                        BaseIcms6 = ValorDemanda / AliqPIS
                    End If

                    BaseCalcICMSDmd += BaseIcms6

                End If


#End Region
                VregNota += Format(ValorDemanda, "#,##0.00")
                ' These items record the measured, contracted and billed demand.
                Item_Fatura = Trim(Item_Fatura & "0302010015?" & Replace(LeituraDemanda, ",", ".") & ";")
                Item_Fatura = Trim(Item_Fatura & "0302010016?" & Replace(wDemFinal, ",", ".") & ";")
                Item_Fatura = Trim(Item_Fatura & "0302010017?" & Replace(DemandaFaturada, ",", ".") & ";")
            End If

            ' Excess demand is nonzero only from the above-tolerance branch and is priced at
            ' tarDemUltra; an excess of 20 at 30.5 gives 610.00. Its ICMS base follows the same
            ' exemption and class rules as ordinary demand.
            If Demanda_Ultrapassada > 0 Then  'DMU
                Demanda_Ultrap_Vlr = Truncate(Demanda_Ultrapassada * tarDemUltra, 2)  'DMD
                IntCont = IntCont + 1
                grid_fatura.Rows = IntCont + 1 : grid_fatura.Row = IntCont : grid_fatura.Col = 0 : grid_fatura.Text = "0302020018"
                grid_fatura.Col = 1 : grid_fatura.Text = codTodescri("0302020018") & " ( " & Arredondar(Demanda_Ultrapassada, 2) & " x " & tarDemUltra & " )"
                grid_fatura.Col = 2 : grid_fatura.Text = Format(Demanda_Ultrapassada, "#,##0.00") : grid_fatura.Col = 3 : grid_fatura.Text = Format(Demanda_Ultrap_Vlr, "#,##0.00") : grid_fatura.Col = 4 : grid_fatura.Text = "( " & Truncate(Demanda_Ultrapassada, 5) & " x " & tarDemUltra & " )"
#Region "ICMS RURAL"
                If wUnidadeIsentaDemanda = False Then
                    If Microsoft.VisualBasic.Left(wCountClass, 1) = 5 And wUF = "RS" Then
                        BaseIcms7Percentual = Demanda_Ultrap_Vlr * 0.9 / AliqIcms3
                    ElseIf Microsoft.VisualBasic.Left(wCountClass, 1) = 7 Then
                        BaseIcms7Percentual = Demanda_Ultrap_Vlr * 0.85 / AliqIcms3
                    Else
                        BaseIcms7Percentual = Demanda_Ultrap_Vlr / AliqIcms3
                    End If

                    ICMS_Pode_Cobrar = Calc_ICMS(BaseIcms7Percentual, wUF, idblAliqICMS, 5)
                    BaseICMS += ICMS_Pode_Cobrar

                Else
                    If Microsoft.VisualBasic.Left(wCountClass, 1) = 5 And wUF = "RS" Then
                        BaseIcms7Percentual = Demanda_Ultrap_Vlr * 0.9 / AliqPIS
                    ElseIf Microsoft.VisualBasic.Left(wCountClass, 1) = 7 Then
                        BaseIcms7Percentual = Demanda_Ultrap_Vlr * 0.85 / AliqPIS
                    Else
                        BaseIcms7Percentual = Demanda_Ultrap_Vlr / AliqPIS
                    End If

                    BaseCalcICMSDmd += BaseIcms7Percentual

                End If
#End Region

                VregNota += Format(Demanda_Ultrap_Vlr, "#,##0.00")
                Item_Fatura = Trim(Item_Fatura & "0302010018?" & Replace(Demanda_Ultrapassada, ",", ".") & ";")
            End If

#End Region

#Region "CALCULO DO REATIVO"
            If CalcularReativo = True Then
                If wMedidorReativo Then
                    ' Metered reactive energy uses the register difference, then the kvarh
                    ' constant and percentage, as consumption does.
                    ValorKVARH = txtLeit_Kvarh.Text - ant_kvarh
                    If wKvarh_const > 0 Then ValorKVARH = ValorKVARH * wKvarh_const
                    If wPercAcresc > 0 Then ValorKVARH = ValorKVARH + (ValorKVARH * (wPercAcresc / 100))
                    If ValorKVARH <> 0 Then
                        ' For quarter-hour meters, kwar is (2 × kvarh − kWh) / √3. For example,
                        ' 800 kvarh and 1000 kWh give 600 / 1.732 ≈ 346.41, and this value
                        ' replaces kvarh in the apparent energy.
                        kwar = (ValorKVARH * 2 - ConsPIcms) / Math.Sqrt(3)
                    Else
                        kwar = 0
                    End If
                    If wMedidorQh Then
                        Dvalorkvar_fp = Math.Sqrt(ConsPIcms * ConsPIcms + kwar * kwar)
                    Else
                        Dvalorkvar_fp = Math.Sqrt(ConsPIcms * ConsPIcms + ValorKVARH * ValorKVARH)
                    End If
                    ' When both energies are zero, the divisor becomes 1 and the power factor
                    ' comes out as 0 instead of a division by zero. That zero then skips the
                    ' reactive charges below.
                    If Dvalorkvar_fp = 0 Then Dvalorkvar_fp = 1
                    ' Power factor is kWh over √(kWh² + kvarh²). For example, 1000 kWh and 500
                    ' kvarh give 1000 / 1118.03 ≈ 0.89443, and FP stores it as a percentage,
                    ' 89.443.
                    FatorPotencia = Arredondar(1 / Dvalorkvar_fp * ConsPIcms, 5)
                    FP = Arredondar(100 * FatorPotencia, 5)
                    Item_Fatura = Trim(Item_Fatura & "0302030099?" & Replace(FatorPotencia, ",", ".") & ";")

                    ' Below 0.92, the ratio 0.92 / factor − 1 is applied to the energy amount and
                    ' to the measured-demand amount. At 0.89443 the ratio is about 0.02859, so an
                    ' energy amount of 500.00 gives about 14.29.
                    If FatorPotencia < 0.92 Then
                        If FatorPotencia <> 0 Then
                            Dvalorkvar_fp = 0.92 / FatorPotencia
                            Dvalorkvar_fp = (Dvalorkvar_fp - 1)
                            Consumo_Reativo = Dvalorkvar_fp * ValorConsumo
                            Demanda_Reativo = Truncate(ValorDemandaLida * (0.92 / FatorPotencia - 1), 2)
                            ' When measured demand is below contract, the unused contracted demand
                            ' valued at tarDemanda is deducted, never going below zero. With
                            ' contract 100, reading 80 and tariff 20, the deduction is 400, so 500
                            ' becomes 100 and 300 becomes 0.
                            If LeituraDemanda < wDemFinal Then
                                DemandaReferencia = (wDemFinal - LeituraDemanda) * tarDemanda
                                If Demanda_Reativo > DemandaReferencia Then
                                    Demanda_Reativo = Demanda_Reativo - DemandaReferencia
                                Else
                                    Demanda_Reativo = 0
                                End If
                            End If
                            ' vDemFatPonta keeps the demand tariff. The reactive demand row shows
                            ' it through Arredondar to 0 places in the quantity column.
                            vDemFatPonta = tarDemanda
                        End If
                    End If

                Else
                    ' For PRITAVEX the field is a cumulative register, read as a difference with the
                    ' constants applied. For other companies the field value is used as is.
                    If gstrEmpresa_Sigla = "PRITAVEX" Then
                        ValorKVARH = txtLeit_Kvarh.Text - ant_kvarh
                        If wKvarh_const > 0 Then ValorKVARH = ValorKVARH * wKvarh_const
                        If wPercAcresc > 0 Then ValorKVARH = ValorKVARH + (ValorKVARH * (wPercAcresc / 100))
                    Else
                        ValorKVARH = txtLeit_Kvarh.Text
                    End If

                    ' Without a reactive meter, the kvarh value is priced directly at
                    ' idblTarTe_B1, or at tarConsumo when that rate is not positive.
                    If idblTarTe_B1 > 0 Then
                        Consumo_Reativo = Truncate(ValorKVARH * idblTarTe_B1, 2)
                    Else
                        Consumo_Reativo = Truncate(ValorKVARH * tarConsumo, 2)
                    End If


                    ' The reference is the larger of contract and measured demand. Only the part
                    ' of txtDem_Exc_Ponta above it is charged, so with contract 100, reading 90
                    ' and a field value of 110, the charge is 10 × tarDemanda. An empty field
                    ' counts as 0.
                    DemandaReferencia = IIf(wDemFinal > LeituraDemanda, wDemFinal, LeituraDemanda)


                    demanda_modal = IIf(txtDem_Exc_Ponta.Text = "", "0", txtDem_Exc_Ponta.Text)

                    ' The constant applies only when positive, as in the other branches.
                    If wKvarh_const > 0 Then demanda_modal = demanda_modal * wKvarh_const
                    ' The percentage factor is applied even when wPercAcresc is 0, in which case
                    ' it multiplies by 1.
                    demanda_modal = demanda_modal * (1 + wPercAcresc / 100)

                    If demanda_modal > DemandaReferencia Then
                        Demanda_Reativo = (demanda_modal - DemandaReferencia) * tarDemanda
                    Else
                        Demanda_Reativo = 0
                    End If
                End If

                ' A negative reactive amount adds no line but sets Problema_aa, which shows a
                ' warning once the totals are displayed.
                Problema_aa = False

                If Consumo_Reativo < 0 Then
                    Problema_aa = True
                End If

                If Consumo_Reativo > 0 Then

                    IntCont = IntCont + 1

                    grid_fatura.Rows = IntCont + 1
                    grid_fatura.Row = IntCont
                    grid_fatura.Col = 0 : grid_fatura.Text = "0302020012"
                    grid_fatura.Col = 1 : grid_fatura.Text = codTodescri("0302020012") & " ( " & Arredondar(ValorKVARH, 2) & " x " & idblTarTe_B1 & " )"
                    grid_fatura.Col = 2 : grid_fatura.Text = Format(Truncate(ValorConsumo, 2), "#,##0.00")
                    grid_fatura.Col = 3 : grid_fatura.Text = Format(Consumo_Reativo, "#,##0.00")
                    grid_fatura.Col = 4 : grid_fatura.Text = " ( " & Arredondar(ValorKVARH, 2) & " x " & idblTarTe_B1 & " )"

                    ' Reactive bases always use AliqIcms3 and go into BaseICMS, with no demand
                    ' exemption branch and no 01AS split.
                    If Microsoft.VisualBasic.Left(wCountClass, 1) = 5 And wUF = "RS" Then
                        BaseKvarh = Consumo_Reativo * 0.9 / AliqIcms3
                    ElseIf Microsoft.VisualBasic.Left(wCountClass, 1) = 7 Then
                        BaseKvarh = Consumo_Reativo * 0.85 / AliqIcms3
                    Else
                        BaseKvarh = Consumo_Reativo / AliqIcms3
                    End If

                    ICMS_Pode_Cobrar = Calc_ICMS(BaseKvarh, wUF, idblAliqICMS, 5)
                    BaseICMS += ICMS_Pode_Cobrar

                    VregNota += Format(Consumo_Reativo, "#,##0.00")
                End If

                ' The kvarh item is written whenever reactive calculation was chosen, even when no
                ' reactive line was added.
                Item_Fatura = Trim(Item_Fatura & "0302010012?" & Replace(ValorKVARH, ",", ".") & ";")

                If Demanda_Reativo < 0 Then
                    Problema_aa = True
                End If

                If Demanda_Reativo > 0 Then

                    IntCont = IntCont + 1

                    grid_fatura.Rows = IntCont + 1
                    grid_fatura.Row = IntCont
                    grid_fatura.Col = 0 : grid_fatura.Text = "0302020031"
                    grid_fatura.Col = 1 : grid_fatura.Text = codTodescri("0302020031")
                    grid_fatura.Col = 2 : grid_fatura.Text = Format(Arredondar(vDemFatPonta, 0), "#,##0.00")
                    grid_fatura.Col = 3 : grid_fatura.Text = Format(Demanda_Reativo, "#,##0.00")

                    If Microsoft.VisualBasic.Left(wCountClass, 1) = 5 And wUF = "RS" Then
                        Base_reat_dmc = Demanda_Reativo * 0.9 / AliqIcms3
                    ElseIf Microsoft.VisualBasic.Left(wCountClass, 1) = 7 Then
                        Base_reat_dmc = Demanda_Reativo * 0.85 / AliqIcms3
                    Else
                        Base_reat_dmc = Demanda_Reativo / AliqIcms3
                    End If

                    ICMS_Pode_Cobrar = Calc_ICMS(Base_reat_dmc, wUF, idblAliqICMS, 5)
                    BaseICMS += ICMS_Pode_Cobrar

                    VregNota += Format(Demanda_Reativo, "#,##0.00")
                End If


            End If

#End Region

            ' Class 5 in RS or GO, and class 7, get one discount line of 10 or 15 percent of the
            ' energy, demand, excess and reactive amounts. A sum of 1000.00 gives 100.00 or
            ' 150.00, which is subtracted from VregNota. The band surcharge is not in that sum.
            If Microsoft.VisualBasic.Left(wCountClass, 1) = 5 And (wUF = "RS" Or wUF = "GO") Then
                IntCont = IntCont + 1
                grid_fatura.Rows = IntCont + 1
                grid_fatura.Row = IntCont
                grid_fatura.Col = 0 : grid_fatura.Text = "9070000002"
                grid_fatura.Col = 1 : grid_fatura.Text = codTodescri("9070000002") & "(10%)"
                grid_fatura.Col = 2 : grid_fatura.Text = ""
                grid_fatura.Col = 3 : grid_fatura.Text = Format((ValorConsumo + ValorDemanda + Demanda_Ultrap_Vlr + Consumo_Reativo + Demanda_Reativo) * 0.1, "#,##0.00")
                VregNota -= Format((ValorConsumo + ValorDemanda + Demanda_Ultrap_Vlr + Consumo_Reativo + Demanda_Reativo) * 0.1, "#,##0.00")
                grid_fatura.Col = 4 : grid_fatura.Text = "(10%)"

            ElseIf Microsoft.VisualBasic.Left(wCountClass, 1) = 7 Then
                IntCont = IntCont + 1
                grid_fatura.Rows = IntCont + 1
                grid_fatura.Row = IntCont
                grid_fatura.Col = 0 : grid_fatura.Text = "9070000001"
                grid_fatura.Col = 1 : grid_fatura.Text = codTodescri("9070000001") & " (15%)"
                grid_fatura.Col = 2 : grid_fatura.Text = ""
                grid_fatura.Col = 3 : grid_fatura.Text = Format((ValorConsumo + ValorDemanda + Demanda_Ultrap_Vlr + Consumo_Reativo + Demanda_Reativo) * 0.15, "#,##0.00")
                VregNota -= Format((ValorConsumo + ValorDemanda + Demanda_Ultrap_Vlr + Consumo_Reativo + Demanda_Reativo) * 0.15, "#,##0.00")
                grid_fatura.Col = 4 : grid_fatura.Text = "(15%)"
            End If

            ' For classes starting with 63, the retention is VperRetencao percent of VregNota as
            ' it stands here, before tax lines, and is shown as a negative amount in column 3.
            If Microsoft.VisualBasic.Left(wCountClass, 2) = "63" Then  'Retenção tributária
                Dim VlrRetencao = Truncate((VregNota * (VperRetencao / 100)), 2)
                If VlrRetencao > 0 Then
                    IntCont = IntCont + 1
                    grid_fatura.Rows = IntCont + 1 : grid_fatura.Row = IntCont : grid_fatura.Col = 0 : grid_fatura.Text = "9080000088"
                    grid_fatura.Col = 1 : grid_fatura.Text = "RETENÇÃO TRIBUTÁRIA"
                    grid_fatura.Col = 2 : grid_fatura.Text = ""
                    grid_fatura.Col = 3 : grid_fatura.Text = "-" & Format(VlrRetencao, "#,##0.00")
                End If
            End If

            ' PIS and COFINS each take both ICMS bases plus the exempt demand base, truncating the
            ' two parts separately. A base of 1140.68 at 1.65 percent gives a PIS of 18.82.
            Val_PIS = Truncate((BaseICMS + BaseICMS2) * (idblAliqPIS / 100), 2) + Truncate(BaseCalcICMSDmd * (idblAliqPIS / 100), 2)
            If Val_PIS > 0 Then
                IntCont = IntCont + 1 : grid_fatura.Rows = IntCont + 1 : grid_fatura.Row = IntCont : LinhaPIS = IntCont
                grid_fatura.Col = 0 : grid_fatura.Text = "0302020029"
                grid_fatura.Col = 1 : grid_fatura.Text = codTodescri("0302020029") & " ( " & Format(idblAliqPIS, "#,#####0.00000") & "% )"
                grid_fatura.Col = 2 : grid_fatura.Text = Format(BaseICMS + BaseICMS2, "#,##0.00") : grid_fatura.Col = 3 : grid_fatura.Text = Format(Val_PIS, "#,##0.00")
                VregNota += Format(Val_PIS, "#,##0.00")
                Item_Fatura = Trim(Item_Fatura & "40PIS00001?" & Replace(idblAliqPIS, ",", ".") & ";")
                Item_Fatura = Trim(Item_Fatura & "0302020033?" & Replace(BaseICMS + BaseICMS2, ",", ".") & ";")
            End If

            Val_COFINS = Truncate((BaseICMS + BaseICMS2) * (idblAliqCofins / 100), 2) + Truncate(BaseCalcICMSDmd * (idblAliqCofins / 100), 2)
            If Val_COFINS > 0 Then
                IntCont = IntCont + 1 : grid_fatura.Rows = IntCont + 1 : grid_fatura.Row = IntCont : grid_fatura.Col = 0 : grid_fatura.Text = "0302020030" : LinhaCOFINS = IntCont
                grid_fatura.Col = 1 : grid_fatura.Text = codTodescri("0302020030") & " ( " & Format(idblAliqCofins, "#,#####0.00000") & "% )"
                grid_fatura.Col = 2 : grid_fatura.Text = Format(BaseICMS + BaseICMS2, "#,##0.00") : grid_fatura.Col = 3 : grid_fatura.Text = Format(Val_COFINS, "#,##0.00")
                VregNota += Format(Val_COFINS, "#,##0.00")
                Item_Fatura = Trim(Item_Fatura & "40COF00001?" & Replace(idblAliqCofins, ",", ".") & ";")
                Item_Fatura = Trim(Item_Fatura & "0302020034?" & Replace(BaseICMS + BaseICMS2, ",", ".") & ";")
            End If

            ' ICMS uses only BaseICMS at the main rate. On 01AS, the second base gets its own line
            ' at idblAliqICMS2.
            ICMS = Truncate(BaseICMS * (idblAliqICMS / 100), 2)
            If ICMS > 0 Then
                IntCont = IntCont + 1 : grid_fatura.Rows = IntCont + 1 : grid_fatura.Row = IntCont : grid_fatura.Col = 0 : grid_fatura.Text = "0302030009" : LinhaICMS = IntCont
                grid_fatura.Col = 1 : grid_fatura.Text = codTodescri("0302030009") & " ( " & Format(idblAliqICMS, "#,#####0.00000") & "% )"
                grid_fatura.Col = 2 : grid_fatura.Text = Format(BaseICMS, "#,##0.00") : grid_fatura.Col = 3 : grid_fatura.Text = Format(ICMS, "#,##0.00") : grid_fatura.Col = 4 : grid_fatura.Text = ""
                VregNota += Format(ICMS, "#,##0.00")
                Item_Fatura = Trim(Item_Fatura & "0302030001?" & Replace(BaseICMS, ",", ".") & ";")
                Item_Fatura = Trim(Item_Fatura & "0302030002?" & Replace(idblAliqICMS, ",", ".") & ";")
            End If

            If Microsoft.VisualBasic.Left(txtTA.Text, 4) = "01AS" Then
                ICMS2 = Truncate(BaseICMS2 * (idblAliqICMS2 / 100), 2)
                If ICMS2 > 0 Then
                    IntCont = IntCont + 1 : grid_fatura.Rows = IntCont + 1 : grid_fatura.Row = IntCont : grid_fatura.Col = 0 : grid_fatura.Text = "0302030010"
                    grid_fatura.Col = 1 : grid_fatura.Text = codTodescri("0302030010") & " ( " & Format(idblAliqICMS2, "#,#####0.00000") & "% )"
                    grid_fatura.Col = 2 : grid_fatura.Text = Format(BaseICMS2, "#,##0.00") : grid_fatura.Col = 3 : grid_fatura.Text = Format(ICMS2, "#,##0.00") : grid_fatura.Col = 4 : grid_fatura.Text = ""
                    VregNota += Format(ICMS2, "#,##0.00")
                    Item_Fatura = Trim(Item_Fatura & "0302030003?" & Replace(BaseICMS2, ",", ".") & ";")
                    Item_Fatura = Trim(Item_Fatura & "0302030013?" & Replace(idblAliqICMS2, ",", ".") & ";")
                End If
            End If
            ' This item records the sum of both ICMS amounts.
            Item_Fatura = Trim(Item_Fatura & "0302030014?" & Replace(ICMS2 + ICMS, ",", ".") & ";")       'total de ICMS


            ' From here on, BaseICMS holds both bases, so the ICMS row subtracts BaseICMS2 again
            ' when it is rewritten.
            BaseICMS = BaseICMS + BaseICMS2

            ' diferenca is BaseICMS minus VregNota minus the absolute vAux, and subtracting it
            ' makes the base match that total. A base of 1140.68 with a total of 1150.00 and vAux
            ' 0 gives −9.32, so the base becomes 1150.00. Only the grid base column is rewritten;
            ' tax amounts already computed stay.
            Dim diferenca As Double = Truncate(BaseICMS - VregNota - IIf(vAux < 0, vAux * -1, vAux), 2)
            If diferenca <> 0 Then
                BaseICMS = BaseICMS + (diferenca * -1)
                ' Rewrites column 2 of the ICMS, COFINS and PIS rows, when each one was added.
                grid_fatura.Col = 2
                If LinhaICMS > 0 Then grid_fatura.set_TextMatrix(LinhaICMS, grid_fatura.Col, Format(BaseICMS - BaseICMS2, "#,##0.00"))
                If LinhaCOFINS > 0 Then grid_fatura.set_TextMatrix(LinhaCOFINS, grid_fatura.Col, Format(BaseICMS, "#,##0.00"))
                If LinhaPIS > 0 Then grid_fatura.set_TextMatrix(LinhaPIS, grid_fatura.Col, Format(BaseICMS, "#,##0.00"))
            End If


            ' The company-specific surcharges, installments, agreements and fees run after the tax
            ' lines and the base adjustment. Each receives the running total, the row counter, the
            ' ICMS rate, AliqIcms3 and vAux; the company is chosen by gstrEmpresa_Sigla.
            If gstrEmpresa_Sigla = "BELVARIA" Then
                CobrarSobreTaxa(VregNota, IntCont, idblAliqICMS, AliqIcms3, vAux)
            End If
            If gstrEmpresa_Sigla = "PRITAVEX" Then
                CobrarSobreTaxaPritavex(txtZona.Text, txtLivro.Text, txtConta.Text, idblConsId, idblUnidId, VregNota, IntCont, idblAliqICMS, AliqIcms3, vAux)
            End If
            CobrarParcelamento(txtZona.Text, txtLivro.Text, txtConta.Text, idblConsId, idblUnidId, VregNota, IntCont, idblAliqICMS, AliqIcms3, vAux)

#Region "CONVENIOS"
            CobrarConvenios(VregNota, IntCont, idblAliqICMS, AliqIcms3, vAux, AliqPIS)
#End Region

            CobrarTaxas(VregNota, IntCont, idblAliqICMS, AliqIcms3, vAux)
            ' VerDelMultaJuro runs before CalculaMultaJuros for the same zone, book and account.
            VerDelMultaJuro(txtZona.Text, txtLivro.Text, txtConta.Text)

            ' The reference passed to CalculaMultaJuros comes from stepping back one day from the
            ' first of the month in txtMesAno, then formatting the result with "mm/yyyy".
            Dim DtaLeituraAnterior As Date = Format("01" & "/" & txtMesAno.Text, "dd/mm/yyyy")
            Dim DtaLeituraAtual As Date = Date.FromOADate(DtaLeituraAnterior.ToOADate - 1)
            Dim mesanonota As String = Format(DtaLeituraAtual, "mm/yyyy")
            CalculaMultaJuros(muezie, muelivr, muecont, mesanonota, 0, 0, "")

            ' Backslashes and single quotes are doubled because these values go into single-quoted
            ' SQL literals.
            Dim zonaSql As String = Replace(Replace(muezie, "\", "\\"), "'", "''")
            Dim livroSql As String = Replace(Replace(muelivr, "\", "\\"), "'", "''")
            Dim contaSql As String = Replace(Replace(muecont, "\", "\\"), "'", "''")
            ' Only rows not yet billed and not exempt are read. Each row can add up to three
            ' lines, for vlrMulta, vlrJuros and vlrCM, and each only when its amount is positive.
            wSql = "SELECT * FROM `multajuros` WHERE isento = 0 and zona = '" & zonaSql & "' AND livro = '" & livroSql & "' AND conta = '" & contaSql & "' AND cobrado = 'N';"
            entidade.QUERY_NAME = wSql
            dtDados = repositorio.Consultar(entidade)
            Dim dtMulta As DataRow
            If dtDados.Rows.Count <> 0 Then
                For Each dtMulta In dtDados.Rows
                    If dtMulta("vlrMulta") > 0 Then
                        IntCont = IntCont + 1
                        grid_fatura.Rows = IntCont + 1
                        grid_fatura.Row = IntCont
                        grid_fatura.Col = 0
                        grid_fatura.Text = "9080000061"
                        grid_fatura.Col = 1
                        grid_fatura.Text = codTodescri("9080000061") & " REF. MÊS " & dtMulta("mesano")
                        grid_fatura.Col = 2
                        grid_fatura.Text = ""
                        grid_fatura.Col = 3
                        grid_fatura.Text = Format(dtMulta("vlrMulta"), "#,##0.00")
                        grid_fatura.Col = 4
                        grid_fatura.Text = "(  Fatura " & dtMulta("numNf") & " " & dtMulta("mesano") & " )"
                        VregNota += Format(dtMulta("vlrMulta"), "#,##0.00")
                    End If
                    If dtMulta("vlrJuros") > 0 Then
                        IntCont = IntCont + 1
                        grid_fatura.Rows = IntCont + 1
                        grid_fatura.Row = IntCont
                        grid_fatura.Col = 0
                        grid_fatura.Text = "9080000066"
                        grid_fatura.Col = 1
                        grid_fatura.Text = codTodescri("9080000066") & " REF. MÊS " & dtMulta("mesano")
                        grid_fatura.Col = 2
                        grid_fatura.Text = ""
                        grid_fatura.Col = 3
                        grid_fatura.Text = Format(dtMulta("vlrJuros"), "#,##0.00")
                        grid_fatura.Col = 4
                        grid_fatura.Text = "(  Fatura " & dtMulta("numNf") & " " & dtMulta("mesano") & " )"
                        VregNota += Format(dtMulta("vlrJuros"), "#,##0.00")
                    End If
                    If dtMulta("vlrCM") > 0 Then
                        IntCont = IntCont + 1
                        grid_fatura.Rows = IntCont + 1
                        grid_fatura.Row = IntCont
                        grid_fatura.Col = 0
                        grid_fatura.Text = "9080000067"
                        grid_fatura.Col = 1
                        grid_fatura.Text = codTodescri("9080000067") & " REF. MÊS " & dtMulta("mesano")
                        grid_fatura.Col = 2
                        grid_fatura.Text = ""
                        grid_fatura.Col = 3
                        grid_fatura.Text = Format(dtMulta("vlrCM"), "#,##0.00")
                        grid_fatura.Col = 4
                        grid_fatura.Text = "(  Fatura " & dtMulta("numNf") & " " & dtMulta("mesano") & " )"
                        VregNota += Format(dtMulta("vlrCM"), "#,##0.00")
                    End If
                Next
            End If

#Region "Atualizando status das multas"

            ' After the lines are added, every row of the account is marked as billed, including
            ' exempt rows that were not read, so a later run does not add them again.
            wSql = "UPDATE `multajuros` SET cobrado = 'S' WHERE zona = '" & zonaSql & "' AND livro = '" & livroSql & "' AND conta = '" & contaSql & "';"
            entidade.QUERY_NAME = wSql
            repositorio.Consultar(entidade)

#End Region

#Region "Iluminacao publica"
            ' 01AS tariffs skip public lighting and jump straight to the totals.
            If Microsoft.VisualBasic.Left(txtTA.Text, 4) = "01AS" Then
                GoTo CALC_FAT
            End If
            ' Lighting is charged only when the ilum flag is not "S". The city's cip row supplies
            ' tpcons and tpfaixa; both are "N" when the city has no row, and with several rows the
            ' last one wins.
            If Not wConsumoIlum Then
                wSql = "SELECT * FROM `cip` WHERE cidade = " & wIBGE & " "
                entidade.QUERY_NAME = wSql
                dtDados = repositorio.Consultar(entidade)

                If dtDados.Rows.Count <> 0 Then
                    For Each dtRow In dtDados.Rows
                        tpcons = dtRow.Item("tpcons")
                        tpfaixa = dtRow.Item("tpfaixa")
                    Next
                Else
                    tpcons = "N"
                    tpfaixa = "N"
                End If

                If tpcons = "A" Then 'a cobrar Baixa Tensao
                    Iluminacao = Arredondar(Calc_ILUM(wIBGE, wCountClass, ConsPIcms, DemandaFaturada, Demanda_Ultrapassada, tpfaixa), 2)
                Else
                    Iluminacao = Arredondar(Calc_ILUM(wIBGE, wCountClass, ConsPIcms, DemandaFaturada, Demanda_Ultrapassada, tpfaixa), 2)
                End If
                ' The lighting amount fills both the quantity and amount columns. It is added to
                ' the total but not to any tax base.
                If Iluminacao > 0 Then
                    IntCont = IntCont + 1 : grid_fatura.Rows = IntCont + 1 : grid_fatura.Row = IntCont : grid_fatura.Col = 0 : grid_fatura.Text = "0301000003"
                    grid_fatura.Col = 1 : grid_fatura.Text = codTodescri("0301000003")
                    grid_fatura.Col = 2 : grid_fatura.Text = Format(Iluminacao, "#,##0.00") : grid_fatura.Col = 3 : grid_fatura.Text = Format(Iluminacao, "#,##0.00")
                    VregNota += Format(Iluminacao, "#,##0.00")
                End If
            End If
#End Region

CALC_FAT:

            ' Rounding runs only when the config returns "S" and the total is positive.
            If (GetConfig("arredondar.total.nf", Nothing, Nothing, "") = "S") And VregNota > 0 Then
                Arredondamento(VregNota, idblUnidId)
            End If

            ' Redraw is restored before the totals are shown. The net total label starts equal to
            ' the gross total.
            grid_fatura.Redraw = True
            lblTotal.Text = Format(VregNota, "#,##0.00")
            lblTotalLiq.Text = lblTotal.Text


            ' DoEvents lets the grid and labels repaint before the reactive warning box opens.
            Application.DoEvents()
            If CalcularReativo = True And Problema_aa = True Then
                MessageBox.Show("Problema no calculo do reativo, favor verificar!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch ex As Exception
            ' On any error, Redraw is restored so the grid is not left frozen, and the message is
            ' shown. Rows and item entries already written stay as they are.
            grid_fatura.Redraw = True
            MessageBox.Show("Erro no cálculo da fatura: " & ex.Message, "Informação", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

End Class
