' Computes a quarterly continuity indicator for one consumer account and, when the form-level flag
' vstrFlgRessarcimento is "S", records a compensation credit from it. Each routine looks up
' monthly DIC and FIC goals through BuscaDicFicDmic. It then asks lDelete_1 to remove the
' quarterly (type "T") row for the account and reference, and reads the monthly (type "M") rows
' the repository returns for the period from two below the reference up to it. From their summed
' realized values and averaged VCM it derives a DIC and a FIC amount, less amounts already stored
' on the monthly rows and capped by a multiple of that average. It inserts the quarterly row and
' then replaces earlier credits under the two codes with one credit for the larger amount.
Imports dalmera.BLL.Repositorio
Imports dalmera.ENTIDADE

Partial Friend Class frmIndicadorContinuidade
    Inherits System.Windows.Forms.Form

#Region "Métodos"

    ''' <summary>
    ''' Takes the reference as a string whose first two characters are the month and last four the
    ''' year, plus the account keys, the ids stored on the credit, the indicator table, annual and
    ''' quarterly DEC/FEC goals and a voltage. Errors end in a message box rather than a thrown
    ''' exception, so a caller cannot tell from the call whether anything was written.
    ''' </summary>
    Private Sub CalcularTrimestral(ByVal astrMesAno As String, _
                                   ByVal astrZona As String, _
                                   ByVal astrLivro As String, _
                                   ByVal astrConta As String, _
                                   ByVal alngConsId As Integer, _
                                   ByVal alngUnidId As Integer, _
                                   ByVal astrGrupo As String, _
                                   ByVal alngTabInd As Integer, _
                                   ByVal adblMetaADec As Double, _
                                   ByVal adblMetaAFec As Double, _
                                   ByVal adblMetaTDec As Double, _
                                   ByVal adblMetaTFec As Double, _
                                   ByVal adbltensao As Double)
        Dim vstrCodigoSobreTaxa As String
        Dim vdblValorSoTaxa As Double

        ' Slots 1 to 3 hold VDIC (and, in the next array, VFIC) of up to three monthly rows in
        ' arrival order; slot 0 is never used.
        Dim vvetDICAntP(3) As Double
        Dim vvetFICAntP(3) As Double

        ' Sums of realized DEC, FEC, DIC and FIC over the monthly rows; vdblVDMICAnt and
        ' vdblVFICAnt become the DIC and FIC amounts, and vdblVSoTaxa the averaged VCM.
        Dim vdblRDECReal As Double
        Dim vdblRFECReal As Double
        Dim vdblRDICReal As Double
        Dim vdblRFICReal As Double
        Dim vdblVDMICAnt As Double
        Dim vdblVFICAnt As Double
        Dim vdblVSoTaxa As Double

        ' Monthly goals, set only through the BuscaDicFicDmic calls below; they are the divisors
        ' in the excess formulas further down.
        Dim vdblMetaMDEC As Double
        Dim vdblMetaMFEC As Double

        Dim vintPerRef As Integer
        Dim vshoCont As Short

        Dim entIND As New entidadeIndicador
        Dim repIND As New repositorioIndicador
        Dim entSoTaxa As New entidadeSobreTaxa

        Dim vobjDados As Object

        Try
            ' Builds a yyyymm integer through implicit conversion of the joined string, e.g.
            ' "03/2024" or "032024" gives "2024" & "03" = 202403. If the joined text is not
            ' numeric, the conversion throws and control goes to the Catch.
            vintPerRef = Microsoft.VisualBasic.Right(astrMesAno, 4) & Microsoft.VisualBasic.Left(astrMesAno, 2)

            ' With table 1 the second argument is a voltage class rather than a goal: 230 and
            ' above maps to 1, 138 to 2, 69 to 3, 1 to 4 and anything below 1 to 0, so 138 gives 2
            ' and 0.5 gives 0. Other tables pass the annual DEC goal instead, and the DIC goal
            ' sits in the third position.
            If alngTabInd = 1 Then
                Call BuscaDicFicDmic( _
                   alngTabInd, _
                   IIf(adbltensao >= 230, 1, IIf(adbltensao >= 138, 2, IIf(adbltensao >= 69, 3, IIf(adbltensao >= 1, 4, 0)))), _
                   vdblMetaMDEC, 0, 0, "T", 0)
            Else
                Call BuscaDicFicDmic( _
                   alngTabInd, _
                   adblMetaADec, _
                   vdblMetaMDEC, 0, 0, "T", 0)
            End If

            ' Same choice of second argument as above, but the FIC goal sits in the fourth
            ' position and, outside table 1, the annual FEC goal is passed.
            If alngTabInd = 1 Then
                Call BuscaDicFicDmic( _
                   alngTabInd, _
                   IIf(adbltensao >= 230, 1, IIf(adbltensao >= 138, 2, IIf(adbltensao >= 69, 3, IIf(adbltensao >= 1, 4, 0)))), _
                   0, vdblMetaMFEC, 0, "T", 0)
            Else
                Call BuscaDicFicDmic( _
                   alngTabInd, _
                   adblMetaAFec, _
                   0, vdblMetaMFEC, 0, "T", 0)
            End If

            vdblVSoTaxa = 0
            vdblRDECReal = 0
            vdblRFECReal = 0
            vdblRDICReal = 0
            vdblRFICReal = 0
            vdblVDMICAnt = 0
            vdblVFICAnt = 0

            ' Key values for the quarterly-row delete; they match what the insert further down
            ' writes, except MESANO, which is not set at this point.
            entIND.MESANOREF = astrMesAno
            entIND.ZONA = astrZona
            entIND.LIVRO = astrLivro
            entIND.CONTA = astrConta
            entIND.GRUPO = UCase(astrGrupo)
            entIND.TIPO = "T"

            ' A False result stops the routine before any monthly data is read, so no quarterly
            ' row or credit is written.
            If lDelete_1(entIND) = False Then
                MessageBox.Show("Indicador não pode ser excluído!", "Confirmação de Exclusão", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            ' entIND is reused, so GRUPO from the delete step still travels with this query, while
            ' MESANOREF now holds the period two below the reference and MESANO the reference
            ' itself, e.g. 202401 and 202403.
            entIND.ZONA = astrZona
            entIND.LIVRO = astrLivro
            entIND.CONTA = astrConta
            entIND.MESANOREF = vintPerRef - 2
            entIND.MESANO = vintPerRef
            entIND.TIPO = "M"
            vobjDados = repIND.Select(entIND)

            ' With no monthly rows every amount stays 0 and the quarterly row is still inserted
            ' with zero realized values.
            If vobjDados.Count > 0 Then
                vshoCont = 1
                ' Only the first three rows returned are counted; later rows are skipped. DBNull
                ' fields count as 0. VCM, DEC, FEC, DIC and FIC are summed, while VDIC and VFIC
                ' are kept per month for the deduction below.
                For Each entINDMesAno As entidadeIndicador In vobjDados
                    If vshoCont <= 3 Then
                        vdblVSoTaxa = vdblVSoTaxa + IIf(IsDBNull(entINDMesAno.VCM), 0, entINDMesAno.VCM)
                        vvetDICAntP(vshoCont) = IIf(IsDBNull(entINDMesAno.VDIC), 0, entINDMesAno.VDIC)
                        vvetFICAntP(vshoCont) = IIf(IsDBNull(entINDMesAno.VFIC), 0, entINDMesAno.VFIC)
                        vdblRDECReal = vdblRDECReal + IIf(IsDBNull(entINDMesAno.RDEC), 0, entINDMesAno.RDEC)
                        vdblRFECReal = vdblRFECReal + IIf(IsDBNull(entINDMesAno.RFEC), 0, entINDMesAno.RFEC)
                        vdblRDICReal = vdblRDICReal + IIf(IsDBNull(entINDMesAno.RDIC), 0, entINDMesAno.RDIC)
                        vdblRFICReal = vdblRFICReal + IIf(IsDBNull(entINDMesAno.RFIC), 0, entINDMesAno.RFIC)
                        vshoCont = vshoCont + 1
                    End If
                Next
                ' The VCM sum is always divided by three, so two rows of 2.4 and 2.7 average to
                ' 1.70, not 2.55.
                vdblVSoTaxa = Arredondar(vdblVSoTaxa / 3, 2)

                'VALOR TOTAL (R$) DIC
                vdblVDMICAnt = vdblRDICReal / vdblMetaMDEC - 1
                ' (RDIC / goal - 1) times goal equals RDIC minus goal, so a positive amount is the
                ' excess over the goal times the average VCM, truncated to cents. E.g. RDIC 15,
                ' goal 10, average 2.5: 15/10 - 1 = 0.5, then 0.5 * 10 * 2.5 = 12.50.
                If vdblVDMICAnt > 0 Then '100%
                    vdblVDMICAnt = Truncate(vdblVDMICAnt * CDbl(vdblMetaMDEC) * vdblVSoTaxa, 2)
                Else
                    vdblVDMICAnt = 0
                End If

                'VALOR TOTAL (R$) FIC
                vdblVFICAnt = vdblRFICReal / vdblMetaMFEC - 1
                ' The FIC amount follows the same rule with the FIC sum and goal; RFIC 8 against
                ' goal 10 gives 0.8 - 1 = -0.2, so 0.
                If vdblVFICAnt > 0 Then '100%
                    vdblVFICAnt = Truncate(vdblVFICAnt * CDbl(vdblMetaMFEC) * vdblVSoTaxa, 2)
                Else
                    vdblVFICAnt = 0
                End If

                'VALOR TOTAL (R$) DIC
                If vdblVDMICAnt > 0 Then
                    ' Both branches subtract the same three stored monthly amounts; the split by
                    ' sign only decides whether any subtraction happens, which needs at least one
                    ' month above 0. E.g. 12.50 - (3 + 0 + 4) = 5.50; a result at or below 0 is
                    ' clamped to 0.
                    If vvetDICAntP(1) > 0 And vvetDICAntP(2) > 0 And vvetDICAntP(3) > 0 Then
                        vdblVDMICAnt = vdblVDMICAnt - (vvetDICAntP(1) + vvetDICAntP(2) + vvetDICAntP(3))
                        If vdblVDMICAnt <= 0 Then
                            vdblVDMICAnt = 0
                        End If
                    ElseIf vvetDICAntP(1) > 0 Or vvetDICAntP(2) > 0 Or vvetDICAntP(3) > 0 Then
                        vdblVDMICAnt = vdblVDMICAnt - CDbl(vvetDICAntP(1) + vvetDICAntP(2) + vvetDICAntP(3))
                        If vdblVDMICAnt <= 0 Then
                            vdblVDMICAnt = 0
                        End If
                    End If
                    ' The remaining amount is capped at 8 times the average VCM for table 1 and 30
                    ' times for any other table; with average 2.5 and table 1 the cap is 20, so 25
                    ' becomes 20.
                    If vdblVDMICAnt > (vdblVSoTaxa * IIf(alngTabInd = 1, 8, 30)) Then
                        vdblVDMICAnt = vdblVSoTaxa * IIf(alngTabInd = 1, 8, 30)
                    End If
                End If

                'VALOR TOTAL (R$) FIC
                If vdblVFICAnt > 0 Then
                    ' FIC deduction and cap repeat the DIC rules, using the VFIC values kept from
                    ' the monthly rows.
                    If vvetFICAntP(1) > 0 And vvetFICAntP(2) > 0 And vvetFICAntP(3) > 0 Then
                        vdblVFICAnt = vdblVFICAnt - (vvetFICAntP(1) + vvetFICAntP(2) + vvetFICAntP(3))
                        If vdblVFICAnt <= 0 Then
                            vdblVFICAnt = 0
                        End If
                    ElseIf vvetFICAntP(1) > 0 Or vvetFICAntP(2) > 0 Or vvetFICAntP(3) > 0 Then
                        vdblVFICAnt = vdblVFICAnt - CDbl(vvetFICAntP(1) + vvetFICAntP(2) + vvetFICAntP(3))
                        If vdblVFICAnt <= 0 Then
                            vdblVFICAnt = 0
                        End If
                    End If
                    If vdblVFICAnt > (vdblVSoTaxa * IIf(alngTabInd = 1, 8, 30)) Then
                        vdblVFICAnt = vdblVSoTaxa * IIf(alngTabInd = 1, 8, 30)
                    End If
                End If
            End If

            'INSERE INDICADOR REAL TRIMESTRAL
            entIND.TIPO = "T"
            ' The quarterly row takes MESANO from the txtMesAnoFat text box on the form, while
            ' MESANOREF keeps the reference passed in.
            entIND.MESANO = txtMesAnoFat.Text
            entIND.MESANOREF = astrMesAno
            entIND.GRUPO = UCase(astrGrupo)
            entIND.ZONA = astrZona
            entIND.LIVRO = astrLivro
            entIND.CONTA = astrConta

            ' Each number becomes a string under the current culture and its comma is swapped for
            ' a dot, so 12,5 on a comma-decimal culture is stored as "12.5". MDEC and MFEC take
            ' the quarterly goals passed in, MDIC and MFIC the looked-up monthly goals, and the
            ' DMIC and DICRI fields are written as "0".
            entIND.MDEC = Replace(adblMetaTDec, ",", ".")
            entIND.MFEC = Replace(adblMetaTFec, ",", ".")
            entIND.MDIC = Replace(vdblMetaMDEC, ",", ".")
            entIND.MFIC = Replace(vdblMetaMFEC, ",", ".")
            entIND.MDMIC = Replace(0, ",", ".")
            entIND.MDICRI = Replace(0, ",", ".")
            entIND.RDEC = Replace(vdblRDECReal, ",", ".")
            entIND.RFEC = Replace(vdblRFECReal, ",", ".")
            entIND.RDIC = Replace(vdblRDICReal, ",", ".")
            entIND.RFIC = Replace(vdblRFICReal, ",", ".")
            entIND.RDMIC = Replace(0, ",", ".")
            entIND.RDICRI = Replace(0, ",", ".")
            entIND.VDIC = Replace(vdblVDMICAnt, ",", ".")
            entIND.VFIC = Replace(vdblVFICAnt, ",", ".")
            entIND.VDMIC = Replace(0, ",", ".")
            entIND.VDICRI = Replace(0, ",", ".")
            entIND.VCM = Replace(vdblVSoTaxa, ",", ".")

            ' A failed insert exits before any credit is touched, so earlier credits for the
            ' account stay as they were.
            If lInsert_1(entIND) = False Then
                MessageBox.Show("Indicador não pode ser inserido!", "Confirmação de Alteração", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            ' Removes earlier credits of both codes for this account and reference first.
            If vstrFlgRessarcimento = "S" AndAlso Not lDeleteSobreTaxas(astrZona, astrLivro, astrConta, astrMesAno, "9070000032", "9070000035") Then
                ' AndAlso means lDeleteSobreTaxas runs only when the flag is "S"; a False from it
                ' leaves the new quarterly row in place and writes no credit.
                Exit Sub
            End If

            vdblValorSoTaxa = 0
            vstrCodigoSobreTaxa = ""
            ' Only the larger of the two compensations is credited, not their sum, and a tie goes
            ' to the DIC code. DIC 60 and FIC 24 credit 60 under the DIC code. Both 0 leaves the
            ' value at 0 and nothing is inserted.
            If (vdblVDMICAnt >= vdblVFICAnt) Then
                vstrCodigoSobreTaxa = "9070000032"
                vdblValorSoTaxa = vdblVDMICAnt
            ElseIf (vdblVFICAnt > vdblVDMICAnt) Then
                vstrCodigoSobreTaxa = "9070000035"
                vdblValorSoTaxa = vdblVFICAnt
            End If

            ' A credit is written only when the chosen amount is above 0 and the flag is "S"; its
            ' value is dot-formatted like the indicator fields, and REFERENCIA is the reference
            ' string unchanged.
            If vdblValorSoTaxa > 0 Then
                If vstrFlgRessarcimento = "S" Then
                    entSoTaxa.ZONA = astrZona
                    entSoTaxa.LIVRO = astrLivro
                    entSoTaxa.CONTA = astrConta
                    entSoTaxa.CONS_ID = alngConsId
                    entSoTaxa.UNID_ID = alngUnidId
                    entSoTaxa.CODIGO = vstrCodigoSobreTaxa
                    entSoTaxa.VALOR = Replace(vdblValorSoTaxa, ",", ".")
                    entSoTaxa.REFERENCIA = astrMesAno
                    If lInsert(entSoTaxa) = False Then
                        MessageBox.Show("Sobre Taxa não pode ser inserido!", "Confirmação de Alteração", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If
                End If
            End If
        Catch exc As Exception
            ' The handler only shows the message; steps already done, such as the quarterly-row
            ' delete or insert, are not undone.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: CalcularTrimestral" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Same flow as CalcularTrimestral, except both goal lookups use table 4 with the annual goals
    ''' whatever alngTabInd is, and adbltensao is never read. alngTabInd still chooses the cap
    ''' multiplier, 8 for table 1 and 30 otherwise.
    ''' </summary>
    Private Sub CalcularTrimestral_IP(ByVal astrMesAno As String, _
                                      ByVal astrZona As String, _
                                      ByVal astrLivro As String, _
                                      ByVal astrConta As String, _
                                      ByVal alngConsId As Integer, _
                                      ByVal alngUnidId As Integer, _
                                      ByVal astrGrupo As String, _
                                      ByVal alngTabInd As Integer, _
                                      ByVal adblMetaADec As Double, _
                                      ByVal adblMetaAFec As Double, _
                                      ByVal adblMetaTDec As Double, _
                                      ByVal adblMetaTFec As Double, _
                                      ByVal adbltensao As Double)
        Dim vstrCodigoSobreTaxa As String
        Dim vdblValorSoTaxa As Double

        Dim vvetDICAntP(3) As Double
        Dim vvetFICAntP(3) As Double

        Dim vdblRDECReal As Double
        Dim vdblRFECReal As Double
        Dim vdblRDICReal As Double
        Dim vdblRFICReal As Double
        Dim vdblVDMICAnt As Double
        Dim vdblVFICAnt As Double
        Dim vdblVSoTaxa As Double

        Dim vdblMetaMDEC As Double
        Dim vdblMetaMFEC As Double

        Dim vintPerRef As Integer
        Dim vshoCont As Short

        Dim entIND As New entidadeIndicador
        Dim repIND As New repositorioIndicador
        Dim entSoTaxa As New entidadeSobreTaxa

        Dim vobjDados As Object

        Try
            vintPerRef = Microsoft.VisualBasic.Right(astrMesAno, 4) & Microsoft.VisualBasic.Left(astrMesAno, 2)

            ' Table 4 is fixed here, so the voltage-class branch of the other routine never
            ' applies; the annual DEC goal goes in second and the DIC goal sits in the third
            ' position.
            Call BuscaDicFicDmic( _
               4, _
               adblMetaADec, _
               vdblMetaMDEC, 0, 0, "T", 0)

            ' FEC counterpart: the annual FEC goal goes in second and the FIC goal sits in the
            ' fourth position.
            Call BuscaDicFicDmic( _
               4, _
               adblMetaAFec, _
               0, vdblMetaMFEC, 0, "T", 0)

            vdblVSoTaxa = 0
            vdblRDECReal = 0
            vdblRFECReal = 0
            vdblRDICReal = 0
            vdblRFICReal = 0
            vdblVDMICAnt = 0
            vdblVFICAnt = 0

            entIND.MESANOREF = astrMesAno
            entIND.ZONA = astrZona
            entIND.LIVRO = astrLivro
            entIND.CONTA = astrConta
            entIND.GRUPO = UCase(astrGrupo)
            entIND.TIPO = "T"

            ' As in the other routine, a refused delete ends the run with nothing written.
            If lDelete_1(entIND) = False Then
                MessageBox.Show("Indicador não pode ser excluído!", "Confirmação de Exclusão", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            entIND.ZONA = astrZona
            entIND.LIVRO = astrLivro
            entIND.CONTA = astrConta
            ' Same two-month span back: a reference of "12/2023" gives MESANOREF 202310 and MESANO
            ' 202312.
            entIND.MESANOREF = vintPerRef - 2
            entIND.MESANO = vintPerRef
            entIND.TIPO = "M"
            vobjDados = repIND.Select(entIND)

            If vobjDados.Count > 0 Then
                vshoCont = 1
                ' Only the first three returned rows feed the sums and the per-month VDIC/VFIC
                ' slots 1 to 3.
                For Each entINDMesAno As entidadeIndicador In vobjDados
                    If vshoCont <= 3 Then
                        vdblVSoTaxa = vdblVSoTaxa + IIf(IsDBNull(entINDMesAno.VCM), 0, entINDMesAno.VCM)
                        vvetDICAntP(vshoCont) = IIf(IsDBNull(entINDMesAno.VDIC), 0, entINDMesAno.VDIC)
                        vvetFICAntP(vshoCont) = IIf(IsDBNull(entINDMesAno.VFIC), 0, entINDMesAno.VFIC)
                        vdblRDECReal = vdblRDECReal + IIf(IsDBNull(entINDMesAno.RDEC), 0, entINDMesAno.RDEC)
                        vdblRFECReal = vdblRFECReal + IIf(IsDBNull(entINDMesAno.RFEC), 0, entINDMesAno.RFEC)
                        vdblRDICReal = vdblRDICReal + IIf(IsDBNull(entINDMesAno.RDIC), 0, entINDMesAno.RDIC)
                        vdblRFICReal = vdblRFICReal + IIf(IsDBNull(entINDMesAno.RFIC), 0, entINDMesAno.RFIC)
                        vshoCont = vshoCont + 1
                    End If
                Next
                ' Average over a fixed three: VCM 3, 3 and 3 gives 3.00, while a single row of 3
                ' gives 1.00.
                vdblVSoTaxa = Arredondar(vdblVSoTaxa / 3, 2)

                'VALOR TOTAL (R$) DIC
                vdblVDMICAnt = vdblRDICReal / vdblMetaMDEC - 1
                ' Excess over the monthly DIC goal times the average, cut to cents: RDIC 12, goal
                ' 8, average 3 gives (1.5 - 1) * 8 * 3 = 12.00.
                If vdblVDMICAnt > 0 Then '100%
                    vdblVDMICAnt = Truncate(vdblVDMICAnt * CDbl(vdblMetaMDEC) * vdblVSoTaxa, 2)
                Else
                    vdblVDMICAnt = 0
                End If

                'VALOR TOTAL (R$) FIC
                vdblVFICAnt = vdblRFICReal / vdblMetaMFEC - 1
                ' FIC likewise; at exactly the goal the ratio minus 1 is 0 and the amount is 0.
                If vdblVFICAnt > 0 Then '100%
                    vdblVFICAnt = Truncate(vdblVFICAnt * CDbl(vdblMetaMFEC) * vdblVSoTaxa, 2)
                Else
                    vdblVFICAnt = 0
                End If

                'VALOR TOTAL (R$) DIC
                If vdblVDMICAnt > 0 Then
                    ' Subtracts the stored monthly VDIC values whenever any is above 0, clamping
                    ' at 0: 12.00 - (5 + 5 + 5) becomes 0.
                    If vvetDICAntP(1) > 0 And vvetDICAntP(2) > 0 And vvetDICAntP(3) > 0 Then
                        vdblVDMICAnt = vdblVDMICAnt - (vvetDICAntP(1) + vvetDICAntP(2) + vvetDICAntP(3))
                        If vdblVDMICAnt <= 0 Then
                            vdblVDMICAnt = 0
                        End If
                    ElseIf vvetDICAntP(1) > 0 Or vvetDICAntP(2) > 0 Or vvetDICAntP(3) > 0 Then
                        vdblVDMICAnt = vdblVDMICAnt - CDbl(vvetDICAntP(1) + vvetDICAntP(2) + vvetDICAntP(3))
                        If vdblVDMICAnt <= 0 Then
                            vdblVDMICAnt = 0
                        End If
                    End If
                    ' The cap reads alngTabInd even though the lookups here used table 4; table 1
                    ' caps at 8 times the average, others at 30.
                    If vdblVDMICAnt > (vdblVSoTaxa * IIf(alngTabInd = 1, 8, 30)) Then
                        vdblVDMICAnt = vdblVSoTaxa * IIf(alngTabInd = 1, 8, 30)
                    End If
                End If

                'VALOR TOTAL (R$) FIC
                If vdblVFICAnt > 0 Then
                    ' FIC deduction and cap, same rules as DIC.
                    If vvetFICAntP(1) > 0 And vvetFICAntP(2) > 0 And vvetFICAntP(3) > 0 Then
                        vdblVFICAnt = vdblVFICAnt - (vvetFICAntP(1) + vvetFICAntP(2) + vvetFICAntP(3))
                        If vdblVFICAnt <= 0 Then
                            vdblVFICAnt = 0
                        End If
                    ElseIf vvetFICAntP(1) > 0 Or vvetFICAntP(2) > 0 Or vvetFICAntP(3) > 0 Then
                        vdblVFICAnt = vdblVFICAnt - CDbl(vvetFICAntP(1) + vvetFICAntP(2) + vvetFICAntP(3))
                        If vdblVFICAnt <= 0 Then
                            vdblVFICAnt = 0
                        End If
                    End If
                    If vdblVFICAnt > (vdblVSoTaxa * IIf(alngTabInd = 1, 8, 30)) Then
                        vdblVFICAnt = vdblVSoTaxa * IIf(alngTabInd = 1, 8, 30)
                    End If
                End If
            End If

            'INSERE INDICADOR REAL TRIMESTRAL
            entIND.TIPO = "T"
            ' MESANO is read from txtMesAnoFat at call time, so the inserted row depends on form
            ' state as well as on the arguments.
            entIND.MESANO = txtMesAnoFat.Text
            entIND.MESANOREF = astrMesAno
            entIND.GRUPO = UCase(astrGrupo)
            entIND.ZONA = astrZona
            entIND.LIVRO = astrLivro
            entIND.CONTA = astrConta

            ' Amounts go out as dot-decimal strings, with the DMIC and DICRI fields fixed at "0".
            entIND.MDEC = Replace(adblMetaTDec, ",", ".")
            entIND.MFEC = Replace(adblMetaTFec, ",", ".")
            entIND.MDIC = Replace(vdblMetaMDEC, ",", ".")
            entIND.MFIC = Replace(vdblMetaMFEC, ",", ".")
            entIND.MDMIC = Replace(0, ",", ".")
            entIND.MDICRI = Replace(0, ",", ".")
            entIND.RDEC = Replace(vdblRDECReal, ",", ".")
            entIND.RFEC = Replace(vdblRFECReal, ",", ".")
            entIND.RDIC = Replace(vdblRDICReal, ",", ".")
            entIND.RFIC = Replace(vdblRFICReal, ",", ".")
            entIND.RDMIC = Replace(0, ",", ".")
            entIND.RDICRI = Replace(0, ",", ".")
            entIND.VDIC = Replace(vdblVDMICAnt, ",", ".")
            entIND.VFIC = Replace(vdblVFICAnt, ",", ".")
            entIND.VDMIC = Replace(0, ",", ".")
            entIND.VDICRI = Replace(0, ",", ".")
            entIND.VCM = Replace(vdblVSoTaxa, ",", ".")

            If lInsert_1(entIND) = False Then
                MessageBox.Show("Indicador não pode ser inserido!", "Confirmação de Alteração", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            If vstrFlgRessarcimento = "S" AndAlso Not lDeleteSobreTaxas(astrZona, astrLivro, astrConta, astrMesAno, "9070000032", "9070000035") Then
                ' When the flag is not "S" the credit delete is skipped entirely and, below, no
                ' credit is inserted either.
                Exit Sub
            End If

            vdblValorSoTaxa = 0
            vstrCodigoSobreTaxa = ""
            ' Picks a single credit: DIC 0 and FIC 30 chooses the second code with 30; equal
            ' positive amounts choose the first code.
            If (vdblVDMICAnt >= vdblVFICAnt) Then
                vstrCodigoSobreTaxa = "9070000032"
                vdblValorSoTaxa = vdblVDMICAnt
            ElseIf (vdblVFICAnt > vdblVDMICAnt) Then
                vstrCodigoSobreTaxa = "9070000035"
                vdblValorSoTaxa = vdblVFICAnt
            End If

            ' Nothing is written when both amounts are 0, even with the flag set, although earlier
            ' credits were already removed above.
            If vdblValorSoTaxa > 0 Then
                If vstrFlgRessarcimento = "S" Then
                    entSoTaxa.ZONA = astrZona
                    entSoTaxa.LIVRO = astrLivro
                    entSoTaxa.CONTA = astrConta
                    entSoTaxa.CONS_ID = alngConsId
                    entSoTaxa.UNID_ID = alngUnidId
                    entSoTaxa.CODIGO = vstrCodigoSobreTaxa
                    entSoTaxa.VALOR = Replace(vdblValorSoTaxa, ",", ".")
                    entSoTaxa.REFERENCIA = astrMesAno
                    If lInsert(entSoTaxa) = False Then
                        MessageBox.Show("Sobre Taxa não pode ser inserido!", "Confirmação de Alteração", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If
                End If
            End If
        Catch exc As Exception
            ' As above, only a message is shown; the quarterly-row delete or insert already done
            ' stays in effect.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: CalcularTrimestral_IP" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

End Class
