' Normalizes and checks the form's reading fields as focus moves through them. Numeric boxes
' become a bare, fully selected number on Enter. On Leave they are regrouped with a fixed number
' of decimals, and blank text becomes "0". Date boxes select their text on Enter and, except
' txtDt_Apresenta, pass through FormataData on Leave. The due-date and next-reading boxes refuse
' entry until the dates they depend on are filled, then warn about the intervals between them.
' Each non-empty handler catches any exception and shows the same generic error box instead of
' letting it propagate.
Option Strict Off
Option Explicit On
Imports dalmera.Domain
Imports dalmera.BLL.Faturamento
Imports System.Windows.Forms
Imports Microsoft.VisualBasic.Compatibility
Partial Public Class frmFatGrupoA
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Nonblank text goes through VB6.Format with "#,##0.00000", so under a comma-decimal culture
    ''' "1234,5" becomes "1.234,50000".
    ''' </summary>
    Private Sub txtdem_exc_fp_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDem_Exc_FP.Leave
        Try
            With txtDem_Exc_FP
                ' Trim makes whitespace-only entries count as empty, so "   " is stored as "0"
                ' rather than being formatted.
                If Len(Trim(.Text)) > 0 Then
                    .Text = VB6.Format(.Text, "#,##0.00000")
                Else
                    ' A bare "0" without decimals; the next Enter turns it back into 0 either way.
                    .Text = "0"
                End If
            End With
        Catch excp As Exception
            ' The exception is swallowed here, and the box keeps whatever text it had before the
            ' failing step.
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Strips formatting so the user edits a raw number. IsNumeric accepts the grouped text written
    ''' by the Leave handler, CDbl parses it, and the Double is converted back to text implicitly
    ''' because Option Strict is Off. Under a comma-decimal culture "1.234,50000" becomes "1234,5";
    ''' non-numeric text becomes "0".
    ''' </summary>
    Private Sub txtDem_Exc_Ponta_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDem_Exc_Ponta.Enter
        Try
            With txtDem_Exc_Ponta
                ' IIf evaluates both branches, which is harmless here because both are plain
                ' values; CDbl only ever sees text IsNumeric accepted or the literal 0.
                .Text = CDbl(IIf(IsNumeric(.Text) = True, .Text, 0))
                .SelectionStart = 0
                ' Selecting the whole converted text means typing replaces the value instead of
                ' appending to it.
                .SelectionLength = Len(.Text)
            End With
        Catch excp As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Same blank-to-zero and five-decimal rule as the txtDem_Exc_FP Leave handler.
    ''' </summary>
    Private Sub txtdem_exc_ponta_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDem_Exc_Ponta.Leave
        Try
            With txtDem_Exc_Ponta
                If Len(Trim(.Text)) > 0 Then
                    .Text = VB6.Format(.Text, "#,##0.00000")
                Else
                    .Text = "0"
                End If
            End With
        Catch excp As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Same raw-number conversion and full selection as txtDem_Exc_Ponta on Enter.
    ''' </summary>
    Private Sub txtDemanda_FP_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDemanda_FP.Enter
        Try
            With txtDemanda_FP
                .Text = CDbl(IIf(IsNumeric(.Text) = True, .Text, 0))
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With
        Catch excp As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Five-decimal grouped text on exit, "0" when blank.
    ''' </summary>
    Private Sub txtDemanda_fp_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDemanda_FP.Leave
        Try
            With txtDemanda_FP
                If Len(Trim(.Text)) > 0 Then
                    .Text = VB6.Format(.Text, "#,##0.00000")
                Else
                    .Text = "0"
                End If
            End With
        Catch excp As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Same Enter conversion as the other demand boxes.
    ''' </summary>
    Private Sub txtDemanda_p_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDemanda_p.Enter
        Try
            With txtDemanda_p
                .Text = CDbl(IIf(IsNumeric(.Text) = True, .Text, 0))
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With
        Catch excp As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Same Leave formatting as the other demand boxes.
    ''' </summary>
    Private Sub txtDemanda_p_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDemanda_p.Leave
        Try
            With txtDemanda_p
                If Len(Trim(.Text)) > 0 Then
                    .Text = VB6.Format(.Text, "#,##0.00000")
                Else
                    .Text = "0"
                End If
            End With
        Catch excp As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Only selects the text, so a newly typed date overwrites the old one; no numeric conversion
    ''' is done for date boxes.
    ''' </summary>
    Private Sub txtDt_Apresenta_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDt_Apresenta.Enter
        Try
            txtDt_Apresenta.SelectionStart = 0
            txtDt_Apresenta.SelectionLength = Len(txtDt_Apresenta.Text)
        Catch excp As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Unlike the other date boxes, leaving this one runs nothing, so its text stays exactly as
    ''' typed when txtDt_Prox_Leit_Enter later reads it with CDate.
    ''' </summary>
    Private Sub txtDt_Apresenta_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDt_Apresenta.Leave
    End Sub

    ''' <summary>
    ''' Selects the text and then calls HabilitaGuias on every entry into this box.
    ''' </summary>
    Private Sub txtDt_Faturamento_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDt_Faturamento.Enter
        Try
            txtDt_Faturamento.SelectionStart = 0
            txtDt_Faturamento.SelectionLength = Len(txtDt_Faturamento.Text)
            ' An exception thrown by HabilitaGuias ends in the generic error box below; the
            ' selection set above stays in place.
            Call HabilitaGuias()
        Catch excp As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtDt_Faturamento_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDt_Faturamento.Leave
        Try
            ' FormataData receives the control itself plus the argument 2, and its return value
            ' replaces the text; each date box that reformats on Leave uses this same call.
            txtDt_Faturamento.Text = FormataData(txtDt_Faturamento, 2)
        Catch excp As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Selection only, as with the other date boxes.
    ''' </summary>
    Private Sub txtDt_Leit_Anterior_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDt_Leit_Anterior.Enter
        Try
            txtDt_Leit_Anterior.SelectionStart = 0
            txtDt_Leit_Anterior.SelectionLength = Len(txtDt_Leit_Anterior.Text)
        Catch excp As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Reformatted through FormataData before txtDt_Vencto_Enter reads it with CDate.
    ''' </summary>
    Private Sub txtDt_Leit_Anterior_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDt_Leit_Anterior.Leave
        Try
            txtDt_Leit_Anterior.Text = FormataData(txtDt_Leit_Anterior, 2)
        Catch excp As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Selection only; this date is checked first when the due-date box is entered.
    ''' </summary>
    Private Sub txtDt_Leit_Atual_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDt_Leit_Atual.Enter
        Try
            txtDt_Leit_Atual.SelectionStart = 0
            txtDt_Leit_Atual.SelectionLength = Len(txtDt_Leit_Atual.Text)
        Catch excp As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Same FormataData call with 2 as the other date boxes.
    ''' </summary>
    Private Sub txtDt_Leit_Atual_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDt_Leit_Atual.Leave
        Try
            txtDt_Leit_Atual.Text = FormataData(txtDt_Leit_Atual, 2)
        Catch excp As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Demands the presentation date, then the due date, before comparing them. The selection is
    ''' set first, so it remains even when the handler exits early.
    ''' </summary>
    Private Sub txtDt_Prox_Leit_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDt_Prox_Leit.Enter
        Try
            txtDt_Prox_Leit.SelectionStart = 0
            txtDt_Prox_Leit.SelectionLength = Len(txtDt_Prox_Leit.Text)

            ' On the first missing date the user is sent back to that box and the remaining checks
            ' are skipped. They run again only on the next entry here.
            If Len(Trim(txtDt_Apresenta.Text)) = 0 Then
                MessageBox.Show("É necessário informar uma Data de Apresentação!", "Inromação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                txtDt_Apresenta.Focus()
                ' DoEvents processes pending window messages, such as those from the focus change,
                ' before the handler returns.
                Application.DoEvents()
                Exit Sub
            End If

            ' Checked only after the presentation date is present, so the user is led through the
            ' dates in that order.
            If Len(Trim(txtDt_Vencto.Text)) = 0 Then
                MessageBox.Show("É necessário informar uma Data de Vencimento!", "Inromação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                txtDt_Vencto.Focus()
                Application.DoEvents()
                Exit Sub
            End If

            ' Only the first two characters of istrClasse are compared. A class starting with 62,
            ' 63 or 64 gets the ten-day threshold; any other value, including an empty one, gets
            ' five days.
            If Mid(istrClasse, 1, 2) = "62" Or Mid(istrClasse, 1, 2) = "63" Or Mid(istrClasse, 1, 2) = "64" Then
                ' Subtracting the OADate values gives the day difference, and wrapping both sides
                ' in FromOADate keeps the comparison in day counts. If the due date is on the 15th
                ' and the presentation on the 8th, the difference is 7, which warns here but would
                ' not warn in the five-day branch. A due date before presentation gives a negative
                ' difference and always warns. Unparseable text makes CDate throw and lands in the
                ' generic error box.
                If System.Date.FromOADate(CDate(txtDt_Vencto.Text).ToOADate - CDate(txtDt_Apresenta.Text).ToOADate) < System.Date.FromOADate(10) Then
                    MessageBox.Show("Atenção! Data de vencimento inferior a dez dias da apresentação!", "Inromação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            Else
                ' A gap of exactly five days gives 5, which is not less than 5, so no warning is
                ' shown.
                If System.Date.FromOADate(CDate(txtDt_Vencto.Text).ToOADate - CDate(txtDt_Apresenta.Text).ToOADate) < System.Date.FromOADate(5) Then
                    MessageBox.Show("Atenção! Data de vencimento inferior a cinco dias da apresentação!", "Inromação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End If

        Catch excp As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Same FormataData call as the other date boxes.
    ''' </summary>
    Private Sub txtDt_Prox_Leit_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDt_Prox_Leit.Leave
        Try
            txtDt_Prox_Leit.Text = FormataData(txtDt_Prox_Leit, 2)
        Catch excp As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Requires the current and then the previous reading date before the due date can be edited,
    ''' then warns about the reading period. Like txtDt_Prox_Leit, the check runs when the box is
    ''' entered, not when it is left.
    ''' </summary>
    Private Sub txtDt_Vencto_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDt_Vencto.Enter
        Try
            txtDt_Vencto.SelectionStart = 0
            txtDt_Vencto.SelectionLength = Len(txtDt_Vencto.Text)

            ' The current reading date is demanded before the previous one, so the user is sent to
            ' whichever is missing first, in that order.
            If Len(Trim(txtDt_Leit_Atual.Text)) = 0 Then
                MessageBox.Show("É necessário informar a Data de Leitura Atual!", "Inromação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                txtDt_Leit_Atual.Focus()
                ' Exiting here skips the period check until the next entry into this box.
                Application.DoEvents()
                Exit Sub
            End If

            If Len(Trim(txtDt_Leit_Anterior.Text)) = 0 Then
                MessageBox.Show("É necessário informar a Data de Leitura Anterior!", "Inromação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                txtDt_Leit_Anterior.Focus()
                Application.DoEvents()
                Exit Sub
            End If

            ' The span is the current minus the previous reading date; spans from 27 to 33
            ' inclusive pass silently. From the 1st to the 31st of a month gives 30 and no
            ' message, a 35-day span exceeds 33, and a 25-day span triggers the under-27 message.
            ' The two tests are exclusive, so at most one warning appears.
            If (System.Date.FromOADate(CDate(txtDt_Leit_Atual.Text).ToOADate - CDate(txtDt_Leit_Anterior.Text).ToOADate) > System.Date.FromOADate(33)) Then
                MessageBox.Show("Atenção! Período de leitura superior a 33 dias!", "Inromação", MessageBoxButtons.OK, MessageBoxIcon.Information)
            ElseIf (System.Date.FromOADate(CDate(txtDt_Leit_Atual.Text).ToOADate - CDate(txtDt_Leit_Anterior.Text).ToOADate) < System.Date.FromOADate(27)) Then
                MessageBox.Show("Atenção! Período de leitura inferior a 27 dias!", "Inromação", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

        Catch excp As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Formatting happens on exit, after the reading-date checks above have already run on entry.
    ''' </summary>
    Private Sub txtDt_Vencto_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDt_Vencto.Leave
        Try
            txtDt_Vencto.Text = FormataData(txtDt_Vencto, 2)
        Catch excp As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Same raw-number conversion on Enter as the demand boxes.
    ''' </summary>
    Private Sub txtKvarh_FP_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtKvarh_FP.Enter
        Try
            With txtKvarh_FP
                .Text = CDbl(IIf(IsNumeric(.Text) = True, .Text, 0))
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With
        Catch excp As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Five decimals, like the demand boxes; blank becomes "0".
    ''' </summary>
    Private Sub txtkvarh_fp_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtKvarh_FP.Leave
        Try
            With txtKvarh_FP
                If Len(Trim(.Text)) > 0 Then
                    .Text = VB6.Format(.Text, "#,##0.00000")
                Else
                    .Text = "0"
                End If
            End With
        Catch excp As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Same Enter conversion as txtKvarh_FP.
    ''' </summary>
    Private Sub txtKvarh_P_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtKvarh_P.Enter
        Try
            With txtKvarh_P
                .Text = CDbl(IIf(IsNumeric(.Text) = True, .Text, 0))
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With
        Catch excp As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Same Leave rule as txtKvarh_FP.
    ''' </summary>
    Private Sub txtkvarh_p_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtKvarh_P.Leave
        Try
            With txtKvarh_P
                If Len(Trim(.Text)) > 0 Then
                    .Text = VB6.Format(.Text, "#,##0.00000")
                Else
                    .Text = "0"
                End If
            End With
        Catch excp As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Same Enter conversion as the other numeric boxes.
    ''' </summary>
    Private Sub txtLeit_Consumo_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtLeit_Consumo.Enter
        Try
            With txtLeit_Consumo
                .Text = CDbl(IIf(IsNumeric(.Text) = True, .Text, 0))
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With
        Catch excp As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Same blank-to-zero rule as the other numeric boxes, but with a different decimal count.
    ''' </summary>
    Private Sub txtLeit_Consumo_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtLeit_Consumo.Leave
        Try
            With txtLeit_Consumo
                If Len(Trim(.Text)) > 0 Then
                    ' Consumption keeps two decimals, not the five used by the demand and kvarh
                    ' boxes: "1234,5" becomes "1.234,50" under a comma-decimal culture.
                    .Text = VB6.Format(.Text, "#,##0.00")
                Else
                    .Text = "0"
                End If
            End With
        Catch excp As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Same Enter conversion and full selection as the other numeric boxes.
    ''' </summary>
    Private Sub txtLeit_Demanda_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtLeit_Demanda.Enter
        Try
            With txtLeit_Demanda
                .Text = CDbl(IIf(IsNumeric(.Text) = True, .Text, 0))
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With
        Catch excp As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
