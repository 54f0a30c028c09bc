' Two form routines compute monthly continuity indicators and the compensation amounts they
' trigger, then write them out, for every unit that Select_16 returns under the filter built at
' their start. For each unit, zone, book and account are made into fixed-width keys, voltage and
' region are turned into ids, and the limits and the month's charge from CalcCM are fetched. Three
' amounts are then computed, capped and stored with the measured values in an indicator record
' through lInsert. The largest amount is also written as a surcharge, by delete then insert, when
' it is positive and vstrFlgRessarcimento is "S". Processa_IP prices the excess over each limit
' and runs quarterly and annual routines at quarter ends, while Processa_IP2 prices by the hourly
' share of the charge, deletes the indicator before inserting, and has no quarterly or annual
' step.
Imports dalmera.ENTIDADE
Imports dalmera.BLL
Imports dalmera.BLL.Repositorio

Partial Friend Class frmIndicadorContinuidade
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs the monthly pass for the reference month typed in txtMesAnoInd and files each unit's
    ''' indicator under the billing month in txtMesAnoFat. Any exception ends the loop and shows one
    ''' error box. Nothing already written for earlier units is undone by this method.
    ''' </summary>
    Private Sub Processa_IP()

        Dim vstrMesAnoRef As String
        Dim vstrZona As String
        Dim vstrLivro As String
        Dim vstrConta As String
        Dim vstrTensao As String
        Dim vdblVA As Double
        Dim vlngAnoRef As Long

        Dim vdblIdDicri As Double
        Dim vdblIdFicri As Double
        Dim vdblIdDmicri As Double
        Dim vdblMDec As Double, vdblMFec As Double, vdblMDmic As Double, vdblMDicri As Double

        Dim vlngTensaoId As Long
        Dim vlngTensaoKei As Long
        Dim vstrTensaoSigla As String
        Dim vlngRegiaoId As Long
        Dim vintDec As Integer, vdblDec As Double
        Dim vintFec As Integer, vdblFec As Double
        Dim Periodo_rateio As Integer
        Dim vstrGrupo As String
        Dim vstrRegiao As String
        Dim rx_pa As Double, tx_pa As Double
        Dim vdblVCM As Double, vdblVDIC As Double, vdblVFIC As Double, vdblVDMIC As Double, vdblVDICRI As Double
        Dim vdblICmDic As Double, vdblICmFic As Double, vdblICmDmic As Double, vdblICmDicri As Double
        Dim vdblRICmDICRI As Double
        Dim vdblSobreTaxa As Double, vstrCodigoRessarcimento As String
        Dim vintId As Integer, vlngConstIdRef As Long, vlngUnIdRef As Long
        Dim vintKeiTrafo As Integer, vdblNumTrafos As Double
        Dim vintContaId As Integer
        Dim ConID As Integer, CliID As Integer
        Dim vblnExisteMesAno As Boolean

        Dim vobjEntidadeUCFaturamento As New entidadeUCFaturamento
        Dim vobjRepositorioUcFaturamento As New repositorioUCFaturamento
        Dim vobjEntidadeIndicador As New entidadeIndicador
        Dim vobjEntidadeSobreTaxa As New entidadeSobreTaxa
        ' Declared without a type, so it is Object, and the Count check and the For Each over it
        ' are resolved late, at run time.
        Dim vRegistro

        Try
            ' The reference month. Its first two characters are later compared with "03", "06",
            ' "09" and "12", so the text must start with a two-digit month.
            vstrMesAnoRef = txtMesAnoInd.Text

            vobjEntidadeUCFaturamento.IDMEDIDOR = 0
            vobjEntidadeUCFaturamento.SITUACAO = "L"
            ' CLAS carries a BETWEEN fragment covering classes 6400 to 6499 rather than a single
            ' value.
            vobjEntidadeUCFaturamento.CLAS = "BETWEEN 6400 AND 6499"
            vobjEntidadeUCFaturamento.GRUPO = "B"

            vRegistro = vobjRepositorioUcFaturamento.Select_16(vobjEntidadeUCFaturamento)

            ' An empty result skips the loop, and the method ends without writing anything.
            If (vRegistro.Count > 0) Then
                For Each item As entidadeUCFaturamento In vRegistro

                    ' Zone is padded to three digits and cut to the last three: 7 gives "0007",
                    ' then "007", while 1234 would end as "234". A DBNull zone becomes "000".
                    vstrZona = Microsoft.VisualBasic.Right("000" & Convert.ToInt64(IIf(IsDBNull(item.ZONA), 0, item.ZONA)), 3)
                    ' Book is formatted as "000", read back as a number, padded and cut to two
                    ' digits: 5 gives "005", then 5, then "005", then "05". A book of 123 ends as
                    ' "23".
                    vstrLivro = Microsoft.VisualBasic.Right("00" & Convert.ToInt64(IIf(IsDBNull(item.LIVRO), 0, Format(CLng(item.LIVRO), "000"))), 2)
                    ' Account goes through the same steps at six digits, so 4321 becomes "004321".
                    vstrConta = Microsoft.VisualBasic.Right("000000" & Convert.ToInt64(IIf(IsDBNull(item.CONTA), 0, Format(CLng(item.CONTA), "000000"))), 6)
                    ' Missing ids become 0. Both ids are passed to the quarterly and annual
                    ' routines and stored on the surcharge.
                    vlngConstIdRef = Convert.ToInt64(IIf(IsDBNull(item.CONS_ID), 0, item.CONS_ID))
                    vlngUnIdRef = Convert.ToInt64(IIf(IsDBNull(item.UNID_ID), 0, item.UNID_ID))
                    ' Only the first letter of the group is kept, with "B" as default. Region
                    ' defaults to "U" and voltage text to "220", and both are trimmed before their
                    ' lookups.
                    vstrGrupo = Microsoft.VisualBasic.Left(IIf(IsDBNull(item.GRUPO), "B", item.GRUPO), 1)
                    vstrRegiao = Trim(IIf(IsDBNull(item.REGIAO), "U", item.REGIAO))
                    vstrTensao = Trim(IIf(IsDBNull(item.TENSAO), "220", item.TENSAO))

                    Call Totaliza_Urbanos(vdblICmDicri, vdblICmDic, vdblICmFic)
                    ' The voltage id is resolved once. It yields both the factor handed to CalcCM
                    ' and the abbreviation stored on the indicator.
                    vlngTensaoId = BuscaIdTensao(vstrTensao)
                    vlngTensaoKei = BuscaTensaoKei(vlngTensaoId)
                    vstrTensaoSigla = BuscaTensaoSigla(vlngTensaoId)

                    vlngRegiaoId = BuscaIdRegiao(vstrRegiao)
                    ' vlngAnoRef appears only in this call before it is read to choose the cap
                    ' multiplier further down.
                    Call BuscaTabDecFec(vstrMesAnoRef, vlngTensaoId, vlngRegiaoId, vlngAnoRef, vdblDec, vdblFec, vdblMDec, vdblMFec, tx_pa, rx_pa)
                    ' Each limit lookup receives 4, the current variable and "M", and the variable
                    ' is then overwritten with the result. The value passed in is therefore the
                    ' one left by the previous unit.
                    vdblIdDicri = BuscaDic_Maior(4, vdblIdDicri, "M")
                    vdblIdFicri = BuscaFic_Maior(4, vdblIdFicri, "M")
                    vdblIdDmicri = BuscaDmic_Maior(4, vdblIdDmicri, "M")

                    ' The charge here takes the voltage factor and 730 as arguments, where
                    ' Processa_IP2 passes 1 in both places. It both prices the amounts below and
                    ' is stored as VCM.
                    vdblVCM = CalcCM(vstrMesAnoRef, vstrZona, vstrLivro, vstrConta, vstrGrupo, vlngTensaoKei, ConID, CliID, 730, 0, vlngUnIdRef)

                    ' Amounts are recomputed only while chkDicri is unchecked.
                    If chkDicri.CheckState = System.Windows.Forms.CheckState.Unchecked Then
                        ' The ratio minus one, times the limit, equals the excess over the limit,
                        ' so the amount is the excess times VCM, truncated to two places. For
                        ' example, measure 12 against limit 8 gives 0.5, and 0.5 × 8 × 2.50 =
                        ' 10.00. A measure at or below the limit yields 0.
                        vdblVDIC = (vdblICmDic / vdblIdDicri) - 1
                        If vdblVDIC > 0 Then
                            vdblVDIC = Truncate(vdblVDIC * vdblIdDicri * vdblVCM, 2)
                        Else
                            vdblVDIC = 0
                        End If
                        ' The cap is five times VCM when vlngAnoRef is 1 and ten times otherwise.
                        ' With VCM 2.50 and ten times, an amount of 30.00 exceeds 25.00 and is
                        ' reduced to 25.00.
                        If vdblVDIC > vdblVCM * IIf(vlngAnoRef = 1, 5, 10) Then vdblVDIC = vdblVCM * IIf(vlngAnoRef = 1, 5, 10)

                        ' FIC uses the same excess formula, truncation and cap as DIC, applied to
                        ' its own measure and limit.
                        vdblVFIC = (vdblICmFic / vdblIdFicri) - 1
                        If vdblVFIC > 0 Then
                            vdblVFIC = Truncate(vdblVFIC * vdblIdFicri * vdblVCM, 2)
                        Else
                            vdblVFIC = 0
                        End If
                        If vdblVFIC > vdblVCM * IIf(vlngAnoRef = 1, 5, 10) Then vdblVFIC = vdblVCM * IIf(vlngAnoRef = 1, 5, 10)

                        ' DMIC follows the same steps with its own measure and limit.
                        vdblVDMIC = (vdblICmDmic / vdblIdDmicri) - 1
                        If vdblVDMIC > 0 Then
                            vdblVDMIC = Truncate(vdblVDMIC * vdblIdDmicri * vdblVCM, 2)
                        Else
                            vdblVDMIC = 0
                        End If
                        If vdblVDMIC > vdblVCM * IIf(vlngAnoRef = 1, 5, 10) Then vdblVDMIC = vdblVCM * IIf(vlngAnoRef = 1, 5, 10)

                        ' No DICRI amount is computed in this monthly pass, and 0 is recorded for
                        ' it.
                        vdblVDICRI = 0
                    End If

                    ' Each field used below is reassigned on every pass, so nothing from the
                    ' previous unit survives in the shared indicator entity.
                    If chkDicri.CheckState = System.Windows.Forms.CheckState.Unchecked Or Not vblnExisteMesAno Then
                        vobjEntidadeIndicador.TIPO = "M"
                        ' MESANO is the billing month. MESANOREF, set below, is the reference
                        ' month the values were computed for.
                        vobjEntidadeIndicador.MESANO = txtMesAnoFat.Text
                        vobjEntidadeIndicador.ZONA = vstrZona
                        vobjEntidadeIndicador.LIVRO = vstrLivro
                        vobjEntidadeIndicador.CONTA = vstrConta
                        vobjEntidadeIndicador.GRUPO = UCase(vstrGrupo)
                        vobjEntidadeIndicador.MESANOREF = vstrMesAnoRef
                        ' Each number is turned into text, commas are replaced by dots, and the
                        ' result is parsed as invariant. A value printed with a comma decimal
                        ' under the current culture is therefore read back with the same
                        ' magnitude: "3,75" becomes "3.75" and then 3.75.
                        vobjEntidadeIndicador.MDEC = Convert.ToDouble(Replace(Convert.ToString(vdblMDec), ",", "."), System.Globalization.CultureInfo.InvariantCulture)
                        vobjEntidadeIndicador.MFEC = Convert.ToDouble(Replace(Convert.ToString(vdblMFec), ",", "."), System.Globalization.CultureInfo.InvariantCulture)
                        ' The M fields for DIC and FIC take the limits from the lookups above. The
                        ' R fields further down take the measured values.
                        vobjEntidadeIndicador.MDIC = Convert.ToDouble(Replace(Convert.ToString(vdblIdDicri), ",", "."), System.Globalization.CultureInfo.InvariantCulture)
                        vobjEntidadeIndicador.MFIC = Convert.ToDouble(Replace(Convert.ToString(vdblIdFicri), ",", "."), System.Globalization.CultureInfo.InvariantCulture)
                        vobjEntidadeIndicador.MDMIC = Convert.ToDouble(Replace(Convert.ToString(vdblMDmic), ",", "."), System.Globalization.CultureInfo.InvariantCulture)
                        vobjEntidadeIndicador.MDICRI = Convert.ToDouble(Replace(Convert.ToString(vdblMDicri), ",", "."), System.Globalization.CultureInfo.InvariantCulture)
                        ' RDEC and RFEC are parsed from the txtDec and txtFec boxes. Empty or
                        ' non-numeric text raises a FormatException, which the outer Catch
                        ' reports, ending the whole run.
                        vobjEntidadeIndicador.RDEC = Convert.ToDouble(Replace(Convert.ToString(txtDec.Text), ",", "."), System.Globalization.CultureInfo.InvariantCulture)
                        vobjEntidadeIndicador.RFEC = Convert.ToDouble(Replace(Convert.ToString(txtFec.Text), ",", "."), System.Globalization.CultureInfo.InvariantCulture)
                        vobjEntidadeIndicador.RDIC = Convert.ToDouble(Replace(Convert.ToString(vdblICmDic), ",", "."), System.Globalization.CultureInfo.InvariantCulture)
                        vobjEntidadeIndicador.RFIC = Convert.ToDouble(Replace(Convert.ToString(vdblICmFic), ",", "."), System.Globalization.CultureInfo.InvariantCulture)
                        vobjEntidadeIndicador.RDMIC = Convert.ToDouble(Replace(Convert.ToString(vdblICmDmic), ",", "."), System.Globalization.CultureInfo.InvariantCulture)
                        vobjEntidadeIndicador.RDICRI = Convert.ToDouble(Replace(Convert.ToString(vdblRICmDICRI), ",", "."), System.Globalization.CultureInfo.InvariantCulture)
                        vobjEntidadeIndicador.VDIC = Convert.ToDouble(Replace(Convert.ToString(vdblVDIC), ",", "."), System.Globalization.CultureInfo.InvariantCulture)
                        vobjEntidadeIndicador.VFIC = Convert.ToDouble(Replace(Convert.ToString(vdblVFIC), ",", "."), System.Globalization.CultureInfo.InvariantCulture)
                        vobjEntidadeIndicador.VDMIC = Convert.ToDouble(Replace(Convert.ToString(vdblVDMIC), ",", "."), System.Globalization.CultureInfo.InvariantCulture)
                        vobjEntidadeIndicador.VDICRI = Convert.ToDouble(Replace(Convert.ToString(vdblVDICRI), ",", "."), System.Globalization.CultureInfo.InvariantCulture)
                        vobjEntidadeIndicador.VCM = Convert.ToDouble(Replace(Convert.ToString(vdblVCM), ",", "."), System.Globalization.CultureInfo.InvariantCulture)
                        vobjEntidadeIndicador.REGIAO = vstrRegiao
                        vobjEntidadeIndicador.TENSAO = vstrTensaoSigla

                        ' A failed insert shows a message and leaves the method. Later units are
                        ' skipped, and records already written for earlier units are not undone
                        ' here.
                        If Not lInsert(vobjEntidadeIndicador) Then
                            MessageBox.Show("Indicador não pode ser inserido!", "Confirmação de Alteração", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Exit Sub
                        End If

                    End If

                    ' The surcharge is reset for each unit. While chkDicri is checked it stays 0
                    ' and no surcharge is written.
                    vdblSobreTaxa = 0
                    vstrCodigoRessarcimento = String.Empty
                    If chkDicri.CheckState = System.Windows.Forms.CheckState.Unchecked Then
                        ' The largest amount is chosen. On a tie for the top, e.g.
                        ' VDIC = VFIC = 30 with VDMIC = 0, the first in the order VDIC, VFIC,
                        ' VDMIC is taken.
                        If vdblVDIC >= vdblVFIC And vdblVDIC >= vdblVDMIC Then
                            vstrCodigoRessarcimento = "9070000031"
                            vdblSobreTaxa = vdblVDIC
                        ElseIf vdblVFIC > vdblVDIC And vdblVFIC >= vdblVDMIC Then
                            vstrCodigoRessarcimento = "9070000034"
                            vdblSobreTaxa = vdblVFIC
                        ElseIf vdblVDMIC > vdblVDIC And vdblVDMIC > vdblVFIC Then
                            vstrCodigoRessarcimento = "9070000037"
                            vdblSobreTaxa = vdblVDMIC
                        End If
                    End If
                    ' Only a positive amount is written, and only when the form-level flag
                    ' vstrFlgRessarcimento is "S". With a zero amount no delete is issued, so an
                    ' earlier surcharge row for the unit is left as it is.
                    If vdblSobreTaxa > 0 Then
                        If vstrFlgRessarcimento = "S" Then
                            vobjEntidadeSobreTaxa.ZONA = vstrZona
                            vobjEntidadeSobreTaxa.LIVRO = vstrLivro
                            vobjEntidadeSobreTaxa.CONTA = vstrConta
                            vobjEntidadeSobreTaxa.CODIGO = vstrCodigoRessarcimento
                            vobjEntidadeSobreTaxa.REFERENCIA = vstrMesAnoRef
                            ' The delete and the insert share zone, book, account, code and
                            ' reference, so the insert always follows removal of rows matching
                            ' that key. A failed delete stops the pass before the insert.
                            If Not lDelete(vobjEntidadeSobreTaxa) Then
                                MessageBox.Show("Sobre Taxa não pode ser excluido!", "Confirmação de Alteração", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Exit Sub
                            End If

                            ' The key fields are set again, and the ids, code and amount are
                            ' added. The amount goes through the same comma-to-dot conversion as
                            ' the indicator fields.
                            vobjEntidadeSobreTaxa.ZONA = vstrZona
                            vobjEntidadeSobreTaxa.LIVRO = vstrLivro
                            vobjEntidadeSobreTaxa.CONTA = vstrConta
                            vobjEntidadeSobreTaxa.CONS_ID = vlngConstIdRef
                            vobjEntidadeSobreTaxa.UNID_ID = vlngUnIdRef
                            vobjEntidadeSobreTaxa.CODIGO = vstrCodigoRessarcimento
                            vobjEntidadeSobreTaxa.VALOR = Convert.ToDouble(Replace(Convert.ToString(vdblSobreTaxa), ",", "."), System.Globalization.CultureInfo.InvariantCulture)
                            vobjEntidadeSobreTaxa.REFERENCIA = vstrMesAnoRef
                            If Not lInsert(vobjEntidadeSobreTaxa) Then
                                MessageBox.Show("Sobre Taxa não pode ser inserido!", "Confirmação de Alteração", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Exit Sub
                            End If

                        End If

                    End If

                    If chkDicri.CheckState = System.Windows.Forms.CheckState.Unchecked Then
                        ' At quarter-end months, read from the first two characters of the
                        ' reference, the quarterly calculation also runs. It receives this unit's
                        ' keys, ids, year flag, DEC/FEC values and tx_pa/rx_pa.
                        If Microsoft.VisualBasic.Left(vstrMesAnoRef, 2) = "03" Or Microsoft.VisualBasic.Left(vstrMesAnoRef, 2) = "06" _
                                Or Microsoft.VisualBasic.Left(vstrMesAnoRef, 2) = "09" Or Microsoft.VisualBasic.Left(vstrMesAnoRef, 2) = "12" Then
                            CalcularTrimestral_IP(vstrMesAnoRef, vstrZona, vstrLivro, vstrConta, vlngConstIdRef, vlngUnIdRef, vstrGrupo, vlngAnoRef, _
                                vdblDec, vdblFec, tx_pa, rx_pa, vstrTensao)
                        End If

                        ' December also runs the annual calculation, after the quarterly one, so
                        ' month 12 triggers both.
                        If Microsoft.VisualBasic.Left(vstrMesAnoRef, 2) = "12" Then
                            CalcularAnual_IP(vstrMesAnoRef, vstrZona, vstrLivro, vstrConta, vlngConstIdRef, vlngUnIdRef, vstrGrupo, vlngAnoRef, _
                                vdblDec, vdblFec, vstrTensao)

                        End If
                    End If
                Next
            End If

        Catch ex As Exception
            ' The message names the routine, which tells a failure here apart from one in
            ' Processa_IP2.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: Processa_IP", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    ''' <summary>
    ''' A second monthly pass over the same filter and units as Processa_IP. It differs in three
    ''' ways: amounts are priced by the hourly share of the charge with a fixed cap, the indicator
    ''' is deleted before it is inserted, and there is no quarterly or annual step.
    ''' </summary>
    Private Sub Processa_IP2()

        Dim vstrMesAnoRef As String
        Dim vstrZona As String
        Dim vstrLivro As String
        Dim vstrConta As String
        Dim vstrTensao As String
        Dim vdblVA As Double
        Dim vlngAnoRef As Long

        Dim vdblIdDicri As Double
        Dim vdblIdFicri As Double
        Dim vdblIdDmicri As Double
        Dim vdblMDec As Double, vdblMFec As Double, vdblMDmic As Double, vdblMDicri As Double

        Dim vlngTensaoId As Long
        Dim vlngTensaoKei As Long
        Dim vstrTensaoSigla As String
        Dim vlngRegiaoId As Long
        Dim vintDec As Integer, vdblDec As Double
        Dim vintFec As Integer, vdblFec As Double
        Dim Periodo_rateio As Integer
        Dim vstrGrupo As String
        Dim vstrRegiao As String
        Dim rx_pa As Double, tx_pa As Double
        Dim vdblVCM As Double, vdblVDIC As Double, vdblVFIC As Double, vdblVDMIC As Double, vdblVDICRI As Double
        Dim vdblValorCM As Double
        Dim vdblICmDic As Double, vdblICmFic As Double, vdblICmDmic As Double, vdblICmDicri As Double
        Dim vdblRICmDICRI As Double
        Dim vdblSobreTaxa As Double, vstrCodigoRessarcimento As String
        Dim vintId As Integer, vlngConstIdRef As Long, vlngUnIdRef As Long
        Dim vintKeiTrafo As Integer, vdblNumTrafos As Double
        Dim vintContaId As Integer
        Dim ConID As Integer, CliID As Integer
        Dim vblnExisteMesAno As Boolean

        Dim vobjEntidadeUCFaturamento As New entidadeUCFaturamento
        Dim vobjRepositorioUcFaturamento As New repositorioUCFaturamento
        Dim vobjEntidadeIndicador As New entidadeIndicador
        Dim vobjEntidadeSobreTaxa As New entidadeSobreTaxa
        Dim vRegistro

        Try
            vstrMesAnoRef = txtMesAnoInd.Text

            vobjEntidadeUCFaturamento.IDMEDIDOR = 0
            vobjEntidadeUCFaturamento.SITUACAO = "L"
            vobjEntidadeUCFaturamento.CLAS = "BETWEEN 6400 AND 6499"
            vobjEntidadeUCFaturamento.GRUPO = "B"

            vRegistro = vobjRepositorioUcFaturamento.Select_16(vobjEntidadeUCFaturamento)

            If (vRegistro.Count > 0) Then
                For Each item As entidadeUCFaturamento In vRegistro

                    ' Key normalisation matches Processa_IP: three-digit zone, two-digit book and
                    ' six-digit account.
                    vstrZona = Microsoft.VisualBasic.Right("000" & Convert.ToInt64(IIf(IsDBNull(item.ZONA), 0, item.ZONA)), 3)
                    vstrLivro = Microsoft.VisualBasic.Right("00" & Convert.ToInt64(IIf(IsDBNull(item.LIVRO), 0, Format(CLng(item.LIVRO), "000"))), 2)
                    vstrConta = Microsoft.VisualBasic.Right("000000" & Convert.ToInt64(IIf(IsDBNull(item.CONTA), 0, Format(CLng(item.CONTA), "000000"))), 6)
                    vlngConstIdRef = Convert.ToInt64(IIf(IsDBNull(item.CONS_ID), 0, item.CONS_ID))
                    vlngUnIdRef = Convert.ToInt64(IIf(IsDBNull(item.UNID_ID), 0, item.UNID_ID))
                    vstrGrupo = Microsoft.VisualBasic.Left(IIf(IsDBNull(item.GRUPO), "B", item.GRUPO), 1)
                    vstrRegiao = Trim(IIf(IsDBNull(item.REGIAO), "U", item.REGIAO))
                    vstrTensao = Trim(IIf(IsDBNull(item.TENSAO), "220", item.TENSAO))

                    Call Totaliza_Urbanos(vdblICmDicri, vdblICmDic, vdblICmFic)
                    vlngTensaoId = BuscaIdTensao(vstrTensao)
                    ' The factor here comes from BuscaTensaoKei2 and multiplies each amount
                    ' directly, instead of going into CalcCM as in Processa_IP.
                    vlngTensaoKei = BuscaTensaoKei2(vlngTensaoId)
                    vstrTensaoSigla = BuscaTensaoSigla(vlngTensaoId)

                    vlngRegiaoId = BuscaIdRegiao(vstrRegiao)
                    Call BuscaTabDecFec(vstrMesAnoRef, vlngTensaoId, vlngRegiaoId, vlngAnoRef, vdblDec, vdblFec, vdblMDec, vdblMFec, tx_pa, rx_pa)

                    ' The limits come from the Maior2 lookups, which again receive the previous
                    ' unit's value and overwrite it.
                    vdblIdDicri = BuscaDic_Maior2(4, vdblIdDicri, "M")
                    vdblIdFicri = BuscaFic_Maior2(4, vdblIdFicri, "M")
                    vdblIdDmicri = BuscaDmic_Maior2(4, vdblIdDmicri, "M")

                    ' The unit's charge of the month (CalcCM with divisor and factor 1) prices the
                    ' amounts below and is stored as VCM, as GravaViaArquivo2 stores its tariff.
                    vdblValorCM = CalcCM(vstrMesAnoRef, vstrZona, vstrLivro, vstrConta, vstrGrupo, 1, vintMesIniPerSeco, vintMesFimPerSeco, 1, 0, vlngUnIdRef)
                    vdblVCM = vdblValorCM

                    If chkDicri.CheckState = System.Windows.Forms.CheckState.Unchecked Then
                        ' An amount arises only when the measure is strictly above its limit. It
                        ' is the measure itself times charge / 730 times the voltage factor,
                        ' rounded to two places by Arredondar. For example, measure 10 with charge
                        ' 73.00 and factor 1 gives 10 × 0.1 × 1 = 1.00.
                        If vdblICmDic > vdblIdDicri Then
                            vdblVDIC = Arredondar(vdblICmDic * (vdblValorCM / 730) * vlngTensaoKei, 2)
                            ' The cap is eighteen times the charge whatever vlngAnoRef holds, so
                            ' at a charge of 73.00 no amount exceeds 1314.00.
                            If vdblVDIC > vdblValorCM * 18 Then vdblVDIC = vdblValorCM * 18
                        Else
                            vdblVDIC = 0
                        End If

                        If vdblICmFic > vdblIdFicri Then
                            ' FIC scales the measure-to-limit ratio by the DIC limit before
                            ' pricing. For example, FIC 6 against limit 4 with a DIC limit of 8
                            ' gives 1.5 × 8 = 12, and 12 × 0.1 × 1 = 1.20 at charge 73.00 and
                            ' factor 1.
                            vdblVFIC = Arredondar(((vdblICmFic / vdblIdFicri) * vdblIdDicri) * (vdblValorCM / 730) * vlngTensaoKei, 2)
                            If vdblVFIC > vdblValorCM * 18 Then vdblVFIC = vdblValorCM * 18

                        Else
                            vdblVFIC = 0
                        End If

                        If vdblICmDmic > vdblIdDmicri Then
                            ' DMIC is priced like DIC, on the measure itself rather than on the
                            ' excess over the limit.
                            vdblVDMIC = Arredondar((vdblICmDmic) * (vdblValorCM / 730) * vlngTensaoKei, 2)
                            If vdblVDMIC > vdblValorCM * 18 Then vdblVDMIC = vdblValorCM * 18
                        Else
                            vdblVDMIC = 0
                        End If

                        vdblVDICRI = 0
                    End If

                    ' Unlike Processa_IP, the indicator is first deleted by billing month, zone,
                    ' book, account, group and type "M", and only then rebuilt and inserted. A
                    ' failed delete ends the pass before any insert for this unit.
                    If chkDicri.CheckState = System.Windows.Forms.CheckState.Unchecked Or Not vblnExisteMesAno Then
                        vobjEntidadeIndicador.MESANO = txtMesAnoFat.Text
                        vobjEntidadeIndicador.ZONA = vstrZona
                        vobjEntidadeIndicador.LIVRO = vstrLivro
                        vobjEntidadeIndicador.CONTA = vstrConta
                        vobjEntidadeIndicador.GRUPO = UCase(vstrGrupo)
                        vobjEntidadeIndicador.TIPO = "M"

                        If Not lDelete(vobjEntidadeIndicador) Then
                            MessageBox.Show("Indicador não pode ser excluído!", "Confirmação de Exclusão", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Exit Sub
                        End If


                        ' The key fields are set again, and the full record is then filled with
                        ' the same conversions as in Processa_IP.
                        vobjEntidadeIndicador.TIPO = "M"
                        vobjEntidadeIndicador.MESANO = txtMesAnoFat.Text
                        vobjEntidadeIndicador.ZONA = vstrZona
                        vobjEntidadeIndicador.LIVRO = vstrLivro
                        vobjEntidadeIndicador.CONTA = vstrConta
                        vobjEntidadeIndicador.GRUPO = UCase(vstrGrupo)
                        vobjEntidadeIndicador.MESANOREF = vstrMesAnoRef
                        vobjEntidadeIndicador.MDEC = Convert.ToDouble(Replace(Convert.ToString(vdblMDec), ",", "."), System.Globalization.CultureInfo.InvariantCulture)
                        vobjEntidadeIndicador.MFEC = Convert.ToDouble(Replace(Convert.ToString(vdblMFec), ",", "."), System.Globalization.CultureInfo.InvariantCulture)
                        vobjEntidadeIndicador.MDIC = Convert.ToDouble(Replace(Convert.ToString(vdblIdDicri), ",", "."), System.Globalization.CultureInfo.InvariantCulture)
                        vobjEntidadeIndicador.MFIC = Convert.ToDouble(Replace(Convert.ToString(vdblIdFicri), ",", "."), System.Globalization.CultureInfo.InvariantCulture)
                        vobjEntidadeIndicador.MDMIC = Convert.ToDouble(Replace(Convert.ToString(vdblMDmic), ",", "."), System.Globalization.CultureInfo.InvariantCulture)
                        vobjEntidadeIndicador.MDICRI = Convert.ToDouble(Replace(Convert.ToString(vdblMDicri), ",", "."), System.Globalization.CultureInfo.InvariantCulture)
                        vobjEntidadeIndicador.RDEC = Convert.ToDouble(Replace(Convert.ToString(txtDec.Text), ",", "."), System.Globalization.CultureInfo.InvariantCulture)
                        vobjEntidadeIndicador.RFEC = Convert.ToDouble(Replace(Convert.ToString(txtFec.Text), ",", "."), System.Globalization.CultureInfo.InvariantCulture)
                        vobjEntidadeIndicador.RDIC = Convert.ToDouble(Replace(Convert.ToString(vdblICmDic), ",", "."), System.Globalization.CultureInfo.InvariantCulture)
                        vobjEntidadeIndicador.RFIC = Convert.ToDouble(Replace(Convert.ToString(vdblICmFic), ",", "."), System.Globalization.CultureInfo.InvariantCulture)
                        vobjEntidadeIndicador.RDMIC = Convert.ToDouble(Replace(Convert.ToString(vdblICmDmic), ",", "."), System.Globalization.CultureInfo.InvariantCulture)
                        vobjEntidadeIndicador.RDICRI = Convert.ToDouble(Replace(Convert.ToString(vdblRICmDICRI), ",", "."), System.Globalization.CultureInfo.InvariantCulture)
                        vobjEntidadeIndicador.VDIC = Convert.ToDouble(Replace(Convert.ToString(vdblVDIC), ",", "."), System.Globalization.CultureInfo.InvariantCulture)
                        vobjEntidadeIndicador.VFIC = Convert.ToDouble(Replace(Convert.ToString(vdblVFIC), ",", "."), System.Globalization.CultureInfo.InvariantCulture)
                        vobjEntidadeIndicador.VDMIC = Convert.ToDouble(Replace(Convert.ToString(vdblVDMIC), ",", "."), System.Globalization.CultureInfo.InvariantCulture)
                        vobjEntidadeIndicador.VDICRI = Convert.ToDouble(Replace(Convert.ToString(vdblVDICRI), ",", "."), System.Globalization.CultureInfo.InvariantCulture)
                        vobjEntidadeIndicador.VCM = Convert.ToDouble(Replace(Convert.ToString(vdblVCM), ",", "."), System.Globalization.CultureInfo.InvariantCulture)
                        vobjEntidadeIndicador.REGIAO = vstrRegiao
                        vobjEntidadeIndicador.TENSAO = vstrTensaoSigla

                        ' A failure here ends the pass after this unit's indicator has already
                        ' been deleted.
                        If Not lInsert(vobjEntidadeIndicador) Then
                            MessageBox.Show("Indicador não pode ser inserido!", "Confirmação de Alteração", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Exit Sub
                        End If

                    End If

                    ' The code and amount are chosen in the same order, with the same tie rule, as
                    ' in Processa_IP.
                    vdblSobreTaxa = 0
                    vstrCodigoRessarcimento = String.Empty
                    If chkDicri.CheckState = System.Windows.Forms.CheckState.Unchecked Then
                        If vdblVDIC >= vdblVFIC And vdblVDIC >= vdblVDMIC Then
                            vstrCodigoRessarcimento = "9070000031"
                            vdblSobreTaxa = vdblVDIC
                        ElseIf vdblVFIC > vdblVDIC And vdblVFIC >= vdblVDMIC Then
                            vstrCodigoRessarcimento = "9070000034"
                            vdblSobreTaxa = vdblVFIC
                        ElseIf vdblVDMIC > vdblVDIC And vdblVDMIC > vdblVFIC Then
                            vstrCodigoRessarcimento = "9070000037"
                            vdblSobreTaxa = vdblVDMIC
                        End If
                    End If
                    ' The surcharge is written by the same delete-then-insert as in Processa_IP.
                    ' The loop then moves straight to the next unit.
                    If vdblSobreTaxa > 0 Then
                        If vstrFlgRessarcimento = "S" Then
                            vobjEntidadeSobreTaxa.ZONA = vstrZona
                            vobjEntidadeSobreTaxa.LIVRO = vstrLivro
                            vobjEntidadeSobreTaxa.CONTA = vstrConta
                            vobjEntidadeSobreTaxa.CODIGO = vstrCodigoRessarcimento
                            vobjEntidadeSobreTaxa.REFERENCIA = vstrMesAnoRef
                            If Not lDelete(vobjEntidadeSobreTaxa) Then
                                MessageBox.Show("Sobre Taxa não pode ser excluido!", "Confirmação de Alteração", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Exit Sub
                            End If

                            vobjEntidadeSobreTaxa.ZONA = vstrZona
                            vobjEntidadeSobreTaxa.LIVRO = vstrLivro
                            vobjEntidadeSobreTaxa.CONTA = vstrConta
                            vobjEntidadeSobreTaxa.CONS_ID = vlngConstIdRef
                            vobjEntidadeSobreTaxa.UNID_ID = vlngUnIdRef
                            vobjEntidadeSobreTaxa.CODIGO = vstrCodigoRessarcimento
                            vobjEntidadeSobreTaxa.VALOR = Convert.ToDouble(Replace(Convert.ToString(vdblSobreTaxa), ",", "."), System.Globalization.CultureInfo.InvariantCulture)
                            vobjEntidadeSobreTaxa.REFERENCIA = vstrMesAnoRef
                            If Not lInsert(vobjEntidadeSobreTaxa) Then
                                MessageBox.Show("Sobre Taxa não pode ser inserido!", "Confirmação de Alteração", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Exit Sub
                            End If

                        End If

                    End If

                Next
            End If

        Catch ex As Exception
            ' The routine name in the message tells this pass's failures apart from those of
            ' Processa_IP.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: Processa_IP2", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

End Class
