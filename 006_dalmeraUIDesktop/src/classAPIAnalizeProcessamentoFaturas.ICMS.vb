' Computes the ICMS tax for the invoice being processed from two instance bases, doubleTotalBICMS
' and doubleTotalBICMS1. Rates come from Aliquota_ICMS and depend on the first character of the
' class ("9", "5" or other) and on whether consumption reaches a limit. The limits and billing
' date are read from instance fields when stringLocalProjeto is "API", or from frmVerifContaGBNovo
' when it is "FORM". Each tax is rounded to 2 decimals and added to doubleTotalNota, which must
' already hold the invoice total because it is accumulated rather than replaced. doubleBaseICMS
' and doubleValorICMS are then set, and grid items are emitted for SP and SC companies.
Imports dalmera.UI.Desktop.ModuloGlobal
Imports MetroFramework

Imports dalmera.BLL
Imports dalmera.Utils

Partial Public Class classAPIAnalizeProcessamentoFaturas

    Private Sub CalcICMS(ByVal astrUf As String, ByVal adblConsumo As Double, ByVal astrIERural As String, ByVal astrClasse As String, ByVal astrIsentoICMS As String)
        Dim ldblTotalBICMS As Double
        Dim ldblTotalBICMS1 As Double
        Dim ldblAliqICMS As Double
        Dim ldblAliqICMS1 As Double
        Dim ldblICMS As Double
        Dim ldblICMS2 As Double
        Dim integerLimiteResidencial_ As Integer
        Dim integerLimiteRural_ As Integer


        Try
            ldblTotalBICMS = Me.doubleTotalBICMS  'ICMS Normal
            ldblTotalBICMS1 = Me.doubleTotalBICMS1 'ICMS Rural

            ' Every rate and tax starts at zero, so any branch that skips a calculation leaves
            ' that part at 0 in the totals and grid.
            ldblICMS = 0
            ldblICMS2 = 0
            ldblAliqICMS = 0
            ldblAliqICMS1 = 0

            ' If stringLocalProjeto is neither "API" nor "FORM", both limits keep the Integer
            ' default of 0 and no rate call below runs, so all taxes stay 0.
            If stringLocalProjeto.ToUpper = "API" Then
                integerLimiteResidencial_ = Me.integerLimiteResidencial
                integerLimiteRural_ = Me.integerLimiteRural
            ElseIf stringLocalProjeto.ToUpper = "FORM" Then
                integerLimiteResidencial_ = Me.frmVerifContaGBNovo.ilngLimRes
                integerLimiteRural_ = Me.frmVerifContaGBNovo.ilngLimRur
            End If

            ' For class "9" at or above the residential limit, the second base is taxed at the
            ' rate for the real consumption and the first base at the rate for the limit. For
            ' example, with a limit of 150 and consumption of 200, Aliquota_ICMS gets 200 for
            ' ldblAliqICMS1 and 150 for ldblAliqICMS.
            If (Left(astrClasse, 1)) = "9" Then
                If adblConsumo >= integerLimiteResidencial_ Then
                    If stringLocalProjeto.ToUpper = "API" Then
                        ldblAliqICMS1 = Aliquota_ICMS(astrUf, adblConsumo, astrClasse, dateFaturamento, astrIsentoICMS)
                        ldblAliqICMS = Aliquota_ICMS(astrUf, integerLimiteResidencial_, astrClasse, dateFaturamento, astrIsentoICMS)
                    ElseIf stringLocalProjeto.ToUpper = "FORM" Then
                        ldblAliqICMS1 = Aliquota_ICMS(astrUf, adblConsumo, astrClasse, Me.frmVerifContaGBNovo.dtp_Faturamento_Normal_Data_Faturamento.Value, astrIsentoICMS)
                        ldblAliqICMS = Aliquota_ICMS(astrUf, integerLimiteResidencial_, astrClasse, Me.frmVerifContaGBNovo.dtp_Faturamento_Normal_Data_Faturamento.Value, astrIsentoICMS)
                    End If

                    ldblICMS = Arredondar(ldblTotalBICMS1 * (ldblAliqICMS1 / 100), 2)
                    ldblICMS2 = Arredondar(ldblTotalBICMS * (ldblAliqICMS / 100), 2)
                Else
                    If stringLocalProjeto.ToUpper = "API" Then
                        ldblAliqICMS = Aliquota_ICMS(astrUf, adblConsumo, astrClasse, dateFaturamento, astrIsentoICMS)
                    ElseIf stringLocalProjeto.ToUpper = "FORM" Then
                        ldblAliqICMS = Aliquota_ICMS(astrUf, adblConsumo, astrClasse, Me.frmVerifContaGBNovo.dtp_Faturamento_Normal_Data_Faturamento.Value, astrIsentoICMS)
                    End If

                    ldblICMS2 = Arredondar(ldblTotalBICMS * (ldblAliqICMS / 100), 2)
                    ' When the second base is zero, ldblAliqICMS1 and ldblICMS stay 0 and no rate
                    ' lookup is made.
                    If ldblTotalBICMS1 = 0 Then
                    Else
                        ' The constant 9999999 replaces the real consumption here. Any value other
                        ' than "API" takes the form's date, and for PRITAVEX an empty string is
                        ' passed instead of astrIERural.
                        ldblAliqICMS1 = Aliquota_ICMS(astrUf, 9999999, astrClasse, If(stringLocalProjeto.ToUpper = "API", dateFaturamento, Me.frmVerifContaGBNovo.dtp_Faturamento_Normal_Data_Faturamento.Value), astrIsentoICMS, If(gstrEmpresa_Sigla = "PRITAVEX", "", astrIERural))
                        ldblICMS = Arredondar(ldblTotalBICMS1 * (ldblAliqICMS1 / 100), 2)
                    End If
                End If
            ElseIf (Left(astrClasse, 1)) = "5" Then
                If adblConsumo >= integerLimiteRural_ Then
                    If stringLocalProjeto.ToUpper = "API" Then
                        ldblAliqICMS1 = Aliquota_ICMS(astrUf, adblConsumo, astrClasse, dateFaturamento, astrIsentoICMS, If(gstrEmpresa_Sigla = "PRITAVEX", "", astrIERural))
                        ldblAliqICMS = Aliquota_ICMS(astrUf, integerLimiteRural_, astrClasse, dateFaturamento, astrIsentoICMS, If(gstrEmpresa_Sigla = "PRITAVEX", "", astrIERural))
                    ElseIf stringLocalProjeto.ToUpper = "FORM" Then
                        ldblAliqICMS1 = Aliquota_ICMS(astrUf, adblConsumo, astrClasse, Me.frmVerifContaGBNovo.dtp_Faturamento_Normal_Data_Faturamento.Value, astrIsentoICMS, If(gstrEmpresa_Sigla = "PRITAVEX", "", astrIERural))
                        ldblAliqICMS = Aliquota_ICMS(astrUf, integerLimiteRural_, astrClasse, Me.frmVerifContaGBNovo.dtp_Faturamento_Normal_Data_Faturamento.Value, astrIsentoICMS, If(gstrEmpresa_Sigla = "PRITAVEX", "", astrIERural))
                    End If

                    ldblICMS = Arredondar(ldblTotalBICMS1 * (ldblAliqICMS1 / 100), 2)
                    ldblICMS2 = Arredondar(ldblTotalBICMS * (ldblAliqICMS / 100), 2)
                Else
                    If stringLocalProjeto.ToUpper = "API" Then
                        ' In this below-limit rural path astrIERural is passed as is, with no
                        ' PRITAVEX check, unlike the other class "5" calls.
                        ldblAliqICMS = Aliquota_ICMS(astrUf, adblConsumo, astrClasse, dateFaturamento, astrIsentoICMS, astrIERural)
                    ElseIf stringLocalProjeto.ToUpper = "FORM" Then
                        ldblAliqICMS = Aliquota_ICMS(astrUf, adblConsumo, astrClasse, Me.frmVerifContaGBNovo.dtp_Faturamento_Normal_Data_Faturamento.Value, astrIsentoICMS, astrIERural)
                    End If

                    ldblICMS2 = Arredondar(ldblTotalBICMS * (ldblAliqICMS / 100), 2)
                    If ldblTotalBICMS1 = 0 Then
                    Else
                        ldblAliqICMS1 = Aliquota_ICMS(astrUf, 9999999, astrClasse, If(stringLocalProjeto.ToUpper = "API", dateFaturamento, Me.frmVerifContaGBNovo.dtp_Faturamento_Normal_Data_Faturamento.Value), astrIsentoICMS, If(gstrEmpresa_Sigla = "PRITAVEX", "", astrIERural))
                        ldblICMS = Arredondar(ldblTotalBICMS1 * (ldblAliqICMS1 / 100), 2)
                    End If
                End If
            Else
                ' Classes other than "9" and "5" tax only the first base, so ldblICMS stays 0 even
                ' when doubleTotalBICMS1 is nonzero.
                If stringLocalProjeto.ToUpper = "API" Then
                    ldblAliqICMS = Aliquota_ICMS(astrUf, adblConsumo, astrClasse, dateFaturamento, astrIsentoICMS)
                ElseIf stringLocalProjeto.ToUpper = "FORM" Then
                    ldblAliqICMS = Aliquota_ICMS(astrUf, adblConsumo, astrClasse, Me.frmVerifContaGBNovo.dtp_Faturamento_Normal_Data_Faturamento.Value, astrIsentoICMS)
                End If

                ldblICMS2 = Arredondar(ldblTotalBICMS * (ldblAliqICMS / 100), 2)
            End If

            Dim ldblICMSTotal As Double
            ' SC adds both taxes to the total. For example, a base of 100 at 25 gives 25.00 and a
            ' base of 40 at 12 gives 4.80, so 29.80 is added. Other UFs add only ldblICMS2 when it
            ' is positive (25.00 here) and otherwise add ldblICMS.
            If gstrEmpresa_UF = "SC" Then
                ldblICMSTotal = Arredondar(ldblICMS2 + ldblICMS, 2)
                ' In SC the ICMS base is the sum of both PIS/COFINS bases. Everywhere else it is
                ' only the second one.
                Me.doubleBaseICMS = Me.ldblTotalBPisCof_1 + Me.ldblTotalBPisCof_2
                Me.doubleTotalNota = Arredondar(Me.doubleTotalNota + ldblICMSTotal, 2)
            Else
                If ldblICMS2 > 0 Then
                    ldblICMSTotal = Arredondar(ldblICMS2, 2)
                Else
                    ldblICMSTotal = Arredondar(ldblICMS, 2)
                End If
                Me.doubleBaseICMS = Me.ldblTotalBPisCof_2
                Me.doubleTotalNota = Arredondar(Me.doubleTotalNota + ldblICMSTotal, 2)
            End If

            If gstrEmpresa_UF = "SP" Then
                ' A negative second base is reported as 0. Otherwise it is truncated, not rounded,
                ' to 2 decimals. The same value is reported again under 0302030015.
                AdicionaGridItem("0302030001", IIf(ldblTotalBICMS1 < 0, 0, Truncate(ldblTotalBICMS1, 2)), "", "N", "N")

                ' doubleValorICMS and the reported value both prefer ldblICMS2 and fall back to
                ' ldblICMS when it is not positive. The rate reported below follows the same rule.
                If ldblICMS2 > 0 Then
                    Me.doubleValorICMS = ldblICMS2
                    AdicionaGridItem("0302030009", ldblICMS2, "", "N", "S")
                Else
                    Me.doubleValorICMS = ldblICMS
                    AdicionaGridItem("0302030009", ldblICMS, "", "N", "S")
                End If
                If ldblAliqICMS > 0 Then
                    AdicionaGridItem("0302030002", ldblAliqICMS, "", "N", "N")
                Else
                    AdicionaGridItem("0302030002", ldblAliqICMS1, "", "N", "N")
                End If

                AdicionaGridItem("0302030015", IIf(ldblTotalBICMS1 < 0, 0, Truncate(ldblTotalBICMS1, 2)), "", "N", "N")

                If ldblICMS2 > 0 Then
                    AdicionaGridItem("0302030014", ldblICMS2, "", "S", "N")
                Else
                    AdicionaGridItem("0302030014", ldblICMS, "", "S", "N")
                End If
            ElseIf gstrEmpresa_UF = "SC" Then
                ' In SC each base, tax and rate is reported separately. Negative bases are clamped
                ' to 0 but not truncated, and the combined base and combined tax follow.
                AdicionaGridItem("0302030001", IIf(ldblTotalBICMS < 0, 0, ldblTotalBICMS), "", "N", "N")
                AdicionaGridItem("0302030009", ldblICMS2, "", "N", "S")
                AdicionaGridItem("0302030002", ldblAliqICMS, "", "N", "N")

                AdicionaGridItem("0302030003", IIf(ldblTotalBICMS1 < 0, 0, ldblTotalBICMS1), "", "N", "N")

                AdicionaGridItem("0302030010", ldblICMS, "", "N", "S")
                AdicionaGridItem("0302030013", ldblAliqICMS1, "", "N", "N")

                AdicionaGridItem("0302030015", IIf(ldblTotalBICMS < 0, 0, ldblTotalBICMS) + IIf(ldblTotalBICMS1 < 0, 0, ldblTotalBICMS1), "", "N", "N")

                AdicionaGridItem("0302030014", ldblICMS2 + ldblICMS, "", "S", "N")
                ' doubleValorICMS is set only in the SP and SC branches. For any other company UF
                ' it keeps whatever value it had before.
                Me.doubleValorICMS = ldblICMSTotal
            End If
        Catch ex As Exception
            ' The rethrow keeps the original stack trace. Changes already made to doubleTotalNota
            ' and the grid before a failure are not undone.
            Throw
        End Try
    End Sub

End Class
