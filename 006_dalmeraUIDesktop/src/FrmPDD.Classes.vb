' Keeps each consumer-class limit text box in step with its checkbox, and keeps a tolerance field
' and a grid in step with the option combo box. Each of the nine checkbox handlers makes its
' paired txtLimite field editable only while the checkbox is both enabled and checked. It then
' recolours the field to match and focuses it so a value can be typed at once. Changing the option
' combo first calls DesLigBotoes(True), then resets txtResTol, which is editable only for the
' first option, and rebuilds the grid through MontaGrade. Every handler catches its own exceptions
' and shows a message box naming the routine instead of letting the error propagate.
Partial Friend Class FrmPDD
    Inherits System.Windows.Forms.Form

    '--------------------------------------------------------------------------------
    Private Sub chkComercial_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkComercial.CheckStateChanged
        Try
            With txtLimiteComercial
                ' The checkbox's own Enabled state is part of the test, so a checked but disabled
                ' checkbox still leaves the limit field locked; CheckState.Indeterminate counts as
                ' unchecked.
                .Enabled = chkComercial.Enabled And (chkComercial.CheckState = System.Windows.Forms.CheckState.Checked)
                ' IIf evaluates both ToOle calls and yields an OLE colour integer, which FromOle
                ' turns back into a Color: the Window background when editable, the Control grey
                ' when locked.
                .BackColor = System.Drawing.ColorTranslator.FromOle(IIf(.Enabled, System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Window), System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Control)))
                ' Focus moves only onto a field that just became editable; unchecking leaves focus
                ' where it was.
                If .Enabled Then .Focus()
            End With

        Catch ex As Exception
            ' The Catch does not rethrow, so a failure only shows the error description with the
            ' routine name and the form stays open.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: chkComercial_CheckStateChanged", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    '--------------------------------------------------------------------------------
    Private Sub chkConsumoProprio_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkConsumoProprio.CheckStateChanged
        Try
            With txtLimiteConsumoProprio
                ' Same rule for txtLimiteConsumoProprio: editable only while chkConsumoProprio is
                ' enabled and checked, so disabling the checkbox also locks the field even if it
                ' stays checked.
                .Enabled = chkConsumoProprio.Enabled And (chkConsumoProprio.CheckState = System.Windows.Forms.CheckState.Checked)
                .BackColor = System.Drawing.ColorTranslator.FromOle(IIf(.Enabled, System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Window), System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Control)))
                If .Enabled Then .Focus()
            End With

        Catch ex As Exception
            ' Each handler carries its own routine name in the message, so a reported error points
            ' to the checkbox that raised it.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: chkConsumoProprio_CheckStateChanged", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    '--------------------------------------------------------------------------------
    Private Sub chkIluminacaoPublica_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkIluminacaoPublica.CheckStateChanged
        Try
            With txtLimiteIluminacaoPublica
                ' txtLimiteIluminacaoPublica follows chkIluminacaoPublica under the same
                ' enabled-and-checked rule.
                .Enabled = chkIluminacaoPublica.Enabled And (chkIluminacaoPublica.CheckState = System.Windows.Forms.CheckState.Checked)
                .BackColor = System.Drawing.ColorTranslator.FromOle(IIf(.Enabled, System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Window), System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Control)))
                If .Enabled Then .Focus()
            End With

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: chkIluminacaoPublica_CheckStateChanged", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    '--------------------------------------------------------------------------------
    Private Sub chkIndustrial_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkIndustrial.CheckStateChanged
        Try
            With txtLimiteIndustrial
                ' txtLimiteIndustrial follows chkIndustrial; unchecking greys it out but leaves
                ' its text in place.
                .Enabled = chkIndustrial.Enabled And (chkIndustrial.CheckState = System.Windows.Forms.CheckState.Checked)
                .BackColor = System.Drawing.ColorTranslator.FromOle(IIf(.Enabled, System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Window), System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Control)))
                If .Enabled Then .Focus()
            End With

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: chkIndustrial_CheckStateChanged", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    '--------------------------------------------------------------------------------
    Private Sub chkPoderPublico_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkPoderPublico.CheckStateChanged
        Try
            With txtLimitePoderPublico
                ' txtLimitePoderPublico follows chkPoderPublico under the same enabled-and-checked
                ' rule.
                .Enabled = chkPoderPublico.Enabled And (chkPoderPublico.CheckState = System.Windows.Forms.CheckState.Checked)
                .BackColor = System.Drawing.ColorTranslator.FromOle(IIf(.Enabled, System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Window), System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Control)))
                If .Enabled Then .Focus()
            End With

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: chkPoderPublico_CheckStateChanged", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    '--------------------------------------------------------------------------------
    Private Sub chkResidencial_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkResidencial.CheckStateChanged
        Try
            With txtLimiteResidencial
                ' txtLimiteResidencial follows chkResidencial; this handler and the next work on
                ' separate field pairs and do not affect each other.
                .Enabled = chkResidencial.Enabled And (chkResidencial.CheckState = System.Windows.Forms.CheckState.Checked)
                .BackColor = System.Drawing.ColorTranslator.FromOle(IIf(.Enabled, System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Window), System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Control)))
                If .Enabled Then .Focus()
            End With

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: chkResidencial_CheckStateChanged", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    '--------------------------------------------------------------------------------
    Private Sub chkResidencialBxRenda_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkResidencialBxRenda.CheckStateChanged
        Try
            With txtLimiteResidencialBxRenda
                ' txtLimiteResidencialBxRenda follows chkResidencialBxRenda under the same
                ' enabled-and-checked rule.
                .Enabled = chkResidencialBxRenda.Enabled And (chkResidencialBxRenda.CheckState = System.Windows.Forms.CheckState.Checked)
                .BackColor = System.Drawing.ColorTranslator.FromOle(IIf(.Enabled, System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Window), System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Control)))
                If .Enabled Then .Focus()
            End With

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: chkResidencialBxRenda_CheckStateChanged", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    '--------------------------------------------------------------------------------
    Private Sub chkRural_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkRural.CheckStateChanged
        Try
            With txtLimiteRural
                ' txtLimiteRural follows chkRural; an indeterminate checkbox keeps the field
                ' locked.
                .Enabled = chkRural.Enabled And (chkRural.CheckState = System.Windows.Forms.CheckState.Checked)
                .BackColor = System.Drawing.ColorTranslator.FromOle(IIf(.Enabled, System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Window), System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Control)))
                If .Enabled Then .Focus()
            End With

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: chkRural_CheckStateChanged", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    '--------------------------------------------------------------------------------
    Private Sub chkServicoPublico_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkServicoPublico.CheckStateChanged
        Try
            With txtLimiteServicoPublico
                ' txtLimiteServicoPublico follows chkServicoPublico under the same
                ' enabled-and-checked rule.
                .Enabled = chkServicoPublico.Enabled And (chkServicoPublico.CheckState = System.Windows.Forms.CheckState.Checked)
                .BackColor = System.Drawing.ColorTranslator.FromOle(IIf(.Enabled, System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Window), System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Control)))
                If .Enabled Then .Focus()
            End With

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: chkServicoPublico_CheckStateChanged", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmbOpcao_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbOpcao.TextChanged
        Try
            With txtResTol
                ' Only index 0 enables the field. Index 1 or above, or -1 when nothing is
                ' selected, locks it.
                .Enabled = ((cmbOpcao.SelectedIndex) = 0)
                ' Both branches give "000", so every option change resets the field to "000"
                ' whether it is editable or not, and any earlier entry is discarded.
                .Text = IIf(.Enabled, "000", "000")
                ' Uses the same colour rule as the limit fields: the Window background when
                ' editable and the Control grey when locked.
                .BackColor = System.Drawing.ColorTranslator.FromOle(IIf(.Enabled, System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Window), System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Control)))
                ' Visible is tested as well as Enabled, so focus is only requested for a field
                ' that is both shown and editable.
                If (.Enabled And .Visible) Then .Focus()
            End With
            ' MontaGrade runs after txtResTol has been reset and inside the same Try, so its
            ' errors are reported under this routine's name.
            MontaGrade()

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmbOpcao_TextChanged", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmbOpcao_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbOpcao.SelectedIndexChanged
        ' DesLigBotoes(True) runs before the tolerance field and grid update, and outside any Try,
        ' so an error here is not caught by this handler.
        DesLigBotoes(True)
        ' The TextChanged handler is called directly, so the field reset and grid rebuild happen
        ' on every selection change, even when the displayed text ends up unchanged and
        ' TextChanged would not fire.
        cmbOpcao_TextChanged(cmbOpcao, New System.EventArgs())
    End Sub
End Class
