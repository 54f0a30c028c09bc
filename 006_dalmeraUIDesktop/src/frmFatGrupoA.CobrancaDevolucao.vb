' Builds charge-or-refund lines for one account and billing month. It reads the
' cobranca_devolucao_grupo_a rows that match the zona, livro and conta text boxes and the month
' typed in txtMesAno. Each row's quantities and tariffs are set against values that BuscaValorItem
' pulls from the itensserv text of the matching nf record. Eight differences per row feed the
' class-level BaseICMS, the caller's total passed ByRef and the class-level Item_Fatura string,
' and each non-zero one becomes a grid line through AdicionaGridItem. Every query runs through
' Consultar, with the SQL placed in QUERY_NAME.
Imports System.Data.OleDb
Imports Microsoft.VisualBasic.Compatibility
Imports dalmera.ENTIDADE
Imports dalmera.BLL.Repositorio

Partial Public Class frmFatGrupoA
    Inherits System.Windows.Forms.Form

#Region "Rotinas internas"

#Region "Cobranca devolucao conta"
    ''' <summary>
    ''' Adds to adblValorTotalFatura and BaseICMS without resetting them, so the caller sets their
    ''' starting values. Every difference is divided by adblCoefTribIcms before Calc_ICMS, and
    ''' astrUf goes to it unchanged.
    ''' </summary>
    Private Sub CobraDevoConDemRea(ByRef row_grid As Short, ByRef adblValorTotalFatura As Double, ByVal adblCoefTribIcms As Double, ByVal astrUf As String)
        Dim adblConsumoP, adblTariConP, adblTariBanP As Double
        Dim adblConsumoF, adblTariConF, adblTariBanF As Double
        Dim adblDemandaP, adblTariDemP, adblDemandaF, adblTariDemF As Double
        Dim adblReativoP, adblTariReaP, adblReativoF, adblTariReaF As Double
        Dim alngNumNota As Double
        Dim aintMesAno As Integer
        Dim astrSql As String
        Dim adblDados As New entidadeAtualizaBancoDados
        Dim adblDadosDB As New repositorioAtualizaBancoDados
        Dim adblRegistros As DataTable
        Dim adblRegistrosFisc As DataTable

        ' Counterparts read from the nf record, one per item code passed to BuscaValorItem.
        Dim adblConsumoFN, adblTariConFN, adblTariBanFN As Double
        Dim adblConsumoFFN, adblTariConFFN, adblTariBanFFN As Double
        Dim adblDemandaPN, adblTariDemPN, adblDemandaFN, adblTariDemFN As Double
        Dim adblReativoPN, adblTariReaPN, adblReativoFN, adblTariReaFN As Double

        ' The eight signed differences, one per charge kind and period. The sign picks a COB or
        ' DEV label, and zero suppresses the output line.
        Dim adblDMDifConsNota, adblDFDifConsNota, adblDMDifBandNota, adblDFDifBandNota As Double
        Dim adblDMDifDemaNota, adblDFDifDemaNota, adblDMDifReatNota, adblDFDifReatNota As Double

        Dim astrItensServicoFisc, astrNota_Item, astrDesc As String

        Try

            ' Only numero_fiscal and anomes_ref link a row to its nf record. Fields are read by
            ' name below, so column order does not matter.
            astrSql = "SELECT id,zona,livro,conta,consumo_p,tar_con_p,tar_ban_p,consumo_f,tar_con_f,tar_ban_f," '## 17/04/2023
            astrSql += "demanda_p,tar_dem_p,demanda_f,tar_dem_f,"
            astrSql += "reativo_p,tar_rea_p,reativo_f,tar_rea_f,"
            astrSql += "numero_fiscal,anomes_ref,anomes_fat " '## 17/04/2023
            astrSql += " FROM `cobranca_devolucao_grupo_a` "
            ' Each text box value is embedded as a quoted literal after backslashes and single
            ' quotes are doubled. The three filters are joined with AND.
            astrSql += "WHERE zona = '" & Replace(Replace(txtZona.Text, "\", "\\"), "'", "''") & "' "
            astrSql += "  AND livro = '" & Replace(Replace(txtLivro.Text, "\", "\\"), "'", "''") & "' "
            astrSql += "  AND conta = '" & Replace(Replace(txtConta.Text, "\", "\\"), "'", "''") & "' " '##03/06/2025
            ' The first two characters are taken as month and the last four as year, then swapped.
            ' Text shaped mm/yyyy therefore becomes the number yyyymm compared with anomes_fat.
            ' Val reads digits up to the first non-numeric character and gives 0 for empty text.
            astrSql += "  AND anomes_fat = " & Val(Strings.Right(txtMesAno.Text, 4) & Strings.Left(txtMesAno.Text, 2)) & " "

            adblDados.QUERY_NAME = astrSql
            adblRegistros = adblDadosDB.Consultar(adblDados)

            ' No matching row means no grid lines, and no change to the tax base, the total or
            ' Item_Fatura.
            If (adblRegistros.Rows.Count = 0) Then
                Exit Sub
            End If

            ' Each devolution row is handled on its own, but all rows add into the same totals,
            ' grid counter and Item_Fatura.
            For Each linha As DataRow In adblRegistros.Rows
                ' DBNull in any numeric column becomes 0, so a missing tariff zeroes that product
                ' instead of raising an error.
                adblConsumoP = IIf(IsDBNull(linha("consumo_p")) = True, 0, linha("consumo_p"))
                adblTariConP = IIf(IsDBNull(linha("tar_con_p")) = True, 0, linha("tar_con_p"))
                adblTariBanP = IIf(IsDBNull(linha("tar_ban_p")) = True, 0, linha("tar_ban_p"))

                adblConsumoF = IIf(IsDBNull(linha("consumo_f")) = True, 0, linha("consumo_f"))
                adblTariConF = IIf(IsDBNull(linha("tar_con_f")) = True, 0, linha("tar_con_f"))
                adblTariBanF = IIf(IsDBNull(linha("tar_ban_f")) = True, 0, linha("tar_ban_f"))

                adblDemandaP = IIf(IsDBNull(linha("demanda_p")) = True, 0, linha("demanda_p"))
                adblTariDemP = IIf(IsDBNull(linha("tar_dem_p")) = True, 0, linha("tar_dem_p"))
                adblDemandaF = IIf(IsDBNull(linha("demanda_f")) = True, 0, linha("demanda_f"))
                adblTariDemF = IIf(IsDBNull(linha("tar_dem_f")) = True, 0, linha("tar_dem_f"))

                adblReativoP = IIf(IsDBNull(linha("reativo_p")) = True, 0, linha("reativo_p"))
                adblTariReaP = IIf(IsDBNull(linha("tar_rea_p")) = True, 0, linha("tar_rea_p"))
                adblReativoF = IIf(IsDBNull(linha("reativo_f")) = True, 0, linha("reativo_f"))
                adblTariReaF = IIf(IsDBNull(linha("tar_rea_f")) = True, 0, linha("tar_rea_f"))

                ' A null in either key becomes 0 and is used as-is in the nf query below.
                alngNumNota = IIf(IsDBNull(linha("numero_fiscal")) = True, 0, linha("numero_fiscal"))
                aintMesAno = IIf(IsDBNull(linha("anomes_ref")) = True, 0, linha("anomes_ref"))

                '============================= Obter itens de serviço da nota fiscal
                'Ajustado em 16/09/2010 para obter item de serv. da tabela NF
                '=============================
                astrSql = "SELECT * "
                astrSql += " FROM `nf` "
                ' Both values are concatenated unquoted, as numbers.
                astrSql += "WHERE mesano_ref = " & aintMesAno & " "
                astrSql += "  AND numnf = " & alngNumNota & " "

                adblDados.QUERY_NAME = astrSql
                adblRegistrosFisc = adblDadosDB.Consultar(adblDados)

                ' Resetting for every devolution row keeps the previous row's note values out.
                ' When no nf record matches, every note value stays 0 and each difference equals
                ' the full truncated product.
                adblConsumoFN = 0 : adblTariConFN = 0 : adblConsumoFFN = 0 : adblTariConFFN = 0 : adblTariBanFN = 0 : adblTariBanFFN = 0
                adblDemandaPN = 0 : adblTariDemPN = 0 : adblDemandaFN = 0 : adblTariDemFN = 0
                adblReativoPN = 0 : adblTariReaPN = 0 : adblReativoFN = 0 : adblTariReaFN = 0
                If (adblRegistrosFisc.Rows.Count <> 0) Then

                    ' If several nf records match, each pass overwrites all fourteen values, so
                    ' the last record read decides them.
                    For Each linhaFisc As DataRow In adblRegistrosFisc.Rows

                        ' A null itensserv becomes an empty string before the lookups.
                        astrItensServicoFisc = IIf(IsDBNull(linhaFisc("itensserv")) = True, "", linhaFisc("itensserv"))

                        ' Each call passes one item code and an empty third argument, and its
                        ' result fills one note value.
                        adblConsumoFN = BuscaValorItem(astrItensServicoFisc, "0302010010", "")
                        adblTariConFN = BuscaValorItem(astrItensServicoFisc, "0302010011", "")

                        adblConsumoFFN = BuscaValorItem(astrItensServicoFisc, "0302020010", "")
                        adblTariConFFN = BuscaValorItem(astrItensServicoFisc, "0302020011", "")

                        adblTariBanFN = BuscaValorItem(astrItensServicoFisc, "0302120010", "")
                        adblTariBanFFN = BuscaValorItem(astrItensServicoFisc, "0302120011", "")

                        adblDemandaPN = BuscaValorItem(astrItensServicoFisc, "0302010021", "")
                        adblTariDemPN = BuscaValorItem(astrItensServicoFisc, "0302010025", "")

                        adblDemandaFN = BuscaValorItem(astrItensServicoFisc, "0302020021", "")
                        adblTariDemFN = BuscaValorItem(astrItensServicoFisc, "0302020023", "")

                        adblReativoPN = BuscaValorItem(astrItensServicoFisc, "0302010013", "")
                        adblTariReaPN = BuscaValorItem(astrItensServicoFisc, "0302010014", "")

                        adblReativoFN = BuscaValorItem(astrItensServicoFisc, "0302020013", "")
                        adblTariReaFN = BuscaValorItem(astrItensServicoFisc, "0302020014", "")

                    Next 'LINHA DA NOTA
                End If

                ' Each difference is Truncate(quantity × tariff, 2) minus a value from the note.
                ' For example, a product of 50 against a note value of 30 gives 20, a charge,
                ' while a note value of 55 gives -5, a refund.
                adblDMDifConsNota = Truncate((adblConsumoP * adblTariConP), 2) - adblConsumoFFN
                ' Both operands are Double, so a zero adblCoefTribIcms yields Infinity or NaN
                ' rather than an exception. Negative differences lower BaseICMS.
                BaseICMS += Calc_ICMS(adblDMDifConsNota / adblCoefTribIcms, astrUf, idblAliqICMS, 5)
                ' The difference passes through VB6.Format with two decimals and is implicitly
                ' converted back when added, so the total receives the formatted amount rather
                ' than the raw double.
                adblValorTotalFatura += VB6.Format(adblDMDifConsNota, "#,##0.00")

                ' The same three steps repeat for the other seven differences, in the order the
                ' output blocks below follow.
                adblDFDifConsNota = Truncate((adblConsumoF * adblTariConF), 2) - adblTariConFFN
                BaseICMS += Calc_ICMS(adblDFDifConsNota / adblCoefTribIcms, astrUf, idblAliqICMS, 5)
                adblValorTotalFatura += VB6.Format(adblDFDifConsNota, "#,##0.00")

                adblDMDifBandNota = Truncate((adblConsumoP * adblTariBanP), 2) - adblTariBanFN
                BaseICMS += Calc_ICMS(adblDMDifBandNota / adblCoefTribIcms, astrUf, idblAliqICMS, 5)
                adblValorTotalFatura += VB6.Format(adblDMDifBandNota, "#,##0.00")

                adblDFDifBandNota = Truncate((adblConsumoF * adblTariBanF), 2) - adblTariBanFFN
                BaseICMS += Calc_ICMS(adblDFDifBandNota / adblCoefTribIcms, astrUf, idblAliqICMS, 5)
                adblValorTotalFatura += VB6.Format(adblDFDifBandNota, "#,##0.00")

                adblDMDifDemaNota = Truncate((adblDemandaP * adblTariDemP), 2) - adblDemandaFN
                BaseICMS += Calc_ICMS(adblDMDifDemaNota / adblCoefTribIcms, astrUf, idblAliqICMS, 5)
                adblValorTotalFatura += VB6.Format(adblDMDifDemaNota, "#,##0.00")

                adblDFDifDemaNota = Truncate((adblDemandaF * adblTariDemF), 2) - adblTariDemFN
                BaseICMS += Calc_ICMS(adblDFDifDemaNota / adblCoefTribIcms, astrUf, idblAliqICMS, 5)
                adblValorTotalFatura += VB6.Format(adblDFDifDemaNota, "#,##0.00")

                adblDMDifReatNota = Truncate((adblReativoP * adblTariReaP), 2) - adblReativoFN
                BaseICMS += Calc_ICMS(adblDMDifReatNota / adblCoefTribIcms, astrUf, idblAliqICMS, 5)
                adblValorTotalFatura += VB6.Format(adblDMDifReatNota, "#,##0.00")

                adblDFDifReatNota = Truncate((adblReativoF * adblTariReaF), 2) - adblTariReaFN
                BaseICMS += Calc_ICMS(adblDFDifReatNota / adblCoefTribIcms, astrUf, idblAliqICMS, 5)
                adblValorTotalFatura += VB6.Format(adblDFDifReatNota, "#,##0.00")

                ' All eight tax and total additions above run whatever the sign, including zero;
                ' only grid and Item_Fatura output is skipped for a zero difference. The labels
                ' chain, so each skip lands on the next block's check.
                If (adblDMDifConsNota = 0) Then
                    GoTo proxima1
                End If
                ' Chooses the description form. When the rounded quantities differ, it shows
                ' quantity minus note quantity times tariff; otherwise it shows quantity times
                ' tariff minus a note value. With quantity 120, note quantity 100 and tariff 0.5,
                ' the first form reads " (120-100x0.5 mm/yyyy)".
                If ((Arredondar(adblConsumoP, 2) - Arredondar(adblConsumoFN, 2)) <> 0) Then
                    ' anomes_ref holds year then month, so Right 2 and Left 4 rewrite a value
                    ' yyyymm as mm/yyyy.
                    astrDesc = " (" & Arredondar(adblConsumoP, 2) & "-" & Arredondar(adblConsumoFN, 2) & "x" & adblTariConP & " " & Strings.Right(aintMesAno, 2) & "/" & Strings.Left(aintMesAno, 4) & ")"
                Else
                    astrDesc = " (" & Arredondar(adblConsumoP, 2) & "x" & adblTariConP & "-" & Arredondar(adblConsumoFFN, 2) & " " & Strings.Right(aintMesAno, 2) & "/" & Strings.Left(aintMesAno, 4) & ")"
                End If
                ' Non-negative differences get a COB label and negative ones a DEV label; zero
                ' never gets this far.
                astrNota_Item = IIf(adblDMDifConsNota >= 0, "COB.DIF.CON.P", "DEV.DIF.CON.P")
                ' The grid line carries the quantity difference and the money difference, with
                ' row_grid passed along from the caller.
                Call AdicionaGridItem(row_grid, "0302020010", astrNota_Item, adblConsumoP - adblConsumoFN, adblDMDifConsNota, astrDesc, "S")
                ' Appends code?quantity$; to Item_Fatura. Commas become dots, so a quantity
                ' rendered as 12,5 is written 12.5. The code written here is not the one given to
                ' the grid line above.
                Item_Fatura = Trim(Item_Fatura & "0302011010?" & Replace(adblConsumoP - adblConsumoFN, ",", ".") & "$;")
proxima1:
                If (adblDFDifConsNota = 0) Then
                    GoTo proxima2
                End If
                If ((Arredondar(adblConsumoF, 2) - Arredondar(adblTariConFN, 2)) <> 0) Then
                    astrDesc = " (" & Arredondar(adblConsumoF, 2) & "-" & Arredondar(adblTariConFN, 2) & "x" & adblTariConF & " " & Strings.Right(aintMesAno, 2) & "/" & Strings.Left(aintMesAno, 4) & ")"
                Else
                    astrDesc = " (" & Arredondar(adblConsumoF, 2) & "x" & adblTariConF & "-" & Arredondar(adblTariConFFN, 2) & " " & Strings.Right(aintMesAno, 2) & "/" & Strings.Left(aintMesAno, 4) & ")"
                End If
                ' Uses > 0 where the other blocks use >= 0. A zero difference has already jumped
                ' to proxima2, so both tests pick the same label.
                astrNota_Item = IIf(adblDFDifConsNota > 0, "COB.DIF.CON.FP", "DEV.DIF.CON.FP")
                Call AdicionaGridItem(row_grid, "0302020011", astrNota_Item, adblConsumoF - adblTariConFN, adblDFDifConsNota, astrDesc, "S")
                Item_Fatura = Trim(Item_Fatura & "0302011011?" & Replace(adblConsumoF - adblTariConFN, ",", ".") & "$;")
proxima2:
                ' Band lines reuse the peak consumption quantities for the quantity and
                ' description, with the band tariff shown in the text.
                If (adblDMDifBandNota = 0) Then
                    GoTo proxima3
                End If
                If ((Arredondar(adblConsumoP, 2) - Arredondar(adblConsumoFN, 2)) <> 0) Then
                    astrDesc = " (" & Arredondar(adblConsumoP, 2) & "-" & Arredondar(adblConsumoFN, 2) & "x" & adblTariBanP & " " & Strings.Right(aintMesAno, 2) & "/" & Strings.Left(aintMesAno, 4) & ")"
                Else
                    astrDesc = " (" & Arredondar(adblConsumoP, 2) & "x" & adblTariBanP & "-" & Arredondar(adblTariBanFN, 2) & " " & Strings.Right(aintMesAno, 2) & "/" & Strings.Left(aintMesAno, 4) & ")"
                End If
                astrNota_Item = IIf(adblDMDifBandNota >= 0, "COB.DIF.BAN.P", "DEV.DIF.BAN.P")
                Call AdicionaGridItem(row_grid, "0302120010", astrNota_Item, adblConsumoP - adblConsumoFN, adblDMDifBandNota, astrDesc, "S")
                Item_Fatura = Trim(Item_Fatura & "0302111010?" & Replace(adblConsumoP - adblConsumoFN, ",", ".") & "$;")
proxima3:
                If (adblDFDifBandNota = 0) Then
                    GoTo proxima4
                End If
                If ((Arredondar(adblConsumoF, 2) - Arredondar(adblTariConFN, 2)) <> 0) Then
                    astrDesc = " (" & Arredondar(adblConsumoF, 2) & "-" & Arredondar(adblTariConFN, 2) & "x" & adblTariBanF & " " & Strings.Right(aintMesAno, 2) & "/" & Strings.Left(aintMesAno, 4) & ")"
                Else
                    astrDesc = " (" & Arredondar(adblConsumoF, 2) & "x" & adblTariBanF & "-" & Arredondar(adblTariBanFFN, 2) & " " & Strings.Right(aintMesAno, 2) & "/" & Strings.Left(aintMesAno, 4) & ")"
                End If
                astrNota_Item = IIf(adblDFDifBandNota >= 0, "COB.DIF.BAN.FP", "DEV.DIF.BAN.FP")
                Call AdicionaGridItem(row_grid, "0302120011", astrNota_Item, adblConsumoF - adblTariConFN, adblDFDifBandNota, astrDesc, "S")
                Item_Fatura = Trim(Item_Fatura & "0302111011?" & Replace(adblConsumoF - adblTariConFN, ",", ".") & "$;")
proxima4:
                ' Peak demand lines take adblDemandaP less adblDemandaPN as the quantity
                ' difference.
                If (adblDMDifDemaNota = 0) Then
                    GoTo proxima5
                End If
                If ((Arredondar(adblDemandaP, 2) - Arredondar(adblDemandaPN, 2)) <> 0) Then
                    astrDesc = " (" & Arredondar(adblDemandaP, 2) & "-" & Arredondar(adblDemandaPN, 2) & "x" & adblTariDemP & " " & Strings.Right(aintMesAno, 2) & "/" & Strings.Left(aintMesAno, 4) & ")"
                Else
                    astrDesc = " (" & Arredondar(adblDemandaP, 2) & "x" & adblTariDemP & "-" & Arredondar(adblDemandaFN, 2) & " " & Strings.Right(aintMesAno, 2) & "/" & Strings.Left(aintMesAno, 4) & ")"
                End If
                astrNota_Item = IIf(adblDMDifDemaNota >= 0, "COB.DIF.DEM.P", "DEV.DIF.DEM.P")
                Call AdicionaGridItem(row_grid, "0302020021", astrNota_Item, adblDemandaP - adblDemandaPN, adblDMDifDemaNota, astrDesc, "S")
                Item_Fatura = Trim(Item_Fatura & "0302011021?" & Replace(adblDemandaP - adblDemandaPN, ",", ".") & "$;")
proxima5:
                ' The off-peak demand quantity is adblDemandaF less adblTariDemPN. That same value
                ' goes to the description, the grid and Item_Fatura.
                If (adblDFDifDemaNota = 0) Then
                    GoTo proxima6
                End If
                If ((Arredondar(adblDemandaF, 2) - Arredondar(adblTariDemPN, 2)) <> 0) Then
                    astrDesc = " (" & Arredondar(adblDemandaF, 2) & "-" & Arredondar(adblTariDemPN, 2) & "x" & adblTariDemF & " " & Strings.Right(aintMesAno, 2) & "/" & Strings.Left(aintMesAno, 4) & ")"
                Else
                    astrDesc = " (" & Arredondar(adblDemandaF, 2) & "x" & adblTariDemF & "-" & Arredondar(adblTariDemFN, 2) & " " & Strings.Right(aintMesAno, 2) & "/" & Strings.Left(aintMesAno, 4) & ")"
                End If
                astrNota_Item = IIf(adblDFDifDemaNota >= 0, "COB.DIF.DEM.FP", "DEV.DIF.DEM.FP")
                Call AdicionaGridItem(row_grid, "0302020023", astrNota_Item, adblDemandaF - adblTariDemPN, adblDFDifDemaNota, astrDesc, "S")
                Item_Fatura = Trim(Item_Fatura & "0302011023?" & Replace(adblDemandaF - adblTariDemPN, ",", ".") & "$;")
proxima6:
                ' Reactive lines follow the same pattern, with adblReativoPN as the note quantity.
                If (adblDMDifReatNota = 0) Then
                    GoTo proxima7
                End If
                If ((Arredondar(adblReativoP, 2) - Arredondar(adblReativoPN, 2)) <> 0) Then
                    astrDesc = " (" & Arredondar(adblReativoP, 2) & "-" & Arredondar(adblReativoPN, 2) & "x" & adblTariReaP & " " & Strings.Right(aintMesAno, 2) & "/" & Strings.Left(aintMesAno, 4) & ")"
                Else
                    astrDesc = " (" & Arredondar(adblReativoP, 2) & "x" & adblTariReaP & "-" & Arredondar(adblReativoFN, 2) & " " & Strings.Right(aintMesAno, 2) & "/" & Strings.Left(aintMesAno, 4) & ")"
                End If
                astrNota_Item = IIf(adblDMDifReatNota >= 0, "COB.DIF.REA.P", "DEV.DIF.REA.P")
                Call AdicionaGridItem(row_grid, "0302020013", astrNota_Item, adblReativoP - adblReativoPN, adblDMDifReatNota, astrDesc, "S")
                Item_Fatura = Trim(Item_Fatura & "0302011013?" & Replace(adblReativoP - adblReativoPN, ",", ".") & "$;")
proxima7:
                ' Last block of the row; after it control reaches proxima8 and moves to the next
                ' devolution row.
                If (adblDFDifReatNota = 0) Then
                    GoTo proxima8
                End If
                If ((Arredondar(adblReativoF, 2) - Arredondar(adblTariReaPN, 2)) <> 0) Then
                    astrDesc = " (" & Arredondar(adblReativoF, 2) & "-" & Arredondar(adblTariReaPN, 2) & "x" & adblTariReaF & " " & Strings.Right(aintMesAno, 2) & "/" & Strings.Left(aintMesAno, 4) & ")"
                Else
                    astrDesc = " (" & Arredondar(adblReativoF, 2) & "x" & adblTariReaF & "-" & Arredondar(adblTariReaFN, 2) & " " & Strings.Right(aintMesAno, 2) & "/" & Strings.Left(aintMesAno, 4) & ")"
                End If
                astrNota_Item = IIf(adblDFDifReatNota >= 0, "COB.DIF.REA.FP", "DEV.DIF.REA.FP")
                Call AdicionaGridItem(row_grid, "0302020014", astrNota_Item, adblReativoF - adblTariReaPN, adblDFDifReatNota, astrDesc, "S")
                Item_Fatura = Trim(Item_Fatura & "0302011014?" & Replace(adblReativoF - adblTariReaPN, ",", ".") & "$;")
proxima8:
            Next 'proxima linha de cobrança devolução
            '============================================================================================
        Catch ex As Exception
            ' Throw without an argument keeps the original stack trace. Anything already added to
            ' BaseICMS, the total, the grid or Item_Fatura before the failure stays in place.
            Throw
        End Try
    End Sub
#End Region

#End Region

End Class
