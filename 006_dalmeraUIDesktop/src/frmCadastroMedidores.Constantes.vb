' Sets up the meter registration form when it loads and keeps nine constant text boxes limited to
' numeric input. On load, four setup calls run in a fixed order inside one Try, and a failure is
' reported and then passed on to the caller. Every box works the same way. Enter strips each "."
' and selects the whole text. KeyPress lets only digits, comma, backspace and Enter through, and
' Enter is handed to TabEnter. The Leave handlers reformat numeric text with VB6.Format and
' replace anything else with "0". The handlers share no state beyond the controls' Text, and every
' handler except Load swallows its own exceptions after showing the generic message.
Imports dalmera.Domain
Imports System.Data.SqlClient
Imports dalmera.BLL.clsRateio
Imports dalmera.BLL.Enumeracoes
Imports Microsoft.VisualBasic.Compatibility

Partial Friend Class frmCadastroMedidores
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Declared WithEvents, so Handles clauses in this class can bind to the list view's events.
    ''' Because it is Public, code outside the form can reach the control directly.
    ''' </summary>
    Public WithEvents lvwHistorico As System.Windows.Forms.ListView

    ''' <summary>
    ''' Runs the four setup calls in order. An exception in any of them skips the calls after it,
    ''' and is passed on to the caller once the generic error box is closed.
    ''' </summary>
    Private Sub frmCadMedidores_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Try

            ' This runs first, so the combo boxes are filled before LigDesConstantes, lClear and
            ' LigDesBotoes run.
            Call PreencheCombobox()
            Call LigDesConstantes(0)
            Call lClear()
            ' The seven flags are positional, here True, False, False, True, False, False, True.
            ' Changing the parameter order of LigDesBotoes would silently send each value to a
            ' different target.
            LigDesBotoes(True, False, False, True, False, False, True)

        Catch ex As Exception
            ' The generic message is shown and the exception is passed on, so the code above this
            ' form learns that setup failed.
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", _
                        "Fatal - Erro", _
                        MessageBoxButtons.OK, _
                        MessageBoxIcon.Error)
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Removing every "." before selection turns a value such as "1.234,5" into "1234,5". That is
    ''' text the KeyPress filter could have produced itself, since it rejects "." but accepts ",".
    ''' </summary>
    Private Sub txtConstKWh_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtConstKWh.Enter
        Try
            With txtConstKWh
                .Text = Replace(.Text, ".", "")
                ' Starting at 0 with length Len(.Text) selects the whole value, so the first
                ' keystroke replaces it instead of appending. Len is read after the Replace, so
                ' the selection matches the shortened text.
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With
        Catch ex As Exception
            ' Unlike the Load handler, this catch does not rethrow, so the focus change carries on
            ' once the box is closed. The text keeps whatever the steps before the failure had
            ' set.
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", _
                        "Fatal - Erro", _
                        MessageBoxButtons.OK, _
                        MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' KeyAscii is a local copy of the typed character's code. It is changed as needed and then
    ''' written back to KeyChar, so the control receives either the original key or Chr(0).
    ''' </summary>
    Private Sub txtConstKWh_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtConstKWh.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Try
            ' Enter (13) goes to TabEnter together with the event args. Whatever KeyAscii holds
            ' afterwards is written back below, and a value of 0 marks the key as handled.
            If KeyAscii = 13 Then
                Call TabEnter(KeyAscii, eventArgs)
            ElseIf KeyAscii <> 8 And KeyAscii <> 44 And (KeyAscii < 48 Or KeyAscii > 57) Then
                ' The allowed codes are backspace (8), comma (44) and digits 48 to 57, and
                ' anything else becomes 0. For example, "7" (55) passes untouched, while "." (46)
                ' and "a" (97) are zeroed.
                KeyAscii = 0
            End If
            ' Writing Chr(KeyAscii) back returns an allowed key unchanged and turns a rejected one
            ' into Chr(0).
            eventArgs.KeyChar = Chr(KeyAscii)
            ' Marking a zeroed key as handled stops the TextBox from inserting it, so a rejected
            ' keystroke leaves Text exactly as it was.
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", _
                        "Fatal - Erro", _
                        MessageBoxButtons.OK, _
                        MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' IsNumeric picks the branch. An empty box fails IsNumeric and becomes "0", as does any other
    ''' text IsNumeric rejects.
    ''' </summary>
    Private Sub txtConstKWh_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtConstKWh.Leave
        Try
            With txtConstKWh
                If IsNumeric(.Text) Then
                    ' The typed value is replaced by the string VB6.Format builds from the pattern
                    ' "0.00000#,#####". The box shows that formatted result, not the characters
                    ' the user entered.
                    .Text = VB6.Format(IIf(Len(.Text) = 0, 0, .Text), "0.00000#,#####")
                Else
                    .Text = "0"
                End If
            End With
        Catch ex As Exception
            ' This failure is reported but not passed on, so the focus still moves to the next
            ' control.
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", _
                        "Fatal - Erro", _
                        MessageBoxButtons.OK, _
                        MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Same Enter cycle for txtConstKW. For example, "12.500" becomes "12500" and is then fully
    ''' selected for overwriting.
    ''' </summary>
    Private Sub txtConstKW_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtConstKW.Enter
        Try
            With txtConstKW
                .Text = Replace(.Text, ".", "")
                .SelectionStart = 0
                ' The selection length is taken from the text after the dots are removed. With
                ' "12500" that is 5, which covers the entire value.
                .SelectionLength = Len(.Text)
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", _
                        "Fatal - Erro", _
                        MessageBoxButtons.OK, _
                        MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Filters keystrokes for txtConstKW with the same allowed set as the kWh box. Two boxes can
    ''' only accept the same characters if both handlers are edited together.
    ''' </summary>
    Private Sub txtConstKW_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtConstKW.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Try
            If KeyAscii = 13 Then
                Call TabEnter(KeyAscii, eventArgs)
            ElseIf KeyAscii <> 8 And KeyAscii <> 44 And (KeyAscii < 48 Or KeyAscii > 57) Then
                ' Backspace is let through so corrections work. Delete and the arrow keys raise no
                ' KeyPress at all, so this filter never sees them.
                KeyAscii = 0
            End If
            ' Control characters such as code 3 fall outside the allowed set, so they are zeroed
            ' here like letters.
            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", _
                        "Fatal - Erro", _
                        MessageBoxButtons.OK, _
                        MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' IsNumeric is checked first, so VB6.Format only ever receives text that converts to a number.
    ''' IIf evaluates both of its branches, but neither has side effects here.
    ''' </summary>
    Private Sub txtConstKW_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtConstKW.Leave
        Try
            With txtConstKW
                If IsNumeric(.Text) Then
                    ' The formatted string becomes the new Text. If focus returns later, the Enter
                    ' handler strips any "." this formatting introduced.
                    .Text = VB6.Format(IIf(Len(.Text) = 0, 0, .Text), "0.00000#,#####")
                Else
                    .Text = "0"
                End If
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", _
                        "Fatal - Erro", _
                        MessageBoxButtons.OK, _
                        MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Enter handler for txtConstKVArh. A value such as "3.000,25" becomes "3000,25" before being
    ''' selected.
    ''' </summary>
    Private Sub txtConstKVArh_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtConstKVArh.Enter
        Try
            With txtConstKVArh
                .Text = Replace(.Text, ".", "")
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", _
                        "Fatal - Erro", _
                        MessageBoxButtons.OK, _
                        MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' The keystroke filter for txtConstKVArh follows the same rules. A typed "," (44) survives,
    ''' while "-" (45) is zeroed, so negative values cannot be typed.
    ''' </summary>
    Private Sub txtConstKVArh_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtConstKVArh.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Try
            ' Enter is routed to TabEnter instead of being inserted into the box.
            If KeyAscii = 13 Then
                Call TabEnter(KeyAscii, eventArgs)
            ElseIf KeyAscii <> 8 And KeyAscii <> 44 And (KeyAscii < 48 Or KeyAscii > 57) Then
                KeyAscii = 0
            End If
            ' KeyChar is always reassigned, even for allowed keys. Allowed keys get their own code
            ' back, so the assignment changes nothing for them.
            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", _
                        "Fatal - Erro", _
                        MessageBoxButtons.OK, _
                        MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Leave handler for txtConstKVArh. Text with a letter in it fails IsNumeric and is overwritten
    ''' with "0".
    ''' </summary>
    Private Sub txtConstKVArh_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtConstKVArh.Leave
        Try
            With txtConstKVArh
                If IsNumeric(.Text) Then
                    ' Reformatting happens on every Leave, even when the text did not change
                    ' during the visit.
                    .Text = VB6.Format(IIf(Len(.Text) = 0, 0, .Text), "0.00000#,#####")
                Else
                    .Text = "0"
                End If
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", _
                        "Fatal - Erro", _
                        MessageBoxButtons.OK, _
                        MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Enter handler for txtConstKWhP. Removing the dots keeps the text within the characters
    ''' KeyPress allows, so editing does not start from text the user could not retype.
    ''' </summary>
    Private Sub txtConstKWhP_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtConstKWhP.Enter
        Try
            With txtConstKWhP
                .Text = Replace(.Text, ".", "")
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", _
                        "Fatal - Erro", _
                        MessageBoxButtons.OK, _
                        MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Keystroke filter for txtConstKWhP. A space (32) is below 48 and not 8 or 44, so it is zeroed
    ''' and swallowed.
    ''' </summary>
    Private Sub txtConstKWhP_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtConstKWhP.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Try
            If KeyAscii = 13 Then
                Call TabEnter(KeyAscii, eventArgs)
            ElseIf KeyAscii <> 8 And KeyAscii <> 44 And (KeyAscii < 48 Or KeyAscii > 57) Then
                ' Any code outside the allowed set ends up as 0, and it is this 0 that drives the
                ' Handled check below.
                KeyAscii = 0
            End If
            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", _
                        "Fatal - Erro", _
                        MessageBoxButtons.OK, _
                        MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Leave handler for txtConstKWhP. A numeric entry is normalised through VB6.Format, and
    ''' anything else falls back to "0".
    ''' </summary>
    Private Sub txtConstKWhP_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtConstKWhP.Leave
        Try
            With txtConstKWhP
                If IsNumeric(.Text) Then
                    .Text = VB6.Format(IIf(Len(.Text) = 0, 0, .Text), "0.00000#,#####")
                Else
                    ' Non-numeric text is discarded rather than kept, so whatever the user typed
                    ' there is lost on Leave.
                    .Text = "0"
                End If
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", _
                        "Fatal - Erro", _
                        MessageBoxButtons.OK, _
                        MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Enter handler for txtConstKWhFP. Because all text is selected, typing "5" straight after
    ''' entering replaces the old value with "5".
    ''' </summary>
    Private Sub txtConstKWhFP_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtConstKWhFP.Enter
        Try
            With txtConstKWhFP
                .Text = Replace(.Text, ".", "")
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", _
                        "Fatal - Erro", _
                        MessageBoxButtons.OK, _
                        MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Keystroke filter for txtConstKWhFP. The checks run in order: 13 first, then the allowed set,
    ''' so Enter is never zeroed.
    ''' </summary>
    Private Sub txtConstKWhFP_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtConstKWhFP.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Try
            If KeyAscii = 13 Then
                Call TabEnter(KeyAscii, eventArgs)
            ElseIf KeyAscii <> 8 And KeyAscii <> 44 And (KeyAscii < 48 Or KeyAscii > 57) Then
                ' A second comma is still accepted here, because the filter only looks at the
                ' single key and not at the text already typed.
                KeyAscii = 0
            End If
            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", _
                        "Fatal - Erro", _
                        MessageBoxButtons.OK, _
                        MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Leave handler for txtConstKWhFP. A text such as "1,,2" can get past KeyPress, and it is
    ''' IsNumeric that decides whether it gets formatted or reset to "0".
    ''' </summary>
    Private Sub txtConstKWhFP_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtConstKWhFP.Leave
        Try
            With txtConstKWhFP
                If IsNumeric(.Text) Then
                    ' The IIf guard for an empty string sits inside the branch that IsNumeric
                    ' already admitted.
                    .Text = VB6.Format(IIf(Len(.Text) = 0, 0, .Text), "0.00000#,#####")
                Else
                    .Text = "0"
                End If
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", _
                        "Fatal - Erro", _
                        MessageBoxButtons.OK, _
                        MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Enter handler for txtConstKWP. For example, "100.000" becomes "100000" and is then selected
    ''' whole.
    ''' </summary>
    Private Sub txtConstKWP_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtConstKWP.Enter
        Try
            With txtConstKWP
                .Text = Replace(.Text, ".", "")
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", _
                        "Fatal - Erro", _
                        MessageBoxButtons.OK, _
                        MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Keystroke filter for txtConstKWP. Digits 0 to 9 (48 to 57), comma and backspace pass, and
    ''' every other character is dropped.
    ''' </summary>
    Private Sub txtConstKWP_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtConstKWP.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Try
            If KeyAscii = 13 Then
                Call TabEnter(KeyAscii, eventArgs)
            ElseIf KeyAscii <> 8 And KeyAscii <> 44 And (KeyAscii < 48 Or KeyAscii > 57) Then
                ' Zeroing rather than returning early lets the same write-back and Handled steps
                ' below cover every rejected key.
                KeyAscii = 0
            End If
            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", _
                        "Fatal - Erro", _
                        MessageBoxButtons.OK, _
                        MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Leave handler for txtConstKWP. Whatever is left in the box is either formatted as a number
    ''' or replaced with "0", so the box never keeps non-numeric text after focus leaves.
    ''' </summary>
    Private Sub txtConstKWP_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtConstKWP.Leave
        Try
            With txtConstKWP
                If IsNumeric(.Text) Then
                    .Text = VB6.Format(IIf(Len(.Text) = 0, 0, .Text), "0.00000#,#####")
                Else
                    .Text = "0"
                End If
            End With
        Catch ex As Exception
            ' The error is shown and swallowed, so the box may keep its unformatted text.
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", _
                        "Fatal - Erro", _
                        MessageBoxButtons.OK, _
                        MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Enter handler for txtConstKWFP. Stripping dots and selecting all prepares the value for
    ''' overwriting, just as in the other boxes.
    ''' </summary>
    Private Sub txtConstKWFP_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtConstKWFP.Enter
        Try
            With txtConstKWFP
                .Text = Replace(.Text, ".", "")
                .SelectionStart = 0
                ' If the text is empty, Len returns 0, so nothing is selected and the caret sits
                ' at the start.
                .SelectionLength = Len(.Text)
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", _
                        "Fatal - Erro", _
                        MessageBoxButtons.OK, _
                        MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Keystroke filter for txtConstKWFP. "8" (56) passes, while "+" (43) is below 48 and not an
    ''' allowed code, so it is swallowed.
    ''' </summary>
    Private Sub txtConstKWFP_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtConstKWFP.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Try
            If KeyAscii = 13 Then
                Call TabEnter(KeyAscii, eventArgs)
            ElseIf KeyAscii <> 8 And KeyAscii <> 44 And (KeyAscii < 48 Or KeyAscii > 57) Then
                KeyAscii = 0
            End If
            ' The possibly zeroed code is written back before the Handled check, so KeyChar and
            ' Handled always agree.
            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", _
                        "Fatal - Erro", _
                        MessageBoxButtons.OK, _
                        MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Leave handler for txtConstKWFP. It runs whenever focus leaves the box, including after Enter
    ''' is pressed and TabEnter moves focus on.
    ''' </summary>
    Private Sub txtConstKWFP_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtConstKWFP.Leave
        Try
            With txtConstKWFP
                If IsNumeric(.Text) Then
                    ' VB6.Format receives either the number 0 or the current text, chosen by IIf
                    ' on the text length.
                    .Text = VB6.Format(IIf(Len(.Text) = 0, 0, .Text), "0.00000#,#####")
                Else
                    .Text = "0"
                End If
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", _
                        "Fatal - Erro", _
                        MessageBoxButtons.OK, _
                        MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Enter handler for txtConstKVArhP. For example, "2.500,75" becomes "2500,75" and is then
    ''' selected.
    ''' </summary>
    Private Sub txtConstKVArhP_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtConstKVArhP.Enter
        Try
            With txtConstKVArhP
                .Text = Replace(.Text, ".", "")
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", _
                        "Fatal - Erro", _
                        MessageBoxButtons.OK, _
                        MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Keystroke filter for txtConstKVArhP. Allowed are codes 8, 13, 44 and 48 to 57, with 13
    ''' handed to TabEnter.
    ''' </summary>
    Private Sub txtConstKVArhP_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtConstKVArhP.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Try
            If KeyAscii = 13 Then
                Call TabEnter(KeyAscii, eventArgs)
            ElseIf KeyAscii <> 8 And KeyAscii <> 44 And (KeyAscii < 48 Or KeyAscii > 57) Then
                ' A rejected character such as "x" (120) is zeroed here and never reaches the
                ' text.
                KeyAscii = 0
            End If
            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", _
                        "Fatal - Erro", _
                        MessageBoxButtons.OK, _
                        MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Leave handler for txtConstKVArhP. An empty box becomes "0" because IsNumeric rejects the
    ''' empty string.
    ''' </summary>
    Private Sub txtConstKVArhP_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtConstKVArhP.Leave
        Try
            With txtConstKVArhP
                If IsNumeric(.Text) Then
                    .Text = VB6.Format(IIf(Len(.Text) = 0, 0, .Text), "0.00000#,#####")
                Else
                    .Text = "0"
                End If
            End With
        Catch ex As Exception
            ' The failure is swallowed after the message, so leaving the box is never blocked.
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", _
                        "Fatal - Erro", _
                        MessageBoxButtons.OK, _
                        MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Enter handler for txtConstKVArhFP. Dots are removed and the whole value is selected, so
    ''' typing replaces it.
    ''' </summary>
    Private Sub txtConstKVArhFP_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtConstKVArhFP.Enter
        Try
            With txtConstKVArhFP
                .Text = Replace(.Text, ".", "")
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", _
                        "Fatal - Erro", _
                        MessageBoxButtons.OK, _
                        MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Keystroke filter for txtConstKVArhFP, with the same digit, comma, backspace and Enter rules
    ''' as the other constant boxes.
    ''' </summary>
    Private Sub txtConstKVArhFP_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtConstKVArhFP.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Try
            If KeyAscii = 13 Then
                Call TabEnter(KeyAscii, eventArgs)
            ElseIf KeyAscii <> 8 And KeyAscii <> 44 And (KeyAscii < 48 Or KeyAscii > 57) Then
                KeyAscii = 0
            End If
            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then
                ' Handled is set only for zeroed keys, so allowed characters, including Enter once
                ' TabEnter returns a nonzero code, are processed normally by the TextBox.
                eventArgs.Handled = True
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", _
                        "Fatal - Erro", _
                        MessageBoxButtons.OK, _
                        MessageBoxIcon.Error)
        End Try
    End Sub


End Class
