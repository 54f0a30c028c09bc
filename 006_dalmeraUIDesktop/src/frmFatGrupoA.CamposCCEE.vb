' Keeps the form's numeric text boxes in one of two shapes as focus moves. While a box has focus
' it holds a bare number; once focus leaves it holds grouped, fixed-decimal text. Enter handlers
' undo the display formatting and select the text, KeyPress handlers let through only digits,
' comma, backspace and Enter, and Leave handlers reapply VB6.Format. Each Enter must be able to
' read back what the matching Leave wrote, so the two format choices are tied together. The
' account box instead pads a numeric entry to six digits and then calls Loca_Consumidor, and the
' handlers wrap their work in Try/Catch with one shared generic message.
Imports System.Runtime.CompilerServices
Imports Microsoft.VisualBasic.ApplicationServices
Imports Microsoft.VisualBasic.Compatibility

Imports dalmera.ENTIDADE
Imports dalmera.BLL
Imports dalmera.Util
Imports dalmera.Facade

Partial Public Class frmFatGrupoA
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Turns the formatted text back into a plain number for editing. In a culture with comma
    ''' decimals (the only separator the key filters accept), 1.234,50 left by the Leave handler
    ''' passes IsNumeric, CDbl reads it as 1234.5, and CStr writes back 1234,5 with no grouping or
    ''' trailing zero. Blank or non-numeric text becomes 0.
    ''' </summary>
    Private Sub txtAjusteDemandaP_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtAjusteDemandaP.Enter
        Try

            With txtAjusteDemandaP
                ' IIf hands CDbl either the original string or the integer 0. Only text that
                ' IsNumeric accepted is ever parsed as a number.
                .Text = CStr(CDbl(IIf(IsNumeric(.Text), .Text, 0)))
                ' Selecting everything lets the first keystroke replace the value instead of
                ' appending to it. The length is taken after the rewrite above, because the text
                ' has just changed length.
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With
        Catch ex As Exception

            ' A failure ends the handler with this message only; the exception is neither shown
            ' nor rethrown, so focus moves on normally.
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o " &
                   "Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro",
                   MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    ''' <summary>
    ''' Blank or whitespace-only text becomes "0". Any other text gets grouping and two decimals,
    ''' e.g. 1234,5 becomes 1.234,50, using the current culture's separators.
    ''' </summary>
    Private Sub txtajustedemandap_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtAjusteDemandaP.Leave
        Try
            With txtAjusteDemandaP
                If Len(Trim(.Text)) <= 0 Then
                    .Text = "0"
                Else
                    .Text = VB6.Format(.Text, "#,##0.00")
                End If
            End With
        Catch ex As Exception

            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o " &
                                   "Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro",
                                   MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

    ''' <summary>
    ''' Same round trip as the other Enter handlers: 0,03650 written by this box's Leave handler
    ''' comes back as 0,0365 while the box is focused.
    ''' </summary>
    Private Sub txtCCEEAliquotaCofins_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtCCEEAliquotaCofins.Enter
        Try

            With txtCCEEAliquotaCofins
                .Text = CStr(CDbl(IIf(IsNumeric(.Text), .Text, 0)))
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o " &
                      "Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro",
                      MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    ''' <summary>
    ''' Filters typed characters. Enter (13) is passed to TabEnter, while backspace (8), comma (44)
    ''' and digits 48–57 get through. Every other character, including period, minus sign and
    ''' letters, is turned into code 0 and marked handled so the box ignores it.
    ''' </summary>
    Private Sub txtCCEEAliquotaCofins_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtCCEEAliquotaCofins.KeyPress
        ' The character is worked on as its numeric code so the checks below can compare ranges;
        ' the code is written back into the event afterwards.
        Dim KeyAscii As Short = CShort(Asc(eventArgs.KeyChar))
        Try

            If KeyAscii = 13 Then
                Call TabEnter(KeyAscii, eventArgs)
            ElseIf Not KeyAscii = 8 And Not KeyAscii = 44 And Not (KeyAscii >= 48 And KeyAscii <= 57) Then
                KeyAscii = 0
            End If
            ' The code is written back in every branch. After the Enter branch, whatever KeyAscii
            ' holds now decides whether the key is suppressed below.
            eventArgs.KeyChar = Chr(KeyAscii)
            ' Handled = True keeps the TextBox from processing the key, so a rejected character
            ' never appears in the box.
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If
        Catch ex As Exception

            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o " &
                 "Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro",
                 MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

    ''' <summary>
    ''' Reformats to five decimals with grouping. The run of # signs before the 0 only adds
    ''' grouping, and the integer part shows at least one digit: 0,0365 becomes 0,03650. Unlike the
    ''' AjusteDemandaP and consumption boxes, there is no blank check before formatting.
    ''' </summary>
    Private Sub txtCCEEAliquotaCofins_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtCCEEAliquotaCofins.Leave
        Try

            With txtCCEEAliquotaCofins
                .Text = VB6.Format(.Text, "#,#####0.00000")
            End With
        Catch ex As Exception

            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o " &
                        "Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro",
                        MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    ''' <summary>
    ''' Non-numeric text is replaced by 0 before selection, so a box that was left blank shows a
    ''' selected 0 on entry.
    ''' </summary>
    Private Sub txtCCEEAliquotaIcms_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtCCEEAliquotaIcms.Enter
        Try

            With txtCCEEAliquotaIcms
                .Text = CStr(CDbl(IIf(IsNumeric(.Text), .Text, 0)))
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With
        Catch ex As Exception

            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o " &
                "Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro",
                MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Same filter as the other boxes. Because comma is the only separator allowed, a value such as
    ''' eighteen and a half must be typed as 18,5.
    ''' </summary>
    Private Sub txtCCEEAliquotaIcms_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtCCEEAliquotaIcms.KeyPress
        Dim KeyAscii As Short = CShort(Asc(eventArgs.KeyChar))
        Try

            If KeyAscii = 13 Then
                Call TabEnter(KeyAscii, eventArgs)
            ElseIf Not KeyAscii = 8 And Not KeyAscii = 44 And Not (KeyAscii >= 48 And KeyAscii <= 57) Then
                KeyAscii = 0
            End If
            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If
        Catch ex As Exception

            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o " &
             "Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro",
             MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

    ''' <summary>
    ''' Five decimals, so a typed 18 is left as 18,00000 and becomes 18 again on the next Enter.
    ''' </summary>
    Private Sub txtCCEEAliquotaIcms_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtCCEEAliquotaIcms.Leave
        Try

            With txtCCEEAliquotaIcms
                .Text = VB6.Format(.Text, "#,#####0.00000")
            End With
        Catch ex As Exception

            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o " &
                     "Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro",
                     MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub


    ''' <summary>
    ''' A value pasted or set by code that isn't numeric is also reset to 0 here, since this check
    ''' doesn't depend on the key filter.
    ''' </summary>
    Private Sub txtCCEEAliquotaPis_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtCCEEAliquotaPis.Enter
        Try

            With txtCCEEAliquotaPis
                .Text = CStr(CDbl(IIf(IsNumeric(.Text), .Text, 0)))
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With
        Catch ex As Exception

            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o " &
                   "Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro",
                   MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Ctrl key combinations arrive as control codes below 32. Among those, only 8 and 13 are
    ''' handled separately, so the rest fall into the rejected branch.
    ''' </summary>
    Private Sub txtCCEEAliquotaPis_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtCCEEAliquotaPis.KeyPress
        Dim KeyAscii As Short = CShort(Asc(eventArgs.KeyChar))
        Try

            If KeyAscii = 13 Then
                Call TabEnter(KeyAscii, eventArgs)
            ElseIf Not KeyAscii = 8 And Not KeyAscii = 44 And Not (KeyAscii >= 48 And KeyAscii <= 57) Then
                KeyAscii = 0
            End If
            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If
        Catch ex As Exception

            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o " &
                  "Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro",
                  MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

    ''' <summary>
    ''' Format rounds to five decimals: 1,234567 is shown as 1,23457. That rounded text is what the
    ''' next Enter reads back, so the extra digits are lost once focus leaves.
    ''' </summary>
    Private Sub txtCCEEAliquotaPis_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtCCEEAliquotaPis.Leave
        Try

            With txtCCEEAliquotaPis
                .Text = VB6.Format(.Text, "#,#####0.00000")
            End With
        Catch ex As Exception

            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o " &
                       "Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro",
                       MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

    ''' <summary>
    ''' Grouping added on Leave, such as 1.500,00, is removed here so the box holds 1500 while being
    ''' edited.
    ''' </summary>
    Private Sub txtCCEEConsumoTotal_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtCCEEConsumoTotal.Enter
        Try

            With txtCCEEConsumoTotal
                .Text = CStr(CDbl(IIf(IsNumeric(.Text), .Text, 0)))
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With
        Catch ex As Exception

            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o " &
                   "Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro",
                   MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

    ''' <summary>
    ''' Only unsigned values can be typed, since the minus sign is among the rejected keys.
    ''' </summary>
    Private Sub txtCCEEConsumoTotal_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtCCEEConsumoTotal.KeyPress
        Dim KeyAscii As Short = CShort(Asc(eventArgs.KeyChar))
        Try

            If KeyAscii = 13 Then
                Call TabEnter(KeyAscii, eventArgs)
            ElseIf Not KeyAscii = 8 And Not KeyAscii = 44 And Not (KeyAscii >= 48 And KeyAscii <= 57) Then
                KeyAscii = 0
            End If
            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If
        Catch ex As Exception

            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o " &
                  "Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro",
                  MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

    ''' <summary>
    ''' Two decimals for this box, so a typed 1500 becomes 1.500,00, and 1500,456 is rounded to
    ''' 1.500,46.
    ''' </summary>
    Private Sub txtCCEEConsumoTotal_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtCCEEConsumoTotal.Leave
        Try

            With txtCCEEConsumoTotal
                .Text = VB6.Format(.Text, "#,##0.00")
            End With
        Catch ex As Exception

            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o " &
                        "Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro",
                        MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

    ''' <summary>
    ''' Same Enter behaviour as the other numeric boxes; text that fails IsNumeric, including an
    ''' empty box, is shown as 0.
    ''' </summary>
    Private Sub txtCCEEEnergiaComprada_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtCCEEEnergiaComprada.Enter
        Try

            With txtCCEEEnergiaComprada
                .Text = CStr(CDbl(IIf(IsNumeric(.Text), .Text, 0)))
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With
        Catch ex As Exception

            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o " &
                        "Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro",
                        MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

    ''' <summary>
    ''' Digits, comma and backspace only; Enter is passed to TabEnter before any character is
    ''' written back.
    ''' </summary>
    Private Sub txtCCEEEnergiaComprada_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtCCEEEnergiaComprada.KeyPress
        Dim KeyAscii As Short = CShort(Asc(eventArgs.KeyChar))
        Try

            If KeyAscii = 13 Then
                Call TabEnter(KeyAscii, eventArgs)
            ElseIf Not KeyAscii = 8 And Not KeyAscii = 44 And Not (KeyAscii >= 48 And KeyAscii <= 57) Then
                KeyAscii = 0
            End If
            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If
        Catch ex As Exception

            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o " &
                      "Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro",
                      MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

    ''' <summary>
    ''' Two decimals, matching the consumption total box rather than the five-decimal boxes.
    ''' </summary>
    Private Sub txtCCEEEnergiaComprada_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtCCEEEnergiaComprada.Leave
        Try

            With txtCCEEEnergiaComprada
                .Text = VB6.Format(.Text, "#,##0.00")
            End With
        Catch ex As Exception

            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o " &
                         "Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro",
                         MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub


    ''' <summary>
    ''' Reverts the five-decimal display to a bare number, e.g. 245,10000 becomes 245,1.
    ''' </summary>
    Private Sub txtCCEEPrecoMedio_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtCCEEPrecoMedio.Enter
        Try

            With txtCCEEPrecoMedio
                .Text = CStr(CDbl(IIf(IsNumeric(.Text), .Text, 0)))
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With
        Catch ex As Exception

            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o " &
                "Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro",
                MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Same filter, so a decimal value must be typed with a comma, e.g. 245,1.
    ''' </summary>
    Private Sub txtCCEEPrecoMedio_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtCCEEPrecoMedio.KeyPress
        Dim KeyAscii As Short = CShort(Asc(eventArgs.KeyChar))
        Try

            If KeyAscii = 13 Then
                Call TabEnter(KeyAscii, eventArgs)
            ElseIf Not KeyAscii = 8 And Not KeyAscii = 44 And Not (KeyAscii >= 48 And KeyAscii <= 57) Then
                KeyAscii = 0
            End If
            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If
        Catch ex As Exception

            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o " &
                 "Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro",
                 MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

    ''' <summary>
    ''' Five-decimal format like the PIS, COFINS and ICMS boxes; 245,1 is left as 245,10000.
    ''' </summary>
    Private Sub txtCCEEPrecoMedio_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtCCEEPrecoMedio.Leave
        Try

            With txtCCEEPrecoMedio
                .Text = VB6.Format(.Text, "#,#####0.00000")
            End With
        Catch ex As Exception

            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o " &
                                  "Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro",
                                  MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

    ''' <summary>
    ''' Blank text becomes 0 here, so the Leave handler's blank check normally finds 0 unless the
    ''' user clears the box.
    ''' </summary>
    Private Sub txtConsumo_FP_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtConsumo_FP.Enter
        Try

            With txtConsumo_FP
                .Text = CStr(CDbl(IIf(IsNumeric(.Text), .Text, 0)))
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With
        Catch ex As Exception

            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o " &
                "Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro",
                MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

    ''' <summary>
    ''' Blank text is set to a bare "0" rather than a formatted 0,00000, so a cleared box and a
    ''' typed 0 end with different text. Other text gets five decimals, e.g. 12,5 becomes 12,50000.
    ''' </summary>
    Private Sub txtConsumo_fp_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtConsumo_FP.Leave
        Try
            With txtConsumo_FP
                If Len(Trim(.Text)) <= 0 Then
                    .Text = "0"
                Else
                    .Text = VB6.Format(.Text, "#,##0.00000")
                End If
            End With
        Catch ex As Exception

            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o " &
                       "Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro",
                       MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

    ''' <summary>
    ''' Same normalisation as txtConsumo_FP: formatted text goes back to a bare number and is fully
    ''' selected.
    ''' </summary>
    Private Sub txtConsumo_p_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtConsumo_p.Enter
        Try

            With txtConsumo_p
                .Text = CStr(CDbl(IIf(IsNumeric(.Text), .Text, 0)))
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With
        Catch ex As Exception

            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o " &
                    "Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro",
                    MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Mirrors the txtConsumo_FP Leave handler: blank becomes "0", anything else gets grouping and
    ''' five decimals.
    ''' </summary>
    Private Sub txtConsumo_p_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtConsumo_p.Leave
        Try
            With txtConsumo_p
                If Len(Trim(.Text)) <= 0 Then
                    .Text = "0"
                Else
                    .Text = VB6.Format(.Text, "#,##0.00000")
                End If
            End With
        Catch ex As Exception

            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o " &
                   "Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro",
                   MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    ''' <summary>
    ''' Only selects the text, leaving the content as it is, so the leading zeros added on Leave
    ''' stay visible while editing.
    ''' </summary>
    Private Sub txtConta_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtConta.Enter
        Try

            With txtConta
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With
        Catch ex As Exception

            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o " &
                     "Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro",
                     MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

    ''' <summary>
    ''' An entry that is numeric is padded to six digits, e.g. 123 becomes 000123; a longer number
    ''' keeps all its digits. Non-numeric text is cleared, and empty text is left empty.
    ''' </summary>
    Private Sub txtConta_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtConta.Leave
        Try

            If Len(txtConta.Text) >= 1 Then
                If IsNumeric(txtConta.Text) Then
                    txtConta.Text = VB6.Format(txtConta.Text, "000000")
                Else
                    txtConta.Text = ""
                End If

            End If
            ' Runs whenever focus leaves the box, unless an earlier step throws. That includes the
            ' case where the box is empty or has just been cleared, and Loca_Consumidor sees the
            ' padded or cleared text, so the formatting must stay before this call.
            Call Loca_Consumidor()
        Catch ex As Exception

            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o " &
                       "Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro",
                       MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub


    ''' <summary>
    ''' Same Enter normalisation as the other numeric boxes: bare number, or 0 for non-numeric text,
    ''' then the whole value is selected.
    ''' </summary>
    Private Sub txtDem_Exc_FP_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDem_Exc_FP.Enter
        Try

            With txtDem_Exc_FP
                .Text = CStr(CDbl(IIf(IsNumeric(.Text), .Text, 0)))
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o " &
                  "Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro",
                  MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

End Class
