' Builds the two title lines of the billing closure report from the form's month, year, preview
' and member choices. It also keeps the form's export options and list selections consistent.
' CabecaRel does not return its text; it stores it in istrCabec_1 and istrCabec_2, so it must run
' before anything reads those fields. The checkbox handlers share the file box and folder button
' between the spreadsheet export and the other export, and keep only one of them checked. The two
' "all" boxes tick or clear every row of their lists.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports dalmera.BLL
Imports Microsoft.VisualBasic.Compatibility
Partial Public Class frmRelEFechamentoVw
    Inherits System.Windows.Forms.Form

#Region " Cabeçalhos das Pxsfréficas "
    Public Function CabecaRel(ByVal astrGrupo As String, Optional ByVal astrFase As String = "")
        Dim strCabec_1 As String, strCabec_2 As String
        Dim datAnoMes As String
        Dim dtmAnoMes As Date
        ' Joins the end month's combo text and the year as "mm/aaaa"; the next line turns that
        ' text into a Date by implicit conversion under the current culture.
        datAnoMes = cmbMesFim.Text & "/" & txtAno.Text '-- mm/aaaa
        dtmAnoMes = datAnoMes

        Try
            ' Formatting as MM/yyyy and parsing back drops the day, so only month and year are
            ' compared with istrMesAnoFat. A period before it gets the "OFICIAL" prefix, while the
            ' same or a later period gets "NÃO OFICIAL".
            If CDate(Format(dtmAnoMes, "MM/yyyy")) < CDate(istrMesAnoFat) Then
                ' The preview box is checked before istrTabNf, so a checked preview always yields
                ' the preview title, whatever istrTabNf holds.
                If chkPreviaFat.CheckState = CheckState.Checked Then
                    strCabec_1 = "OFICIAL - PRÉVIA DO FATURAMENTO " & VB6.GetItemString(cmbMesIni, cmbMesIni.SelectedIndex)
                    ' Same three steps in all six branches: start month, then " até " plus end
                    ' month only when the two combo items differ, then " de " and the year. Equal
                    ' items give "… <month> de <year>"; different items give "… <start> até <end>
                    ' de <year>".
                    If VB6.GetItemString(cmbMesIni, cmbMesIni.SelectedIndex) <> VB6.GetItemString(cmbMesFim, cmbMesFim.SelectedIndex) Then
                        strCabec_1 = strCabec_1 & " até " & VB6.GetItemString(cmbMesFim, cmbMesFim.SelectedIndex)
                    End If
                    strCabec_1 = strCabec_1 & " de " & txtAno.Text
                Else
                    ' This comparison ignores case; the matching check in the NÃO OFICIAL branch
                    ' uses =, where case matters.
                    If String.Equals(istrTabNf, "NF", StringComparison.OrdinalIgnoreCase) Then
                        strCabec_1 = "OFICIAL - Resumo do Faturamento Final " & VB6.GetItemString(cmbMesIni, cmbMesIni.SelectedIndex)
                        If VB6.GetItemString(cmbMesIni, cmbMesIni.SelectedIndex) <> VB6.GetItemString(cmbMesFim, cmbMesFim.SelectedIndex) Then
                            strCabec_1 = strCabec_1 & " até " & VB6.GetItemString(cmbMesFim, cmbMesFim.SelectedIndex)
                        End If
                        strCabec_1 = strCabec_1 & " de " & txtAno.Text
                    Else
                        strCabec_1 = "OFICIAL - Conferência do Faturamento " & VB6.GetItemString(cmbMesIni, cmbMesIni.SelectedIndex)
                        If VB6.GetItemString(cmbMesIni, cmbMesIni.SelectedIndex) <> VB6.GetItemString(cmbMesFim, cmbMesFim.SelectedIndex) Then
                            strCabec_1 = strCabec_1 & " até " & VB6.GetItemString(cmbMesFim, cmbMesFim.SelectedIndex)
                        End If
                        strCabec_1 = strCabec_1 & " de " & txtAno.Text
                    End If
                End If
            Else
                If chkPreviaFat.CheckState = CheckState.Checked Then
                    strCabec_1 = "NÃO OFICIAL - PRÉVIA DO FATURAMENTO " & VB6.GetItemString(cmbMesIni, cmbMesIni.SelectedIndex)
                    If VB6.GetItemString(cmbMesIni, cmbMesIni.SelectedIndex) <> VB6.GetItemString(cmbMesFim, cmbMesFim.SelectedIndex) Then
                        strCabec_1 = strCabec_1 & " até " & VB6.GetItemString(cmbMesFim, cmbMesFim.SelectedIndex)
                    End If
                    strCabec_1 = strCabec_1 & " de " & txtAno.Text
                Else
                    If istrTabNf = "NF" Then
                        strCabec_1 = "NÃO OFICIAL - Resumo do Faturamento Final " & VB6.GetItemString(cmbMesIni, cmbMesIni.SelectedIndex)
                        If VB6.GetItemString(cmbMesIni, cmbMesIni.SelectedIndex) <> VB6.GetItemString(cmbMesFim, cmbMesFim.SelectedIndex) Then
                            strCabec_1 = strCabec_1 & " até " & VB6.GetItemString(cmbMesFim, cmbMesFim.SelectedIndex)
                        End If
                        strCabec_1 = strCabec_1 & " de " & txtAno.Text
                    Else
                        strCabec_1 = "NÃO OFICIAL - Conferência do Faturamento " & VB6.GetItemString(cmbMesIni, cmbMesIni.SelectedIndex)
                        If VB6.GetItemString(cmbMesIni, cmbMesIni.SelectedIndex) <> VB6.GetItemString(cmbMesFim, cmbMesFim.SelectedIndex) Then
                            strCabec_1 = strCabec_1 & " até " & VB6.GetItemString(cmbMesFim, cmbMesFim.SelectedIndex)
                        End If
                        strCabec_1 = strCabec_1 & " de " & txtAno.Text
                    End If
                End If
            End If
            ' The route part is always the fixed text "Todas as Rotas".
            strCabec_2 = "Grupo " & astrGrupo & " - " & "Todas as Rotas "
            ' The member filter applies only when istrSocios is 1. Index 1 adds "Somente
            ' Associados", index 2 adds "Não Associados", and any other index leaves the second
            ' line without a member note.
            If istrSocios = 1 Then
                If cmbSocios.SelectedIndex = 1 Then
                    strCabec_2 = strCabec_2 & " (" & "Somente Associados" & ") "
                ElseIf cmbSocios.SelectedIndex = 2 Then
                    strCabec_2 = strCabec_2 & " (Não Associados) "
                End If
            End If
            ' Both fields are assigned only after both lines are built. If an exception occurs
            ' earlier, they keep their previous values and the error is shown in a message box
            ' instead of propagating.
            istrCabec_1 = strCabec_1
            istrCabec_2 = strCabec_2
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: CabecaRel", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
#End Region


    ''' <summary>
    ''' Checking the spreadsheet option enables the file box and folder button, then clears and
    ''' locks the other export. Unchecking disables them and unlocks the other export. While the
    ''' other export is checked, chkPlanilha is disabled, so clearing it here normally changes
    ''' nothing and does not run its handler a second time.
    ''' </summary>
    Private Sub chkPlanilha_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkPlanilha.CheckedChanged
        If chkPlanilha.Checked = True Then
            txtArq.Enabled = True
            cmdPasta.Enabled = True
            chk_exportacaoDiversos.Checked = False
            chk_exportacaoDiversos.Enabled = False
        Else
            txtArq.Enabled = False
            cmdPasta.Enabled = False
            chk_exportacaoDiversos.Checked = False
            chk_exportacaoDiversos.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' The other side of chkPlanilha: the file box and folder button serve whichever export is
    ''' checked, and the two exports exclude each other.
    ''' </summary>
    Private Sub chk_exportacaoDiversos_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk_exportacaoDiversos.CheckedChanged
        txtArq.Enabled = chk_exportacaoDiversos.Checked
        cmdPasta.Enabled = chk_exportacaoDiversos.Checked
        ' Locking chkPlanilha while this export is checked is what keeps the two exports from
        ' being checked together.
        chkPlanilha.Enabled = Not chk_exportacaoDiversos.Checked
    End Sub

    ''' <summary>Ticks or clears every reading date to match chktodas.</summary>
    Private Sub chktodas_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chktodas.CheckedChanged
        For Each item As ListViewItem In lsvDtLeit.Items
            item.Checked = chktodas.Checked
        Next
    End Sub

    ''' <summary>Ticks or clears every city to match chktodos.</summary>
    Private Sub chktodos_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chktodos.CheckedChanged
        For Each item As ListViewItem In lvsCidades.Items
            item.Checked = chktodos.Checked
        Next
    End Sub

End Class
