' Drives the period, format and date controls of a report-emission form, and the tariff and
' billing lookups used when figures are built. The option-button and date-picker handlers
' recompute the form field idteBase (a day/month/year date for the chosen month, or for December
' of the chosen year in annual mode). They also rebuild the mfgTotal layout and regenerate the
' output file name through NomeArquivo. Residencial and BaixaRenda read `tarifa` rows whose
' reference is on or before idteBase, so idteBase must be set before they run; ValidaRefaturamento
' reads one closed `nf` row. The query methods share the form fields objAtualizaBancoDados and dt,
' and every method reports errors in a message box and carries on.
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class frmEmissaoTseeDmr
    Inherits System.Windows.Forms.Form

#Region "ROTINAS APOS FORMULÁRIO CARREGAR"
    Private Sub opbAnual_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles opbAnual.CheckedChanged
        Try
            ' eventSender is typed Object, so .Checked is resolved late at run time;
            ' CheckedChanged fires for both checking and unchecking, and the body runs only for
            ' the button becoming checked.
            If CBool(eventSender.Checked) Then


                ' No bCarregouform check is made here, unlike the monthly handler, so this body
                ' also runs if the annual button becomes checked while the form is being set up.
                sConfiguraGrid()
                If opbAnual.Checked Then
                    ' The string is built day-first, so CDate must read it as dd/mm/yyyy under the
                    ' current culture; a picker value in 2023 gives 1 December 2023, and the next
                    ' line puts UltimoDiaMes(12, 2023) in the day slot of "/12/2023".
                    idteBase = CDate("01/12/" & VB6.Format(dtpMesAno.Value, "YYYY"))
                    idteBase = UltimoDiaMes(Month(idteBase), Year(idteBase)) & "/" & VB6.Format(idteBase, "mm/yyyy")
                    ' Assigning the picker raises dtpMesAno_ValueChanged when the value actually
                    ' changes, which renames the file, clears iblnValida and disables processing
                    ' and export in annual mode.
                    dtpMesAno.Value = idteBase
                    ' The quarter boxes only matter in annual mode, where NomeArquivo uses them to
                    ' pick the closing month in the file name.
                    chkMar.Enabled = True
                    chkJun.Enabled = True
                    chkSet.Enabled = True
                    chkDez.Enabled = True
                Else
                    ' Leaving annual mode snaps the picker back to today, so idteBase ends the
                    ' current month; the quarter boxes are disabled but keep their checked state,
                    ' which NomeArquivo ignores outside annual mode.
                    dtpMesAno.Value = Date.Now
                    idteBase = UltimoDiaMes(Month(dtpMesAno.Value), Year(dtpMesAno.Value)) & "/" & VB6.Format(dtpMesAno.Value, "mm/yyyy")
                    chkMar.Enabled = False
                    chkJun.Enabled = False
                    chkSet.Enabled = False
                    chkDez.Enabled = False
                End If

                ' The layout is rebuilt after idteBase is set and the name is regenerated last, so
                ' txtArquivo reflects the mode just chosen.
                MontaGradeTotal()
                NomeArquivo()
            End If


        Catch excErro As Exception
            ' Err.Description carries the caught exception's message; the error is reported and
            ' swallowed, so the handler returns normally and any steps done before the failure
            ' stay applied.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: opbAnual_CheckedChanged" & String.Empty, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Sub

    Private Sub opbCSV_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles opbCsv.CheckedChanged
        Try
            If CBool(eventSender.Checked) Then


                ' Only the extension depends on this option; NomeArquivo reads opbXml to choose
                ' between XML and CSV.
                NomeArquivo()
            End If


        Catch excErro As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: opbCSV_CheckedChanged" & String.Empty, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Sub

    Private Sub opbMensal_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles opbMensal.CheckedChanged
        Try
            If CBool(eventSender.Checked) Then
                ' bCarregouform keeps this handler inert while the form is being set up, so
                ' setting the default option at load doesn't rebuild the grid or move the picker.
                If bCarregouform Then
                    sConfiguraGrid()
                    ' The branch is chosen by the annual button's state, not by the sender, so
                    ' both handlers apply the same reset.
                    If opbAnual.Checked Then
                        idteBase = CDate("01/12/" & VB6.Format(dtpMesAno.Value, "YYYY"))
                        idteBase = UltimoDiaMes(Month(idteBase), Year(idteBase)) & "/" & VB6.Format(idteBase, "mm/yyyy")
                        dtpMesAno.Value = idteBase
                        chkMar.Enabled = True
                        chkJun.Enabled = True
                        chkSet.Enabled = True
                        chkDez.Enabled = True
                    Else
                        dtpMesAno.Value = Date.Now
                        idteBase = UltimoDiaMes(Month(dtpMesAno.Value), Year(dtpMesAno.Value)) & "/" & VB6.Format(dtpMesAno.Value, "mm/yyyy")
                        chkMar.Enabled = False
                        chkJun.Enabled = False
                        chkSet.Enabled = False
                        chkDez.Enabled = False
                    End If

                    MontaGradeTotal()
                    NomeArquivo()
                End If
            End If


        Catch excErro As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: opbMensal_CheckedChanged" & String.Empty, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Sub

    ''' <summary>
    ''' Lays out an empty 19 by 12 frame with two fixed rows and one fixed column. Columns 1-5 and
    ''' 6-10 each hold the same five consumption bands (label in row 0, upper kWh limit in row 1,
    ''' the last written as 999999999), and column 11 holds a short code per row. Rows 2-6, 7-11 and
    ''' 12-16 each list the same five customer categories; rows 17 and 18 get no labels.
    ''' </summary>
    Private Sub MontaGradeTotal()
        'ROTINA DE CONFIGURAÇÃO DAS COLUNAS DO GRID mfgTotal

        Try


            'OPERAÇÕES DE FORMATAÇÃO E TOTALIZAÇÃO NO FLEX TOTAL
            With mfgTotal
                .Rows = 19
                .Cols = 12
                .FixedCols = 1
                .FixedRows = 2

                ' Only columns 0 to 10 get explicit widths; column 11 keeps the grid's default
                ' width.
                .set_ColWidth(0, 1500)
                .set_ColWidth(1, 1355)
                .set_ColWidth(2, 1355)
                .set_ColWidth(3, 1355)
                .set_ColWidth(4, 1355)
                .set_ColWidth(5, 1355)
                .set_ColWidth(6, 1355)
                .set_ColWidth(7, 1355)
                .set_ColWidth(8, 1355)
                .set_ColWidth(9, 1355)
                .set_ColWidth(10, 1355)
                ' Clear runs after sizing, so text left from a previous mode or period is wiped
                ' before the labels are rewritten.
                .Clear()

                .set_TextMatrix(0, 1, "ate_30")
                .set_TextMatrix(0, 2, "31_50")
                .set_TextMatrix(0, 3, "51_100")
                .set_TextMatrix(0, 4, "101_220")
                .set_TextMatrix(0, 5, "acima_220")

                .set_TextMatrix(1, 1, "30")
                .set_TextMatrix(1, 2, "50")
                .set_TextMatrix(1, 3, "100")
                .set_TextMatrix(1, 4, "220")
                .set_TextMatrix(1, 5, "999999999")

                ' Columns 6-10 copy their headers from 1-5 rather than repeating literals, so
                ' editing a band in 1-5 also changes its twin.
                .set_TextMatrix(0, 6, .get_TextMatrix(0, 1))
                .set_TextMatrix(0, 7, .get_TextMatrix(0, 2))
                .set_TextMatrix(0, 8, .get_TextMatrix(0, 3))
                .set_TextMatrix(0, 9, .get_TextMatrix(0, 4))
                .set_TextMatrix(0, 10, .get_TextMatrix(0, 5))

                .set_TextMatrix(1, 6, .get_TextMatrix(1, 1))
                .set_TextMatrix(1, 7, .get_TextMatrix(1, 2))
                .set_TextMatrix(1, 8, .get_TextMatrix(1, 3))
                .set_TextMatrix(1, 9, .get_TextMatrix(1, 4))
                .set_TextMatrix(1, 10, .get_TextMatrix(1, 5))
                .set_TextMatrix(1, 11, "abrev.")

                .set_TextMatrix(2, 0, "residencialtotal")
                .set_TextMatrix(3, 0, "baixarenda")
                .set_TextMatrix(4, 0, "indigena")
                .set_TextMatrix(5, 0, "quilombola")
                .set_TextMatrix(6, 0, "bpc")

                .set_TextMatrix(2, 11, "rt")
                .set_TextMatrix(3, 11, "bxr")
                .set_TextMatrix(4, 11, "ind")
                .set_TextMatrix(5, 11, "qui")
                .set_TextMatrix(6, 11, "bpc")

                ' Rows 7-11 and 12-16 copy the last three category names and all column-11 codes
                ' from rows 2-6, but write the first two names with underscores.
                .set_TextMatrix(7, 0, "residencial_total")
                .set_TextMatrix(8, 0, "baixa_renda")
                .set_TextMatrix(9, 0, .get_TextMatrix(4, 0))
                .set_TextMatrix(10, 0, .get_TextMatrix(5, 0))
                .set_TextMatrix(11, 0, .get_TextMatrix(6, 0))

                .set_TextMatrix(7, 11, .get_TextMatrix(2, 11))
                .set_TextMatrix(8, 11, .get_TextMatrix(3, 11))
                .set_TextMatrix(9, 11, .get_TextMatrix(4, 11))
                .set_TextMatrix(10, 11, .get_TextMatrix(5, 11))
                .set_TextMatrix(11, 11, .get_TextMatrix(6, 11))

                .set_TextMatrix(12, 0, "residencial_total")
                .set_TextMatrix(13, 0, "baixa_renda")
                .set_TextMatrix(14, 0, .get_TextMatrix(4, 0))
                .set_TextMatrix(15, 0, .get_TextMatrix(5, 0))
                .set_TextMatrix(16, 0, .get_TextMatrix(6, 0))

                .set_TextMatrix(12, 11, .get_TextMatrix(2, 11))
                .set_TextMatrix(13, 11, .get_TextMatrix(3, 11))
                .set_TextMatrix(14, 11, .get_TextMatrix(4, 11))
                .set_TextMatrix(15, 11, .get_TextMatrix(5, 11))
                .set_TextMatrix(16, 11, .get_TextMatrix(6, 11))
            End With


        Catch excErro As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: MontaGradeTotal", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Sub

    Private Sub opbXML_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles opbXml.CheckedChanged
        Try
            If CBool(eventSender.Checked) Then
                NomeArquivo()
            End If


        Catch excErro As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: opbXML_CheckedChanged" & String.Empty, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Sub

    ''' <summary>
    ''' Prices a consumption at a single rate. It takes the newest-validity `tarifa` row for code
    ''' prefix 01B10111 whose description starts with "Energia", and gets that row's proportional
    ''' rate for the reading interval from TarifaProporcional. It divides the rate by 1000, rounds
    ''' it to five places and multiplies by the consumption with no further rounding. Example: a
    ''' rate of 523.45 gives 0.52345, and 150 kWh gives 78.5175. With no matching row, or after an
    ''' error, the result is 0.
    ''' </summary>
    Private Function Residencial(ByVal adblConsumo As Double, ByVal adteLeiAnter As Date, ByVal adteLeiAtual As Date) As Double
        'ENTRADA: adblConsumo
        '        adteLeiAnter
        '        adteLeiAtual
        Dim strNumtar As String
        Dim sglTarifa As Double
        Dim strSQL As String
        Dim dblValBai As Double


        Try


            strNumtar = "01B10111"
            dblValBai = 0
            strSQL = ""
            strSQL = strSQL & "  SELECT * FROM `tarifa` "
            ' referencia is compared as a yyyy-MM-dd string, so tariffs referenced after idteBase
            ' are excluded; idteBase must already be set by the period handlers.
            strSQL = strSQL & "   WHERE `referencia` <= '" & VB6.Format(idteBase, "yyyy-MM-dd") & "' "
            strSQL = strSQL & "     AND LEFT(`num`, 8) = '" & strNumtar & "' "
            strSQL = strSQL & "     AND LEFT(TRIM(`descri`), 7) = 'Energia' "
            ' When chkMP950 is checked, zero-valued tariff rows are kept, so a zero rate can be
            ' the one picked.
            If chkMP950.CheckState = System.Windows.Forms.CheckState.Unchecked Then
                strSQL = strSQL & "     AND `valor` <> 0 "
            End If
            strSQL = strSQL & "     AND (`datanova` IS NOT NULL AND `datanova` <> '') "
            ' datanova is text in day/month/year form, so STR_TO_DATE is needed to sort validity
            ' dates chronologically rather than alphabetically.
            strSQL = strSQL & "ORDER BY STR_TO_DATE(datanova,'%d/%m/%Y') DESC, `num` ASC"

            objAtualizaBancoDados.QUERY_NAME = strSQL
            ' dt is a form-level field shared by all the query methods; each call overwrites it
            ' and sets it to Nothing at the end.
            dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)
            If dt.Rows.Count > 0 Then
                For Each dr As DataRow In dt.Rows
                    ' The full code from the row replaces the 8-character prefix, so
                    ' TarifaProporcional gets the exact tariff number.
                    strNumtar = Trim(IIf(IsDBNull(dr.Item("num")), "", dr.Item("num")))
                    'CONTROLE PARA ATUALIZAÇÃO DO UNABEL TARIFA COM VIGENCIA
                    sglTarifa = Arredondar((TarifaProporcional(adteLeiAnter, adteLeiAtual, strNumtar, 3, "", 0) / 1000), 5)
                    ' Only the first row in the sort order, the newest validity, sets the result.
                    dblValBai = adblConsumo * sglTarifa
                    Exit For

                Next

            End If
            dt = Nothing
            Residencial = dblValBai
        Catch excErro As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: Residencial" & String.Empty, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Function

    ''' <summary>
    ''' Prices consumption in cumulative tiers. Rows are sorted newest validity first, then by num
    ''' and limitkwh ascending, and each row with limit L covers the slice between the previous
    ''' row's limit and L. Example: 120 kWh with limits 30, 100 and 220 charges 30 at the first
    ''' rate, 70 at the second and 20 at the third, each slice rounded to cents and summed. Passing
    ''' astrLimAux restricts the query to that limitkwh, pricing consumption up to that limit at its
    ''' rate.
    ''' </summary>
    Private Function BaixaRenda(ByVal adblConsumo As Double, ByVal adteLeiAnter As Date, ByVal adteLeiAtual As Date, Optional ByVal astrLimAux As String = "") As Double
        'ENTRADA: adblConsumo
        '        adteLeiAnter
        '        adteLeiAtual
        Dim strNumtar As String
        Dim sglTarifa As Double
        Dim strSQL As String
        Dim dblRemanes As Double
        Dim sglEscala As Double
        Dim sglValAux As Double
        Dim dblValBai As Double
        Dim dblConsAux As Double
        Dim dblLimAux As Double


        Try

            dblRemanes = adblConsumo
            sglEscala = 0
            dblValBai = 0
            strSQL = ""
            strSQL = strSQL & "  SELECT * FROM `tarifa` "
            strSQL = strSQL & "   WHERE `referencia` <= '" & VB6.Format(idteBase, "yyyy-MM-dd") & "' "
            strSQL = strSQL & "     AND LEFT(`num`, 8) = '01B10211' "
            strSQL = strSQL & "     AND LEFT(TRIM(`descri`), 7) = 'Energia' "
            If chkMP950.CheckState = System.Windows.Forms.CheckState.Unchecked Then
                strSQL = strSQL & "     AND `valor` <> 0 "
            End If
            strSQL = strSQL & "     AND (`datanova` IS NOT NULL AND `datanova` <> '') "

            If Trim(astrLimAux) <> "" Then
                ' Backslashes are doubled before quotes, so the value stays a single string
                ' literal in MySQL syntax.
                strSQL = strSQL & "     AND `limitkwh` = '" & Replace(Replace(astrLimAux, "\", "\\"), "'", "''") & "' "
            End If

            strSQL = strSQL & "ORDER BY STR_TO_DATE(`datanova`, '%d/%m/%Y') DESC, `num` ASC, `limitkwh` ASC "
            objAtualizaBancoDados.QUERY_NAME = strSQL
            dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)
            If dt.Rows.Count > 0 Then
                For Each dr As DataRow In dt.Rows
                    ' Once dblRemanes reaches 0 the remaining rows are still iterated but skipped,
                    ' so further tiers add nothing.
                    If dblRemanes > 0 Then
                        'CONTROLE PARA ATUALIZAÇÃO DO UNABEL TARIFA COM VIGENCIA
                        dblLimAux = IIf(IsDBNull(dr.Item("limitkwh")), 0, dr.Item("limitkwh"))
                        ' Slice width is this limit minus the previous one held in sglEscala, so
                        ' limits must arrive ascending for widths to be positive; a null limitkwh
                        ' counts as 0.
                        dblConsAux = dblLimAux - sglEscala
                        strNumtar = Trim(IIf(IsDBNull(dr.Item("num")), "", dr.Item("num")))
                        ' Each row's rate is TarifaProporcional over the reading interval, divided
                        ' by 1000 and rounded to five places, as in Residencial.
                        sglTarifa = Arredondar((TarifaProporcional(adteLeiAnter, adteLeiAtual, strNumtar, 3, "", 0) / 1000), 5)
                        If dblRemanes <= dblConsAux Then
                            sglValAux = Arredondar((dblRemanes * sglTarifa), 2)
                            dblRemanes = 0
                        Else
                            sglValAux = Arredondar((dblConsAux * sglTarifa), 2)
                            dblRemanes = dblRemanes - dblConsAux
                        End If
                        dblValBai = dblValBai + sglValAux
                        ' sglEscala carries this row's limit forward as the floor of the next
                        ' slice.
                        sglEscala = dblLimAux
                    End If
                Next

            End If
            dt = Nothing
            BaixaRenda = dblValBai
        Catch excErro As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: BaixaRenda" & String.Empty, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Function

    ''' <summary>
    ''' Builds the output path from the application folder plus a name derived from the mode, the
    ''' company code gstrEmpresa_CodRes89, the picker date and, in annual mode, the quarter boxes.
    ''' The first assignment uses the previous istrNmArq and the dialog's DefaultExt only to form a
    ''' full path, from which just the directory is kept.
    ''' </summary>
    Private Sub NomeArquivo()
        'CONFIGURA O NOME DO ARQUIVO
        'ENTRADA: idteBase
        Dim strStrReverse As String
        Dim strTipoArquivo As String

        Try
            txtArquivo.Text = My.Application.Info.DirectoryPath & "\" & istrNmArq & "." & dialArqOpen.DefaultExt
            ' The picker shows only the year in annual mode and month/year otherwise.
            dtpMesAno.CustomFormat = IIf(opbAnual.Checked, "yyyy", "MM/yyyy")
            ' The extension comes from opbXml alone: anything other than XML means CSV.
            strTipoArquivo = IIf(opbXml.Checked, "XML", "CSV")
            If opbMensal.Checked Then
                ' Example: March 2024 gives "scs_" followed by the company code and
                ' "_dmr_mensal_032024".
                istrNmArq = "scs_" & gstrEmpresa_CodRes89 & "_dmr_mensal_" & VB6.Format(dtpMesAno.Value, "MMYYYY")
            ElseIf opbAnual.Checked Then
                ' The boxes are tested in the order March, June, September, so the earliest
                ' checked wins, and none checked falls to December; June checked in 2023 ends the
                ' name "_DMRANUAL_01DE01_062023_S001".
                If chkMar.CheckState = System.Windows.Forms.CheckState.Checked Then
                    istrNmArq = "APLSCS" & gstrEmpresa_CodRes89 & "_DMRANUAL_01DE01_03" & VB6.Format(dtpMesAno.Value, "YYYY") & "_S001"
                ElseIf chkJun.CheckState = System.Windows.Forms.CheckState.Checked Then
                    istrNmArq = "APLSCS" & gstrEmpresa_CodRes89 & "_DMRANUAL_01DE01_06" & VB6.Format(dtpMesAno.Value, "YYYY") & "_S001"
                ElseIf chkSet.CheckState = System.Windows.Forms.CheckState.Checked Then
                    istrNmArq = "APLSCS" & gstrEmpresa_CodRes89 & "_DMRANUAL_01DE01_09" & VB6.Format(dtpMesAno.Value, "YYYY") & "_S001"
                Else
                    istrNmArq = "APLSCS" & gstrEmpresa_CodRes89 & "_DMRANUAL_01DE01_12" & VB6.Format(dtpMesAno.Value, "YYYY") & "_S001"
                End If
            End If
            ' Reversing turns the last backslash into the first: "C:\App\old.csv" reversed is
            ' "vsc.dlo\ppA\:C", InStr finds position 8, Mid$ keeps "\ppA\:C", and reversing back
            ' gives "C:\App\", to which the new name and extension are appended.
            strStrReverse = StrReverse(txtArquivo.Text)
            txtArquivo.Text = StrReverse(Mid$(strStrReverse, InStr(strStrReverse, "\"))) & istrNmArq & "." & strTipoArquivo
            ' DoEvents lets the text box repaint at once, and also lets other queued events run
            ' before this method returns.
            System.Windows.Forms.Application.DoEvents()


        Catch excErro As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: NomeArquivo" & String.Empty, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Sub
    ''' <summary>
    ''' Runs on every picker change, including those made by the option handlers. NomeArquivo reads
    ''' the picker directly, so calling it before idteBase is recomputed doesn't affect the name.
    ''' </summary>
    Private Sub dtpMesAno_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpMesAno.ValueChanged
        Try
            NomeArquivo()
            ' Any date change clears iblnValida; in annual mode both buttons follow it and end
            ' disabled, while monthly mode always enables them.
            iblnValida = False
            cmdProcessar.Enabled = IIf(opbAnual.Checked, iblnValida, True)
            cmdExporta.Enabled = IIf(opbAnual.Checked, iblnValida, True)


            If opbAnual.Checked Then
                ' Annual mode anchors idteBase to December of the picked year, whatever month the
                ' picker holds.
                idteBase = CDate("01/12/" & VB6.Format(dtpMesAno.Value, "YYYY"))
                idteBase = UltimoDiaMes(Month(idteBase), Year(idteBase)) & "/" & VB6.Format(idteBase, "mm/yyyy")
            Else
                idteBase = UltimoDiaMes(Month(dtpMesAno.Value), Year(dtpMesAno.Value)) & "/" & VB6.Format(dtpMesAno.Value, "mm/yyyy")
            End If

        Catch excErro As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: dtpMesAno_ValueChanged" & String.Empty, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Sub

    ''' <summary>
    ''' Returns the trimmed mesano of an `nf` row for this unit, zona, livro and conta with flgst
    ''' 'C' and exactly these current and previous reading dates. An empty string means no such row.
    ''' If the query throws, the message is shown and the function returns Nothing rather than an
    ''' empty string.
    ''' </summary>
    Private Function ValidaRefaturamento(ByVal adteLeituraAtual As Date, ByVal adteLeituraAnterior As Date, ByVal alngUnidId As Integer, ByVal astrZona As String, ByVal astrLivro As String, ByVal astrConta As String) As String
        'VALIDAÇÃO DA REFERÊNCIA FECHADAS SE CONTEM REFATURAMENTO
        'ENTRADA: adteLeituraAtual
        '        adteLeituraAnterior
        '        alngUnidId
        '        astrZona
        '        astrLivro
        '        astrConta
        Dim strMesAno As String
        Dim strSQL As String


        Try


            strMesAno = ""
            strSQL = ""
            strSQL = strSQL & "SELECT * "
            strSQL = strSQL & "  FROM `nf` "
            ' alngUnidId is an Integer, so it is concatenated unquoted, while the text keys have
            ' backslashes and quotes escaped.
            strSQL = strSQL & " WHERE `unid_id` =  " & alngUnidId & " "
            strSQL = strSQL & "   AND `zona`    = '" & Replace(Replace(astrZona, "\", "\\"), "'", "''") & "' "
            strSQL = strSQL & "   AND `livro`   = '" & Replace(Replace(astrLivro, "\", "\\"), "'", "''") & "' "
            strSQL = strSQL & "   AND `conta`   = '" & Replace(Replace(astrConta, "\", "\\"), "'", "''") & "' "
            strSQL = strSQL & "   AND `flgst`   = 'C' "
            strSQL = strSQL & "   AND `dataleit`    = '" & VB6.Format(adteLeituraAtual, "yyyy-MM-dd") & "' "
            strSQL = strSQL & "   AND `dataleitant` = '" & VB6.Format(adteLeituraAnterior, "yyyy-MM-dd") & "' "
            ' LIMIT 0, 1 returns at most one row, so the loop below sets strMesAno at most once.
            strSQL = strSQL & " LIMIT 0, 1 "

            objAtualizaBancoDados.QUERY_NAME = strSQL
            dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)
            If dt.Rows.Count > 0 Then
                For Each dr As DataRow In dt.Rows
                    strMesAno = Trim(IIf(IsDBNull(dr.Item("mesano")), "", dr.Item("mesano")))
                Next
            End If
            dt = Nothing

            ValidaRefaturamento = strMesAno
        Catch excErro As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: ValidaRefaturamento" & String.Empty, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Function
#End Region
End Class
