' Builds the two header strings and the detail rows for a billing closing report, and lets two
' check boxes tick or untick every item of a list view. CabecaRel reads the form's combos, check
' boxes and flags and writes its result into the fields istrCabec_1 and istrCabec_2.
' ImprimeDetalhes runs two queries on the temporary statistics table named by istrTabTemp and
' appends rows to dt_Relatorio_2. Each row carries the caller's title and group strings in its
' last two columns. Every routine catches its own exceptions and shows them in a message box
' instead of passing them to the caller.
Imports System.Data.OleDb
Imports GemBox.Spreadsheet
Imports System.Drawing.Drawing2D
Imports System.Data.SqlClient
Imports Microsoft.VisualBasic.Compatibility
Partial Public Class frmRelEFechamento
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The headers go to istrCabec_1 and istrCabec_2, and the function's own return value is never
    ''' set. The first header is built from four choices: lstrOficial = "S" picks the "OFICIAL"
    ''' prefix, otherwise "NÃO OFICIAL"; chkPreviaFat checked overrides everything else; istrTabNf
    ''' and chkRen863_2019 pick the wording.
    ''' </summary>
    Function CabecaRel(ByVal astrGrupo As String, Optional ByVal astrFase As String = "")
        Try
            Dim lstrNumeroNF As String
            If lstrOficial = "S" Then
                If chkPreviaFat.CheckState = CheckState.Checked Then
                    lstrNumeroNF = "OFICIAL - PRÉVIA DO FATURAMENTO " & VB6.GetItemString(cmbMesIni, cmbMesIni.SelectedIndex)
                    ' The month range is decided by comparing the displayed item texts of the two
                    ' combos, not their indexes. With start item X and end item Y, the result is
                    ' "… X até Y de <year>"; when X equals Y only X appears.
                    If VB6.GetItemString(cmbMesIni, cmbMesIni.SelectedIndex) <> VB6.GetItemString(cmbMesFim, cmbMesFim.SelectedIndex) Then
                        lstrNumeroNF = lstrNumeroNF & " até " & VB6.GetItemString(cmbMesFim, cmbMesFim.SelectedIndex)
                    End If

                    ' The year is appended exactly as typed in txtAno, without validation.
                    lstrNumeroNF = lstrNumeroNF & " de " & txtAno.Text
                Else
                    ' The "NF" match ignores case, so "nf" also selects the "Resumo do Faturamento
                    ' Final" wording.
                    If String.Equals(istrTabNf, "NF", StringComparison.OrdinalIgnoreCase) Then
                        ' With chkRen863_2019 unchecked, both table kinds produce the same
                        ' "SIMPLES CONFERÊNCIA" text. Only the checked state tells them apart.
                        If chkRen863_2019.CheckState = CheckState.Unchecked Then
                            lstrNumeroNF = "OFICIAL - SIMPLES CONFERÊNCIA " & VB6.GetItemString(cmbMesIni, cmbMesIni.SelectedIndex)
                        Else
                            lstrNumeroNF = "OFICIAL - Resumo do Faturamento Final " & VB6.GetItemString(cmbMesIni, cmbMesIni.SelectedIndex)
                        End If

                        If VB6.GetItemString(cmbMesIni, cmbMesIni.SelectedIndex) <> VB6.GetItemString(cmbMesFim, cmbMesFim.SelectedIndex) Then
                            lstrNumeroNF = lstrNumeroNF & " até " & VB6.GetItemString(cmbMesFim, cmbMesFim.SelectedIndex)
                        End If

                        lstrNumeroNF = lstrNumeroNF & " de " & txtAno.Text
                    Else
                        If chkRen863_2019.CheckState = CheckState.Unchecked Then
                            lstrNumeroNF = "OFICIAL - SIMPLES CONFERÊNCIA " & VB6.GetItemString(cmbMesIni, cmbMesIni.SelectedIndex)
                        Else
                            lstrNumeroNF = "OFICIAL - Conferência do Faturamento " & VB6.GetItemString(cmbMesIni, cmbMesIni.SelectedIndex)
                        End If

                        If VB6.GetItemString(cmbMesIni, cmbMesIni.SelectedIndex) <> VB6.GetItemString(cmbMesFim, cmbMesFim.SelectedIndex) Then
                            lstrNumeroNF = lstrNumeroNF & " até " & VB6.GetItemString(cmbMesFim, cmbMesFim.SelectedIndex)
                        End If
                        lstrNumeroNF = lstrNumeroNF & " de " & txtAno.Text
                    End If

                End If
            Else
                ' This mirrors the official branch above with the "NÃO OFICIAL" prefix.
                If chkPreviaFat.CheckState = CheckState.Checked Then
                    lstrNumeroNF = "NÃO OFICIAL - PRÉVIA DO FATURAMENTO " & VB6.GetItemString(cmbMesIni, cmbMesIni.SelectedIndex)
                    If VB6.GetItemString(cmbMesIni, cmbMesIni.SelectedIndex) <> VB6.GetItemString(cmbMesFim, cmbMesFim.SelectedIndex) Then
                        lstrNumeroNF = lstrNumeroNF & " até " & VB6.GetItemString(cmbMesFim, cmbMesFim.SelectedIndex)
                    End If
                    lstrNumeroNF = lstrNumeroNF & " de " & txtAno.Text
                Else
                    If String.Equals(istrTabNf, "NF", StringComparison.OrdinalIgnoreCase) Then
                        If chkRen863_2019.CheckState = CheckState.Unchecked Then
                            lstrNumeroNF = "NÃO OFICIAL - SIMPLES CONFERÊNCIA " & VB6.GetItemString(cmbMesIni, cmbMesIni.SelectedIndex)
                        Else
                            lstrNumeroNF = "NÃO OFICIAL - Resumo do Faturamento Final " & VB6.GetItemString(cmbMesIni, cmbMesIni.SelectedIndex)

                        End If

                        If VB6.GetItemString(cmbMesIni, cmbMesIni.SelectedIndex) <> VB6.GetItemString(cmbMesFim, cmbMesFim.SelectedIndex) Then
                            lstrNumeroNF = lstrNumeroNF & " até " & VB6.GetItemString(cmbMesFim, cmbMesFim.SelectedIndex)
                        End If

                        lstrNumeroNF = lstrNumeroNF & " de " & txtAno.Text
                    Else
                        If chkRen863_2019.CheckState = CheckState.Unchecked Then
                            lstrNumeroNF = "NÃO OFICIAL - SIMPLES CONFERÊNCIA " & VB6.GetItemString(cmbMesIni, cmbMesIni.SelectedIndex)
                        Else
                            lstrNumeroNF = "NÃO OFICIAL - Conferência do Faturamento " & VB6.GetItemString(cmbMesIni, cmbMesIni.SelectedIndex)
                        End If

                        If VB6.GetItemString(cmbMesIni, cmbMesIni.SelectedIndex) <> VB6.GetItemString(cmbMesFim, cmbMesFim.SelectedIndex) Then
                            lstrNumeroNF = lstrNumeroNF & " até " & VB6.GetItemString(cmbMesFim, cmbMesFim.SelectedIndex)
                        End If

                        lstrNumeroNF = lstrNumeroNF & " de " & txtAno.Text
                    End If

                End If
            End If

            Dim lstrNumeroSocio As String

            ' The group label always says "Todas as Rotas". Its surrounding spaces mean that
            ' appended filters produce double spaces.
            lstrNumeroSocio = "Grupo " & astrGrupo & " - Todas as Rotas "
            ' The associate filter is added only when istrSocios is 1. Index 1 adds "Somente
            ' Associados", index 2 adds "Não Associados", and any other index, including 0, adds
            ' nothing.
            If istrSocios = 1 Then
                If cmbSocios.SelectedIndex = 1 Then
                    lstrNumeroSocio = lstrNumeroSocio & " (Somente Associados) "
                ElseIf cmbSocios.SelectedIndex = 2 Then
                    lstrNumeroSocio = lstrNumeroSocio & " (Não Associados) "
                End If

            End If
            ' Both fields are assigned only when nothing above threw. After an error they keep
            ' whatever values they held before.
            istrCabec_1 = lstrNumeroNF
            istrCabec_2 = lstrNumeroSocio

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: CabecaRel", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Function
    ''' <summary>
    ''' Appends two sections to dt_Relatorio_2: a street-lighting breakdown with a total, and an
    ''' extra-invoices breakdown with a total. The second section is skipped when all its amounts
    ''' are zero.
    ''' </summary>
    Friend Sub ImprimeDetalhes(ByVal astrGrupo As String, _
                        Optional ByVal astrZona As String = "", _
                        Optional ByVal astrCabecTitulo As String = "", _
                        Optional ByVal astrCabecGrupo As String = "")
        ' One entity is reused for both queries. TABLE and GRUPO set here stay on it for the
        ' second query.
        Dim lEntTempEstatistica As New dalmera.ENTIDADE.entidadeTempEstatis
        Dim lBllTempEstatistica As New dalmera.BLL.Repositorio.repositorioTempEstatis
        Try
            Dim ldblIlum21 As Double
            Dim ldblCanc, ldblRef, ldblFat As Double
            Dim ldtmCompetencia As String
            Dim ldblTotalIlum2 As Double = 0
            ldblIlum21 = 0
            ldtmCompetencia = ""
            '************************************************************
            '* Obtem o valor da Iluminação Pública 
            '************************************************************
            lEntTempEstatistica.TABLE = istrTabTemp
            ' Maps the report group to the filter value: "AB" leaves GRUPO unset, a prefix "AL"
            ' gives "AL", and anything else gives its first character. For example, "AL3" becomes
            ' "AL", "A4" becomes "A", and "B1" becomes "B".
            If astrGrupo <> "AB" Then
                If Strings.Left(astrGrupo, 2) = "AL" Then
                    lEntTempEstatistica.GRUPO = Strings.Left(astrGrupo, 2)
                ElseIf Strings.Left(astrGrupo, 1) = "A" Then
                    lEntTempEstatistica.GRUPO = Strings.Left(astrGrupo, 1)
                Else
                    lEntTempEstatistica.GRUPO = Strings.Left(astrGrupo, 1)
                End If
            End If
            ' result is typed Object, so Count and the For Each below are resolved late, at run
            ' time.
            Dim result As Object = lBllTempEstatistica.Select_1(lEntTempEstatistica)
            If result.Count > 0 Then
                For Each k As dalmera.ENTIDADE.entidadeTempEstatis In result
                    ' In this query the GRUPO column serves as the competence label and
                    ' TARIFA_BRANCA as the lighting amount. DBNull becomes an empty label or 0.
                    ldtmCompetencia = IIf(IsDBNull(k.GRUPO), "", k.GRUPO)
                    ldblIlum21 = IIf(IsDBNull(k.TARIFA_BRANCA), 0, k.TARIFA_BRANCA)
                    ldblTotalIlum2 += ldblIlum21
                    ' Detail rows put the amount in the fourth column and leave the fifth empty.
                    ' The total row does the reverse. For example, amounts 10 and 15 give two rows
                    ' plus a TOTAL row holding 25 in the fifth column.
                    dt_Relatorio_2.Rows.Add("Detalhamento da Iluminação Pública", "", ldtmCompetencia, ldblIlum21, "", astrCabecTitulo, astrCabecGrupo)
                Next
                dt_Relatorio_2.Rows.Add("Detalhamento da Iluminação Pública", "", "TOTAL", "", ldblTotalIlum2, astrCabecTitulo, astrCabecGrupo)
            End If


            ' Obtem os dados de FLGST(canceladas), Refaturamento com primeira fatura em branco e FLGMEDFAT entre Ilum2 e Fatura Final                                        

            '************************************************************
            '* Obtem o valor da Canceladas e Refaturamento 
            '************************************************************
            lEntTempEstatistica.TABLE = istrTabTemp
            ' Recomputes the same GRUPO value as before, since astrGrupo has not changed.
            If astrGrupo <> "AB" Then
                If Strings.Left(astrGrupo, 2) = "AL" Then
                    lEntTempEstatistica.GRUPO = Strings.Left(astrGrupo, 2)
                ElseIf Strings.Left(astrGrupo, 1) = "A" Then
                    lEntTempEstatistica.GRUPO = Strings.Left(astrGrupo, 1)
                Else
                    lEntTempEstatistica.GRUPO = Strings.Left(astrGrupo, 1)
                End If
            End If
            result = lBllTempEstatistica.Select_2(lEntTempEstatistica)

            If result.Count > 0 Then
                ' Each pass overwrites the three amounts, so the rows written below reflect the
                ' last record returned.
                For Each w As dalmera.ENTIDADE.entidadeTempEstatis In result
                    ' Blank FLGST or FLGMEDFAT text is read as 0 before conversion to Double.
                    ldblCanc = IIf(IsDBNull(w.FLGST), 0, Convert.ToDouble(IIf(w.FLGST = "", 0, w.FLGST)))
                    ldblRef = IIf(IsDBNull(w.FLGMEDFAT), 0, Convert.ToDouble(IIf(w.FLGMEDFAT = "", 0, w.FLGMEDFAT)))
                    ldblFat = IIf(IsDBNull(w.FATURA_FINAL), 0, Convert.ToDouble(IIf(w.FATURA_FINAL = 0, 0, w.FATURA_FINAL)))

                Next
                ' The section appears only when the three amounts add up to more than zero. For
                ' example, 3 canceled, 0 refaturamento and 2 final gives four rows with a TOTAL of
                ' "5".
                If (ldblCanc + ldblRef + ldblFat) > 0 Then
                    dt_Relatorio_2.Rows.Add("Detalhamento de Faturas Extras", "", "Canceladas", ldblCanc, "", astrCabecTitulo, astrCabecGrupo)
                    dt_Relatorio_2.Rows.Add("Detalhamento de Faturas Extras", "", "Refaturamento", ldblRef, "", astrCabecTitulo, astrCabecGrupo)
                    dt_Relatorio_2.Rows.Add("Detalhamento de Faturas Extras", "", "Fatura Final", ldblFat, "", astrCabecTitulo, astrCabecGrupo)
                    ' The total goes in as text formatted with zero decimals, while the three rows
                    ' above hold numbers.
                    dt_Relatorio_2.Rows.Add("Detalhamento de Faturas Extras", "", "TOTAL", FormatNumber(((ldblCanc + ldblRef + ldblFat)), 0), "", astrCabecTitulo, astrCabecGrupo)

                End If
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: ImprimeDetalhes", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

    ''' <summary>
    ''' Sets every item of lsvDtLeit to match the state of the chktodas box. Setting each item's
    ''' Checked property may raise the list view's own item-check events once per item.
    ''' </summary>
    Private Sub chktodas_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chktodas.CheckedChanged
        Try
            Dim ix As Short
            If chktodas.Checked = True Then
                For ix = 0 To lsvDtLeit.Items.Count - 1
                    lsvDtLeit.Items.Item(ix).Checked = True
                Next
            ElseIf chktodas.Checked = False Then
                For ix = 0 To lsvDtLeit.Items.Count - 1
                    lsvDtLeit.Items.Item(ix).Checked = False
                Next
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: chktodas_CheckedChanged", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub
    ''' <summary>
    ''' Works the same way as chktodas, but for lvsCidades under the chktodos box.
    ''' </summary>
    Private Sub chktodos_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chktodos.CheckedChanged
        Try
            Dim ix As Short
            If chktodos.Checked = True Then
                For ix = 0 To lvsCidades.Items.Count - 1
                    lvsCidades.Items.Item(ix).Checked = True
                Next
            ElseIf chktodos.Checked = False Then
                For ix = 0 To lvsCidades.Items.Count - 1
                    lvsCidades.Items.Item(ix).Checked = False
                Next
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: chktodos_CheckedChanged", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class
