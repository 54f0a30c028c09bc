' Recomputes a yearly continuity indicator for one account from its stored monthly indicators and,
' when a form flag is set, records the resulting charge. CalcularAnual_IP first deletes any
' earlier annual record for the key and sums up to twelve monthly records. It then derives the DIC
' and FIC amounts above their goals, nets out amounts already charged month by month, caps them
' and inserts the new annual record. Last, it replaces the charge entries for the reference with
' one entry for the larger of the two amounts. A failure at any stage stops the method without
' undoing earlier steps.
Imports dalmera.ENTIDADE
Imports dalmera.BLL
Imports dalmera.BLL.Repositorio
Imports System.ComponentModel
Imports System.Globalization
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared


Partial Friend Class frmIndicadorContinuidade
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' astrMesAno is read as two month digits followed by four year digits. adblMetaADec and
    ''' adblMetaAFec are stored in the annual record and passed to the goal lookup. alngTabInd
    ''' chooses the cap multiplier. alngConsId and alngUnidId are copied only into the charge entry.
    ''' </summary>
    Private Sub CalcularAnual_IP(ByVal astrMesAno As String, ByVal astrZona As String, ByVal astrLivro As String, ByVal astrConta As String, ByVal alngConsId As Integer, ByVal alngUnidId As Integer, ByVal astrGrupo As String, ByVal alngTabInd As Integer, ByVal adblMetaADec As Double, ByVal adblMetaAFec As Double, ByVal adbltensao As Double)

        Dim lstrCondicao, lstrReferencia As String
        ' Index 0 of both arrays is never used. Positions 1 to 12 hold each monthly record's VDIC
        ' and VFIC, in the order the repository returns them.
        Dim ldblCompMedio, ldblVParcelaDic(), ldblVParcelaFic(), ldblTruncado As Double
        ReDim ldblVParcelaDic(12), ldblVParcelaFic(12)
        Dim ldblRDEC, ldblRFEC, ldblRDIC, ldblRFIC, ldblDIC, ldblFIC, ldblMetaFic, ldblMetaDic As Double
        Dim lintInt As Short
        Dim ldblDicCalculadoMensal, ldblFicCalculadoMensal As Double
        Dim ldblFicLimiteMensal, ldblDicLimiteMensal As Double
        Dim lintAnoRes As Integer
        ' Declared As Object, so Count and the For Each below are resolved at run time against
        ' whatever Select returns.
        Dim objListaIndicador As Object
        Dim EntIndicador As New entidadeIndicador
        Dim RepIndicador As New repositorioIndicador
        Dim EntSobreTaxa As New entidadeSobreTaxa

        Try

            ' Reorders the reference into a year-month number, for example "122024" becomes
            ' 202412.
            lintAnoRes = Convert.ToInt32(Microsoft.VisualBasic.Right(astrMesAno, 4) & Microsoft.VisualBasic.Left(astrMesAno, 2))

            ' TRAZER FIC DIC METAS

            BuscaDicFicDmic(4, adblMetaADec, ldblMetaDic, 0, 0, "A", 0)
            ' The two calls fetch the DIC and FIC goals separately. ldblMetaDic and ldblMetaFic,
            ' the divisors used below, are set nowhere else in this method.
            BuscaDicFicDmic(4, adblMetaAFec, 0, ldblMetaFic, 0, "A", 0)

            ldblCompMedio = 0
            ldblRDEC = 0
            ldblRFEC = 0
            ldblRDIC = 0
            ldblRFIC = 0

            EntIndicador.MESANOREF = astrMesAno
            EntIndicador.ZONA = astrZona
            EntIndicador.LIVRO = astrLivro
            EntIndicador.CONTA = astrConta
            EntIndicador.GRUPO = UCase(astrGrupo)
            EntIndicador.TIPO = "A"

            ' Removing the stored annual record for the same key first lets a rerun replace it.
            If Not lDelete_1(EntIndicador) Then
                MessageBox.Show("Indicador não pode ser excluído!", "Confirmação de Exclusão", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            EntIndicador.ZONA = astrZona
            EntIndicador.LIVRO = astrLivro
            EntIndicador.CONTA = astrConta
            ' The search passes lintAnoRes minus 11 and lintAnoRes as its two bounds, so for
            ' 202412 it covers 202401 to 202412. GRUPO keeps the value set above.
            EntIndicador.MESANOREF = Convert.ToString(lintAnoRes - 11)
            EntIndicador.MESANO = Convert.ToString(lintAnoRes)
            EntIndicador.TIPO = "M"
            objListaIndicador = RepIndicador.Select(EntIndicador)

            ' With no monthly records every sum and amount stays zero, and an annual record of
            ' zeros is still written below.
            If objListaIndicador.Count > 0 Then
                lintInt = 1

                ' lintInt was just set to 1, so this test always passes; the loop itself puts no
                ' upper limit on lintInt.
                If lintInt <= 12 Then

                    For Each EntIndicadorMensal As entidadeIndicador In objListaIndicador

                        ' Null database values count as zero in every sum and monthly amount.
                        ldblCompMedio = ldblCompMedio + Convert.ToDouble(IIf(IsDBNull(EntIndicadorMensal.VCM), 0, EntIndicadorMensal.VCM))
                        ' A thirteenth record would index past position 12 and raise an exception
                        ' that lands in the Catch.
                        ldblVParcelaDic(lintInt) = Convert.ToDouble(IIf(IsDBNull(EntIndicadorMensal.VDIC), 0, EntIndicadorMensal.VDIC))
                        ldblVParcelaFic(lintInt) = Convert.ToDouble(IIf(IsDBNull(EntIndicadorMensal.VFIC), 0, EntIndicadorMensal.VFIC))
                        ldblRDEC = ldblRDEC + Convert.ToDouble(IIf(IsDBNull(EntIndicadorMensal.RDEC), 0, EntIndicadorMensal.RDEC))
                        ldblRFEC = ldblRFEC + Convert.ToDouble(IIf(IsDBNull(EntIndicadorMensal.RFEC), 0, EntIndicadorMensal.RFEC))
                        ldblRDIC = ldblRDIC + Convert.ToDouble(IIf(IsDBNull(EntIndicadorMensal.RDIC), 0, EntIndicadorMensal.RDIC))
                        ldblRFIC = ldblRFIC + Convert.ToDouble(IIf(IsDBNull(EntIndicadorMensal.RFIC), 0, EntIndicadorMensal.RFIC))

                        lintInt = lintInt + 1

                    Next

                End If

                ' Divides by 12 however many records were found: six months of 100 each give 600 /
                ' 12 = 50.
                ldblCompMedio = moduleGlobal.Arredondar((ldblCompMedio) / 12, 2)

                ' The ratio minus one is positive only when the realized DIC exceeds its goal.
                ' Multiplying back by the goal and the average gives (RDIC - goal) times the
                ' average. Example: RDIC 30, goal 20 and average 50 give 0.5, then 0.5 * 20 * 50 =
                ' 500.
                ldblDicCalculadoMensal = ldblRDIC / ldblMetaDic - 1

                If ldblDicCalculadoMensal > 0 Then
                    ldblDicCalculadoMensal = Truncate(ldblDicCalculadoMensal * ldblMetaDic * ldblCompMedio, 2)
                Else
                    ldblDicCalculadoMensal = 0
                End If

                ' Same rule for FIC against its own goal.
                ldblFicCalculadoMensal = ldblRFIC / ldblMetaFic - 1
                If ldblFicCalculadoMensal > 0 Then
                    ldblFicCalculadoMensal = Truncate(ldblFicCalculadoMensal * ldblMetaFic * ldblCompMedio, 2)
                Else
                    ldblFicCalculadoMensal = 0
                End If

                If ldblDicCalculadoMensal > 0 Then
                    ' Both branches subtract the same sum of the twelve monthly amounts already
                    ' charged and floor the result at zero. Any month above zero therefore
                    ' triggers subtraction of the full sum; with no month above zero nothing is
                    ' subtracted. Example: 500 minus monthly amounts of 100 and 50 leaves 350.
                    If ldblVParcelaDic(1) > 0 And ldblVParcelaDic(2) > 0 And ldblVParcelaDic(3) > 0 And ldblVParcelaDic(4) > 0 And ldblVParcelaDic(5) > 0 And ldblVParcelaDic(6) > 0 And ldblVParcelaDic(7) > 0 And ldblVParcelaDic(8) > 0 And ldblVParcelaDic(9) > 0 And ldblVParcelaDic(10) > 0 And ldblVParcelaDic(11) > 0 And ldblVParcelaDic(12) > 0 Then
                        ldblDicCalculadoMensal = ldblDicCalculadoMensal - (ldblVParcelaDic(1) + ldblVParcelaDic(2) + ldblVParcelaDic(3) + ldblVParcelaDic(4) + ldblVParcelaDic(5) + ldblVParcelaDic(6) + ldblVParcelaDic(7) + ldblVParcelaDic(8) + ldblVParcelaDic(9) + ldblVParcelaDic(10) + ldblVParcelaDic(11) + ldblVParcelaDic(12))
                        If ldblDicCalculadoMensal <= 0 Then
                            ldblDicCalculadoMensal = 0
                        End If
                    ElseIf ldblVParcelaDic(1) > 0 Or ldblVParcelaDic(2) > 0 Or ldblVParcelaDic(3) > 0 Or ldblVParcelaDic(4) > 0 Or ldblVParcelaDic(5) > 0 Or ldblVParcelaDic(6) > 0 Or ldblVParcelaDic(7) > 0 Or ldblVParcelaDic(8) > 0 Or ldblVParcelaDic(9) > 0 Or ldblVParcelaDic(10) > 0 Or ldblVParcelaDic(11) > 0 Or ldblVParcelaDic(12) > 0 Then
                        ldblDicCalculadoMensal = ldblDicCalculadoMensal - (ldblVParcelaDic(1) + ldblVParcelaDic(2) + ldblVParcelaDic(3) + ldblVParcelaDic(4) + ldblVParcelaDic(5) + ldblVParcelaDic(6) + ldblVParcelaDic(7) + ldblVParcelaDic(8) + ldblVParcelaDic(9) + ldblVParcelaDic(10) + ldblVParcelaDic(11) + ldblVParcelaDic(12))
                        If ldblDicCalculadoMensal <= 0 Then
                            ldblDicCalculadoMensal = 0
                        End If
                    End If

                    ' Caps the amount at the average times 20 when alngTabInd is 1, and times 120
                    ' otherwise. With an average of 50 and table 1 the ceiling is 1000, so 350
                    ' passes unchanged.
                    If ldblDicCalculadoMensal > ldblCompMedio * IIf(alngTabInd = 1, 20, 120) Then
                        ldblDicCalculadoMensal = CDbl(ldblCompMedio * IIf(alngTabInd = 1, 20, 120))
                    End If

                End If

                ' FIC is netted and capped by the same steps and with the same multiplier as DIC.
                If ldblFicCalculadoMensal > 0 Then
                    If ldblVParcelaFic(1) > 0 And ldblVParcelaFic(2) > 0 And ldblVParcelaFic(3) > 0 And ldblVParcelaFic(4) > 0 And ldblVParcelaFic(5) > 0 And ldblVParcelaFic(6) > 0 And ldblVParcelaFic(7) > 0 And ldblVParcelaFic(8) > 0 And ldblVParcelaFic(9) > 0 And ldblVParcelaFic(10) > 0 And ldblVParcelaFic(11) > 0 And ldblVParcelaFic(12) > 0 Then
                        ldblFicCalculadoMensal = ldblFicCalculadoMensal - (ldblVParcelaFic(1) + ldblVParcelaFic(2) + ldblVParcelaFic(3) + ldblVParcelaFic(4) + ldblVParcelaFic(5) + ldblVParcelaFic(6) + ldblVParcelaFic(7) + ldblVParcelaFic(8) + ldblVParcelaFic(9) + ldblVParcelaFic(10) + ldblVParcelaFic(11) + ldblVParcelaFic(12))
                        If ldblFicCalculadoMensal <= 0 Then
                            ldblFicCalculadoMensal = 0
                        End If
                    ElseIf ldblVParcelaFic(1) > 0 Or ldblVParcelaFic(2) > 0 Or ldblVParcelaFic(3) > 0 Or ldblVParcelaFic(4) > 0 Or ldblVParcelaFic(5) > 0 Or ldblVParcelaFic(6) > 0 Or ldblVParcelaFic(7) > 0 Or ldblVParcelaFic(8) > 0 Or ldblVParcelaFic(9) > 0 Or ldblVParcelaFic(10) > 0 Or ldblVParcelaFic(11) > 0 Or ldblVParcelaFic(12) > 0 Then
                        ldblFicCalculadoMensal = ldblFicCalculadoMensal - (ldblVParcelaFic(1) + ldblVParcelaFic(2) + ldblVParcelaFic(3) + ldblVParcelaFic(4) + ldblVParcelaFic(5) + ldblVParcelaFic(6) + ldblVParcelaFic(7) + ldblVParcelaFic(8) + ldblVParcelaFic(9) + ldblVParcelaFic(10) + ldblVParcelaFic(11) + ldblVParcelaFic(12))
                        If ldblFicCalculadoMensal <= 0 Then
                            ldblFicCalculadoMensal = 0
                        End If
                    End If

                    If ldblFicCalculadoMensal > ldblCompMedio * IIf(alngTabInd = 1, 20, 120) Then
                        ldblFicCalculadoMensal = CDbl(ldblCompMedio * IIf(alngTabInd = 1, 20, 120))
                    End If

                End If

            End If


            ' Key fields are set again because the annual record must carry TIPO A and the
            ' original reference, not the window bounds used for the monthly search. MESANO comes
            ' from the text box txtMesAnoFat.
            EntIndicador.TIPO = "A"
            EntIndicador.MESANO = txtMesAnoFat.Text
            EntIndicador.MESANOREF = astrMesAno
            EntIndicador.GRUPO = UCase(astrGrupo)
            EntIndicador.ZONA = astrZona
            EntIndicador.LIVRO = astrLivro
            EntIndicador.CONTA = astrConta
            ' Each value is formatted with the invariant culture and parsed back with it, so a
            ' comma decimal separator from regional settings never reaches the parse.
            EntIndicador.MDEC = Convert.ToDouble(Replace(Convert.ToString(adblMetaADec, CultureInfo.InvariantCulture), ",", "."), CultureInfo.InvariantCulture)
            EntIndicador.MFEC = Convert.ToDouble(Replace(Convert.ToString(adblMetaAFec, CultureInfo.InvariantCulture), ",", "."), CultureInfo.InvariantCulture)
            EntIndicador.MDIC = Convert.ToDouble(Replace(Convert.ToString(ldblMetaDic, CultureInfo.InvariantCulture), ",", "."), CultureInfo.InvariantCulture)
            EntIndicador.MFIC = Convert.ToDouble(Replace(Convert.ToString(ldblMetaFic, CultureInfo.InvariantCulture), ",", "."), CultureInfo.InvariantCulture)
            ' The DMIC and DICRI goal, realized and value fields are all written as zero in the
            ' annual record.
            EntIndicador.MDMIC = Convert.ToDouble(Replace(Convert.ToString(0), ",", "."))
            EntIndicador.MDICRI = Convert.ToDouble(Replace(Convert.ToString(0), ",", "."))
            EntIndicador.RDEC = Convert.ToDouble(Replace(Convert.ToString(ldblRDEC, CultureInfo.InvariantCulture), ",", "."), CultureInfo.InvariantCulture)
            EntIndicador.RFEC = Convert.ToDouble(Replace(Convert.ToString(ldblRFEC, CultureInfo.InvariantCulture), ",", "."), CultureInfo.InvariantCulture)
            EntIndicador.RDIC = Convert.ToDouble(Replace(Convert.ToString(ldblRDIC, CultureInfo.InvariantCulture), ",", "."), CultureInfo.InvariantCulture)
            EntIndicador.RFIC = Convert.ToDouble(Replace(Convert.ToString(ldblRFIC, CultureInfo.InvariantCulture), ",", "."), CultureInfo.InvariantCulture)
            EntIndicador.RDMIC = Convert.ToDouble(Replace(Convert.ToString(0), ",", "."))
            EntIndicador.RDICRI = Convert.ToDouble(Replace(Convert.ToString(0), ",", "."))
            EntIndicador.VDIC = Convert.ToDouble(Replace(Convert.ToString(ldblDicCalculadoMensal, CultureInfo.InvariantCulture), ",", "."), CultureInfo.InvariantCulture)
            EntIndicador.VFIC = Convert.ToDouble(Replace(Convert.ToString(ldblFicCalculadoMensal, CultureInfo.InvariantCulture), ",", "."), CultureInfo.InvariantCulture)
            EntIndicador.VDMIC = Convert.ToDouble(Replace(Convert.ToString(0), ",", "."))
            EntIndicador.VDICRI = Convert.ToDouble(Replace(Convert.ToString(0), ",", "."))
            EntIndicador.VCM = Convert.ToDouble(Replace(Convert.ToString(ldblCompMedio, CultureInfo.InvariantCulture), ",", "."), CultureInfo.InvariantCulture)

            ' Failure here stops before any charge entry is touched, but the deletion above stays
            ' in effect.
            If Not lInsert_1(EntIndicador) Then
                MessageBox.Show("Indicador não pode ser inserido!", "Confirmação de Alteração", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            ' Earlier charges of both codes for this reference are removed first, so reruns do
            ' not stack charges.
            If vstrFlgRessarcimento = "S" AndAlso Not lDeleteSobreTaxas(astrZona, astrLivro, astrConta, astrMesAno, "9070000033", "9070000036") Then
                ' The annual record is already inserted at this point. A failed deletion leaves
                ' without a message and without writing a charge.
                Exit Sub
            End If

            ldblTruncado = 0
            lstrCondicao = ""

            ' Only the larger of the two amounts becomes a charge, and a tie goes to the DIC code.
            ' For DIC 350 and FIC 200 the entry is 9070000033 with a value of 350.
            If ldblDicCalculadoMensal >= ldblFicCalculadoMensal Then
                lstrCondicao = "9070000033"
                ldblTruncado = ldblDicCalculadoMensal
            ElseIf ldblFicCalculadoMensal > ldblDicCalculadoMensal Then
                lstrCondicao = "9070000036"
                ldblTruncado = ldblFicCalculadoMensal
            End If

            ' When both amounts are zero, no charge is written.
            If ldblTruncado > 0 Then

                ' Unless the flag is S, the amounts are kept only in the annual record and no
                ' charge entry is written.
                If vstrFlgRessarcimento = "S" Then

                    EntSobreTaxa.ZONA = astrZona
                    EntSobreTaxa.LIVRO = astrLivro
                    EntSobreTaxa.CONTA = astrConta
                    EntSobreTaxa.CONS_ID = alngConsId
                    EntSobreTaxa.UNID_ID = alngUnidId
                    EntSobreTaxa.CODIGO = lstrCondicao
                    ' The charge value uses the same invariant round trip as the indicator fields.
                    ' REFERENCIA matches the reference passed to the deletion above.
                    EntSobreTaxa.VALOR = Convert.ToDouble(Replace(Convert.ToString(ldblTruncado, CultureInfo.InvariantCulture), ",", "."), CultureInfo.InvariantCulture)
                    EntSobreTaxa.REFERENCIA = astrMesAno

                    If Not lInsert(EntSobreTaxa) Then
                        MessageBox.Show("Sobre Taxa não pode ser inserido!", "Confirmação de Alteração", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If

                End If

            End If

        Catch ex As Exception
            ' Err.Description carries the message of the caught exception. Nothing done before the
            ' failure is reversed.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: CalcularAnual_IP" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

End Class
