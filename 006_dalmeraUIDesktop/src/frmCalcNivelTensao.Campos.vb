' Handles the events of a form with two list views and several numeric text fields. On load it
' fills lists, enables controls and derives a date range from the configured billing month. Column
' clicks re-sort a list with a new ListViewItemComparer, and double clicks pass the focused row's
' Name to an edit routine. The paired fields txtDRP/txtDRPm and txtDRC/txtDRCm accept only digits
' and one decimal comma. Leaving either field of a pair recomputes txtK1 or txtK2 from a strict
' greater-than test. txtK2 also reads txtTipoTensao and txtTa at that moment, so changing those
' later does not update it until a DRC field is left again.
Imports dalmera
Imports Microsoft.VisualBasic.Compatibility

Partial Friend Class frmCalcNivelTensao
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs once when the form opens. lMontarList and LigDes(True) come first, so a date that fails
    ''' to parse below does not stop them. Such a failure jumps to the single catch and leaves both
    ''' date pickers at their designer values.
    ''' </summary>
    Private Sub frmCalcNivelTensao_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        Try
            lMontarList()
            LigDes(True)

            ' Builds a day-first string: "01/" followed by the configured month/year text. The
            ' following lines read it back by implicit conversion, so the configured text must
            ' parse as a month and year under the current culture.
            idteBase = "01/" & GetConfig("mes.ano.faturamento", Nothing, Nothing, "")

            ' Keeps the month and year through VB6.Format "MM/yyyy" and swaps the day for the
            ' value UltimoDiaMes returns for that month and year. The result stays in day/MM/yyyy
            ' order.
            idteBase = UltimoDiaMes(Month(idteBase), Year(idteBase)) & "/" & VB6.Format(idteBase, "MM/yyyy")
            ' DateSerial rebuilds a Date from its parts, and ToOADate turns it into a day count.
            ' Adding 1 and converting back moves exactly one calendar day forward, crossing month
            ' and year ends correctly. That later day becomes the start of the range.
            idteBase = System.Date.FromOADate(DateSerial(Year(idteBase), Month(idteBase), DateAndTime.Day(idteBase)).ToOADate() + 1)

            dtpIni.Value = idteBase
            ' The end date repeats the UltimoDiaMes pattern but takes the month and year from
            ' dtpIni. Both ends of the range therefore fall in the month that dtpIni lands in.
            dtpFim.Value = UltimoDiaMes(dtpIni.Value.Month, dtpIni.Value.Year) & "/" & VB6.Format(dtpIni.Value, "MM/yyyy")

        Catch ex As Exception

            ' Any exception from the load steps ends here. Only a generic message is shown and the
            ' exception detail is not displayed.
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    ''' <summary>
    ''' The comparer is built from the clicked column index alone, so each click sorts by that
    ''' column with a fresh comparer instance.
    ''' </summary>
    Private Sub lvwFaturasEnergia_ColumnClick(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.ColumnClickEventArgs) Handles lvwFaturasEnergia.ColumnClick
        Dim CurrentColumn As ColumnHeader = lvwFaturasEnergia.Columns(eventArgs.Column)
        Try
            lvwFaturasEnergia.ListViewItemSorter = New ListViewItemComparer(eventArgs.Column)
            ' Sort reorders the items using the comparer just assigned to ListViewItemSorter.
            lvwFaturasEnergia.Sort()
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    ''' <summary>
    ''' Items.Count &gt; 0 only ensures rows exist. The row edited is the one with keyboard focus,
    ''' identified by its Name with surrounding spaces trimmed before lEditFaturasEnergia receives
    ''' it.
    ''' </summary>
    Private Sub lvwFaturasEnergia_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lvwFaturasEnergia.DoubleClick
        Try
            If lvwFaturasEnergia.Items.Count > 0 Then
                lEditFaturasEnergia(lvwFaturasEnergia.FocusedItem.Name.Trim)
            End If
        Catch ex As Exception

            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub
    ''' <summary>
    ''' Same sorting scheme as the invoice list, applied to lvwNivelTensao with its own comparer per
    ''' click.
    ''' </summary>
    Private Sub lvwNivelTensao_ColumnClick(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.ColumnClickEventArgs) Handles lvwNivelTensao.ColumnClick
        Dim CurrentColumn As ColumnHeader = lvwNivelTensao.Columns(eventArgs.Column)
        Try
            lvwNivelTensao.ListViewItemSorter = New ListViewItemComparer(eventArgs.Column)
            lvwNivelTensao.Sort()
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    ''' <summary>
    ''' The focused row's trimmed Name is the key handed to lEditNivelTensao.
    ''' </summary>
    Private Sub lvwNivelTensao_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lvwNivelTensao.DoubleClick
        Try
            If lvwNivelTensao.Items.Count > 0 Then
                lEditNivelTensao(lvwNivelTensao.FocusedItem.Name.Trim)
            End If
        Catch ex As Exception

            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub
    ''' <summary>
    ''' Key filter shared in shape by every numeric field here. Enter (13) goes to TabEnter, and
    ''' Backspace (8) and digits 48–57 pass unchanged. A period (46) becomes a comma (44), and a
    ''' comma is kept only if the text has none yet. Every other key becomes code 0 and is
    ''' discarded.
    ''' </summary>
    Private Sub txtDRC_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtDRC.KeyPress

        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        Try


            ' After TabEnter the code continues with whatever KeyAscii then holds and writes it
            ' back to KeyChar below.
            If KeyAscii = 13 Then
                TabEnter(KeyAscii, eventArgs)
            ElseIf KeyAscii <> 8 Then
                If KeyAscii < 48 Or KeyAscii > 57 Then
                    If KeyAscii = 46 Then
                        ' Either key produces a comma. Typing "." after "12" shows "12,", which is
                        ' the separator IsNumeric and CDbl read in the Leave handlers.
                        KeyAscii = 44
                    End If

                    If KeyAscii <> 44 Then
                        KeyAscii = 0
                    Else
                        ' InStr scans the whole current text. With "12,5" already present, a
                        ' second comma is set to 0 and rejected.
                        If InStr(1, txtDRC.Text, ",") > 0 Then
                            KeyAscii = 0
                        End If
                    End If
                End If
            End If

            ' Writing the code back makes the control receive the converted comma instead of the
            ' period.
            eventArgs.KeyChar = Chr(KeyAscii)

            ' Handled stops the control from inserting anything, which is how code 0 keys are
            ' dropped.
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If

        Catch ex As Exception

            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub
    ''' <summary>
    ''' Both DRC fields must pass IsNumeric; otherwise K2 is reset to 0 and the text is left as
    ''' typed. Because both Leave handlers of the pair run this same rule, K2 always matches
    ''' whichever field was left last.
    ''' </summary>
    Private Sub txtDRC_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDRC.Leave

        Try


            If IsNumeric(txtDRC.Text) And IsNumeric(txtDRCm.Text) Then

                ' Worked example: DRC "12,5", DRCm "10" and txtTipoTensao "MT" give 12,5 > 10, so
                ' K2 becomes 5. An equal or lower DRC gives 0 because the test is strictly
                ' greater.
                If CDbl(txtDRC.Text) > CDbl(txtDRCm.Text) Then

                    ' Only the type texts BT, MT and AT assign K2 in this branch. Any other text
                    ' leaves K2 as it was before.
                    If txtTipoTensao.Text = "BT" Then

                        ' Assigning an integer to Text relies on implicit conversion to its string
                        ' form.
                        txtK2.Text = 7

                    ElseIf txtTipoTensao.Text = "MT" Then

                        txtK2.Text = 5

                    ElseIf txtTipoTensao.Text = "AT" Then

                        ' For AT the value also depends on txtTa: "AS" or "AX" give 27, and any
                        ' other text gives 3.
                        If txtTa.Text = "AS" Or txtTa.Text = "AX" Then
                            txtK2.Text = 27
                        Else
                            txtK2.Text = 3
                        End If

                    End If

                Else
                    txtK2.Text = 0

                End If

                ' Formatting runs only when both values are numeric. "#,##0.00" adds digit
                ' grouping and exactly two decimals, so "1234,5" is shown with a group separator
                ' and ",50" under a comma-decimal culture.
                txtDRC.Text = VB6.Format(txtDRC.Text, "#,##0.00")

            Else
                ' A non-numeric or empty value on either side clears K2 instead of keeping a value
                ' from an earlier valid pair.
                txtK2.Text = 0

            End If

        Catch ex As Exception

            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try


    End Sub
    ''' <summary>
    ''' Selecting the whole text on entry makes the first typed key replace the old value instead of
    ''' appending to it.
    ''' </summary>
    Private Sub txtDRCm_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDRCm.Enter

        Try
            With txtDRCm
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With
        Catch ex As Exception

            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub
    ''' <summary>
    ''' Same key filter as txtDRC. The one-comma check looks only at txtDRCm's own text.
    ''' </summary>
    Private Sub txtDRCm_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtDRCm.KeyPress

        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        Try


            If KeyAscii = 13 Then
                TabEnter(KeyAscii, eventArgs)
            ElseIf KeyAscii <> 8 Then
                If KeyAscii < 48 Or KeyAscii > 57 Then
                    If KeyAscii = 46 Then
                        KeyAscii = 44
                    End If

                    If KeyAscii <> 44 Then
                        KeyAscii = 0
                    Else
                        If InStr(1, txtDRCm.Text, ",") > 0 Then
                            KeyAscii = 0
                        End If
                    End If
                End If
            End If

            eventArgs.KeyChar = Chr(KeyAscii)

            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If
        Catch ex As Exception

            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub
    ''' <summary>
    ''' Applies the same K2 rule as txtDRC_Leave, so the pair yields the same K2 whichever field is
    ''' left. Only txtDRCm itself is reformatted here.
    ''' </summary>
    Private Sub txtDRCm_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDRCm.Leave

        Try


            If IsNumeric(txtDRC.Text) And IsNumeric(txtDRCm.Text) Then

                If CDbl(txtDRC.Text) > CDbl(txtDRCm.Text) Then

                    If txtTipoTensao.Text = "BT" Then

                        txtK2.Text = 7

                    ElseIf txtTipoTensao.Text = "MT" Then

                        txtK2.Text = 5

                    ElseIf txtTipoTensao.Text = "AT" Then

                        If txtTa.Text = "AS" Or txtTa.Text = "AX" Then
                            txtK2.Text = 27
                        Else
                            txtK2.Text = 3
                        End If

                    End If
                Else
                    txtK2.Text = 0

                End If

                ' txtDRC keeps its own formatting, which was applied when that field was last left
                ' with both values numeric.
                txtDRCm.Text = VB6.Format(txtDRCm.Text, "#,##0.00")

            Else
                txtK2.Text = 0

            End If

        Catch ex As Exception

            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try


    End Sub
    ''' <summary>
    ''' Selects all existing text so new input overwrites it.
    ''' </summary>
    Private Sub txtDRP_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDRP.Enter

        Try
            With txtDRP
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With
        Catch ex As Exception

            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try


    End Sub
    ''' <summary>
    ''' Same key filter, checking for an existing comma in txtDRP only.
    ''' </summary>
    Private Sub txtDRP_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtDRP.KeyPress

        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        Try

            If KeyAscii = 13 Then
                TabEnter(KeyAscii, eventArgs)
            ElseIf KeyAscii <> 8 Then
                If KeyAscii < 48 Or KeyAscii > 57 Then
                    If KeyAscii = 46 Then
                        KeyAscii = 44
                    End If

                    If KeyAscii <> 44 Then
                        KeyAscii = 0
                    Else
                        If InStr(1, txtDRP.Text, ",") > 0 Then
                            KeyAscii = 0
                        End If
                    End If
                End If
            End If

            eventArgs.KeyChar = Chr(KeyAscii)

            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If
        Catch ex As Exception

            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub
    ''' <summary>
    ''' The DRP pair uses a simpler rule than DRC. K1 is 3 when DRP exceeds DRPm and 0 otherwise,
    ''' with no dependence on txtTipoTensao or txtTa.
    ''' </summary>
    Private Sub txtDRP_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDRP.Leave

        Try
            If IsNumeric(txtDRP.Text) And IsNumeric(txtDRPm.Text) Then

                ' Example: DRP "4,2" with DRPm "3" gives K1 = 3. DRP "3" with DRPm "3" gives 0,
                ' because equality does not pass the strict test.
                If CDbl(txtDRP.Text) > CDbl(txtDRPm.Text) Then
                    txtK1.Text = 3
                Else
                    txtK1.Text = 0
                End If


                ' Reformats only txtDRP, and only after both values proved numeric.
                txtDRP.Text = VB6.Format(txtDRP.Text, "#,##0.00")
            Else
                ' Either side non-numeric or empty resets K1 to 0.
                txtK1.Text = 0
            End If

        Catch ex As Exception

            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try


    End Sub
    ''' <summary>
    ''' Whole-text selection on entry, as for the other numeric fields.
    ''' </summary>
    Private Sub txtDRPm_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDRPm.Enter

        Try
            With txtDRPm
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With
        Catch ex As Exception

            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try


    End Sub
    ''' <summary>
    ''' Same key filter, with the comma check against txtDRPm's text.
    ''' </summary>
    Private Sub txtDRPm_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtDRPm.KeyPress

        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Try

            If KeyAscii = 13 Then
                TabEnter(KeyAscii, eventArgs)
            ElseIf KeyAscii <> 8 Then
                If KeyAscii < 48 Or KeyAscii > 57 Then
                    If KeyAscii = 46 Then
                        KeyAscii = 44
                    End If

                    If KeyAscii <> 44 Then
                        KeyAscii = 0
                    Else
                        If InStr(1, txtDRPm.Text, ",") > 0 Then
                            KeyAscii = 0
                        End If
                    End If
                End If
            End If

            eventArgs.KeyChar = Chr(KeyAscii)

            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If
        Catch ex As Exception

            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try


    End Sub
    ''' <summary>
    ''' Applies the same K1 rule as txtDRP_Leave, so leaving either field of the pair gives the same
    ''' K1.
    ''' </summary>
    Private Sub txtDRPm_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDRPm.Leave

        Try
            If IsNumeric(txtDRP.Text) And IsNumeric(txtDRPm.Text) Then

                If CDbl(txtDRP.Text) > CDbl(txtDRPm.Text) Then
                    txtK1.Text = 3
                Else
                    txtK1.Text = 0
                End If

                ' Only txtDRPm is reformatted here; txtDRP keeps the text it had.
                txtDRPm.Text = VB6.Format(txtDRPm.Text, "#,##0.00")
            Else

                txtK1.Text = 0
            End If
        Catch ex As Exception

            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub
    ''' <summary>
    ''' Whole-text selection on entry for txtDRC, matching its partner txtDRCm.
    ''' </summary>
    Private Sub txtDRC_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDRC.Enter


        Try
            With txtDRC
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With
        Catch ex As Exception

            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try


    End Sub
    ''' <summary>
    ''' Whole-text selection on entry so a new amount replaces the previous one.
    ''' </summary>
    Private Sub txtValorRessarcimento_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtValorRessarcimento.Enter

        Try
            With txtValorRessarcimento
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With
        Catch ex As Exception

            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try


    End Sub
    ''' <summary>
    ''' Same key filter, limiting the amount to digits and a single comma.
    ''' </summary>
    Private Sub txtValorRessarcimento_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtValorRessarcimento.KeyPress

        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        Try

            If KeyAscii = 13 Then
                TabEnter(KeyAscii, eventArgs)
            ElseIf KeyAscii <> 8 Then
                If KeyAscii < 48 Or KeyAscii > 57 Then
                    If KeyAscii = 46 Then
                        KeyAscii = 44
                    End If

                    If KeyAscii <> 44 Then
                        KeyAscii = 0
                    Else
                        If InStr(1, txtValorRessarcimento.Text, ",") > 0 Then
                            KeyAscii = 0
                        End If
                    End If
                End If
            End If

            eventArgs.KeyChar = Chr(KeyAscii)

            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If
        Catch ex As Exception

            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try


    End Sub
    ''' <summary>
    ''' This field feeds neither K1 nor K2. Leaving it only reformats the text with grouping and two
    ''' decimals, and there is no IsNumeric check first.
    ''' </summary>
    Private Sub txtValorRessarcimento_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtValorRessarcimento.Leave

        Try
            With txtValorRessarcimento
                .Text = VB6.Format(.Text, "#,##0.00")
            End With
        Catch ex As Exception

            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try


    End Sub
    ''' <summary>
    ''' The help text states that a value to reimburse exists only when DRP exceeds DRPM or DRC
    ''' exceeds DRCM. That is the same strict comparison the Leave handlers use to make K1 or K2
    ''' nonzero.
    ''' </summary>
    Private Sub cmdAjuda_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmdAjuda.Click
        Try
            MessageBox.Show("Passos para serem executados:" & vbNewLine & vbNewLine & "1) Clique em Localizar para encontrar a unidade consumidora." + vbNewLine + vbNewLine & _
                              "2) No quadro Ordens de Serviços:" & vbNewLine & "2.1) Dê um duplo clique na linha desejada." & vbNewLine + vbNewLine & "3) Clique em Analisar." & vbNewLine + vbNewLine & _
                              "4) Confira todos os dados." & vbNewLine + vbNewLine & _
                              "5) Assim que carregar no quadro de faturas as informações, " & vbNewLine & _
                              "verifique na última coluna se foi ou não gerado." & vbNewLine + vbNewLine & _
                              "6) Duplo clique na linha desejada do quadro de faturas que " & vbNewLine & _
                              "não foi gerado o valor do ressarcimento" & vbNewLine + vbNewLine & _
                              "7) Por fim, na tela que irá abrir informe o período que será " & vbNewLine & _
                              "feito o ressarcimento." & vbNewLine & _
                              "7.1) Este período corresponde ao mês e ano de faturamento." & vbNewLine + vbNewLine & _
                              "8) Somente terá valor a ressarcir:" & vbNewLine & _
                              "8.1) se o valor DRP for maior que DRPM ou " & vbNewLine & _
                              "8.2) se o valor DRC for maior DRCM.", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As Exception
            ' Errors from showing the help box get the same generic message as every other
            ' handler.
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class
