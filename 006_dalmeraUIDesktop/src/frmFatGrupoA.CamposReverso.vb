' Keeps a form's reading and parameter text boxes in a consistent shape as focus moves through
' them. On Enter, each numeric box has its text turned back into a plain number and fully
' selected, so typing replaces the value. On Leave, the box is redrawn with a fixed number mask,
' or set to "0" when blank. The month/year box also fills in the current reading date and moves
' the consumption date picker two months back, then calls Monta_MesAno_Civil. Every handler
' catches any exception itself and shows only a generic error box, so no exception leaves the
' event.
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Public Class frmFatGrupoA
    Inherits System.Windows.Forms.Form

#Region "Legacy (generated) code"
#End Region

    ''' <summary>
    ''' Leave handler for the demand reading. Text holding only spaces counts as blank and becomes
    ''' "0". Any other text goes through the two-decimal grouped mask, so 1234.5 is shown as
    ''' 1,234.50 under a culture that uses those separators.
    ''' </summary>
    Private Sub txtLeit_Demanda_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtLeit_Demanda.Leave
        Try


            With txtLeit_Demanda

                'verifica se a leitura foi zerada!
                If Len(Trim(.Text)) > 0 Then
                    .Text = VB6.Format(.Text, "#,##0.00")
                Else
                    .Text = "0"
                End If

            End With


        Catch ex As Exception
            ' The exception is not logged or rethrown here. The box keeps whatever text it had
            ' when the failure happened.
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Enter handler that undoes the Leave mask so the raw number can be edited.
    ''' </summary>
    Private Sub txtLeit_Kvarh_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtLeit_Kvarh.Enter
        Try


            With txtLeit_Kvarh

                ' IIf evaluates both branches, but only the numeric test decides the result.
                ' Non-numeric text becomes 0. Numeric text is converted to a Double and back to
                ' text, which drops the grouping and trailing zeros, so 1,234.50 comes back as
                ' 1234.5.
                .Text = CDbl(IIf(IsNumeric(.Text), .Text, 0))
                ' Selecting the whole text after the conversion means the first key typed replaces
                ' the value instead of being added to it.
                .SelectionStart = 0
                .SelectionLength = Len(.Text)

            End With


            Exit Try
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Uses the same two-decimal mask and blank-to-"0" rule as the demand reading.
    ''' </summary>
    Private Sub txtLeit_Kvarh_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtLeit_Kvarh.Leave
        Try


            With txtLeit_Kvarh

                'verifica se a leitura foi zerada!
                If Len(Trim(.Text)) > 0 Then
                    .Text = VB6.Format(.Text, "#,##0.00")
                Else
                    .Text = "0"
                End If

            End With


        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Only selects the text here. The two-digit padding is added by txtLivro_Leave.
    ''' </summary>
    Private Sub txtLivro_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtLivro.Enter
        Try

            txtLivro.SelectionStart = 0
            txtLivro.SelectionLength = Len(txtLivro.Text)


        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' On entering the month/year box, the whole text is selected and the current reading date is
    ''' filled in before the user types anything.
    ''' </summary>
    Private Sub txtMesAno_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtMesAno.Enter

        Try


            With txtMesAno


                .SelectionStart = 0
                .SelectionLength = Len(.Text)

                ' An empty box falls back to the current month, so the reading date is always
                ' given a value.
                If .Text = "" Then

                    ' The result of UltimoDiaMes is used as the day part and joined to "MM/YYYY",
                    ' giving a day/month/year string. CDate then parses it with the current
                    ' culture, so this relies on a day-first date format. The round trip through
                    ' OADate yields a Date, which is then written into the text box.
                    txtDt_Leit_Atual.Text = Date.FromOADate(CDate(UltimoDiaMes(Month(Date.Now), Year(CDate(Date.Now))) & "/" & VB6.Format(Date.Now, "MM/YYYY")).ToOADate())

                Else

                    ' Same construction as the empty case, but the month and year are taken from
                    ' the text the user has already typed.
                    txtDt_Leit_Atual.Text = Date.FromOADate(CDate(UltimoDiaMes(Month(CDate(.Text)), Year(CDate(.Text))) & "/" & VB6.Format(.Text, "MM/YYYY")).ToOADate())

                End If
            End With

            Exit Try
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Leave handler that normalises the month/year text and derives two other values from it: the
    ''' consumption picker date and the current reading date.
    ''' </summary>
    Private Sub txtMesAno_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtMesAno.Leave
        Dim Data_Inv As Date
        Try

            ' Text holding only spaces is rejected. The user is warned and focus is sent back to
            ' the box.
            If Trim(txtMesAno.Text) <> "" Then

                ' FormataData must run first, because every later CDate call parses the text it
                ' returns with "01/" put in front.
                txtMesAno.Text = FormataData(txtMesAno, 1)

                ' The first day of the typed month minus one day gives the last day of the month
                ' before.
                Data_Inv = Date.FromOADate(CDate("01" & "/" & Me.txtMesAno.Text).ToOADate - 1)

                ' Repeating the step from that month steps back a second month. The picker is then
                ' set to the first day of that month. For example, March gives 1 January, and
                ' January gives 1 November of the previous year.
                Data_Inv = Date.FromOADate(CDate("01" & "/" & VB6.Format((Data_Inv), "MM/YYYY")).ToOADate - 1)
                Me.dtpMesAnoConsumo.Value = CDate("01" & "/" & VB6.Format((Data_Inv), "MM/YYYY"))

                ' Called only after the picker holds its new value.
                Call Monta_MesAno_Civil()

                ' Checked again because the text may have been changed by FormataData. The empty
                ' branch uses the current month, as in the Enter handler.
                If Me.txtMesAno.Text = "" Then

                    txtDt_Leit_Atual.Text = Date.FromOADate(CDate(UltimoDiaMes(Month(Date.Now), Year(CDate(Date.Now))) & "/" & VB6.Format(Date.Now, "MM/YYYY")).ToOADate())

                Else

                    txtDt_Leit_Atual.Text = Date.FromOADate(CDate(UltimoDiaMes(Month(CDate(Me.txtMesAno.Text)), Year(CDate(Me.txtMesAno.Text))) & "/" & VB6.Format(Me.txtMesAno.Text, "MM/YYYY")).ToOADate())

                End If

            Else
                ' Calling Focus makes the user stay in the box until a month and year are entered.
                MessageBox.Show("Mês e Ano inválido!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.txtMesAno.Focus()
            End If

            Exit Try
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Works the same way as the other numeric Enter handlers: non-numeric text becomes 0, and the
    ''' whole value is selected.
    ''' </summary>
    Private Sub txtParCatHoras_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtParCatHoras.Enter
        Try


            With txtParCatHoras

                .Text = CDbl(IIf(IsNumeric(.Text), .Text, 0))
                .SelectionStart = 0
                .SelectionLength = Len(.Text)

            End With


        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Uses an integer mask, so decimals are rounded away. For example, 7.6 is shown as 8. Blank
    ''' text becomes "0".
    ''' </summary>
    Private Sub txtParCatHoras_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtParCatHoras.Leave
        Try


            With txtParCatHoras
                'verifica se a leitura foi zerada!
                If Len(Trim(.Text)) > 0 Then
                    .Text = VB6.Format(.Text, "#0")
                Else
                    .Text = "0"
                End If

            End With


        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Removes the eight-decimal formatting so the average value can be edited as a plain number.
    ''' </summary>
    Private Sub txtParCatMWhMedio_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtParCatMWhMedio.Enter
        Try


            With txtParCatMWhMedio

                .Text = CDbl(IIf(IsNumeric(.Text), .Text, 0))
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With


        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' The comma in the mask turns on digit grouping, and eight fixed decimals are kept. For
    ''' example, 1.5 is shown as 1.50000000.
    ''' </summary>
    Private Sub txtParCatMWhMedio_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtParCatMWhMedio.Leave
        Try


            With txtParCatMWhMedio
                'verifica se a leitura foi zerada!
                If Len(Trim(.Text)) > 0 Then
                    .Text = VB6.Format(.Text, "#,########0.00000000")
                Else
                    .Text = "0"
                End If

            End With


        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Enter handler for the first reverse field. Non-numeric text becomes 0 before the whole value
    ''' is selected.
    ''' </summary>
    Private Sub txtReverso_p_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtReverso_p.Enter
        Try


            With txtReverso_p

                .Text = CDbl(IIf(IsNumeric(.Text), .Text, 0))
                .SelectionStart = 0
                .SelectionLength = Len(.Text)

            End With


        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Uses five fixed decimals, so 0.12 is shown as 0.12000. Blank text becomes "0".
    ''' </summary>
    Private Sub txtReverso_p_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtReverso_p.Leave
        Try


            With txtReverso_p
                'verifica se a leitura foi zerada!
                If Len(Trim(.Text)) > 0 Then
                    .Text = VB6.Format(.Text, "#,##0.00000")
                Else
                    .Text = "0"
                End If

            End With


        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Same Enter behaviour as txtReverso_p.
    ''' </summary>
    Private Sub txtReverso_fp_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtReverso_fp.Enter
        Try


            With txtReverso_fp

                .Text = CDbl(IIf(IsNumeric(.Text), .Text, 0))
                .SelectionStart = 0
                .SelectionLength = Len(.Text)


            End With


        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Same five-decimal mask and blank rule as txtReverso_p, so the two fields stay aligned.
    ''' </summary>
    Private Sub txtReverso_fp_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtReverso_fp.Leave
        Try


            With txtReverso_fp
                'verifica se a leitura foi zerada!
                If Len(Trim(.Text)) > 0 Then
                    .Text = VB6.Format(.Text, "#,##0.00000")
                Else
                    .Text = "0"
                End If

            End With


        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Same numeric Enter behaviour as the other reverse fields.
    ''' </summary>
    Private Sub txtReverso_Residuo_p_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtReverso_Residuo_p.Enter
        Try


            With txtReverso_Residuo_p

                .Text = CDbl(IIf(IsNumeric(.Text), .Text, 0))
                .SelectionStart = 0
                .SelectionLength = Len(.Text)

            End With


        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Five-decimal mask, matching the other reverse fields.
    ''' </summary>
    Private Sub txtReverso_Residuo_p_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtReverso_Residuo_p.Leave
        Try


            With txtReverso_Residuo_p
                'verifica se a leitura foi zerada!
                If Len(Trim(.Text)) > 0 Then
                    .Text = VB6.Format(.Text, "#,##0.00000")
                Else
                    .Text = "0"
                End If

            End With


        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Same numeric Enter behaviour as the other reverse fields.
    ''' </summary>
    Private Sub txtReverso_Residuo_fp_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtReverso_Residuo_fp.Enter
        Try


            With txtReverso_Residuo_fp

                .Text = CDbl(IIf(IsNumeric(.Text), .Text, 0))
                .SelectionStart = 0
                .SelectionLength = Len(.Text)

            End With


        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Five-decimal mask, matching the other reverse fields. Blank text becomes "0".
    ''' </summary>
    Private Sub txtReverso_Residuo_fp_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtReverso_Residuo_fp.Leave
        Try


            With txtReverso_Residuo_fp
                'verifica se a leitura foi zerada!
                If Len(Trim(.Text)) > 0 Then
                    .Text = VB6.Format(.Text, "#,##0.00000")
                Else
                    .Text = "0"
                End If

            End With


        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Only selects the text. The padding is done in txtZona_Leave.
    ''' </summary>
    Private Sub txtZona_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtZona.Enter
        Try

            txtZona.SelectionStart = 0
            txtZona.SelectionLength = Len(txtZona.Text)

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Text that is truly empty is left untouched. The length is not trimmed, so text of only
    ''' spaces falls through to the numeric test and is cleared. Numeric text is zero-padded to
    ''' three digits, so 7 becomes 007.
    ''' </summary>
    Private Sub txtZona_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtZona.Leave
        Try

            'verifica se està em branco
            If Len(txtZona.Text) < 1 Then Exit Try

            'caso contrarario , trata normalmente
            If IsNumeric(txtZona.Text) Then
                'formata
                txtZona.Text = VB6.Format(txtZona.Text, "000")
            Else
                ' Non-numeric text is cleared instead of being kept.
                txtZona.Text = ""
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Follows the same rules as txtZona_Leave, but pads to two digits, so 5 becomes 05.
    ''' </summary>
    Private Sub txtLivro_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtLivro.Leave
        Try

            'verifica se està em branco
            If Len(txtLivro.Text) < 1 Then Exit Try

            'caso contrarario , trata normalmente
            If IsNumeric(txtLivro.Text) Then
                'formata
                txtLivro.Text = VB6.Format(txtLivro.Text, "00")
            Else
                ' Non-numeric text, including text of only spaces, is cleared.
                txtLivro.Text = ""
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' The buttons are switched off while Grava_Leitura(False) runs, and switched back on
    ''' afterwards.
    ''' </summary>
    Private Sub cmdGravaLeitura_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdGravaLeitura.Click
        Try

            ' Disabling the buttons first keeps any of them from being pressed while the save is
            ' still in progress.
            Call LigDesBotoes(False)
            Call Grava_Leitura(False)
            Call LigDesBotoes(True)

            Exit Try
        Catch ex As Exception
            ' The buttons are switched back on before the error box appears. Without this, a
            ' failed save would leave them disabled.
            LigDesBotoes(True)
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Hands off to lClose. Any exception it raises produces the generic error box instead of
    ''' escaping the click event.
    ''' </summary>
    Private Sub cmdFechar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFechar.Click
        Try

            Call lClose()

            Exit Try
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
