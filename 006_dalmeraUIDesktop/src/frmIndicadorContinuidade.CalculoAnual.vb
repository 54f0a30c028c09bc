' Works out one consumer's annual continuity indicator for a reference month and stores it, with
' an optional surcharge. It first looks up the DIC and FIC limits, then deletes any existing
' annual ("A") row for the same reference, zone, book, account and group. Next it reads the
' monthly ("M") rows over a twelve-month window and totals their measured values. From those
' totals it derives capped annual amounts, saves the new annual row and, when the refund flag is
' "S", replaces the surcharge for that reference with a single one.
Imports System.Data
Imports System.Data.DataTable
Imports System.Data.Common
Imports MetroFramework
Imports MetroFramework.Extender
Imports MetroFramework.Forms
Imports MetroFramework.Controls

Imports System.Data.SqlClient
Imports System.Globalization

Partial Class frmIndicadorContinuidade
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each monthly row's VDIC/VFIC goes into a slot, and the RDEC/RFEC/RDIC/RFIC/VCM values are
    ''' summed. The DIC and FIC excess over the limit is each turned into money by multiplying by
    ''' the average VCM. Amounts already charged in the months are then subtracted and the result is
    ''' capped. Every error is reported in a message box instead of being raised to the caller.
    ''' </summary>
    Private Sub CalcularAnual(ByVal astrMesAno As String, _
                              ByVal astrZona As String, _
                              ByVal astrLivro As String, _
                              ByVal astrConta As String, _
                              ByVal alngConsId As Integer, _
                              ByVal alngUnidId As Integer, _
                              ByVal astrGrupo As String, _
                              ByVal alngTabInd As Integer, _
                              ByVal adblMetaADec As Double, _
                              ByVal adblMetaAFec As Double, _
                              ByVal adbltensao As Double)

        ' Both arrays hold indices 0 to 12; slot 0 stays unused and monthly rows fill slots 1 to
        ' 12 in query order, so a thirteenth row would index past the end and end in the Catch.
        Dim ldblVDICMes(12) As Double
        Dim ldblVFICMes(12) As Double

        Dim ldblRDEC As Double
        Dim ldblRFEC As Double
        Dim ldblRDIC As Double
        Dim ldblRFIC As Double
        Dim ldblRcm As Double

        Dim ldblVDICCons As Double
        Dim ldblVFICCons As Double
        Dim lintCont As Short

        ' Built as an integer of the form YYYYMM so that subtracting 11 gives the start of the
        ' window.
        Dim lintAnoFat As Integer
        Dim lvarResult As Object

        Dim lobjIndicador As New ENTIDADE.entidadeIndicador
        Dim lrepIndicador As New dalmera.BLL.Repositorio.repositorioIndicador
        Dim lentSobreTaxa As New dalmera.ENTIDADE.entidadeSobreTaxa

        ' These limits are assigned only through the BuscaDicFicDmic calls below, and later serve
        ' as divisors.
        Dim dblRdic As Double
        Dim dblRfic As Double

        Try

            ' Reads astrMesAno as MM followed by YYYY; for example, "122024" becomes "2024" & "12"
            ' = 202412.
            lintAnoFat = Convert.ToInt32(Strings.Right(astrMesAno, 4) & Strings.Left(astrMesAno, 2))

            '*******************************************************
            '* PEGA AS METAS CADASTRADAS PARA O INDICADOR DE FATURAMENTO ATUAL
            If alngTabInd = 1 Then
                ' CONSISTENCIA
                Call BuscaDicFicDmic(alngTabInd, IIf(adbltensao >= 230, 1, IIf(adbltensao >= 138, 2, IIf(adbltensao >= 69, 3, IIf(adbltensao >= 1, 4, 0)))), dblRdic, 0, 0, "A", 0)
            Else
                ' Outside table 1, the annual DEC target itself is passed as the lookup key.
                Call BuscaDicFicDmic(alngTabInd, adblMetaADec, dblRdic, 0, 0, "A", 0)
            End If

            ' For table 1 the key is a voltage class: 230 or more gives 1, 138 gives 2, 69 gives
            ' 3, from 1 up gives 4, and below 1 gives 0; for example, 13.8 gives 4.
            If alngTabInd = 1 Then
                ' CONSISTENCIA
                Call BuscaDicFicDmic(alngTabInd, IIf(adbltensao >= 230, 1, IIf(adbltensao >= 138, 2, IIf(adbltensao >= 69, 3, IIf(adbltensao >= 1, 4, 0)))), 0, dblRfic, 0, "A", 0)
            Else
                Call BuscaDicFicDmic(alngTabInd, adblMetaAFec, 0, dblRfic, 0, "A", 0)
            End If

            ldblRDEC = 0
            ldblRFEC = 0
            ldblRDIC = 0
            ldblRFIC = 0
            ldblRcm = 0

            lobjIndicador.MESANOREF = astrMesAno
            lobjIndicador.ZONA = astrZona
            lobjIndicador.LIVRO = astrLivro
            lobjIndicador.CONTA = astrConta
            lobjIndicador.GRUPO = UCase(astrGrupo)
            lobjIndicador.TIPO = "A"

            ' The old annual row is removed before the new one is inserted, so a rerun does not
            ' duplicate it; if the insert later fails, the reference is left with no annual row.
            If lDelete_1(lobjIndicador) = False Then
                MessageBox.Show("Indicador não pode ser excluído!", "Confirmação de Exclusão", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            ' Montando o Objtato para a Pesquisa pelo DtoSelection
            lobjIndicador.ZONA = astrZona
            lobjIndicador.LIVRO = astrLivro
            lobjIndicador.CONTA = astrConta
            ' Window of twelve months ending at the billing month; for example, 202412 - 11 =
            ' 202401, so the query covers 202401 to 202412.
            lobjIndicador.MESANOREF = Convert.ToString(lintAnoFat - 11)
            lobjIndicador.MESANO = Convert.ToString(lintAnoFat)
            lobjIndicador.TIPO = "M"
            ' lvarResult is typed Object, so Count and the For Each below are late-bound on
            ' whatever the repository returns.
            lvarResult = lrepIndicador.Select(lobjIndicador)

            ' With no monthly rows, every total stays 0 and the annual row is still written, with
            ' zero values.
            If lvarResult.Count > 0 Then

                lintCont = 1
                ' Modificação da parte que traz os valores de vdic, vfic e Rcm
                For Each MyIndicador As ENTIDADE.entidadeIndicador In lvarResult

                    '*******************************************************
                    '* VERIFICA AS SOBRETAXAS REFERENTE AOS INDICADORES

                    ldblRcm = ldblRcm + Convert.ToDouble(IIf(IsDBNull(MyIndicador.VCM), 0, MyIndicador.VCM))
                    ' DBNull values count as 0 in every accumulation and slot.
                    ldblVDICMes(lintCont) = Convert.ToDouble(IIf(IsDBNull(MyIndicador.VDIC), 0, MyIndicador.VDIC))
                    ldblVFICMes(lintCont) = Convert.ToDouble(IIf(IsDBNull(MyIndicador.VFIC), 0, MyIndicador.VFIC))

                    ldblRDEC = ldblRDEC + Convert.ToDouble(IIf(IsDBNull(MyIndicador.RDEC), 0, MyIndicador.RDEC))
                    ldblRFEC = ldblRFEC + Convert.ToDouble(IIf(IsDBNull(MyIndicador.RFEC), 0, MyIndicador.RFEC))

                    ldblRDIC = ldblRDIC + Convert.ToDouble(IIf(IsDBNull(MyIndicador.RDIC), 0, MyIndicador.RDIC))
                    ldblRFIC = ldblRFIC + Convert.ToDouble(IIf(IsDBNull(MyIndicador.RFIC), 0, MyIndicador.RFIC))
                    lintCont = CShort(lintCont + 1)
                Next

                ' The VCM total is always divided by 12, whatever the row count; for example, six
                ' rows summing 600 give 50.00.
                ldblRcm = Arredondar(ldblRcm / 12, 2)

                'PEGANDO A TOLERANCIA DE CONTINUIDADE POR CONSUMIDOR
                ' DIC
                ldblVDICCons = (ldblRDIC / dblRdic) - 1
                ' (RDIC / limit - 1) * limit equals RDIC - limit, so the amount is the excess over
                ' the limit times the average VCM. For example, RDIC 30, limit 20 and VCM 50 give
                ' 0.5 * 20 * 50 = 500. Double division by a zero limit does not throw.
                If ldblVDICCons > 0 Then
                    ldblVDICCons = Truncate(ldblVDICCons * dblRdic * ldblRcm, 2)
                Else
                    ldblVDICCons = 0
                End If

                ' FIC
                ldblVFICCons = (ldblRFIC / dblRfic) - 1
                ' The FIC amount uses the same excess-times-average rule as DIC, with the FIC
                ' total and limit.
                If ldblVFICCons > 0 Then
                    ldblVFICCons = Truncate(ldblVFICCons * dblRfic * ldblRcm, 2)
                Else
                    ldblVFICCons = 0
                End If

                If ldblVDICCons > 0 Then

                    ' Both branches subtract the same sum of all twelve monthly values. In effect,
                    ' the sum is deducted whenever at least one month is positive, and nothing is
                    ' deducted when none is.
                    If ldblVDICMes(1) > 0 And _
                       ldblVDICMes(2) > 0 And _
                       ldblVDICMes(3) > 0 And _
                       ldblVDICMes(4) > 0 And _
                       ldblVDICMes(5) > 0 And _
                       ldblVDICMes(6) > 0 And _
                       ldblVDICMes(7) > 0 And _
                       ldblVDICMes(8) > 0 And _
                       ldblVDICMes(9) > 0 And _
                       ldblVDICMes(10) > 0 And _
                       ldblVDICMes(11) > 0 And _
                       ldblVDICMes(12) > 0 Then

                        ' For example, 500 minus monthly charges totalling 120 leaves 380; a
                        ' result of 0 or less is floored at 0.
                        ldblVDICCons = ldblVDICCons - (ldblVDICMes(1) + ldblVDICMes(2) + ldblVDICMes(3) + ldblVDICMes(4) + ldblVDICMes(5) + ldblVDICMes(6) + ldblVDICMes(7) + ldblVDICMes(8) + ldblVDICMes(9) + ldblVDICMes(10) + ldblVDICMes(11) + ldblVDICMes(12))

                        If ldblVDICCons <= 0 Then
                            ldblVDICCons = 0
                        End If
                    ElseIf ldblVDICMes(1) > 0 Or _
                          ldblVDICMes(2) > 0 Or _
                          ldblVDICMes(3) > 0 Or _
                          ldblVDICMes(4) > 0 Or _
                          ldblVDICMes(5) > 0 Or _
                          ldblVDICMes(6) > 0 Or _
                          ldblVDICMes(7) > 0 Or _
                          ldblVDICMes(8) > 0 Or _
                          ldblVDICMes(9) > 0 Or _
                          ldblVDICMes(10) > 0 Or _
                          ldblVDICMes(11) > 0 Or _
                          ldblVDICMes(12) > 0 Then

                        ldblVDICCons = ldblVDICCons - (ldblVDICMes(1) + ldblVDICMes(2) + ldblVDICMes(3) + ldblVDICMes(4) + ldblVDICMes(5) + ldblVDICMes(6) + ldblVDICMes(7) + ldblVDICMes(8) + ldblVDICMes(9) + ldblVDICMes(10) + ldblVDICMes(11) + ldblVDICMes(12))
                        If ldblVDICCons <= 0 Then
                            ldblVDICCons = 0
                        End If
                    End If

                    ' The cap is the average VCM times 20 for table 1 and times 120 otherwise; for
                    ' example, VCM 50 on table 1 caps the amount at 1000.
                    If ldblVDICCons > ldblRcm * IIf(alngTabInd = 1, 20, 120) Then
                        ldblVDICCons = ldblRcm * IIf(alngTabInd = 1, 20, 120)
                    End If
                End If

                ' Same deduction, floor and cap as the DIC amount above, applied to the FIC
                ' values.
                If ldblVFICCons > 0 Then

                    If ldblVFICMes(1) > 0 And _
                       ldblVFICMes(2) > 0 And _
                       ldblVFICMes(3) > 0 And _
                       ldblVFICMes(4) > 0 And _
                       ldblVFICMes(5) > 0 And _
                       ldblVFICMes(6) > 0 And _
                       ldblVFICMes(7) > 0 And _
                       ldblVFICMes(8) > 0 And _
                       ldblVFICMes(9) > 0 And _
                       ldblVFICMes(10) > 0 And _
                       ldblVFICMes(11) > 0 And _
                       ldblVFICMes(12) > 0 Then

                        ldblVFICCons = ldblVFICCons - (ldblVFICMes(1) + ldblVFICMes(2) + ldblVFICMes(3) + ldblVFICMes(4) + ldblVFICMes(5) + ldblVFICMes(6) + ldblVFICMes(7) + ldblVFICMes(8) + ldblVFICMes(9) + ldblVFICMes(10) + ldblVFICMes(11) + ldblVFICMes(12))
                        If ldblVFICCons <= 0 Then
                            ldblVFICCons = 0
                        End If
                    ElseIf ldblVFICMes(1) > 0 Or _
                          ldblVFICMes(2) > 0 Or _
                          ldblVFICMes(3) > 0 Or _
                          ldblVFICMes(4) > 0 Or _
                          ldblVFICMes(5) > 0 Or _
                          ldblVFICMes(6) > 0 Or _
                          ldblVFICMes(7) > 0 Or _
                          ldblVFICMes(8) > 0 Or _
                          ldblVFICMes(9) > 0 Or _
                          ldblVFICMes(10) > 0 Or _
                          ldblVFICMes(11) > 0 Or _
                          ldblVFICMes(12) > 0 Then

                        ldblVFICCons = ldblVFICCons - (ldblVFICMes(1) + ldblVFICMes(2) + ldblVFICMes(3) + ldblVFICMes(4) + ldblVFICMes(5) + ldblVFICMes(6) + ldblVFICMes(7) + ldblVFICMes(8) + ldblVFICMes(9) + ldblVFICMes(10) + ldblVFICMes(11) + ldblVFICMes(12))
                        If ldblVFICCons <= 0 Then
                            ldblVFICCons = 0
                        End If
                    End If
                    ' The FIC cap uses the same multipliers as DIC: 20 for table 1, 120 otherwise.
                    If ldblVFICCons > ldblRcm * IIf(alngTabInd = 1, 20, 120) Then
                        ldblVFICCons = ldblRcm * IIf(alngTabInd = 1, 20, 120)
                    End If

                End If
            End If

            ' The same entity object is reused, so every key field is set again here instead of
            ' relying on the values left by the query.
            lobjIndicador.TIPO = "A"
            ' The billing month comes from the form's text box, not from a parameter.
            lobjIndicador.MESANO = txtMesAnoFat.Text
            lobjIndicador.MESANOREF = astrMesAno
            lobjIndicador.GRUPO = UCase(astrGrupo)
            lobjIndicador.ZONA = astrZona
            lobjIndicador.LIVRO = astrLivro
            lobjIndicador.CONTA = astrConta
            ' Turning the value into text, swapping comma for dot and parsing with the invariant
            ' culture gives the same number under a culture whose decimal separator is a comma.
            ' For example, 12.5 shown as "12,5" parses back as 12.5.
            lobjIndicador.MDEC = Convert.ToDouble(Replace(Convert.ToString(adblMetaADec), ",", "."), CultureInfo.InvariantCulture)
            lobjIndicador.MFEC = Convert.ToDouble(Replace(Convert.ToString(adblMetaAFec), ",", "."), CultureInfo.InvariantCulture)
            lobjIndicador.MDIC = Convert.ToDouble(Replace(Convert.ToString(dblRdic), ",", "."), CultureInfo.InvariantCulture)
            lobjIndicador.MFIC = Convert.ToDouble(Replace(Convert.ToString(dblRfic), ",", "."), CultureInfo.InvariantCulture)
            ' Fields that always hold zero are parsed without a culture, since "0" reads the same
            ' in any culture.
            lobjIndicador.MDMIC = Convert.ToDouble(Replace(Convert.ToString(0), ",", "."))
            lobjIndicador.MDICRI = Convert.ToDouble(Replace(Convert.ToString(0), ",", "."))
            lobjIndicador.RDEC = Convert.ToDouble(Replace(Convert.ToString(ldblRDEC), ",", "."), CultureInfo.InvariantCulture)
            lobjIndicador.RFEC = Convert.ToDouble(Replace(Convert.ToString(ldblRFEC), ",", "."), CultureInfo.InvariantCulture)
            lobjIndicador.RDIC = Convert.ToDouble(Replace(Convert.ToString(ldblRDIC), ",", "."), CultureInfo.InvariantCulture)
            lobjIndicador.RFIC = Convert.ToDouble(Replace(Convert.ToString(ldblRFIC), ",", "."), CultureInfo.InvariantCulture)
            lobjIndicador.RDMIC = Convert.ToDouble(Replace(Convert.ToString(0), ",", "."))
            lobjIndicador.RDICRI = Convert.ToDouble(Replace(Convert.ToString(0), ",", "."))
            lobjIndicador.VDIC = Convert.ToDouble(Replace(Convert.ToString(ldblVDICCons), ",", "."), CultureInfo.InvariantCulture)
            lobjIndicador.VFIC = Convert.ToDouble(Replace(Convert.ToString(ldblVFICCons), ",", "."), CultureInfo.InvariantCulture)
            lobjIndicador.VDMIC = Convert.ToDouble(Replace(Convert.ToString(0), ",", "."))
            lobjIndicador.VDICRI = Convert.ToDouble(Replace(Convert.ToString(0), ",", "."))
            lobjIndicador.VCM = Convert.ToDouble(Replace(Convert.ToString(ldblRcm), ",", "."), CultureInfo.InvariantCulture)

            ' The insert comes after the delete above, so this row is the only annual row for the
            ' reference.
            If lInsert_1(lobjIndicador) = False Then
                MessageBox.Show("Indicador não pode ser inserido!", "Confirmação de Alteração", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            ' Clears the surcharges of both codes for this reference first, so a rerun does not
            ' keep an earlier one.
            If vstrFlgRessarcimento = "S" AndAlso Not lDeleteSobreTaxas(astrZona, astrLivro, astrConta, astrMesAno, "9070000033", "9070000036") Then
                Exit Sub
            End If

            Dim ldblvlrsbt As Double = 0D
            Dim lstrCodST As String = ""

            ' Only the larger of the two amounts becomes a surcharge, and a tie goes to the DIC
            ' code.
            If ldblVDICCons >= ldblVFICCons Then
                lstrCodST = "9070000033"
                ldblvlrsbt = ldblVDICCons
            ElseIf ldblVFICCons > ldblVDICCons Then
                lstrCodST = "9070000036"
                ldblvlrsbt = ldblVFICCons
            End If

            ' A surcharge is written only when the chosen amount is positive and the refund flag
            ' is "S"; the earlier delete has already cleared both codes either way.
            If ldblvlrsbt > 0 Then
                If vstrFlgRessarcimento = "S" Then

                    lentSobreTaxa.ZONA = astrZona
                    lentSobreTaxa.LIVRO = astrLivro
                    lentSobreTaxa.CONTA = astrConta
                    lentSobreTaxa.CONS_ID = alngConsId
                    lentSobreTaxa.UNID_ID = alngUnidId
                    lentSobreTaxa.CODIGO = lstrCodST
                    lentSobreTaxa.VALOR = Convert.ToDouble(Replace(Convert.ToString(ldblvlrsbt), ",", "."), CultureInfo.InvariantCulture)
                    lentSobreTaxa.REFERENCIA = astrMesAno

                    ' The surcharge is keyed by the consumer and unit ids passed in and by the
                    ' same reference as the annual row.
                    If lInsert(lentSobreTaxa) = False Then
                        MessageBox.Show("Sobre Taxa não pode ser inserido!", "Confirmação de Alteração", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If

                End If

            End If

        Catch lobException As Exception
            ' Err.Description is the VB Err object's text for the caught exception; after the
            ' message the method simply returns, keeping any deletes or inserts already done.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: CalcularAnual" & "", _
                            "Aviso de Erro", _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Error)
        End Try
    End Sub

End Class
