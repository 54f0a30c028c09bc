' Handles field-level editing for a form with two month/year boxes and six quantity boxes, after
' loading reads a starting month from configuration. Each box follows the same cycle: Enter strips
' display punctuation and selects all the text, KeyPress filters keystrokes, and Leave reformats
' the value. Every quantity box calls CalcVlr_Dif on Leave, so the derived value is recomputed
' after any quantity edit, and only once the edited text has been reformatted. Load fills the
' class fields idblId, iintMesIniPerSeco and iintMesFimPerSeco for the other members to use. Each
' handler catches any exception and shows the same generic error box instead of letting it
' propagate.
Imports Microsoft.VisualBasic.Compatibility

Partial Friend Class frmCadCobDevGrupoA
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Runs once when the form loads and sets the shared month range before the user touches any
    ''' field.
    ''' </summary>
    Private Sub frmCadCobDevGrupoA_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Try
            ' idblId is reset before the config read, so it is zero even when reading the
            ' configuration throws.
            idblId = 0

            ' Val reads the leading number of the config text and yields 0 when the text has none,
            ' so a missing or non-numeric "mes.ini.periodo.seco" entry gives a start month of 0
            ' rather than an error.
            iintMesIniPerSeco = Val(GetConfig("mes.ini.periodo.seco", Nothing, Nothing, ""))
            ' The end month is the start plus six with no wrap past 12: a configured 4 gives 10,
            ' but 9 gives 15 and a missing value gives 6.
            iintMesFimPerSeco = iintMesIniPerSeco + 6
        Catch ex As Exception
            ' A failure here only shows the message; the form still opens with whatever values
            ' were assigned before the exception.
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Enter handler that turns the displayed month/year back into bare digits for editing.
    ''' </summary>
    Private Sub txtMesAno_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtMesAno.Enter
        Try
            With txtMesAno
                ' Removes the slash so the user edits only digits, turning text shaped like
                ' "MM/YYYY" into "MMYYYY"; Leave puts the formatting back.
                .Text = Replace(.Text, "/", "")
                .SelectionStart = 0
                ' Selecting the whole text makes the first keystroke replace the old value instead
                ' of appending to it.
                .SelectionLength = Len(.Text)
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtMesAno_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtMesAno.Leave
        Try
            ' FormataData gets the control itself plus the argument 1, and its return value
            ' overwrites the text, so whatever it returns is what the box shows after focus
            ' leaves.
            txtMesAno.Text = FormataData(txtMesAno, 1)
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Same strip-and-select step as txtMesAno_Enter, applied to txtMesAnoFat.
    ''' </summary>
    Private Sub txtMesAnoFat_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtMesAnoFat.Enter
        Try
            With txtMesAnoFat
                .Text = Replace(.Text, "/", "")
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtMesAnoFat_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtMesAnoFat.Leave
        Try
            ' Restores formatting on txtMesAnoFat through the same FormataData call used for
            ' txtMesAno.
            txtMesAnoFat.Text = FormataData(txtMesAnoFat, 1)
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Enter handler for a quantity box: removes group separators and selects everything so the
    ''' number can be retyped.
    ''' </summary>
    Private Sub txtNQtd_Con_P_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtNQtd_Con_P.Enter
        Try
            With txtNQtd_Con_P
                ' Strips the dots that the "#,##0.00" format inserts under a culture that groups
                ' with dots and uses a comma for decimals, so "1.234,50" becomes "1234,50" and
                ' only digits and one comma remain to edit.
                .Text = Replace(.Text, ".", "")
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Keystroke filter that allows only digits, backspace and at most one decimal comma.
    ''' </summary>
    Private Sub txtNQtd_Con_P_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtNQtd_Con_P.KeyPress
        ' Works on the character code as a Short, matching the numeric checks below.
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        Try
            ' Code 8 is backspace, which always passes so the user can delete.
            If KeyAscii <> 8 Then
                ' Codes 48 to 57 are the digits 0 to 9 and pass unchanged; every other key is
                ' examined below.
                If (KeyAscii < 48 Or KeyAscii > 57) Then
                    ' A typed period is converted to a comma, so either key enters the decimal
                    ' separator.
                    If KeyAscii = 46 Then KeyAscii = 44

                    If KeyAscii <> 44 Then
                        KeyAscii = 0
                    Else
                        ' A comma is rejected whenever the current text already contains one,
                        ' which keeps a single decimal separator in the value.
                        If InStr(1, txtNQtd_Con_P.Text, ",") > 0 Then KeyAscii = 0
                    End If
                End If
            End If

            ' Writes back the possibly rewritten character; typing "." after "12" therefore
            ' inserts "," and gives "12,", and a second "." is then refused.
            eventArgs.KeyChar = Chr(KeyAscii)
            ' A code of 0 means the key was rejected, and setting Handled stops the control from
            ' inserting it.
            If KeyAscii = 0 Then eventArgs.Handled = True
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Leave handler that normalises the quantity and then triggers the recalculation.
    ''' </summary>
    Private Sub txtNQtd_Con_P_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtNQtd_Con_P.Leave
        Try
            With txtNQtd_Con_P
                ' An empty box is treated as 0, and any value is shown with two decimals and
                ' grouping: under a comma-decimal culture "1234,5" becomes "1.234,50" and an empty
                ' box becomes "0,00".
                .Text = VB6.Format(IIf(Len(.Text) = 0, 0, .Text), "#,##0.00")
            End With

            ' Runs after the text has been reformatted, so the recalculation always follows a
            ' normalised value in this box.
            CalcVlr_Dif()
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Same Enter behaviour as txtNQtd_Con_P, applied to txtNQtd_Con_F.
    ''' </summary>
    Private Sub txtNQtd_Con_F_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtNQtd_Con_F.Enter
        Try
            With txtNQtd_Con_F
                .Text = Replace(.Text, ".", "")
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Same filter as txtNQtd_Con_P_KeyPress; the single-comma check reads txtNQtd_Con_F's own
    ''' text.
    ''' </summary>
    Private Sub txtNQtd_Con_F_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtNQtd_Con_F.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        Try
            If KeyAscii <> 8 Then
                If (KeyAscii < 48 Or KeyAscii > 57) Then
                    If KeyAscii = 46 Then KeyAscii = 44

                    If KeyAscii <> 44 Then
                        KeyAscii = 0
                    Else
                        If InStr(1, txtNQtd_Con_F.Text, ",") > 0 Then KeyAscii = 0
                    End If
                End If
            End If

            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then eventArgs.Handled = True
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Formats txtNQtd_Con_F like the other quantity boxes and then recalculates.
    ''' </summary>
    Private Sub txtNQtd_Con_F_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtNQtd_Con_F.Leave
        Try
            With txtNQtd_Con_F
                .Text = VB6.Format(IIf(Len(.Text) = 0, 0, .Text), "#,##0.00")
            End With

            ' Keeps the recalculation in step with edits to this box, the same as the other five
            ' quantity boxes.
            CalcVlr_Dif()
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Prepares txtNQtd_Dem_P for editing by removing grouping dots and selecting the whole value.
    ''' </summary>
    Private Sub txtNQtd_Dem_P_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtNQtd_Dem_P.Enter
        Try
            With txtNQtd_Dem_P
                .Text = Replace(.Text, ".", "")
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Digit, backspace and single-comma filter for txtNQtd_Dem_P; a period again becomes a comma.
    ''' </summary>
    Private Sub txtNQtd_Dem_P_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtNQtd_Dem_P.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        Try
            If KeyAscii <> 8 Then
                If (KeyAscii < 48 Or KeyAscii > 57) Then
                    If KeyAscii = 46 Then KeyAscii = 44

                    If KeyAscii <> 44 Then
                        KeyAscii = 0
                    Else
                        If InStr(1, txtNQtd_Dem_P.Text, ",") > 0 Then KeyAscii = 0
                    End If
                End If
            End If

            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then eventArgs.Handled = True
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Normalises txtNQtd_Dem_P to "#,##0.00", with empty treated as zero, before calling
    ''' CalcVlr_Dif.
    ''' </summary>
    Private Sub txtNQtd_Dem_P_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtNQtd_Dem_P.Leave
        Try
            With txtNQtd_Dem_P
                .Text = VB6.Format(IIf(Len(.Text) = 0, 0, .Text), "#,##0.00")
            End With

            CalcVlr_Dif()
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Prepares txtNQtd_Dem_F for editing in the same way as the other quantity boxes.
    ''' </summary>
    Private Sub txtNQtd_Dem_F_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtNQtd_Dem_F.Enter
        Try
            With txtNQtd_Dem_F
                .Text = Replace(.Text, ".", "")
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Keystroke filter for txtNQtd_Dem_F; the existing-comma check reads this box's own text only.
    ''' </summary>
    Private Sub txtNQtd_Dem_F_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtNQtd_Dem_F.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        Try
            If KeyAscii <> 8 Then
                If (KeyAscii < 48 Or KeyAscii > 57) Then
                    If KeyAscii = 46 Then KeyAscii = 44

                    If KeyAscii <> 44 Then
                        KeyAscii = 0
                    Else
                        If InStr(1, txtNQtd_Dem_F.Text, ",") > 0 Then KeyAscii = 0
                    End If
                End If
            End If

            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then eventArgs.Handled = True
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Reformats txtNQtd_Dem_F on leaving and then recalculates.
    ''' </summary>
    Private Sub txtNQtd_Dem_F_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtNQtd_Dem_F.Leave
        Try
            With txtNQtd_Dem_F
                .Text = VB6.Format(IIf(Len(.Text) = 0, 0, .Text), "#,##0.00")
            End With

            CalcVlr_Dif()
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Enter step for txtNQtd_Rea_P: removes grouping dots and selects all the text.
    ''' </summary>
    Private Sub txtNQtd_Rea_P_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtNQtd_Rea_P.Enter
        Try
            With txtNQtd_Rea_P
                .Text = Replace(.Text, ".", "")
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Keystroke filter for txtNQtd_Rea_P with the same rules: digits, backspace and one comma.
    ''' </summary>
    Private Sub txtNQtd_Rea_P_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtNQtd_Rea_P.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        Try
            If KeyAscii <> 8 Then
                If (KeyAscii < 48 Or KeyAscii > 57) Then
                    If KeyAscii = 46 Then KeyAscii = 44

                    If KeyAscii <> 44 Then
                        KeyAscii = 0
                    Else
                        If InStr(1, txtNQtd_Rea_P.Text, ",") > 0 Then KeyAscii = 0
                    End If
                End If
            End If

            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then eventArgs.Handled = True
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Reformats txtNQtd_Rea_P to two decimals, turning empty into zero, and then recalculates.
    ''' </summary>
    Private Sub txtNQtd_Rea_P_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtNQtd_Rea_P.Leave
        Try
            With txtNQtd_Rea_P
                .Text = VB6.Format(IIf(Len(.Text) = 0, 0, .Text), "#,##0.00")
            End With

            CalcVlr_Dif()
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Enter step for txtNQtd_Rea_F, the last of the six quantity boxes.
    ''' </summary>
    Private Sub txtNQtd_Rea_F_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtNQtd_Rea_F.Enter
        Try
            With txtNQtd_Rea_F
                .Text = Replace(.Text, ".", "")
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Keystroke filter for txtNQtd_Rea_F; rejected keys leave its text unchanged.
    ''' </summary>
    Private Sub txtNQtd_Rea_F_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtNQtd_Rea_F.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        Try
            If KeyAscii <> 8 Then
                If (KeyAscii < 48 Or KeyAscii > 57) Then
                    If KeyAscii = 46 Then KeyAscii = 44

                    If KeyAscii <> 44 Then
                        KeyAscii = 0
                    Else
                        If InStr(1, txtNQtd_Rea_F.Text, ",") > 0 Then KeyAscii = 0
                    End If
                End If
            End If

            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then eventArgs.Handled = True
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Leave step for txtNQtd_Rea_F: format first, then recalculate.
    ''' </summary>
    Private Sub txtNQtd_Rea_F_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtNQtd_Rea_F.Leave
        Try
            With txtNQtd_Rea_F
                .Text = VB6.Format(IIf(Len(.Text) = 0, 0, .Text), "#,##0.00")
            End With

            ' If CalcVlr_Dif throws, the box keeps its new formatted text and only the generic
            ' message appears.
            CalcVlr_Dif()
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class
