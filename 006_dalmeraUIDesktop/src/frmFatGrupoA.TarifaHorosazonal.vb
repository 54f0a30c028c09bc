' Builds the tariff string for a time-of-use customer and sets which reading tabs and input fields
' the form offers for its tariff type. TarifaHorosazonal reads the two reading dates and the
' tariff code from the form and picks dry or wet season from the month of the current reading. It
' then prices each item through TarifaProporcional and TarifaProporcionalBandeira, stores each
' price in a form field and appends one "code?value$;" entry per item to Item_Fatura.
' HabilitaGuias reads only iintTipoTarifa and txtTA, neither of which TarifaHorosazonal writes.
Imports dalmera.ENTIDADE
Imports dalmera.BLL
Partial Public Class frmFatGrupoA
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' When ablnParCat is True, the consumption items are built on the 01AV or 01AA base plus the
    ''' subclass's own items, with no separate TUSD and TE lines. Any exception stops at that step,
    ''' restores Item_Fatura to its value on entry and is passed on to the caller. Fields not yet
    ''' reached keep their previous values.
    ''' </summary>
    Private Sub TarifaHorosazonal(Optional ByVal ablnParCat As Boolean = False)

        Dim iintMes As Short
        Dim istrItem As String
        Dim strSubClasse As String
        Dim dteIniTarifa As Date
        Dim dteFimTarifa As Date
        Dim strItemFaturaIni As String = Item_Fatura


        Try
            ' CDate follows the current culture, so the text boxes must hold dates in that format;
            ' an empty or invalid date throws here, before anything is appended.
            dteIniTarifa = CDate(txtDt_Leit_Anterior.Text)
            dteFimTarifa = CDate(txtDt_Leit_Atual.Text)
            ' Only the first four characters of the trimmed code are kept; every subclass item
            ' below is this prefix plus a six-character suffix, e.g. "01AL" gives "01AL011101".
            strSubClasse = Microsoft.VisualBasic.Left(Trim(txtTA.Text), 4)

            iintMes = CShort(Month(dteFimTarifa))
            ' Only the month of the current reading decides the season, and both limits are
            ' inclusive; e.g. with limits 5 and 11, a November reading is dry and a December
            ' reading is wet.
            Dim iblnPerSeco As Boolean = (iintMes >= iintMesIniPerSeco And iintMes <= iintMesFimPerSeco)

            ' Uses a fixed item code and is computed on both branches.
            idblTarTe_B1 = TarifaProporcional(dteIniTarifa, dteFimTarifa, "01B1011301", 3, "", 0) / 1000
            If ablnParCat Then '---> item parcela catodica
                ' In the cathodic portion the first two entries come from a shared base, not from
                ' the subclass: "01AV" when iintLivreVerde is 1, "01AA" otherwise; e.g. green
                ' tariff in wet season gives "01AV011105".
                istrItem = "01" & IIf(iintLivreVerde = 1, "AV", "AA") & IIf(iblnPerSeco, "011101", "011105")
                idblTarConsumo_p = TarifaProporcional(dteIniTarifa, dteFimTarifa, istrItem, 3, "", 0) / 1000
                idblTarConsumoSemDesconto_p = 0
                If Microsoft.VisualBasic.Left(istrItem, 4) = "01AX" Then
                    idblTarConsumoBan_p = 0
                Else
                    ' The flag price depends on the flag, its date and the class, not on istrItem;
                    ' CDbl(istrClasse) throws on non-numeric text, which lands in the catch.
                    idblTarConsumoBan_p = TarifaProporcionalBandeira(dteIniTarifa, _
                                                 dteFimTarifa, iintBanderiaVigente, idteBandeira, "", CDbl(istrClasse), 0) / 1000
                End If
                ' Replace forces a dot as the decimal separator whatever the culture. Trim runs on
                ' the whole accumulated string, so it only strips its ends. The "$;" ending
                ' separates this entry from the next.
                Item_Fatura = Trim(Item_Fatura & istrItem & "?" & Replace(CStr(idblTarConsumo_p), ",", ".") & "$;")

                ' Flag entry code is base + "0111" + flag number + season digit; e.g. base "01AA",
                ' flag 2, dry season gives "01AA011121".
                istrItem = "01" & IIf(iintLivreVerde = 1, "AV", "AA") & "0111" & iintBanderiaVigente & IIf(iblnPerSeco, "1", "5")
                Item_Fatura = Trim(Item_Fatura & istrItem & "?" & Replace(CStr(idblTarConsumoBan_p), ",", ".") & "$;")

                ' For the green tariff the entry keeps the subclass code but is priced from the
                ' TUSD code: subclass "01AL" in wet season is written as "01AL011105" and priced
                ' from "01AV011205". Other prefixes keep their four characters and only swap the
                ' suffix.
                istrItem = strSubClasse & IIf(iblnPerSeco, "011101", "011105")
                If iintLivreVerde = 1 Then '---> para tarifa verde multiplica o item de tusd p e te
                    idblTarConsumoLiv_p = TarifaProporcional(dteIniTarifa, dteFimTarifa,
                                                 Replace(Replace(Replace(istrItem, "01AL", "01AV"), "011101", "011201"), "011105", "011205"), 3, "", 0) / 1000
                Else
                    idblTarConsumoLiv_p = TarifaProporcional(dteIniTarifa, dteFimTarifa, istrItem, 3, "", 0) / 1000
                End If
                Item_Fatura = Trim(Item_Fatura & istrItem & "?" & Replace(CStr(idblTarConsumoLiv_p), ",", ".") & "$;")

            Else
                istrItem = strSubClasse & IIf(iblnPerSeco, "011101", "011105")
                idblTarConsumo_p = TarifaProporcional(dteIniTarifa, dteFimTarifa, istrItem, 3, "", 0) / 1000

                ' Replaces the price fetched just above, so for green 01AL the first lookup's
                ' result is discarded while the entry still carries the 01AL code.
                If iintLivreVerde = 1 And strSubClasse = "01AL" Then '---> se for tarifa verde utiliza o TE e TUSD na base de AV e soma os dois componentes para mostrar na fatura como TRIBUTADA
                    idblTarConsumo_p = TarifaProporcional(dteIniTarifa, dteFimTarifa,
                                                     Replace(Replace(Replace(istrItem, "01AL", "01AV"), "011101", "011201"), "011105", "011205"), 3, "", 0) / 1000
                End If

                idblTarConsumoSemDesconto_p = 0
                ' For 01AX and 01AL the flag price is set to 0, but its entry is still appended
                ' below with value 0.
                If Microsoft.VisualBasic.Left(istrItem, 4) = "01AX" Or Microsoft.VisualBasic.Left(istrItem, 4) = "01AL" Then
                    idblTarConsumoBan_p = 0
                Else
                    idblTarConsumoBan_p = TarifaProporcionalBandeira(dteIniTarifa, _
                                                 dteFimTarifa, iintBanderiaVigente, idteBandeira, "", CDbl(istrClasse), 0) / 1000
                End If
                Item_Fatura = Trim(Item_Fatura & istrItem & "?" & Replace(CStr(idblTarConsumo_p), ",", ".") & "$;")

                istrItem = strSubClasse & "0111" & CStr(iintBanderiaVigente) & IIf(iblnPerSeco, "1", "5")
                Item_Fatura = Trim(Item_Fatura & istrItem & "?" & Replace(CStr(idblTarConsumoBan_p), ",", ".") & "$;")

                'item de tusd p -> 011205
                istrItem = strSubClasse & "011205"
                ' TUSD and TE peak entries use the fixed suffixes 011205 and 011305 whatever the
                ' season, unlike the consumption entry above.
                idblTarConsumo_p_tusd = TarifaProporcional(dteIniTarifa, dteFimTarifa, istrItem, 3, "", 0) / 1000
                Item_Fatura = Trim(Item_Fatura & istrItem & "?" & Replace(CStr(idblTarConsumo_p_tusd), ",", ".") & "$;")

                'item de te p -> 011305
                istrItem = strSubClasse & "011305"
                idblTarConsumo_p_te = TarifaProporcional(dteIniTarifa, dteFimTarifa, istrItem, 3, "", 0) / 1000
                Item_Fatura = Trim(Item_Fatura & istrItem & "?" & Replace(CStr(idblTarConsumo_p_te), ",", ".") & "$;")

            End If

            ' Off-peak mirrors the peak block, with season suffixes 02/06 for consumption and 2/6
            ' for the flag instead of 01/05 and 1/5.
            If ablnParCat Then '---> item parcela catodica
                istrItem = "01" & IIf(iintLivreVerde = 1, "AV", "AA") & IIf(iblnPerSeco, "011102", "011106")
                idblTarConsumo_fp = TarifaProporcional(dteIniTarifa, dteFimTarifa, istrItem, 3, "", 0) / 1000
                idblTarConsumoSemDesconto_fp = 0
                If Microsoft.VisualBasic.Left(istrItem, 4) = "01AX" Then
                    idblTarConsumoBan_fp = 0
                Else
                    idblTarConsumoBan_fp = TarifaProporcionalBandeira(dteIniTarifa, _
                                                 dteFimTarifa, iintBanderiaVigente, idteBandeira, "", CDbl(istrClasse), 0) / 1000
                End If
                Item_Fatura = Trim(Item_Fatura & istrItem & "?" & Replace(CStr(idblTarConsumo_fp), ",", ".") & "$;")
                'bandeira
                istrItem = "01" & IIf(iintLivreVerde = 1, "AV", "AA") & "0111" & iintBanderiaVigente & IIf(iblnPerSeco, "2", "6")
                Item_Fatura = Trim(Item_Fatura & istrItem & "?" & Replace(CStr(idblTarConsumoBan_fp), ",", ".") & "$;")

                ' Same code mapping as at peak, on the off-peak suffixes: 011102 is priced from
                ' 011202 and 011106 from 011206.
                istrItem = strSubClasse & IIf(iblnPerSeco, "011102", "011106")
                If iintLivreVerde = 1 Then '---> para tarifa verde multiplica o item de tusd p e te
                    idblTarConsumoLiv_fp = TarifaProporcional(dteIniTarifa, dteFimTarifa,
                                                 Replace(Replace(Replace(istrItem, "01AL", "01AV"), "011102", "011202"), "011106", "011206"), 3, "", 0) / 1000
                Else
                    idblTarConsumoLiv_fp = TarifaProporcional(dteIniTarifa, dteFimTarifa, istrItem, 3, "", 0) / 1000
                End If
                Item_Fatura = Trim(Item_Fatura & istrItem & "?" & Replace(CStr(idblTarConsumoLiv_fp), ",", ".") & "$;")

            Else
                istrItem = strSubClasse & IIf(iblnPerSeco, "011102", "011106")
                idblTarConsumo_fp = TarifaProporcional(dteIniTarifa, dteFimTarifa, istrItem, 3, "", 0) / 1000
                ' Same override as at peak: the first off-peak lookup is replaced by the 01AV TUSD
                ' price.
                If iintLivreVerde = 1 And strSubClasse = "01AL" Then
                    '---> se for tarifa verde utiliza o TE e TUSD na base de AV, lembrando q como a tusd ja eh baseada em AV nao tem q fazer nada
                    '---> e soma os dois componentes para mostrar na fatura como TRIBUTADA
                    idblTarConsumo_fp = TarifaProporcional(dteIniTarifa, dteFimTarifa,
                                                     Replace(Replace(Replace(istrItem, "01AL", "01AV"), "011102", "011202"), "011106", "011206"), 3, "", 0) / 1000
                End If

                idblTarConsumoSemDesconto_fp = 0
                If Microsoft.VisualBasic.Left(istrItem, 4) = "01AX" Or Microsoft.VisualBasic.Left(istrItem, 4) = "01AL" Then
                    idblTarConsumoBan_fp = 0
                Else
                    idblTarConsumoBan_fp = TarifaProporcionalBandeira(dteIniTarifa, _
                                                 dteFimTarifa, iintBanderiaVigente, idteBandeira, "", CDbl(istrClasse), 0) / 1000
                End If
                Item_Fatura = Trim(Item_Fatura & istrItem & "?" & Replace(CStr(idblTarConsumo_fp), ",", ".") & "$;")
                'bandeira
                istrItem = strSubClasse & "0111" & CStr(iintBanderiaVigente) & IIf(iblnPerSeco, "2", "6")
                Item_Fatura = Trim(Item_Fatura & istrItem & "?" & Replace(CStr(idblTarConsumoBan_fp), ",", ".") & "$;")

                'item de tusd fp -> 011206
                istrItem = strSubClasse & "011206"
                ' Fixed suffixes 011206 and 011306, independent of the season.
                idblTarConsumo_fp_tusd = TarifaProporcional(dteIniTarifa, dteFimTarifa, istrItem, 3, "", 0) / 1000
                Item_Fatura = Trim(Item_Fatura & istrItem & "?" & Replace(CStr(idblTarConsumo_fp_tusd), ",", ".") & "$;")

                'item de te fp -> 011306
                istrItem = strSubClasse & "011306"
                idblTarConsumo_fp_te = TarifaProporcional(dteIniTarifa, dteFimTarifa, istrItem, 3, "", 0) / 1000
                Item_Fatura = Trim(Item_Fatura & istrItem & "?" & Replace(CStr(idblTarConsumo_fp_te), ",", ".") & "$;")
            End If

            'demanda
            istrItem = strSubClasse & "012101"
            ' Demand prices are kept as returned, without the division by 1000 applied to the
            ' consumption, flag and scarcity prices.
            idblTarDemanda_p = TarifaProporcional(dteIniTarifa, dteFimTarifa, istrItem, 3, "", 0)
            Item_Fatura = Trim(Item_Fatura & istrItem & "?" & Replace(CStr(idblTarDemanda_p), ",", ".") & "$;")
            istrItem = strSubClasse & "012102"
            idblTarDemanda_fp = TarifaProporcional(dteIniTarifa, dteFimTarifa, istrItem, 3, "", 0)
            Item_Fatura = Trim(Item_Fatura & istrItem & "?" & Replace(CStr(idblTarDemanda_fp), ",", ".") & "$;")

            '--> uf de on para demanda lo contratante na forma ultra, a tarifa eh o dobro da demanda contratada
            istrItem = strSubClasse & "012103"
            ' When istrRes414_Art93 is "S" the ultra price is the demand price computed just
            ' above, doubled and passed to Arredondar with 5, so the demand steps must run first;
            ' e.g. 10.5 becomes 21. Otherwise it is fetched from its own code.
            If istrRes414_Art93 = "S" Then
                idblTarDemUltra_p = Arredondar(idblTarDemanda_p * 2, 5)
            Else
                idblTarDemUltra_p = TarifaProporcional(dteIniTarifa, dteFimTarifa, istrItem, 3, "", 0)
            End If
            Item_Fatura = Trim(Item_Fatura & istrItem & "?" & Replace(CStr(idblTarDemUltra_p), ",", ".") & "$;")
            '--> uf2 off para demanda lo contratante na forma ultra, a tarifa eh o dobro da demanda contratada
            istrItem = strSubClasse & "012104"
            ' Same rule for off-peak, doubling idblTarDemanda_fp.
            If istrRes414_Art93 = "S" Then
                idblTarDemUltra_fp = Arredondar(idblTarDemanda_fp * 2, 5)
            Else
                idblTarDemUltra_fp = TarifaProporcional(dteIniTarifa, dteFimTarifa, istrItem, 3, "", 0)
            End If
            Item_Fatura = Trim(Item_Fatura & istrItem & "?" & Replace(CStr(idblTarDemUltra_fp), ",", ".") & "$;")

            'bandeira
            istrItem = strSubClasse & "013101"
            ' Final entry, divided by 1000 like the consumption prices.
            idblTarEscassez_Hidrica = TarifaProporcional(dteIniTarifa, dteFimTarifa, istrItem, 3, "", 0) / 1000
            Item_Fatura = Trim(Item_Fatura & istrItem & "?" & Replace(CStr(idblTarEscassez_Hidrica), ",", ".") & "$;")

        Catch ex As Exception
            Item_Fatura = strItemFaturaIni
            ' Throw without an argument rethrows the same exception with its original stack trace.
            Throw
        End Try


    End Sub

    ''' <summary>
    ''' Shows one of the first three reading tabs by iintTipoTarifa (0 → tab 0, 3 → tab 1, 1 or 2 →
    ''' tab 2) and enables only that tab's fields; any other value hides all three and disables
    ''' every field listed.
    ''' </summary>
    Private Sub HabilitaGuias()

        Try
            Dim blnGuia0 As Boolean = (iintTipoTarifa = 0)
            Dim blnGuia1 As Boolean = (iintTipoTarifa = 3)
            Dim blnGuia2 As Boolean = (iintTipoTarifa = 1 Or iintTipoTarifa = 2)

            sstLeituras.TabPages(0).Visible = blnGuia0
            sstLeituras.TabPages(1).Visible = blnGuia1
            sstLeituras.TabPages(2).Visible = blnGuia2
            ' Tab 3 ignores the tariff type: Mid reads characters 3 and 4 of txtTA as typed, e.g.
            ' "01AL..." shows it, without the Trim used when pricing.
            sstLeituras.TabPages(3).Visible = (Mid(txtTA.Text, 3, 2) = "AL")

            ' Single-register readings belong to type 0 only.
            txtLeit_Consumo.Enabled = blnGuia0
            txtLeit_Demanda.Enabled = blnGuia0
            txtLeit_Kvarh.Enabled = blnGuia0

            txtConsumo_p.Enabled = (blnGuia2)
            txtConsumo_FP.Enabled = blnGuia2
            ' Peak demand and peak excess demand need type 2; type 1 gets the other fields of tab
            ' 2 but not these two.
            txtDemanda_p.Enabled = (blnGuia2 And iintTipoTarifa = 2)
            txtDemanda_FP.Enabled = blnGuia2
            txtKvarh_P.Enabled = (blnGuia2)
            txtKvarh_FP.Enabled = (blnGuia2)
            txtDem_Exc_Ponta.Enabled = (blnGuia2 And iintTipoTarifa = 2)

            ' Self-consumption fields follow tab 1, so only type 3 enables them.
            txt_Auto_Consumo.Enabled = blnGuia1
            txt_Auto_Dem_Supl.Enabled = blnGuia1
            txt_Auto_Deficit_Dem.Enabled = blnGuia1
            txt_Auto_Deficit_Dem_HI.Enabled = blnGuia1
        Catch ex As Exception

        End Try


    End Sub

End Class
