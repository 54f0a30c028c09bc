' Builds one row of lvwFaturasEnergia from an invoice entity and the record held in its
' entidadeRESSARCIMENTONIVELTENSAO property. Each database null is replaced by 0, an empty string
' or a 1900-01-01 date sentinel. Demand values are then taken from the invoice's service items by
' group and Ta, and the code derives daily averages, quantities for the measurement period, the
' value from CalcValorMedido, the partial factor and the credit. Stored record values win over
' computed ones. When the stored period is missing, or a stored factor is zero, the row uses what
' is typed in the form's text boxes. Subitems are appended in one fixed sequence, so the list's
' columns and this order must change together.
Imports dalmera.ENTIDADE
Imports Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class frmCalcNivelTensao
    Inherits Form

#Region "TELA DE CALCULO DE FATURA QUANDO É A PRIMEIRA MEDIÇÃO"
    ''' <summary>
    ''' Adds one invoice as a row in lvwFaturasEnergia and returns that row through xItem. The
    ''' subitems are added in a fixed order that must match the list's columns. If an exception
    ''' occurs, a partly built row is removed from the list and the error is shown.
    ''' </summary>
    Private Sub AddListItemFaturasEnergia(ByRef xItem As ListViewItem, ByRef objNf As entidadeNf)
        ' kei is read from the record and, when zero, replaced from txtKei, but it does not feed
        ' any column written below.
        Dim kei As Short
        Dim laInicial, laFinal As Date
        Dim laProcendente As Short
        Dim reEusd, reDrp, reDrpm As Double
        Dim reK1 As Short
        Dim reDrc, reDrcm As Double
        Dim reK2 As Short
        Dim reParcial, reCredito As Double
        Dim reGerado As Boolean
        Dim reProcessado As Date
        Dim mesAno As String
        ' Kept apart from the ByRef xItem so the Catch block can remove exactly the row this call
        ' created; it stays Nothing if the failure happens before the row is added.
        Dim itemNovo As ListViewItem = Nothing
        Try
            ' IIf is an ordinary function, so both branches are evaluated and the property is read
            ' even when it holds DBNull. A null invoice number becomes the text "0" in the
            ' second-to-last column.
            Dim strNumNF As String = IIf(IsDBNull(objNf.NUMNF), 0, objNf.NUMNF)
            mesAno = IIf(IsDBNull(objNf.MESANO), "", objNf.MESANO)
            Dim strCodClass As String = IIf(IsDBNull(objNf.CODCLAS), "", objNf.CODCLAS)
            Dim itenD As String = IIf(IsDBNull(objNf.ITENSSERV), "", objNf.ITENSSERV)
            Dim KW As Double
            Dim KWT As Double
            If txtGrupo.Text = "B" Then 'De acordo com a agencia de regulamentação, SE FOR GRUPO "B" utilizar o codigo 030201009 na regra de nivel de tensão
                ' Only KWT is filled for group B, so KW stays 0 and every KW-derived column in
                ' this row shows 0.
                KWT = BuscaValorItem(itenD, "030201009", "")
            Else
                If txtTa.Text = "A4" Then 'porem se for grupo A, e A4 utilizar o codigo 0302010009
                    ' As with group B, KW stays 0 for A4 and only the KWT columns carry values.
                    KWT = BuscaValorItem(itenD, "0302010009", "")
                Else 'caso contrario (demais Ta's no grupo A)utilizar o 0302010010 para ponta e 0302010011 pra forade ponta
                    ' Only this branch fills both KW and KWT, so it is the only case where the KW
                    ' columns are non-zero.
                    KW = BuscaValorItem(itenD, "0302010010", "")
                    KWT = BuscaValorItem(itenD, "0302010011", "")
                End If
            End If
            kei = IIf(IsDBNull(objNf.entidadeRESSARCIMENTONIVELTENSAO.KEI), 0, objNf.entidadeRESSARCIMENTONIVELTENSAO.KEI)
            ' A missing reading date falls back to 1900-01-01 so that DateDiff still has two
            ' dates; if both are missing the day count is 0.
            Dim dtleitatual As Date = IIf(IsDBNull(objNf.DATALEIT), "1900-01-01", objNf.DATALEIT)
            Dim dtleitant As Date = IIf(IsDBNull(objNf.DATALEITANT), "1900-01-01", objNf.DATALEITANT)

            ' The period dates use the 1900-01-01 sentinel when null. The tests at the branch that
            ' adds the period columns and at the credit branch compare against it to choose
            ' between the stored period and the form's txtIni/txtFim/txtDiasMedicao.
            laInicial = IIf(IsDBNull(objNf.entidadeRESSARCIMENTONIVELTENSAO.LA_INICIAL), "1900-01-01 00: 00:00", objNf.entidadeRESSARCIMENTONIVELTENSAO.LA_INICIAL)
            laFinal = IIf(IsDBNull(objNf.entidadeRESSARCIMENTONIVELTENSAO.LA_FINAL), "1900-01-01 00: 00:00", objNf.entidadeRESSARCIMENTONIVELTENSAO.LA_FINAL)
            laProcendente = IIf(IsDBNull(objNf.entidadeRESSARCIMENTONIVELTENSAO.LA_PROCEDENTE), 0, objNf.entidadeRESSARCIMENTONIVELTENSAO.LA_PROCEDENTE)

            reEusd = IIf(IsDBNull(objNf.entidadeRESSARCIMENTONIVELTENSAO.RE_EUSD), 0, objNf.entidadeRESSARCIMENTONIVELTENSAO.RE_EUSD)
            reDrp = IIf(IsDBNull(objNf.entidadeRESSARCIMENTONIVELTENSAO.RE_DRP), 0, objNf.entidadeRESSARCIMENTONIVELTENSAO.RE_DRP)
            reDrpm = IIf(IsDBNull(objNf.entidadeRESSARCIMENTONIVELTENSAO.RE_DRPM), 0, objNf.entidadeRESSARCIMENTONIVELTENSAO.RE_DRPM)
            ' The K factors are Short, so fractional stored values are converted to whole numbers
            ' on assignment.
            reK1 = IIf(IsDBNull(objNf.entidadeRESSARCIMENTONIVELTENSAO.RE_K1), 0, objNf.entidadeRESSARCIMENTONIVELTENSAO.RE_K1)
            reDrc = IIf(IsDBNull(objNf.entidadeRESSARCIMENTONIVELTENSAO.RE_DRC), 0, objNf.entidadeRESSARCIMENTONIVELTENSAO.RE_DRC)
            reDrcm = IIf(IsDBNull(objNf.entidadeRESSARCIMENTONIVELTENSAO.RE_DRCM), 0, objNf.entidadeRESSARCIMENTONIVELTENSAO.RE_DRCM)
            reK2 = IIf(IsDBNull(objNf.entidadeRESSARCIMENTONIVELTENSAO.RE_K2), 0, objNf.entidadeRESSARCIMENTONIVELTENSAO.RE_K2)
            reParcial = IIf(IsDBNull(objNf.entidadeRESSARCIMENTONIVELTENSAO.RE_PARCIAL), 0, objNf.entidadeRESSARCIMENTONIVELTENSAO.RE_PARCIAL)
            reCredito = IIf(IsDBNull(objNf.entidadeRESSARCIMENTONIVELTENSAO.RE_CREDITO), 0, objNf.entidadeRESSARCIMENTONIVELTENSAO.RE_CREDITO)
            ' A null GERADO becomes 0, which reads as False and is later shown as "Não".
            reGerado = IIf(IsDBNull(objNf.entidadeRESSARCIMENTONIVELTENSAO.GERADO), 0, objNf.entidadeRESSARCIMENTONIVELTENSAO.GERADO)
            ' The sentinel for PROCESSADO is what the display step tests to leave the processing
            ' date column blank.
            reProcessado = IIf(IsDBNull(objNf.entidadeRESSARCIMENTONIVELTENSAO.PROCESSADO), "1900-01-01 00: 00:00", objNf.entidadeRESSARCIMENTONIVELTENSAO.PROCESSADO)

            ' MESANO is used as both the item key and its text, with no image. The subitems that
            ' follow must stay in this order, because columns are matched by position only.
            xItem = lvwFaturasEnergia.Items.Add(objNf.MESANO.ToString, objNf.MESANO.ToString, String.Empty)
            itemNovo = xItem
            xItem.SubItems.Add(Format(KW, "#,###0"))
            xItem.SubItems.Add(Format(KWT, "#,###0"))
            xItem.SubItems.Add(Format(dtleitatual, "dd/MM/yyyy"))
            xItem.SubItems.Add(Format(dtleitant, "dd/MM/yyyy"))
            ' Days between the previous and current readings; for example, 01/01 to 31/01 gives
            ' 30.
            xItem.SubItems.Add(Format(DateDiff(DateInterval.Day, dtleitant, dtleitatual), "#,###0"))
            ' The day count is formatted and then converted back to a number for the division, and
            ' the result is rounded to whole units. For example, KW 3000 over 30 days gives 100
            ' per day.
            xItem.SubItems.Add(Format(Arredondar(KW / Format(DateDiff(DateInterval.Day, dtleitant, dtleitatual), "#,###0"), 0), "#,###0"))
            xItem.SubItems.Add(Format(Arredondar(KWT / Format(DateDiff(DateInterval.Day, dtleitant, dtleitatual), "#,###0"), 0), "#,###0"))
            ' Both stored period dates must differ from the sentinel for the stored period to be
            ' used; otherwise the Else branch takes the period from the form fields.
            If laInicial <> "1900-01-01 00:00:00" And laFinal <> "1900-01-01 00:00:00" Then
                xItem.SubItems.Add(Format(laInicial, "dd/MM/yyyy"))
                xItem.SubItems.Add(Format(laFinal, "dd/MM/yyyy"))
                xItem.SubItems.Add(Format(DateDiff(DateInterval.Day, laInicial, laFinal), "#,###0"))
                ' The period quantity reuses the already rounded daily value rather than KW
                ' itself. It multiplies that value by the period's day count, using 0 if the
                ' formatted count is not numeric. For example, 100 per day over 10 days gives
                ' 1,000.
                xItem.SubItems.Add(Format(Arredondar(Format(Arredondar(KW / Format(DateDiff(DateInterval.Day, dtleitant, dtleitatual), "#,###0"), 0), "#,###0") * IIf(IsNumeric(Format(DateDiff(DateInterval.Day, laInicial, laFinal), "#,###0")), Format(DateDiff(DateInterval.Day, laInicial, laFinal), "#,###0"), 0), 0), "#,###0"))
                ' Same calculation for KWT; for example, 4500 over 30 days is 150 per day, and
                ' over 12 days that gives 1,800.
                xItem.SubItems.Add(Format(Arredondar(Format(Arredondar(KWT / Format(DateDiff(DateInterval.Day, dtleitant, dtleitatual), "#,###0"), 0), "#,###0") * IIf(IsNumeric(Format(DateDiff(DateInterval.Day, laInicial, laFinal), "#,###0")), Format(DateDiff(DateInterval.Day, laInicial, laFinal), "#,###0"), 0), 0), "#,###0"))
                ' CalcValorMedido receives group, Ta, class code, the period KW and KWT (each 0 if
                ' its formatted text is not numeric) and the two reading dates. This nested
                ' expression is repeated verbatim in the later columns and in the credit, so any
                ' change must be made in every copy.
                xItem.SubItems.Add(CalcValorMedido(txtGrupo.Text, txtTa.Text, strCodClass, IIf(IsNumeric(Format(Arredondar(Format(Arredondar(KW / Format(DateDiff(DateInterval.Day, dtleitant, dtleitatual), "#,###0"), 0), "#,###0") * IIf(IsNumeric(Format(DateDiff(DateInterval.Day, laInicial, laFinal), "#,###0")), Format(DateDiff(DateInterval.Day, laInicial, laFinal), "#,###0"), 0), 0), "#,###0")), Format(Arredondar(Format(Arredondar(KW / Format(DateDiff(DateInterval.Day, dtleitant, dtleitatual), "#,###0"), 0), "#,###0") * IIf(IsNumeric(Format(DateDiff(DateInterval.Day, laInicial, laFinal), "#,###0")), Format(DateDiff(DateInterval.Day, laInicial, laFinal), "#,###0"), 0), 0), "#,###0"), 0), IIf(IsNumeric(Format(Arredondar(Format(Arredondar(KWT / Format(DateDiff(DateInterval.Day, dtleitant, dtleitatual), "#,###0"), 0), "#,###0") * IIf(IsNumeric(Format(DateDiff(DateInterval.Day, laInicial, laFinal), "#,###0")), Format(DateDiff(DateInterval.Day, laInicial, laFinal), "#,###0"), 0), 0), "#,###0")), Format(Arredondar(Format(Arredondar(KWT / Format(DateDiff(DateInterval.Day, dtleitant, dtleitatual), "#,###0"), 0), "#,###0") * IIf(IsNumeric(Format(DateDiff(DateInterval.Day, laInicial, laFinal), "#,###0")), Format(DateDiff(DateInterval.Day, laInicial, laFinal), "#,###0"), 0), 0), "#,###0"), 0), dtleitatual, dtleitant))
                '(KW / DIAS) * MEDIÇÃO = valor medido de consumo em KW
                'valro medido * deflação(KEI) * TUSD(A), EUSD(B) ou TE(C) com desconto (1, =, < ou >) = Crédito unitário (D)
                xItem.SubItems.Add(1)
                ' These two constant 1 subitems are the discount factors mentioned above; they do
                ' not enter the calculation of any other column.
                xItem.SubItems.Add(1)
                ' Dividing by 1.0 and multiplying by 1.0 leaves the value unchanged, so this
                ' column is the same CalcValorMedido result rounded to two decimals.
                xItem.SubItems.Add(Arredondar(CalcValorMedido(txtGrupo.Text, txtTa.Text, strCodClass, IIf(IsNumeric(Format(Arredondar(Format(Arredondar(KW / Format(DateDiff(DateInterval.Day, dtleitant, dtleitatual), "#,###0"), 0), "#,###0") * IIf(IsNumeric(Format(DateDiff(DateInterval.Day, laInicial, laFinal), "#,###0")), Format(DateDiff(DateInterval.Day, laInicial, laFinal), "#,###0"), 0), 0), "#,###0")), Format(Arredondar(Format(Arredondar(KW / Format(DateDiff(DateInterval.Day, dtleitant, dtleitatual), "#,###0"), 0), "#,###0") * IIf(IsNumeric(Format(DateDiff(DateInterval.Day, laInicial, laFinal), "#,###0")), Format(DateDiff(DateInterval.Day, laInicial, laFinal), "#,###0"), 0), 0), "#,###0"), 0), IIf(IsNumeric(Format(Arredondar(Format(Arredondar(KWT / Format(DateDiff(DateInterval.Day, dtleitant, dtleitatual), "#,###0"), 0), "#,###0") * IIf(IsNumeric(Format(DateDiff(DateInterval.Day, laInicial, laFinal), "#,###0")), Format(DateDiff(DateInterval.Day, laInicial, laFinal), "#,###0"), 0), 0), "#,###0")), Format(Arredondar(Format(Arredondar(KWT / Format(DateDiff(DateInterval.Day, dtleitant, dtleitatual), "#,###0"), 0), "#,###0") * IIf(IsNumeric(Format(DateDiff(DateInterval.Day, laInicial, laFinal), "#,###0")), Format(DateDiff(DateInterval.Day, laInicial, laFinal), "#,###0"), 0), 0), "#,###0"), 0), dtleitatual, dtleitant) / 1.0 * 1.0, 2))
            Else
                ' With no stored period, the form's start, end and day-count texts are shown as
                ' typed, without reformatting.
                xItem.SubItems.Add(txtIni.Text)
                xItem.SubItems.Add(txtFim.Text)
                xItem.SubItems.Add(txtDiasMedicao.Text)
                ' The form's day count multiplies the rounded daily KW. A non-numeric
                ' txtDiasMedicao gives a period quantity of 0, and that 0 also flows into the
                ' valor medido and the credit.
                xItem.SubItems.Add(Format(Arredondar(Format(Arredondar(KW / Format(DateDiff(DateInterval.Day, dtleitant, dtleitatual), "#,###0"), 0), "#,###0") * IIf(IsNumeric(txtDiasMedicao.Text), txtDiasMedicao.Text, 0), 0), "#,###0"))
                xItem.SubItems.Add(Format(Arredondar(Format(Arredondar(KWT / Format(DateDiff(DateInterval.Day, dtleitant, dtleitatual), "#,###0"), 0), "#,###0") * IIf(IsNumeric(txtDiasMedicao.Text), txtDiasMedicao.Text, 0), 0), "#,###0"))
                ' Same CalcValorMedido call as the stored-period branch, but driven by the day
                ' count from txtDiasMedicao.
                xItem.SubItems.Add(CalcValorMedido(txtGrupo.Text, txtTa.Text, strCodClass, IIf(IsNumeric(Format(Arredondar(Format(Arredondar(KW / Format(DateDiff(DateInterval.Day, dtleitant, dtleitatual), "#,###0"), 0), "#,###0") * IIf(IsNumeric(txtDiasMedicao.Text), txtDiasMedicao.Text, 0), 0), "#,###0")), Format(Arredondar(Format(Arredondar(KW / Format(DateDiff(DateInterval.Day, dtleitant, dtleitatual), "#,###0"), 0), "#,###0") * IIf(IsNumeric(txtDiasMedicao.Text), txtDiasMedicao.Text, 0), 0), "#,###0"), 0), IIf(IsNumeric(Format(Arredondar(Format(Arredondar(KWT / Format(DateDiff(DateInterval.Day, dtleitant, dtleitatual), "#,###0"), 0), "#,###0") * IIf(IsNumeric(txtDiasMedicao.Text), txtDiasMedicao.Text, 0), 0), "#,###0")), Format(Arredondar(Format(Arredondar(KWT / Format(DateDiff(DateInterval.Day, dtleitant, dtleitatual), "#,###0"), 0), "#,###0") * IIf(IsNumeric(txtDiasMedicao.Text), txtDiasMedicao.Text, 0), 0), "#,###0"), 0), dtleitatual, dtleitant))
                xItem.SubItems.Add(1)
                xItem.SubItems.Add(1)
                xItem.SubItems.Add(Arredondar(CalcValorMedido(txtGrupo.Text, txtTa.Text, strCodClass, IIf(IsNumeric(Format(Arredondar(Format(Arredondar(KW / Format(DateDiff(DateInterval.Day, dtleitant, dtleitatual), "#,###0"), 0), "#,###0") * IIf(IsNumeric(txtDiasMedicao.Text), txtDiasMedicao.Text, 0), 0), "#,###0")), Format(Arredondar(Format(Arredondar(KW / Format(DateDiff(DateInterval.Day, dtleitant, dtleitatual), "#,###0"), 0), "#,###0") * IIf(IsNumeric(txtDiasMedicao.Text), txtDiasMedicao.Text, 0), 0), "#,###0"), 0), IIf(IsNumeric(Format(Arredondar(Format(Arredondar(KWT / Format(DateDiff(DateInterval.Day, dtleitant, dtleitatual), "#,###0"), 0), "#,###0") * IIf(IsNumeric(txtDiasMedicao.Text), txtDiasMedicao.Text, 0), 0), "#,###0")), Format(Arredondar(Format(Arredondar(KWT / Format(DateDiff(DateInterval.Day, dtleitant, dtleitatual), "#,###0"), 0), "#,###0") * IIf(IsNumeric(txtDiasMedicao.Text), txtDiasMedicao.Text, 0), 0), "#,###0"), 0), dtleitatual, dtleitant) / 1.0 * 1.0, 2))
            End If
            'MODELO DE TABELA DO EXCEL
            'DESDE
            'DATA INÍCIO	DATA FIM	QTD KW	QTD KWT	LEITURA ATUAL	LEITURA ANTERIOR	QTD DIAS	KW/DIA	KWT/DIA	CÁLCULO KW (UTILIZANDO A MESMA METODOLOGIA)	CÁLCULO KWT (UTILIZANDO A MESMA METODOLOGIA)	TUSD/EUSD DESCONTO	TE DESCONTO	VALOR MEDIDO (REAJUSTADO)	FATOR K I	TUSD/D (KWH) UNITÁRIO KWH SEM DESCONTO COM DEFLAÇÃO (P)	TUSD/D (KWH) UNITÁRIO KWH SEM DESCONTO COM DEFLAÇÃO (E)	FATOR K II	TUSD/D (KWH) UNITÁRIO KWH COM DESCONTO (1, <, >, RE = PARCIAL)	TUSD/D (KWH) UNITÁRIO KWH COM DESCONTO (TOTAL)		RA	GERADO	DATA PROCESSO	CHAVE ME

            If kei = 0 Then kei = IIf(IsNumeric(txtKei.Text), txtKei.Text, kei)
            ' A stored factor of zero is treated as not set. It is then taken from the matching
            ' text box when that text is numeric, and otherwise stays 0.
            If reDrp = 0 Then reDrp = IIf(IsNumeric(txtDRP.Text), txtDRP.Text, reDrp)
            If reDrpm = 0 Then reDrpm = IIf(IsNumeric(txtDRPm.Text), txtDRPm.Text, reDrpm)
            If reK1 = 0 Then reK1 = IIf(IsNumeric(txtK1.Text), txtK1.Text, reK1)

            If reDrc = 0 Then reDrc = IIf(IsNumeric(txtDRC.Text), txtDRC.Text, reDrc)
            If reDrcm = 0 Then reDrcm = IIf(IsNumeric(txtDRCm.Text), txtDRCm.Text, reDrcm)

            If reK2 = 0 Then reK2 = IIf(IsNumeric(txtK2.Text), txtK2.Text, reK2)


            ' The six factor columns are written after any fallback, so they show the values
            ' actually used in the partial and credit formulas.
            xItem.SubItems.Add(reDrp)
            xItem.SubItems.Add(reDrpm)
            xItem.SubItems.Add(reK1)

            xItem.SubItems.Add(reDrc)
            xItem.SubItems.Add(reDrcm)
            xItem.SubItems.Add(reK2)
            If reParcial = 0 Then
                ' Partial factor = (DRP − DRPm)/100 × K1 + (DRC − DRCm)/100 × K2. For example, DRP
                ' 5, DRPm 3, K1 3 gives 0.06; DRC 2, DRCm 1, K2 7 gives 0.07; the total is 0.13.
                xItem.SubItems.Add(((reDrp - reDrpm) / 100 * reK1) + ((reDrc - reDrcm) / 100 * reK2))
            Else
                ' A non-zero stored partial factor is shown as is, and the credit below uses it in
                ' place of the formula.
                xItem.SubItems.Add(reParcial)
            End If
            ' The credit is computed only when none is stored; a stored non-zero credit is shown
            ' unchanged.
            If reCredito = 0 Then
                ' Same sentinel test as the period columns, so the credit is based on the same
                ' valor medido shown earlier in the row.
                If laInicial <> "1900-01-01 00:00:00" And laFinal <> "1900-01-01 00:00:00" Then
                    If reParcial = 0 Then
                        ' Credit = partial formula × valor medido rounded to two decimals, and the
                        ' product is rounded again. For example, 0.13 × 1234.57 = 160.4941, shown
                        ' as 160.49.
                        xItem.SubItems.Add(Arredondar((((reDrp - reDrpm) / 100 * reK1) + ((reDrc - reDrcm) / 100 * reK2)) * Arredondar(CalcValorMedido(txtGrupo.Text, txtTa.Text, strCodClass, IIf(IsNumeric(Format(Arredondar(Format(Arredondar(KW / Format(DateDiff(DateInterval.Day, dtleitant, dtleitatual), "#,###0"), 0), "#,###0") * IIf(IsNumeric(Format(DateDiff(DateInterval.Day, laInicial, laFinal), "#,###0")), Format(DateDiff(DateInterval.Day, laInicial, laFinal), "#,###0"), 0), 0), "#,###0")), Format(Arredondar(Format(Arredondar(KW / Format(DateDiff(DateInterval.Day, dtleitant, dtleitatual), "#,###0"), 0), "#,###0") * IIf(IsNumeric(Format(DateDiff(DateInterval.Day, laInicial, laFinal), "#,###0")), Format(DateDiff(DateInterval.Day, laInicial, laFinal), "#,###0"), 0), 0), "#,###0"), 0), IIf(IsNumeric(Format(Arredondar(Format(Arredondar(KWT / Format(DateDiff(DateInterval.Day, dtleitant, dtleitatual), "#,###0"), 0), "#,###0") * IIf(IsNumeric(Format(DateDiff(DateInterval.Day, laInicial, laFinal), "#,###0")), Format(DateDiff(DateInterval.Day, laInicial, laFinal), "#,###0"), 0), 0), "#,###0")), Format(Arredondar(Format(Arredondar(KWT / Format(DateDiff(DateInterval.Day, dtleitant, dtleitatual), "#,###0"), 0), "#,###0") * IIf(IsNumeric(Format(DateDiff(DateInterval.Day, laInicial, laFinal), "#,###0")), Format(DateDiff(DateInterval.Day, laInicial, laFinal), "#,###0"), 0), 0), "#,###0"), 0), dtleitatual, dtleitant) / 1.0 * 1.0, 2), 2))
                    Else
                        ' Same credit, but scaled by the stored partial factor instead of
                        ' recomputing it from DRP/DRC and K1/K2.
                        xItem.SubItems.Add(Arredondar(reParcial * Arredondar(CalcValorMedido(txtGrupo.Text, txtTa.Text, strCodClass, IIf(IsNumeric(Format(Arredondar(Format(Arredondar(KW / Format(DateDiff(DateInterval.Day, dtleitant, dtleitatual), "#,###0"), 0), "#,###0") * IIf(IsNumeric(Format(DateDiff(DateInterval.Day, laInicial, laFinal), "#,###0")), Format(DateDiff(DateInterval.Day, laInicial, laFinal), "#,###0"), 0), 0), "#,###0")), Format(Arredondar(Format(Arredondar(KW / Format(DateDiff(DateInterval.Day, dtleitant, dtleitatual), "#,###0"), 0), "#,###0") * IIf(IsNumeric(Format(DateDiff(DateInterval.Day, laInicial, laFinal), "#,###0")), Format(DateDiff(DateInterval.Day, laInicial, laFinal), "#,###0"), 0), 0), "#,###0"), 0), IIf(IsNumeric(Format(Arredondar(Format(Arredondar(KWT / Format(DateDiff(DateInterval.Day, dtleitant, dtleitatual), "#,###0"), 0), "#,###0") * IIf(IsNumeric(Format(DateDiff(DateInterval.Day, laInicial, laFinal), "#,###0")), Format(DateDiff(DateInterval.Day, laInicial, laFinal), "#,###0"), 0), 0), "#,###0")), Format(Arredondar(Format(Arredondar(KWT / Format(DateDiff(DateInterval.Day, dtleitant, dtleitatual), "#,###0"), 0), "#,###0") * IIf(IsNumeric(Format(DateDiff(DateInterval.Day, laInicial, laFinal), "#,###0")), Format(DateDiff(DateInterval.Day, laInicial, laFinal), "#,###0"), 0), 0), "#,###0"), 0), dtleitatual, dtleitant) / 1.0 * 1.0, 2), 2))
                    End If

                Else
                    If reParcial = 0 Then
                        ' Credit from the recomputed partial factor when the period comes from the
                        ' form's day count.
                        xItem.SubItems.Add(Arredondar((((reDrp - reDrpm) / 100 * reK1) + ((reDrc - reDrcm) / 100 * reK2)) * Arredondar(CalcValorMedido(txtGrupo.Text, txtTa.Text, strCodClass, IIf(IsNumeric(Format(Arredondar(Format(Arredondar(KW / Format(DateDiff(DateInterval.Day, dtleitant, dtleitatual), "#,###0"), 0), "#,###0") * IIf(IsNumeric(txtDiasMedicao.Text), txtDiasMedicao.Text, 0), 0), "#,###0")), Format(Arredondar(Format(Arredondar(KW / Format(DateDiff(DateInterval.Day, dtleitant, dtleitatual), "#,###0"), 0), "#,###0") * IIf(IsNumeric(txtDiasMedicao.Text), txtDiasMedicao.Text, 0), 0), "#,###0"), 0), IIf(IsNumeric(Format(Arredondar(Format(Arredondar(KWT / Format(DateDiff(DateInterval.Day, dtleitant, dtleitatual), "#,###0"), 0), "#,###0") * IIf(IsNumeric(txtDiasMedicao.Text), txtDiasMedicao.Text, 0), 0), "#,###0")), Format(Arredondar(Format(Arredondar(KWT / Format(DateDiff(DateInterval.Day, dtleitant, dtleitatual), "#,###0"), 0), "#,###0") * IIf(IsNumeric(txtDiasMedicao.Text), txtDiasMedicao.Text, 0), 0), "#,###0"), 0), dtleitatual, dtleitant) / 1.0 * 1.0, 2), 2))
                    Else
                        ' Credit from the stored partial factor when the period comes from the
                        ' form's day count.
                        xItem.SubItems.Add(Arredondar(reParcial * Arredondar(CalcValorMedido(txtGrupo.Text, txtTa.Text, strCodClass, IIf(IsNumeric(Format(Arredondar(Format(Arredondar(KW / Format(DateDiff(DateInterval.Day, dtleitant, dtleitatual), "#,###0"), 0), "#,###0") * IIf(IsNumeric(txtDiasMedicao.Text), txtDiasMedicao.Text, 0), 0), "#,###0")), Format(Arredondar(Format(Arredondar(KW / Format(DateDiff(DateInterval.Day, dtleitant, dtleitatual), "#,###0"), 0), "#,###0") * IIf(IsNumeric(txtDiasMedicao.Text), txtDiasMedicao.Text, 0), 0), "#,###0"), 0), IIf(IsNumeric(Format(Arredondar(Format(Arredondar(KWT / Format(DateDiff(DateInterval.Day, dtleitant, dtleitatual), "#,###0"), 0), "#,###0") * IIf(IsNumeric(txtDiasMedicao.Text), txtDiasMedicao.Text, 0), 0), "#,###0")), Format(Arredondar(Format(Arredondar(KWT / Format(DateDiff(DateInterval.Day, dtleitant, dtleitatual), "#,###0"), 0), "#,###0") * IIf(IsNumeric(txtDiasMedicao.Text), txtDiasMedicao.Text, 0), 0), "#,###0"), 0), dtleitatual, dtleitant) / 1.0 * 1.0, 2), 2))
                    End If
                End If
            Else

                xItem.SubItems.Add(reCredito)
            End If
            ' GERADO is shown as "Sim" or "Não".
            xItem.SubItems.Add(IIf(reGerado, "Sim", "Não"))
            ' The processing date is shown with time of day unless it equals the sentinel, in
            ' which case the column stays empty to keep the later columns in position.
            If reProcessado <> "1900-01-01 00:00:00" Then
                xItem.SubItems.Add(Format(reProcessado, "dd/MM/yyyy HH:mm:ss"))
            Else
                xItem.SubItems.Add(String.Empty)
            End If

            xItem.SubItems.Add(strNumNF)
            ' LA_PROCEDENTE is the last column, shown as its Short value, or 0 when null.
            xItem.SubItems.Add(laProcendente)

        Catch ex As Exception
            ' Removing the row keeps a half-filled line out of the list. If the row was already
            ' added, the caller's xItem still refers to it after removal.
            If itemNovo IsNot Nothing Then itemNovo.Remove()
            MsgBox("Erro ao montar a linha da fatura: " & ex.Message, MsgBoxStyle.Exclamation)
        End Try
    End Sub

#End Region

End Class
