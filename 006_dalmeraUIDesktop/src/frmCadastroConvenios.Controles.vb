' Handles keyboard, focus and button events for the agreement registration form: Enter in the
' description, value and date fields saves, while each account field looks up or searches
' chart-of-accounts entries and shows the result in a paired masked display. For the account
' lookups, five shared Boolean flags are set so that only the one for the active field is True.
' The lookup routine and the search form are called with the same arguments from every field, so
' those flags are the only record of which field started a lookup. In the account fields, KeyDown
' runs before KeyPress: KeyDown does the lookup on Enter, and KeyPress then turns that Enter into
' a Tab. Every handler catches any exception and reports it in a message box naming the routine.
Imports dalmera.BLL

Partial Friend Class frmCadastroConvenios
    Inherits System.Windows.Forms.Form

#Region "Controles Windows Form"

#End Region

    ''' <summary>
    ''' Enter in the description field saves the record directly, so the user need not reach the
    ''' save button.
    ''' </summary>
    Private Sub txtDescricao_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtDescricao.KeyPress
        ' Works on the character code as a Short, in the older KeyAscii style, so the checks below
        ' compare numbers such as 13 for Enter.
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Try
            If KeyAscii = 13 Then
                ' Both code and description must be non-blank after trimming. For example, a code
                ' of "5" with a description of spaces only shows the message instead of saving.
                If Trim(txtCodigo.Text) <> "" And Trim(txtDescricao.Text) <> "" Then
                    Call cmdSalvar_Click(cmdSalvar, New System.EventArgs())
                Else
                    MessageBox.Show("Você precisa digitar a descrição antes de salvar!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End If

            ' KeyAscii is not changed in this handler, so the typed character goes through as it
            ' was. The key is marked handled only when its code was 0.
            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If
        Catch ex As Exception
            ' Err.Description is the Visual Basic Err object's text for the exception just caught.
            ' It is shown with the routine name so the failing handler can be identified.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtDescricao_KeyPress", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Selects the whole current text on focus, so the first keystroke replaces the value instead
    ''' of adding to it. Len of an empty box is 0, which selects nothing.
    ''' </summary>
    Private Sub txtValor_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtValor.Enter
        Try
            txtValor.SelectionStart = 0
            txtValor.SelectionLength = Len(txtValor.Text)
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtValor_Enter", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Uses the same Enter-to-save rule and code-plus-description check as the description field,
    ''' so Enter saves from the value field too.
    ''' </summary>
    Private Sub txtValor_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtValor.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Try
            If KeyAscii = 13 Then
                If Trim(txtCodigo.Text) <> "" And Trim(txtDescricao.Text) <> "" Then
                    Call cmdSalvar_Click(cmdSalvar, New System.EventArgs())
                Else
                    MessageBox.Show("Você precisa digitar a descrição antes de salvar!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End If

            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtValor_KeyPress", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Uses the same Enter-to-save rule as the description and value fields, so Enter on the date
    ''' field also triggers cmdSalvar_Click when code and description are filled.
    ''' </summary>
    Private Sub txtDataNova_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtDataNova.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Try
            If KeyAscii = 13 Then
                If Trim(txtCodigo.Text) <> "" And Trim(txtDescricao.Text) <> "" Then
                    Call cmdSalvar_Click(cmdSalvar, New System.EventArgs())
                Else
                    MessageBox.Show("Você precisa digitar a descrição antes de salvar!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End If

            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtDataNova_KeyPress", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' When focus leaves, the value is rewritten in the Visual Basic named "Standard" numeric
    ''' format, which uses thousands separators and two decimal places.
    ''' </summary>
    Private Sub txtValor_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtValor.Leave
        Try
            ' Only text that is not blank after trimming is formatted. Whitespace-only text is
            ' cleared to an empty string, so Format never receives blanks.
            If Len(Trim(txtValor.Text)) > 0 Then
                txtValor.Text = Format(txtValor.Text, "standard")
            Else
                txtValor.Text = ""
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtValor_Leave", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Selects all of the date text on focus, like txtValor_Enter, so typing a new date replaces
    ''' the old one.
    ''' </summary>
    Private Sub txtDataNova_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDataNova.Enter
        Try
            txtDataNova.SelectionStart = 0
            txtDataNova.SelectionLength = Len(txtDataNova.Text)
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtDataNova_Enter", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtDataNova_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDataNova.Leave
        Try
            ' Non-empty text is assigned back to the box unchanged, and an empty box is left as it
            ' is.
            If Len(txtDataNova.Text) > 0 Then
                txtDataNova.Text = txtDataNova.Text
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: LocalizarContaDeb", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' KeyDown on the collection credit account field handles Enter for a lookup by number,
    ''' clearing of the display, and F3 for a search window.
    ''' </summary>
    Private Sub txtCredArrec_KeyDown(sender As Object, e As KeyEventArgs) Handles txtCredArrec.KeyDown
        Try
            ' Only vresultCreditoArrec is left True, so whatever the lookup or search returns is
            ' tied to this field. These flags are the only thing that tells the five account
            ' fields apart here.
            vresultCreditoAssoc = False
            vresultCreditoNAssoc = False
            vresultCreditoArrec = True
            vresultDebitoArrec = False
            vresultDebitoFat = False
            ' A lookup needs numeric, non-blank text and the Enter key. For example, "12a"
            ' followed by Enter fails IsNumeric and is not blank, so none of the branches runs and
            ' nothing changes.
            If IsNumeric(txtCredArrec.Text) And e.KeyCode = Keys.Enter And Trim(txtCredArrec.Text) <> "" Then
                ' CDbl runs only inside this branch, after IsNumeric has passed, so the conversion
                ' is never tried on non-numeric text.
                Call LocalizarContaDeb(CDbl(txtCredArrec.Text))
            ElseIf Trim(txtCredArrec.Text) = "" And e.KeyCode <> Keys.F3 Then
                mskCCArrecadacao.Text = String.Empty
            ElseIf e.KeyCode = Keys.F3 Then
                ' F3 opens the simple search over PLANO_CONTAS, limited to rows with GRAU = 7 AND
                ' TIPO = 'A' and sorted by ID descending, with this form passed as the caller.
                frmPesquisaSimples.SetParametros("PLANO_CONTAS", "Plano Conta", Me, String.Empty, "GRAU = 7 AND TIPO = 'A'", "ID DESC", String.Empty)
                frmPesquisaSimples.Show()
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtCredArrec_KeyDown", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Same KeyDown logic for the non-associate credit account, with only vresultCreditoNAssoc set
    ''' True. A blank field clears mskCCNaoAssociado.
    ''' </summary>
    Private Sub txtCredNAssoc_KeyDown(sender As Object, e As KeyEventArgs) Handles txtCredNAssoc.KeyDown
        Try
            vresultCreditoAssoc = False
            vresultCreditoNAssoc = True
            vresultCreditoArrec = False
            vresultDebitoArrec = False
            vresultDebitoFat = False
            If IsNumeric(txtCredNAssoc.Text) And e.KeyCode = Keys.Enter And Trim(txtCredNAssoc.Text) <> "" Then
                Call LocalizarContaDeb(CDbl(txtCredNAssoc.Text))
            ElseIf Trim(txtCredNAssoc.Text) = "" And e.KeyCode <> Keys.F3 Then
                mskCCNaoAssociado.Text = String.Empty
            ElseIf e.KeyCode = Keys.F3 Then
                frmPesquisaSimples.SetParametros("PLANO_CONTAS", "Plano Conta", Me, String.Empty, "GRAU = 7 AND TIPO = 'A'", "ID DESC", String.Empty)
                frmPesquisaSimples.Show()
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtCredNAssoc_KeyDown", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Same KeyDown logic for the collection debit account, with only vresultDebitoArrec set True.
    ''' A blank field clears mskCDArrecadacao.
    ''' </summary>
    Private Sub txtDebArrec_KeyDown(sender As Object, e As KeyEventArgs) Handles txtDebArrec.KeyDown
        Try
            vresultCreditoAssoc = False
            vresultCreditoNAssoc = False
            vresultCreditoArrec = False
            vresultDebitoArrec = True
            vresultDebitoFat = False
            If IsNumeric(txtDebArrec.Text) And e.KeyCode = Keys.Enter And Trim(txtDebArrec.Text) <> "" Then
                Call LocalizarContaDeb(CDbl(txtDebArrec.Text))
            ElseIf Trim(txtDebArrec.Text) = "" And e.KeyCode <> Keys.F3 Then
                mskCDArrecadacao.Text = String.Empty
            ElseIf e.KeyCode = Keys.F3 Then
                frmPesquisaSimples.SetParametros("PLANO_CONTAS", "Plano Conta", Me, String.Empty, "GRAU = 7 AND TIPO = 'A'", "ID DESC", String.Empty)
                frmPesquisaSimples.Show()
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtDebArrec_KeyDown", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Same KeyDown logic for the billing debit account, with only vresultDebitoFat set True. A
    ''' blank field clears mskCDFaturamento.
    ''' </summary>
    Private Sub txtDebFat_KeyDown(sender As Object, e As KeyEventArgs) Handles txtDebFat.KeyDown
        Try
            vresultCreditoAssoc = False
            vresultCreditoNAssoc = False
            vresultCreditoArrec = False
            vresultDebitoArrec = False
            vresultDebitoFat = True
            If IsNumeric(txtDebFat.Text) And e.KeyCode = Keys.Enter And Trim(txtDebFat.Text) <> "" Then
                Call LocalizarContaDeb(CDbl(txtDebFat.Text))
            ElseIf Trim(txtDebFat.Text) = "" And e.KeyCode <> Keys.F3 Then
                mskCDFaturamento.Text = String.Empty
            ElseIf e.KeyCode = Keys.F3 Then
                frmPesquisaSimples.SetParametros("PLANO_CONTAS", "Plano Conta", Me, String.Empty, "GRAU = 7 AND TIPO = 'A'", "ID DESC", String.Empty)
                frmPesquisaSimples.Show()
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtDebFat_KeyDown", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' KeyPress in the account code fields turns Enter into a move to the next control and passes
    ''' every other character to SomenteInteger.
    ''' </summary>
    Private Sub txtCredAssoc_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtCredAssoc.KeyPress
        Try
            ' KeyDown has already done any lookup for this Enter by the time KeyPress runs. The
            ' Enter character is replaced before Tab is sent, so it is not inserted into the box.
            If e.KeyChar = Chr(13) Then
                e.KeyChar = ""
                SendKeys.Send("{TAB}")
            Else
                ' The key character, the field itself and False are passed to SomenteInteger. The
                ' other four account fields below use the same call with their own box.
                SomenteInteger(e.KeyChar, txtCredAssoc, False)
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtCredAssoc_KeyPress", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Same Enter-to-Tab handling and character check for the collection credit field.
    ''' </summary>
    Private Sub txtCredArrec_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtCredArrec.KeyPress
        Try
            If e.KeyChar = Chr(13) Then
                e.KeyChar = ""
                SendKeys.Send("{TAB}")
            Else
                SomenteInteger(e.KeyChar, txtCredArrec, False)
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtCredArrec_KeyPress", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Same Enter-to-Tab handling and character check for the non-associate credit field.
    ''' </summary>
    Private Sub txtCredNAssoc_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtCredNAssoc.KeyPress
        Try
            If e.KeyChar = Chr(13) Then
                e.KeyChar = ""
                SendKeys.Send("{TAB}")
            Else
                SomenteInteger(e.KeyChar, txtCredNAssoc, False)
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtCredNAssoc_KeyPress", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Same Enter-to-Tab handling and character check for the collection debit field.
    ''' </summary>
    Private Sub txtDebArrec_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtDebArrec.KeyPress
        Try
            If e.KeyChar = Chr(13) Then
                e.KeyChar = ""
                SendKeys.Send("{TAB}")
            Else
                SomenteInteger(e.KeyChar, txtDebArrec, False)
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtDebArrec_KeyPress", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Same Enter-to-Tab handling and character check for the billing debit field.
    ''' </summary>
    Private Sub txtDebFat_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtDebFat.KeyPress
        Try
            If e.KeyChar = Chr(13) Then
                e.KeyChar = ""
                SendKeys.Send("{TAB}")
            Else
                SomenteInteger(e.KeyChar, txtDebFat, False)
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtDebFat_KeyPress", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Clears the account code and its masked display together, so the pair never shows a code
    ''' without its account or an account without its code.
    ''' </summary>
    Private Sub cmdLimparCredAssoc_Click(sender As Object, e As EventArgs) Handles cmdLimparCredAssoc.Click
        Try
            txtCredAssoc.Text = String.Empty
            mskCCAssociado.Text = String.Empty
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdLimparCredAssoc_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Clears the collection credit code together with mskCCArrecadacao.
    ''' </summary>
    Private Sub cmdLimparCredArrec_Click(sender As Object, e As EventArgs) Handles cmdLimparCredArrec.Click
        Try
            txtCredArrec.Text = String.Empty
            mskCCArrecadacao.Text = String.Empty
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdLimparCredArrec_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Clears the non-associate credit code together with mskCCNaoAssociado.
    ''' </summary>
    Private Sub cmdLimparCredNassoc_Click(sender As Object, e As EventArgs) Handles cmdLimparCredNassoc.Click
        Try
            txtCredNAssoc.Text = String.Empty
            mskCCNaoAssociado.Text = String.Empty
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdLimparCredNassoc_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Clears the collection debit code together with mskCDArrecadacao.
    ''' </summary>
    Private Sub cmdLimparDebArrec_Click(sender As Object, e As EventArgs) Handles cmdLimparDebArrec.Click
        Try
            txtDebArrec.Text = String.Empty
            mskCDArrecadacao.Text = String.Empty
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdLimparDebArrec_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Clears the billing debit code together with mskCDFaturamento.
    ''' </summary>
    Private Sub cmdLimparDebFat_Click(sender As Object, e As EventArgs) Handles cmdLimparDebFat.Click
        Try
            txtDebFat.Text = String.Empty
            mskCDFaturamento.Text = String.Empty
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdLimparDebFat_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' The search button opens the same PLANO_CONTAS search as F3, with no key or text checks. The
    ''' flags are still set first so that only this field's flag is True when the search form opens.
    ''' </summary>
    Private Sub cmdLoccredAssoc_Click(sender As Object, e As EventArgs) Handles cmdLoccredAssoc.Click
        Try
            ' vresultCreditoAssoc is set only by this button in this file, because txtCredAssoc
            ' has no KeyDown handler here.
            vresultCreditoAssoc = True
            vresultCreditoNAssoc = False
            vresultCreditoArrec = False
            vresultDebitoArrec = False
            vresultDebitoFat = False
            frmPesquisaSimples.SetParametros("PLANO_CONTAS", "Plano Conta", Me, String.Empty, "GRAU = 7 AND TIPO = 'A'", "ID DESC", String.Empty)
            frmPesquisaSimples.Show()
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdLoccredAssoc_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Search button for the collection credit account. It sets the same flag as F3 in
    ''' txtCredArrec_KeyDown.
    ''' </summary>
    Private Sub cmdLoccredArrec_Click(sender As Object, e As EventArgs) Handles cmdLoccredArrec.Click
        Try
            vresultCreditoAssoc = False
            vresultCreditoNAssoc = False
            vresultCreditoArrec = True
            vresultDebitoArrec = False
            vresultDebitoFat = False
            frmPesquisaSimples.SetParametros("PLANO_CONTAS", "Plano Conta", Me, String.Empty, "GRAU = 7 AND TIPO = 'A'", "ID DESC", String.Empty)
            frmPesquisaSimples.Show()
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdLoccredArrec_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Search button for the non-associate credit account. It sets the same flag as F3 in
    ''' txtCredNAssoc_KeyDown.
    ''' </summary>
    Private Sub cmdLoccredNassoc_Click(sender As Object, e As EventArgs) Handles cmdLoccredNassoc.Click
        Try
            vresultCreditoAssoc = False
            vresultCreditoNAssoc = True
            vresultCreditoArrec = False
            vresultDebitoArrec = False
            vresultDebitoFat = False
            frmPesquisaSimples.SetParametros("PLANO_CONTAS", "Plano Conta", Me, String.Empty, "GRAU = 7 AND TIPO = 'A'", "ID DESC", String.Empty)
            frmPesquisaSimples.Show()
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdLoccredNassoc_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Search button for the collection debit account. It sets the same flag as F3 in
    ''' txtDebArrec_KeyDown.
    ''' </summary>
    Private Sub cmdLocDebArrec_Click(sender As Object, e As EventArgs) Handles cmdLocDebArrec.Click
        Try
            vresultCreditoAssoc = False
            vresultCreditoNAssoc = False
            vresultCreditoArrec = False
            vresultDebitoArrec = True
            vresultDebitoFat = False
            frmPesquisaSimples.SetParametros("PLANO_CONTAS", "Plano Conta", Me, String.Empty, "GRAU = 7 AND TIPO = 'A'", "ID DESC", String.Empty)
            frmPesquisaSimples.Show()
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdLocDebArrec_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
