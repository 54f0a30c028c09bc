' Helper routines for the Group A billing form. Valida_Periodo_Teste checks a test period against
' the billing month in txtMesAno, and FlexCores paints alternating row colours on a flex grid.
' AdicionaGridItem appends one formatted line to grid_fatura, and LimpaCamposFatGrupoA resets the
' form's fields and instance state before calling CarregaGridFatura. ArrumaBaseIcms recomputes
' ICMS base values inside a semicolon-delimited item string made of "code?value;" entries. Two
' routines build a yyyyMM integer from txtMesAno by taking its last four characters and then its
' first two.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.Compatibility

Partial Public Class frmFatGrupoA
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True only when none of three checks fails. The checks are contracted peak demand,
    ''' contracted off-peak demand, and expiry of the test period. Each failure writes its own
    ''' message, so when several fail the text left behind is from the last failing check. The
    ''' message box is never written when all checks pass.
    ''' </summary>
    Private Function Valida_Periodo_Teste(ByVal adteIni As Date, ByVal adteFim As Date, ByVal adblDemContr_Antes_P As Double, ByVal adblDemContr_Antes_FP As Double, ByVal adblDemContr_Atual_P As Double, ByVal adblDemContr_Atual_FP As Double) As Boolean

        Try
            Dim lblnPode_Manter As Boolean
            lblnPode_Manter = True
            ' The period is shown before any check runs, so it is displayed even when validation
            ' fails.
            txt_Periodo_Teste.Text = "Sim - De: " & VB6.Format(adteIni, "MM/yyyy") & " Até: " & VB6.Format(adteFim, "MM/yyyy")
            ' A current demand above zero with a previous demand of zero counts as an error. When
            ' the current demand is zero or negative, this check is skipped entirely.
            If adblDemContr_Atual_P > 0 Then
                If adblDemContr_Antes_P = 0 Then
                    txt_Msg_Periodo_Teste.Text = "Erro Demanda Ponta! Revise."
                    ' OLE colour &HFF is pure red, because the low byte of an OLE colour holds the
                    ' red component.
                    txt_Msg_Periodo_Teste.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)
                    lblnPode_Manter = False
                End If
            End If
            If adblDemContr_Atual_FP > 0 Then
                If adblDemContr_Antes_FP = 0 Then
                    txt_Msg_Periodo_Teste.Text = "Erro Demanda Fora Ponta! Revise."
                    txt_Msg_Periodo_Teste.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)
                    lblnPode_Manter = False
                End If
            End If
            ' Both sides are compared as yyyyMM integers. The comparison is strict, so a test
            ' ending in the billing month itself still passes; only an end month earlier than the
            ' billing month is flagged as expired.
            If CInt(VB6.Format(adteFim, "yyyyMM")) < CInt(Strings.Right(txtMesAno.Text, 4) & Strings.Left(txtMesAno.Text, 2)) Then
                txt_Msg_Periodo_Teste.Text = "Teste Vencido!, Revise"
                txt_Msg_Periodo_Teste.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)
                lblnPode_Manter = False
            End If
            Valida_Periodo_Teste = lblnPode_Manter
        Catch ex As Exception
            ' A txtMesAno that does not yield a numeric yyyyMM makes CInt throw and lands here, so
            ' the function returns False with a month/year message.
            txt_Msg_Periodo_Teste.Text = "Erro Mês/Ano! Revise."
            txt_Msg_Periodo_Teste.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)
            Valida_Periodo_Teste = False
        End Try

    End Function

    ''' <summary>
    ''' Row 0 is never recoloured, because the loop starts at row 1. Rows for which EImpar returns
    ''' True get alngCorImpar, and all others get alngCorPar. Any error is swallowed.
    ''' </summary>
    Private Sub FlexCores(ByVal afmeAux As AxMSFlexGridLib.AxMSFlexGrid, ByVal alngCorPar As Integer, ByVal alngCorImpar As Integer)

        Try
            Dim i As Integer
            With afmeAux
                ' With repeat fill, setting CellBackColor colours the whole selection from Col to
                ' ColSel, which here spans the entire row.
                .FillStyle = MSFlexGridLib.FillStyleSettings.flexFillRepeat 'vbFillRepeat
                ' Drawing is suspended so the grid repaints once at the end rather than once per
                ' row.
                .Redraw = False
                For i = 1 To .Rows - 1
                    .Row = i
                    If EImpar(i) Then
                        .Col = 0
                        .ColSel = .Cols - 1
                        .CellBackColor = System.Drawing.ColorTranslator.FromOle(alngCorImpar)
                    Else
                        .Col = 0
                        .ColSel = .Cols - 1
                        .CellBackColor = System.Drawing.ColorTranslator.FromOle(alngCorPar)
                    End If
                Next
                ' Single fill is restored so that later CellBackColor changes affect only one cell
                ' again.
                .FillStyle = MSFlexGridLib.FillStyleSettings.flexFillSingle 'vbFillSingle
                .Redraw = True
            End With
            System.Windows.Forms.Application.DoEvents()
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' row_grid is ByRef, so the caller's row counter advances with each call. astrTotaliza is not
    ''' read here.
    ''' </summary>
    Private Sub AdicionaGridItem(ByRef row_grid As Short, ByVal astrCodigo As String, ByVal astrDescricao As String, ByVal adlbQuantidade As Double, ByVal adblValor As Double, ByVal astrReferecia As String, ByVal astrTotaliza As String)

        Try
            Dim lstrMascara As String
            ' Three cases take the five-decimal mask: a PIS reference, a COFINS reference, or a
            ' code whose third character is "A". In those cases the reference is also blanked, so
            ' it appears neither after the description nor in column 4.
            If Strings.Left(Trim(astrReferecia), 3) = "PIS" Or _
            Strings.Left(Trim(astrReferecia), 6) = "COFINS" Or _
                    Mid(astrCodigo, 3, 1) = "A" Then
                lstrMascara = "#,#####0.00000"
                astrReferecia = ""
            Else
                lstrMascara = "#,##0.00"
            End If
            With grid_fatura
                ' The counter is incremented before use, and the grid is grown to exactly one row
                ' past it. For example, a counter of 0 becomes 1, the grid gets 2 rows, and the
                ' item goes in row 1 below the header row.
                row_grid = 1 + row_grid
                .Rows = row_grid + 1
                .Row = row_grid
                .Col = 0
                .Text = astrCodigo
                .Col = 1
                .Text = astrDescricao & astrReferecia
                .Col = 2
                ' A zero quantity shows as an empty cell instead of a formatted zero.
                If adlbQuantidade <> 0 Then
                    .Text = VB6.Format(adlbQuantidade, lstrMascara)
                Else
                    .Text = ""
                End If
                .Col = 3
                ' The value column always uses two decimals, whichever mask the quantity column
                ' used.
                .Text = VB6.Format(adblValor, "#,##0.00")
                .Col = 4
                .Text = astrReferecia
            End With
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Clears per-invoice instance state and input boxes, then rebuilds the invoice grid. Any
    ''' exception stops the reset part-way, without reporting it.
    ''' </summary>
    Private Sub LimpaCamposFatGrupoA()

        Try
            idblNumNf = 0
            idblNsuNr = 0
            idblConsId = 0
            idblUnidId = 0
            istrClasse = ""
            ' Not every field goes back to an empty or zero value. istrQH defaults to "N" and
            ' idblCfop to 5.257.
            istrQH = "N"
            istrNrBco = ""
            istrNmBco = ""
            istrCpfCnpj = ""
            istrInsEst = ""
            istrUF = ""
            istrTensao = ""
            istrFase = ""
            istrRota = ""
            idblCfop = 5.257
            iblnIcmsDemLida = False
            iblnParCativo = False
            iblnPeriodoTeste = False
            iintLivreEspecial = 0
            iintLivreVerde = 0
            BaseICMS = 0
            BaseICMS2 = 0
            BasePis = 0
            BaseCofins = 0
            ICMS = 0
            ICMS2 = 0
            txtNome.Text = ""
            txtTA.Text = ""
            txtLeit_Consumo.Text = ""
            txtLeit_Demanda.Text = ""
            txtLeit_Kvarh.Text = ""
            txt_Auto_Consumo.Text = ""
            txt_Auto_Deficit_Dem.Text = ""
            txt_Auto_Deficit_Dem_HI.Text = ""
            txt_Auto_Dem_Supl.Text = ""
            txtConsumo_p.Text = ""
            txtConsumo_FP.Text = ""
            txtDemanda_p.Text = ""
            txtDemanda_FP.Text = ""
            txtDem_Exc_Ponta.Text = ""
            txtDem_Exc_FP.Text = ""
            txtAjusteDemandaP.Text = ""
            txtAjusteDemandaFP.Text = ""
            txtKvarh_P.Text = ""
            txtKvarh_FP.Text = ""
            txtParCatHoras.Text = ""
            txtParCatMWhMedio.Text = ""
            txtCCEEPrecoMedio.Text = ""
            txtCCEEConsumoTotal.Text = ""
            txtCCEEEnergiaComprada.Text = ""
            txtCCEEBaseIntermediaria.Text = ""
            txtCCEEIcmsIntermediario.Text = ""
            txtCCEEBaseIcms.Text = ""
            txtCCEEBasePisCof.Text = ""
            txtCCEEAliquotaIcms.Text = ""
            txtCCEEValorIcms.Text = ""
            txtCCEEAliquotaPis.Text = ""
            txtCCEEValorPis.Text = ""
            txtCCEEAliquotaCofins.Text = ""
            txtCCEEValorCofins.Text = ""
            ' The reverse-flow boxes are set to "0,00" rather than left empty, using a comma as
            ' the decimal mark.
            txtReverso_p.Text = "0,00"
            txtReverso_fp.Text = "0,00"
            txtReverso_Residuo_p.Text = "0,00"
            txtReverso_Residuo_fp.Text = "0,00"
            ' CarregaGridFatura is called last, after every field and flag above has been reset.
            Call CarregaGridFatura()
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Sums the values of many item codes into Total_ICMS. When demand ICMS has not been read, it
    ''' rebuilds up to four entries so that each holds its own value plus the Arredondar of the
    ''' remaining total. Any failure returns the input string unchanged.
    ''' </summary>
    Private Function ArrumaBaseIcms(ByVal astrItens As String, ByVal ablnIcmsDemandaLida As Boolean) As String

        Try
            Dim lstrItens As String
            Dim I_ICMS As Double
            Dim R_ICMS As Double
            Dim Redutor_ICMS As Double
            Dim Base_Reserva_ICMS, Base_ICMS As Double
            Dim Base_Reserva_Menos_Juros, Base_Menos_Juros As Double
            Dim Total_ICMS As Double
            Dim lstrItemAntigo As String
            Dim ipos As Short
            Dim ipos2 As Short
            Dim lstrItemNovo As String
            Dim ConsEnergFPnd As Double
            Dim ConsEnergFP As Double
            Dim CEAjustFPnd As Double
            Dim CEAjustFP As Double
            Dim DemandaFPnd As Double
            Dim DemandaFP As Double
            Dim DemandaForaPontaAjuste As Double
            Dim DemFatFP As Double
            Dim DemReativoFP As Double
            Dim ExcedenteFPnd As Double
            Dim DemExcFP As Double
            Dim ExcedenteReativoFP As Double
            Dim ConsEnergPnd As Double
            Dim ConsEnergP As Double
            Dim CEAjustPnd As Double
            Dim CEAjustP As Double
            Dim DemandaPnd As Double
            Dim DemandaP As Double
            Dim DemFatH As Double
            Dim DemReativoP As Double
            Dim ExcedenteHPnd As Double
            Dim ExcedenteH As Double
            Dim Bacth As Double
            Dim BaseICMSUFERSACustoP As Double

            Dim toneraIRRFPisCof As Double
            Dim toneraIRRFIcms As Double
            Dim toneraIRRFOutros As Double

            Dim AD_Valor_Desc_Custeio As Double
            Dim AD_Valor_Desc_Reserva As Double

            lstrItens = astrItens

            ' Each amount is looked up by item code in the working copy of the item string.
            ' Several amounts add together more than one code.
            ConsEnergFPnd = BuscaVlrItem(lstrItens, "0302020009") + _
                BuscaVlrItem(lstrItens, "0302120009")
            ConsEnergFP = BuscaVlrItem(lstrItens, "0302020015")
            CEAjustFPnd = BuscaVlrItem(lstrItens, "0302020018")
            CEAjustFP = BuscaVlrItem(lstrItens, "0302020012")
            DemandaForaPontaAjuste = BuscaVlrItem(lstrItens, "0302020031")
            DemandaFPnd = BuscaVlrItem(lstrItens, "0302020010") + _
                BuscaVlrItem(lstrItens, "0302120010") + _
                BuscaVlrItem(lstrItens, "0302020060")
            DemandaFP = BuscaVlrItem(lstrItens, "0302020011") + _
                    BuscaVlrItem(lstrItens, "0302120011") + _
                    BuscaVlrItem(lstrItens, "0302020061")
            ExcedenteFPnd = BuscaVlrItem(lstrItens, "0302020021")
            DemExcFP = BuscaVlrItem(lstrItens, "0302020023") + _
                BuscaVlrItem(lstrItens, "0302020072")
            ExcedenteReativoFP = BuscaVlrItem(lstrItens, "0302020022")
            DemReativoFP = BuscaVlrItem(lstrItens, "0302020026")

            ConsEnergPnd = BuscaVlrItem(lstrItens, "0302020013")
            ConsEnergP = BuscaVlrItem(lstrItens, "0302020014")
            CEAjustPnd = BuscaVlrItem(lstrItens, "0302020027")
            CEAjustP = BuscaVlrItem(lstrItens, "0302020028")
            DemandaPnd = BuscaVlrItem(lstrItens, "0302020041")
            DemandaP = BuscaVlrItem(lstrItens, "0302020042")
            ExcedenteHPnd = BuscaVlrItem(lstrItens, "0302020043")
            ExcedenteH = BuscaVlrItem(lstrItens, "0302020044")
            ' The four tax and discount components are read only for billing months before
            ' glngPortaria_Sef_344_2019, compared as yyyyMM integers. From that month on they keep
            ' their default of zero, so they add nothing to Total_ICMS.
            If CInt(Strings.Right(txtMesAno.Text, 4) & Strings.Left(txtMesAno.Text, 2)) < glngPortaria_Sef_344_2019 Then
                ' The three toneraIRRF sums are negated before entering the total;
                ' AD_Valor_Desc_Reserva is not.
                toneraIRRFPisCof = (BuscaVlrItem(lstrItens, "0302020051") + BuscaVlrItem(lstrItens, "0302020055")) * -1
                toneraIRRFIcms = (BuscaVlrItem(lstrItens, "0302020052") + BuscaVlrItem(lstrItens, "0302020056")) * -1
                toneraIRRFOutros = (BuscaVlrItem(lstrItens, "0302020053") + BuscaVlrItem(lstrItens, "0302020057")) * -1
                AD_Valor_Desc_Reserva = BuscaVlrItem(lstrItens, "0302020054") + BuscaVlrItem(lstrItens, "0302020058")
            End If

            Bacth = BuscaVlrItem(lstrItens, "0302030009")
            DemReativoP = BuscaVlrItem(lstrItens, "0302030010")
            AD_Valor_Desc_Custeio = BuscaVlrItem(lstrItens, "0302020029")
            BaseICMSUFERSACustoP = BuscaVlrItem(lstrItens, "0302020030")

            ' Total_ICMS includes the four components read above only when the month condition
            ' held. Otherwise they contribute zero.
            Total_ICMS = ConsEnergFPnd + ConsEnergFP + CEAjustFPnd + _
                    CEAjustFP + DemandaForaPontaAjuste + DemandaFPnd + _
                    DemandaFP + ExcedenteFPnd + DemExcFP + _
                    ExcedenteReativoFP + DemReativoFP + _
                    ConsEnergPnd + ConsEnergP + CEAjustPnd + _
                    CEAjustP + DemandaPnd + DemandaP + ExcedenteHPnd + _
                    ExcedenteH + Bacth + DemReativoP + _
                    AD_Valor_Desc_Custeio + BaseICMSUFERSACustoP + _
                    toneraIRRFPisCof + toneraIRRFIcms + _
                    toneraIRRFOutros + AD_Valor_Desc_Reserva

            I_ICMS = BuscaVlrItem(lstrItens, "0302030001")
            R_ICMS = BuscaVlrItem(lstrItens, "0302030003")
            DemFatFP = BuscaVlrItem(lstrItens, "0302020033")
            DemFatH = BuscaVlrItem(lstrItens, "0302020034")

            ' The rebuild happens only when demand ICMS has not been read. When it has, the empty
            ' Else leaves lstrItens as it came in.
            If ablnIcmsDemandaLida = False Then
                Base_ICMS = 0
                Base_Reserva_ICMS = 0
                Base_Reserva_Menos_Juros = 0
                Base_Menos_Juros = 0
                ' R_ICMS takes precedence, so I_ICMS is only adjusted when R_ICMS is zero or
                ' negative. For example, with Total_ICMS 1000, I_ICMS 600 and R_ICMS 300, the
                ' value passed to Arredondar is 100, and Base_Reserva_ICMS becomes 300 plus that
                ' result.
                If R_ICMS > 0 Then
                    Redutor_ICMS = Arredondar(Total_ICMS - (I_ICMS + R_ICMS), 2)
                    Base_Reserva_ICMS = R_ICMS + Redutor_ICMS
                ElseIf I_ICMS > 0 Then
                    Redutor_ICMS = Arredondar(Total_ICMS - I_ICMS, 2)
                    Base_ICMS = I_ICMS + Redutor_ICMS
                End If
                ' Redutor_ICMS is reused but recomputed from Total_ICMS for each base, so the four
                ' bases do not depend on one another.
                If DemFatFP > 0 Then
                    Redutor_ICMS = Arredondar(Total_ICMS - DemFatFP, 2)
                    Base_Reserva_Menos_Juros = DemFatFP + Redutor_ICMS
                End If
                If DemFatH > 0 Then
                    Redutor_ICMS = Arredondar(Total_ICMS - DemFatH, 2)
                    Base_Menos_Juros = DemFatH + Redutor_ICMS
                End If
                ' Only a base above zero is written back. This means an entry whose recomputed
                ' base is zero or negative keeps its original value.
                If Base_ICMS > 0 Then
                    ipos = CShort(InStr(1, lstrItens, "0302030001", CompareMethod.Binary))
                    ' The old entry spans from the code up to and including the first ";" after
                    ' it. Replace then swaps every identical occurrence of that exact text.
                    ipos2 = CShort(InStr(ipos, lstrItens, ";", CompareMethod.Binary))
                    lstrItemAntigo = Mid(lstrItens, ipos, ipos2 - ipos + 1)
                    ' CStr uses the current culture. Periods are stripped and commas turned into
                    ' periods, so "1234,56" is written as "1234.56".
                    lstrItemNovo = "0302030001?" & Replace(Replace(CStr(Base_ICMS), ".", ""), ",", ".") & ";"
                    lstrItens = Replace(lstrItens, lstrItemAntigo, lstrItemNovo)
                End If
                If Base_Reserva_ICMS > 0 Then
                    ipos = CShort(InStr(1, lstrItens, "0302030003", CompareMethod.Binary))
                    ipos2 = CShort(InStr(ipos, lstrItens, ";", CompareMethod.Binary))
                    lstrItemAntigo = Mid(lstrItens, ipos, ipos2 - ipos + 1)
                    lstrItemNovo = "0302030003?" & Replace(Replace(CStr(Base_Reserva_ICMS), ".", ""), ",", ".") & ";"
                    lstrItens = Replace(lstrItens, lstrItemAntigo, lstrItemNovo)
                End If
                If Base_Reserva_Menos_Juros > 0 Then
                    ipos = CShort(InStr(1, lstrItens, "0302020033", CompareMethod.Binary))
                    ipos2 = CShort(InStr(ipos, lstrItens, ";", CompareMethod.Binary))
                    lstrItemAntigo = Mid(lstrItens, ipos, ipos2 - ipos + 1)
                    lstrItemNovo = "0302020033?" & Replace(Replace(CStr(Base_Reserva_Menos_Juros), ".", ""), ",", ".") & ";"
                    lstrItens = Replace(lstrItens, lstrItemAntigo, lstrItemNovo)
                End If
                If Base_Menos_Juros > 0 Then
                    ipos = CShort(InStr(1, lstrItens, "0302020034", CompareMethod.Binary))
                    ipos2 = CShort(InStr(ipos, lstrItens, ";", CompareMethod.Binary))
                    lstrItemAntigo = Mid(lstrItens, ipos, ipos2 - ipos + 1)
                    lstrItemNovo = "0302020034?" & Replace(Replace(CStr(Base_Menos_Juros), ".", ""), ",", ".") & ";"
                    lstrItens = Replace(lstrItens, lstrItemAntigo, lstrItemNovo)
                End If
            Else
            End If

            ' If the string offsets exceed the Short range, CShort overflows. That exception falls
            ' into the Catch, which returns the original string.
            ArrumaBaseIcms = lstrItens

        Catch ex As Exception
            ArrumaBaseIcms = astrItens
        End Try

    End Function


End Class
