' Normalises entry in the form's numeric code boxes. On focus, a code box drops dot separators and
' selects all its text. Each keystroke is filtered down to digits, Backspace and Enter. On
' leaving, a numeric value is passed to SetaCodigo with a table name and then redisplayed with
' digit grouping. When a code box other than txtId is left with non-numeric text, its paired
' description box is emptied instead. txtId reads the shared vNew flag to decide whether to call
' SetaCodigo, one decimal constant box is only reformatted, and every handler catches any
' exception and shows the same fixed message.
Imports Microsoft.VisualBasic.Compatibility

Partial Class frmCadastroMedidores
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' When focus leaves the constant box, non-numeric text is replaced by "0" and numeric text is
    ''' rewritten through VB6.Format with the fixed mask, so after a normal exit the box holds
    ''' either "0" or formatted text.
    ''' </summary>
    Private Sub txtConstKVArhFP_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtConstKVArhFP.Leave
        Try
            With txtConstKVArhFP
                ' IsNumeric is False for empty text, so an emptied box reaches the Else branch and
                ' becomes "0"; the IIf therefore only ever sees non-empty numeric text.
                If IsNumeric(.Text) Then
                    .Text = VB6.Format(IIf(Len(.Text) = 0, 0, .Text), "0.00000#,#####")
                Else
                    .Text = "0"
                End If
            End With
        Catch ex As Exception
            ' The exception object is not used; the box keeps whatever text it had when the error
            ' occurred and only the generic message is shown.
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Dots are removed so the user edits plain digits: where the culture groups thousands with a
    ''' dot, the "1.234" written by the Leave handler comes back as "1234".
    ''' </summary>
    Private Sub txtId_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtId.Enter
        Try
            With txtId
                .Text = Replace(.Text, ".", "")
                ' Selecting from position 0 over the whole length makes the next digit typed
                ' replace the old code instead of being appended to it.
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Key codes used by the filter: 13 is Enter, 8 is Backspace, and 48 to 57 are the characters
    ''' "0" to "9"; any other key is reduced to 0.
    ''' </summary>
    Private Sub txtId_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtId.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        Try
            If KeyAscii = 13 Then
                ' Enter is handed to TabEnter together with the event args, and whatever value
                ' KeyAscii holds afterwards is written back to KeyChar below.
                TabEnter(KeyAscii, eventArgs)
            ElseIf KeyAscii <> 8 And (KeyAscii < 48 Or KeyAscii > 57) Then
                KeyAscii = 0
            End If

            ' Writing the code back is what turns a rejected key into Chr(0); accepted keys are
            ' written back as they were.
            eventArgs.KeyChar = Chr(KeyAscii)

            ' Marking a zeroed key as handled stops the TextBox from inserting anything. Pasted
            ' text does not pass through KeyPress, which is why the Leave handlers still test
            ' IsNumeric.
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' SetaCodigo is called with "medidores" only when vNew is False, so while vNew is True the
    ''' typed number is just formatted.
    ''' </summary>
    Private Sub txtId_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtId.Leave
        Try
            With txtId
                ' There is no Else branch for this box: non-numeric text stays as typed, and no
                ' description box is cleared.
                If IsNumeric(.Text) Then
                    ' CInt on a digit string beyond the Integer range throws, which lands in the
                    ' catch and skips the formatting step, leaving the raw digits in the box.
                    If Not vNew Then SetaCodigo("medidores", CInt(.Text), 0, 0, 0)

                    ' FormatNumber with zero decimals inserts grouping for the current culture, so
                    ' 1234 becomes "1.234" or "1,234". The Enter handler strips only dots.
                    .Text = FormatNumber(IIf(Len(.Text) = 0, 0, .Text), 0)
                End If
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Same focus behaviour as txtId: dots are removed and the whole code is selected for
    ''' overtyping.
    ''' </summary>
    Private Sub txtIdTipoMedidor_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtIdTipoMedidor.Enter
        Try
            With txtIdTipoMedidor
                .Text = Replace(.Text, ".", "")
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Same digit, Backspace and Enter filter as the other code boxes; a change to the accepted
    ''' keys has to be repeated in every copy.
    ''' </summary>
    Private Sub txtIdTipoMedidor_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtIdTipoMedidor.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        Try
            If KeyAscii = 13 Then
                TabEnter(KeyAscii, eventArgs)
            ElseIf KeyAscii <> 8 And (KeyAscii < 48 Or KeyAscii > 57) Then
                KeyAscii = 0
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
    ''' Unlike txtId, this box calls SetaCodigo with "tipo_medidor" regardless of vNew. Any
    ''' non-numeric or empty text clears txtDsTipoMedidor, so no old description stays beside an
    ''' invalid code.
    ''' </summary>
    Private Sub txtIdTipoMedidor_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtIdTipoMedidor.Leave
        Try
            With txtIdTipoMedidor
                If IsNumeric(.Text) Then
                    ' CInt(.Text) is evaluated before the text is reformatted, so SetaCodigo
                    ' receives the digits as entered rather than the grouped display text.
                    SetaCodigo("tipo_medidor", CInt(.Text), 0, 0, 0)

                    .Text = FormatNumber(IIf(Len(.Text) = 0, 0, .Text), 0)
                Else
                    txtDsTipoMedidor.Text = String.Empty
                End If
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Focus handler for txtIdFabricantes, identical to the other code boxes.
    ''' </summary>
    Private Sub txtIdFabricantes_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtIdFabricantes.Enter
        Try
            With txtIdFabricantes
                .Text = Replace(.Text, ".", "")
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Keystroke filter for txtIdFabricantes; Enter goes through TabEnter, and every other
    ''' non-digit except Backspace is suppressed.
    ''' </summary>
    Private Sub txtIdFabricantes_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtIdFabricantes.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        Try
            If KeyAscii = 13 Then
                TabEnter(KeyAscii, eventArgs)
            ElseIf KeyAscii <> 8 And (KeyAscii < 48 Or KeyAscii > 57) Then
                KeyAscii = 0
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
    ''' Numeric text is passed to SetaCodigo with "fabricantes" and then grouped; anything else
    ''' empties txtDsFabricantes.
    ''' </summary>
    Private Sub txtIdFabricantes_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtIdFabricantes.Leave
        Try
            With txtIdFabricantes
                If IsNumeric(.Text) Then
                    ' A value such as "007" passes IsNumeric, reaches SetaCodigo as 7, and is
                    ' redisplayed as "7".
                    SetaCodigo("fabricantes", CInt(.Text), 0, 0, 0)

                    .Text = FormatNumber(IIf(Len(.Text) = 0, 0, .Text), 0)
                Else
                    txtDsFabricantes.Text = String.Empty
                End If
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Focus handler for txtIdBobinaCorrente: dots are stripped and the full text selected.
    ''' </summary>
    Private Sub txtIdBobinaCorrente_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtIdBobinaCorrente.Enter
        Try
            With txtIdBobinaCorrente
                .Text = Replace(.Text, ".", "")
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Keystroke filter for txtIdBobinaCorrente, following the same 8, 13 and 48–57 rule.
    ''' </summary>
    Private Sub txtIdBobinaCorrente_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtIdBobinaCorrente.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        Try
            If KeyAscii = 13 Then
                TabEnter(KeyAscii, eventArgs)
            ElseIf KeyAscii <> 8 And (KeyAscii < 48 Or KeyAscii > 57) Then
                KeyAscii = 0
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
    ''' Numeric text goes to SetaCodigo under "bobina_corrente"; non-numeric text empties
    ''' txtDsBobinaCorrente.
    ''' </summary>
    Private Sub txtIdBobinaCorrente_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtIdBobinaCorrente.Leave
        Try
            With txtIdBobinaCorrente
                If IsNumeric(.Text) Then
                    SetaCodigo("bobina_corrente", CInt(.Text), 0, 0, 0)

                    ' Runs only after SetaCodigo returns without throwing, so a failed call leaves
                    ' the unformatted digits in the box.
                    .Text = FormatNumber(IIf(Len(.Text) = 0, 0, .Text), 0)
                Else
                    txtDsBobinaCorrente.Text = String.Empty
                End If
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Focus handler for txtIdBobinaTensao, matching the other code boxes.
    ''' </summary>
    Private Sub txtIdBobinaTensao_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtIdBobinaTensao.Enter
        Try
            With txtIdBobinaTensao
                .Text = Replace(.Text, ".", "")
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Keystroke filter for txtIdBobinaTensao: only digits and Backspace reach the box, and Enter
    ''' is routed to TabEnter.
    ''' </summary>
    Private Sub txtIdBobinaTensao_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtIdBobinaTensao.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        Try
            If KeyAscii = 13 Then
                TabEnter(KeyAscii, eventArgs)
            ElseIf KeyAscii <> 8 And (KeyAscii < 48 Or KeyAscii > 57) Then
                KeyAscii = 0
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
    ''' Numeric text goes to SetaCodigo under "bobina_tensao" before grouping; otherwise
    ''' txtDsBobinaTensao is emptied.
    ''' </summary>
    Private Sub txtIdBobinaTensao_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtIdBobinaTensao.Leave
        Try
            With txtIdBobinaTensao
                If IsNumeric(.Text) Then
                    SetaCodigo("bobina_tensao", CInt(.Text), 0, 0, 0)

                    .Text = FormatNumber(IIf(Len(.Text) = 0, 0, .Text), 0)
                Else
                    txtDsBobinaTensao.Text = String.Empty
                End If
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Focus handler for txtIdTipoFases: dots are removed so the grouped display can be edited as
    ''' plain digits.
    ''' </summary>
    Private Sub txtIdTipoFases_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtIdTipoFases.Enter
        Try
            With txtIdTipoFases
                .Text = Replace(.Text, ".", "")
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Keystroke filter for txtIdTipoFases, rejecting letters, signs and separators alike.
    ''' </summary>
    Private Sub txtIdTipoFases_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtIdTipoFases.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        Try
            If KeyAscii = 13 Then
                TabEnter(KeyAscii, eventArgs)
            ElseIf KeyAscii <> 8 And (KeyAscii < 48 Or KeyAscii > 57) Then
                KeyAscii = 0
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
    ''' Numeric text goes to SetaCodigo under "tipo_fases"; otherwise txtDsTipoFases is emptied.
    ''' </summary>
    Private Sub txtIdTipoFases_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtIdTipoFases.Leave
        Try
            With txtIdTipoFases
                If IsNumeric(.Text) Then
                    SetaCodigo("tipo_fases", CInt(.Text), 0, 0, 0)

                    .Text = FormatNumber(IIf(Len(.Text) = 0, 0, .Text), 0)
                Else
                    txtDsTipoFases.Text = String.Empty
                End If
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Focus handler for txtIdTipoGrandezaMedida, identical to the others.
    ''' </summary>
    Private Sub txtIdTipoGrandezaMedida_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtIdTipoGrandezaMedida.Enter
        Try
            With txtIdTipoGrandezaMedida
                .Text = Replace(.Text, ".", "")
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Keystroke filter for txtIdTipoGrandezaMedida, using the same accepted-key rule.
    ''' </summary>
    Private Sub txtIdTipoGrandezaMedida_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtIdTipoGrandezaMedida.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        Try
            If KeyAscii = 13 Then
                TabEnter(KeyAscii, eventArgs)
            ElseIf KeyAscii <> 8 And (KeyAscii < 48 Or KeyAscii > 57) Then
                KeyAscii = 0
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
    ''' Numeric text goes to SetaCodigo under "tipo_grandeza_medida"; otherwise
    ''' txtDsTipoGrandezaMedida is emptied.
    ''' </summary>
    Private Sub txtIdTipoGrandezaMedida_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtIdTipoGrandezaMedida.Leave
        Try
            With txtIdTipoGrandezaMedida
                If IsNumeric(.Text) Then
                    SetaCodigo("tipo_grandeza_medida", CInt(.Text), 0, 0, 0)

                    .Text = FormatNumber(IIf(Len(.Text) = 0, 0, .Text), 0)
                Else
                    txtDsTipoGrandezaMedida.Text = String.Empty
                End If
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Focus handler for txtIdTransformador: dots are removed and the code selected.
    ''' </summary>
    Private Sub txtIdTransformador_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtIdTransformador.Enter
        Try
            With txtIdTransformador
                .Text = Replace(.Text, ".", "")
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Keystroke filter for txtIdTransformador, the last copy of the shared digit-only rule.
    ''' </summary>
    Private Sub txtIdTransformador_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtIdTransformador.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        Try
            If KeyAscii = 13 Then
                TabEnter(KeyAscii, eventArgs)
            ElseIf KeyAscii <> 8 And (KeyAscii < 48 Or KeyAscii > 57) Then
                KeyAscii = 0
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
    ''' Numeric text goes to SetaCodigo under "transformador" and is then grouped, for example 12345
    ''' is shown as "12.345" or "12,345".
    ''' </summary>
    Private Sub txtIdTransformador_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtIdTransformador.Leave
        Try
            With txtIdTransformador
                If IsNumeric(.Text) Then
                    SetaCodigo("transformador", CInt(.Text), 0, 0, 0)

                    .Text = FormatNumber(IIf(Len(.Text) = 0, 0, .Text), 0)
                Else
                    ' Clearing the description keeps the pair consistent when the code is emptied
                    ' or made non-numeric, such as after a paste of letters.
                    txtDsTransformador.Text = String.Empty
                End If
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
