' Part of a form that prices energy consumption when a tariff change falls inside a reading
' period, and that manages the form's controls and its quarterly reference date. The shared field
' idteBase drives all of it: the check-box handlers set it to the last day of March, September or
' December of the year shown in dtpMesAno. Ren821ViradaTarifa only looks up tariffs whose
' reference date is on or before idteBase. LigDes uses its year and month to lock the export
' format to CSV once a validation is loaded.
Imports dalmera.UI
Imports Microsoft.VisualBasic.Compatibility

Partial Friend Class frmEmissaoTseeDmr
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Enables or disables the form's inputs as one group; ablnModo False locks the screen while
    ''' work runs and True restores it.
    ''' </summary>
    Private Sub LigDes(ByVal ablnModo As Boolean)
        Try
            cmdValidar.Enabled = ablnModo
            cmdArquivo.Enabled = ablnModo
            ' In annual mode the inner IIf yields iblnValida, so export and processing are enabled
            ' only when ablnModo and iblnValida are both True; otherwise they simply follow
            ' ablnModo.
            cmdExporta.Enabled = IIf(IIf(opbAnual.Checked = True, iblnValida, ablnModo), ablnModo, False)
            cmdProcessar.Enabled = IIf(IIf(opbAnual.Checked = True, iblnValida, ablnModo), ablnModo, False)
            cmdFechar.Enabled = ablnModo
            fmeAux(0).Enabled = ablnModo
            fmeAux(1).Enabled = ablnModo
            Me.dtpMesAno.Enabled = ablnModo
            Me.txtArquivo.Enabled = ablnModo
            Me.txtValida.Enabled = ablnModo
            If iblnValida = True Then
                If Me.txtValida.Text <> "" Then
                    ' Base dates in December 2016 or in any later year force CSV and disable XML;
                    ' earlier dates leave both format options as they are.
                    If Year(idteBase) <= 2016 Then
                        If Year(idteBase) = 2016 And Month(idteBase) = 12 Then
                            opbCsv.Checked = True
                            opbXml.Enabled = False
                        End If
                    Else
                        opbCsv.Checked = True
                        opbXml.Enabled = False
                    End If
                End If
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: LigDes", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Returns the charge for adblConsumo, using a tariff averaged by the days of the reading
    ''' period on each side of the tariff change dates found for idteBase; if any step throws, a
    ''' message is shown and the function returns 0.
    ''' </summary>
    Private Function Ren821ViradaTarifa(ByVal adblConsumo As Double, ByVal adteLeiAnter As Date, ByVal adteLeiAtual As Date, Optional ByVal astrLimAux As String = "") As Double

        ' ADBLCONSUMO - Consumo
        ' ADTELEIANTER - Data da Leitura Anterior
        ' ADTELEIATUAL - Data da Leitura Atual

        Dim strSql As String

        Dim dteDtTarAtual As Date, dblTarAtual As Double
        Dim dteDtTarNova As Date, dblTarNova As Double

        Dim dteDtTarAtualLim As Date, dblTarAtualLim As Double
        Dim dteDtTarNovaLim As Date, dblTarNovaLim As Double

        Dim iintDtRefTarAtualDCorrido As Integer
        Dim iintDtRefTarAtualDNaoCorrido As Integer

        Dim iintDtRefTarNovaDCorrido As Integer
        Dim iintDtRefTarNovaDNaoCorrido As Integer

        Dim idblTarifaMedia As Double

        Dim idblValorCalculado As Double

        Try

            ' Both lookups take tariff rows dated on or before idteBase whose description starts
            ' with "Energia" and whose datanova is filled; rows with valor 0 are dropped only
            ' while chkMP950 is unchecked.
            strSql = strSql & "  SELECT * FROM `tarifa` "
            strSql = strSql & "   WHERE `referencia` <= '" & VB6.Format(idteBase, "yyyy-MM-dd") & "' "
            strSql = strSql & "     AND `num_oito` = '01B10111' "
            strSql = strSql & "     AND LEFT(TRIM(`descri`), 7) = 'Energia' "
            If chkMP950.CheckState = CheckState.Unchecked Then
                strSql = strSql & "     AND `valor` <> 0 "
            End If
            strSql = strSql & "     AND (`datanova` IS NOT NULL AND `datanova` <> '') "
            ' Newest reference first, so row 1 is the latest tariff before idteBase and row 2 the
            ' one before it.
            strSql = strSql & "ORDER BY `referencia` DESC, `num` ASC LIMIT 0, 2 "

            objAtualizaBancoDados.QUERY_NAME = strSql
            dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)
            If dt.Rows.Count > 0 Then
                Dim i = 1
                For Each row As DataRow In dt.Rows
                    If i = 1 Then
                        ' A null reference becomes 1/1/1900 and a null valor becomes 0; with no
                        ' rows the dates stay at the Date default and the values at 0.
                        dteDtTarAtual = IIf(IsDBNull(row.Item("referencia")) = True, #1/1/1900#, row.Item("referencia"))
                        dblTarAtual = IIf(IsDBNull(row.Item("valor")) = True, 0, row.Item("valor"))
                    ElseIf i = 2 Then
                        dteDtTarNova = IIf(IsDBNull(row.Item("referencia")) = True, #1/1/1900#, row.Item("referencia"))
                        dblTarNova = IIf(IsDBNull(row.Item("valor")) = True, 0, row.Item("valor"))
                    End If
                    i = i + 1
                Next
            End If
            dt = Nothing
            strSql = ""

            strSql = strSql & "  SELECT * FROM `tarifa` "
            strSql = strSql & "   WHERE `referencia` <= '" & VB6.Format(idteBase, "yyyy-MM-dd") & "' "
            strSql = strSql & "     AND `num_oito` = '01B10211' "
            strSql = strSql & "     AND LEFT(TRIM(`descri`), 7) = 'Energia' "
            If chkMP950.CheckState = CheckState.Unchecked Then
                strSql = strSql & "     AND `valor` <> 0 "
            End If
            strSql = strSql & "     AND (`datanova` IS NOT NULL AND `datanova` <> '') "
            ' The second lookup is also filtered by the exact limitkwh text, with backslashes and
            ' quotes escaped; the default empty astrLimAux matches only rows whose limitkwh is ''.
            strSql = strSql & "     AND `limitkwh` = '" & Replace(Replace(astrLimAux, "\", "\\"), "'", "''") & "' "
            strSql = strSql & "ORDER BY `referencia` DESC, `num` ASC LIMIT 0, 2 "

            objAtualizaBancoDados.QUERY_NAME = strSql
            dt2 = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)
            If dt2.Rows.Count > 0 Then
                Dim i = 1
                For Each row As DataRow In dt2.Rows
                    If i = 1 Then
                        dteDtTarAtualLim = IIf(IsDBNull(row.Item("referencia")) = True, #1/1/1900#, row.Item("referencia"))
                        dblTarAtualLim = IIf(IsDBNull(row.Item("valor")) = True, 0, row.Item("valor"))
                    ElseIf i = 2 Then
                        dteDtTarNovaLim = IIf(IsDBNull(row.Item("referencia")) = True, #1/1/1900#, row.Item("referencia"))
                        dblTarNovaLim = IIf(IsDBNull(row.Item("valor")) = True, 0, row.Item("valor"))
                        ' The LIMIT already caps the rows at two; leaving after the second row
                        ' guards the loop as well.
                        Exit For
                    End If
                    i = i + 1
                Next
            End If
            dt2 = Nothing

            ' Teste de Intervalo - Inicio
            If adteLeiAtual > dteDtTarAtual And adteLeiAnter < dteDtTarAtual Then
                ' The period straddles the change date, so the days after it and the days before
                ' it become the two weights (differences in OLE Automation dates, rounded by
                ' CInt).
                iintDtRefTarAtualDCorrido = CInt(adteLeiAtual.ToOADate - dteDtTarAtual.ToOADate)
                iintDtRefTarAtualDNaoCorrido = CInt(dteDtTarAtual.ToOADate - adteLeiAnter.ToOADate)
            ElseIf adteLeiAtual <= dteDtTarAtual And adteLeiAnter < dteDtTarAtual Then
                ' The whole period ends on or before the change date, so all of the weight goes to
                ' "before".
                iintDtRefTarAtualDCorrido = 0
                iintDtRefTarAtualDNaoCorrido = 1
            Else
                ' The period starts on or after the change date, so all of the weight goes to
                ' "after".
                iintDtRefTarAtualDCorrido = 1
                iintDtRefTarAtualDNaoCorrido = 0
            End If

            ' The same three-way split, applied to the latest change date from the limit-filtered
            ' lookup.
            If adteLeiAtual > dteDtTarAtualLim And adteLeiAnter < dteDtTarAtualLim Then
                iintDtRefTarNovaDCorrido = CInt(adteLeiAtual.ToOADate - dteDtTarAtualLim.ToOADate)
                iintDtRefTarNovaDNaoCorrido = CInt(dteDtTarAtualLim.ToOADate - adteLeiAnter.ToOADate)
            ElseIf adteLeiAtual <= dteDtTarAtualLim And adteLeiAnter < dteDtTarAtualLim Then
                iintDtRefTarNovaDCorrido = 0
                iintDtRefTarNovaDNaoCorrido = 1
            Else
                iintDtRefTarNovaDCorrido = 1
                iintDtRefTarNovaDNaoCorrido = 0
            End If

            ' Weighted mean: the older first-lookup tariff covers the days before, and the latest
            ' limit-filtered tariff covers the days after. Example: previous reading 17 Mar,
            ' current reading 16 Apr, both change dates 1 Apr, which gives 15 days each side;
            ' tariffs 500 and 600 average (500·15+600·15)/30 = 550.
            idblTarifaMedia = (dblTarNova * iintDtRefTarAtualDNaoCorrido + dblTarAtualLim * iintDtRefTarNovaDCorrido) / (iintDtRefTarAtualDNaoCorrido + iintDtRefTarNovaDCorrido)

            ' The average is passed through Arredondar with 2, divided by 1000 and multiplied by
            ' the consumption; in the example above, 200 × 0.55 = 110 before the final Arredondar.
            idblValorCalculado = Arredondar(adblConsumo * (Arredondar(idblTarifaMedia, 2) / 1000), 2)

            Return idblValorCalculado
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: Ren821ViradaTarifa", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Resets both grids to zero rows with fixed column counts (20 and 4) before they are refilled.
    ''' </summary>
    Private Sub sConfiguraGrid()
        Try
            With Me.mfgDados
                .Cols = 20
                .Rows = 0
                .Clear()
            End With
            With Me.mfgResidencial
                .Cols = 4
                .Rows = 0
                .Clear()
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: sConfiguraGrid", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Checking March unchecks the other quarter boxes first, which can run their own handlers; any
    ''' date those handlers set is overwritten by the March assignment that follows.
    ''' </summary>
    Private Sub chkMar_CheckStateChanged(sender As System.Object, e As System.EventArgs) Handles chkMar.CheckStateChanged
        Try
            If chkMar.CheckState = CheckState.Checked Then
                chkJun.CheckState = CheckState.Unchecked
                chkSet.CheckState = CheckState.Unchecked
                chkDez.CheckState = CheckState.Unchecked
                idteBase = "01/03/" & VB6.Format(dtpMesAno.Value, "YYYY")
            Else
                ' Unchecking March falls back to December of the same year.
                idteBase = "01/12/" & VB6.Format(dtpMesAno.Value, "YYYY")
            End If
            ' Replaces day 01 with the day UltimoDiaMes gives for that month and year, keeping the
            ' dd/MM/yyyy text that idteBase is parsed from.
            idteBase = CStr(UltimoDiaMes(Month(idteBase), Year(idteBase))) & "/" & VB6.Format(idteBase, "MM/yyyy")
            ' dtpMesAno and idteBase both hold the new date before NomeArquivo runs.
            Me.dtpMesAno.Value = idteBase
            NomeArquivo()
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: chkMar_CheckStateChanged", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub chkSet_CheckStateChanged(sender As System.Object, e As System.EventArgs) Handles chkSet.CheckStateChanged
        Try
            If chkSet.CheckState = CheckState.Checked Then
                chkMar.CheckState = CheckState.Unchecked
                chkJun.CheckState = CheckState.Unchecked
                chkDez.CheckState = CheckState.Unchecked
                idteBase = "01/09/" & VB6.Format(dtpMesAno.Value, "YYYY")
            Else
                idteBase = "01/12/" & VB6.Format(dtpMesAno.Value, "YYYY")
            End If
            idteBase = CStr(UltimoDiaMes(Month(idteBase), Year(idteBase))) & "/" & VB6.Format(idteBase, "MM/yyyy")
            Me.dtpMesAno.Value = idteBase
            NomeArquivo()
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: chkSet_CheckStateChanged", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Sets December whether the box was checked or unchecked; checking it also clears the other
    ''' quarter boxes.
    ''' </summary>
    Private Sub chkDez_CheckStateChanged(sender As System.Object, e As System.EventArgs) Handles chkDez.CheckStateChanged
        Try
            If chkDez.CheckState = CheckState.Checked Then
                chkMar.CheckState = CheckState.Unchecked
                chkJun.CheckState = CheckState.Unchecked
                chkSet.CheckState = CheckState.Unchecked
            End If
            idteBase = "01/12/" & VB6.Format(dtpMesAno.Value, "YYYY")
            idteBase = CStr(UltimoDiaMes(Month(idteBase), Year(idteBase))) & "/" & VB6.Format(idteBase, "MM/yyyy")
            Me.dtpMesAno.Value = idteBase
            NomeArquivo()
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: chkDez_CheckStateChanged", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
