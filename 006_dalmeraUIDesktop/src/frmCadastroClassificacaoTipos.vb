' Windows Forms screen for maintaining classification-type records in the atend_com_cla_det table.
' Each record belongs to a classification group and carries four deadlines in hours, a
' business-hours flag, a severity level, a set of situation letters and four measurement flags.
' SetaCodigo reads a record through repositorioAtendComClaDet and fills the controls, and lInsert
' and lUpdate read the controls back into an entidadeAtendComClaDet for the same repository. The
' vNew flag, set by lNew and cleared by SetaCodigo, decides together with txtId ("0" when nothing
' is stored) whether Salvar inserts or updates. Per-control handlers restrict the numeric boxes
' and keep at least one situation box checked, and SetaParametros disables a calling form that
' FormClosed enables again.
Imports dalmera.BLL
Imports dalmera.ENTIDADE
Imports dalmera.BLL.Repositorio
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Friend Class frmCadastroClassificacaoTipos

    ''' <summary>
    ''' Holds the last MessageBox answer as its DialogResult number. 6 is Yes, 7 is No and 2 is
    ''' Cancel, as compared in cmdExcluir_Click.
    ''' </summary>
    Dim vResp As Short
    ''' <summary>
    ''' True only between lNew and the next detail load by SetaCodigo. cmdSalvar_Click inserts while
    ''' it is True and updates while it is False. It starts False, because Load calls lClear and not
    ''' lNew.
    ''' </summary>
    Dim vNew As Boolean
#Region "Controles Infra"

    ''' <summary>
    ''' Opening the form and a successful deletion both come here, so each leaves the screen in
    ''' lClear's blank state with ID "0".
    ''' </summary>
    Private Sub frmCadClassificacaoTipos_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Try

            lClear()

        Catch ex As Exception
            ' Each event handler ends in this same generic message, so the exception itself is
            ' neither shown nor kept.
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub txtDescricao_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDescricao.Enter
        Try

            Dim txt As TextBox = txtDescricao
            ' Selecting the whole text on entry lets typing replace the description instead of
            ' being added to it.
            txt.SelectionStart = 0
            txt.SelectionLength = Len(txt.Text)
            txt = Nothing

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtDescricao_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDescricao.Leave
        Try

            Dim txt As TextBox = txtDescricao
            ' Descriptions are kept in upper case. lInsert and lUpdate read this box after Leave
            ' has run, so the upper-case text is what gets stored.
            txt.Text = UCase(txt.Text)
            txt = Nothing

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtIdAtendComClaGru_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtIdAtendComClaGru.Enter
        Try
            Dim txt As TextBox = txtIdAtendComClaGru

            ' Removes any dots before selecting the text, so the box holds a plain number while it
            ' is edited.
            txt.Text = Replace(txt.Text, ".", "")

            txt.SelectionStart = 0
            txt.SelectionLength = Len(txt.Text)
            txt = Nothing

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtIdAtendComClaGru_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtIdAtendComClaGru.Leave
        Try
            Dim txt As TextBox = txtIdAtendComClaGru


            ' A numeric group ID is looked up through SetaCodigo, which fills the group
            ' description. An ID of 0 makes SetaCodigo return without a lookup, so the description
            ' stays as it was. Non-numeric text, including an empty box, clears the description.
            ' An ID too large for Integer makes CInt throw, which ends in the generic error
            ' message.
            If IsNumeric(txt.Text) Then
                Call SetaCodigo("atend_com_cla_gru", CInt(txt.Text))
                txt.Text = IIf(Len(txt.Text) = 0, 0, txt.Text)
            Else
                txtDsAtendComClaGru.Text = String.Empty
            End If

            txt = Nothing

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtIdAtendComClaGru_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtIdAtendComClaGru.KeyPress
        ' Asc gives the character code as a Short, so the filter below compares plain character
        ' codes.
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Try

            ' Enter (13) goes to TabEnter. Backspace (8) and the digits 48 to 57 pass through. Any
            ' other key becomes 0, which marks the event handled so that the box never receives
            ' it. For example, 'a' is dropped and '7' is kept.
            If KeyAscii = 13 Then
                TabEnter(KeyAscii, eventArgs)
            ElseIf Not KeyAscii = 8 And (KeyAscii < 48 Or KeyAscii > 57) Then
                KeyAscii = 0
            End If
            ' KeyAscii is written back to KeyChar, so the box receives whatever code is left after
            ' TabEnter or the filter.
            eventArgs.KeyChar = Chr(KeyAscii)

            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtPrazoHorasUrbano_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtPrazoHorasUrbano.Enter
        Try
            Dim txt As TextBox = txtPrazoHorasUrbano

            ' Removes the grouping dots that the Leave handler adds, so "1.234,50" becomes
            ' "1234,50" for editing, and then selects all of it.
            txt.Text = Replace(txt.Text, ".", "")

            txt.SelectionStart = 0
            txt.SelectionLength = Len(txt.Text)
            txt = Nothing

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtPrazoHorasUrbano_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtPrazoHorasUrbano.Leave
        Try
            Dim txt As TextBox = txtPrazoHorasUrbano

            ' Reformats a numeric entry to two decimals with digit grouping. Where the current
            ' culture uses a comma for decimals, "1234,5" leaves the box as "1.234,50".
            ' Non-numeric text, including an empty box, stays as typed, and lInsert or lUpdate
            ' later turn an empty box into 0.
            If IsNumeric(txt.Text) Then
                txt.Text = VB6.Format(IIf(Len(txt.Text) = 0, 0, txt.Text), "#,##0.00")
            End If

            txt = Nothing

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtPrazoHorasUrbano_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtPrazoHorasUrbano.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Try

            ' This filter matches the group ID's filter and also allows one decimal separator.
            ' Typing 1, 2, '.' and 5 gives "12,5", and a second '.' is then discarded.
            If KeyAscii = 13 Then
                TabEnter(KeyAscii, eventArgs)
            ElseIf Not KeyAscii = 8 And (KeyAscii < 48 Or KeyAscii > 57) Then
                ' The dot key is turned into a comma, which is the separator that lClear's "0,00"
                ' defaults and the Leave formatting use.
                If KeyAscii = 46 Then
                    KeyAscii = 44
                End If

                If Not KeyAscii = 44 Then
                    KeyAscii = 0
                Else
                    ' Only one comma is allowed. A new comma is dropped whenever the current text
                    ' already contains one, and this holds even when that comma is selected for
                    ' replacement.
                    If InStr(1, Me.txtPrazoHorasUrbano.Text, ",") > 0 Then
                        KeyAscii = 0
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

    Private Sub txtPrazoHorasNaoUrbano_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtPrazoHorasNaoUrbano.Enter
        Try
            Dim txt As TextBox = txtPrazoHorasNaoUrbano

            ' Like the urban deadline box, this strips the grouping dots added on Leave and then
            ' selects the text for editing.
            txt.Text = Replace(txt.Text, ".", "")

            txt.SelectionStart = 0
            txt.SelectionLength = Len(txt.Text)
            txt = Nothing

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtPrazoHorasNaoUrbano_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtPrazoHorasNaoUrbano.Leave
        Try
            Dim txt As TextBox = txtPrazoHorasNaoUrbano

            If IsNumeric(txt.Text) Then
                ' Uses the same two-decimal, grouped format as the urban deadline, and leaves
                ' non-numeric or empty text as typed.
                txt.Text = VB6.Format(IIf(Len(txt.Text) = 0, 0, txt.Text), "#,##0.00")
            End If

            txt = Nothing

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtPrazoHorasNaoUrbano_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtPrazoHorasNaoUrbano.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Try
            ' Uses the same digits-plus-one-comma filter as the urban deadline box, checked
            ' against this box's own text.
            If KeyAscii = 13 Then
                TabEnter(KeyAscii, eventArgs)
            ElseIf Not KeyAscii = 8 And (KeyAscii < 48 Or KeyAscii > 57) Then
                If KeyAscii = 46 Then
                    KeyAscii = 44
                End If

                If Not KeyAscii = 44 Then
                    KeyAscii = 0
                Else
                    If InStr(1, Me.txtPrazoHorasNaoUrbano.Text, ",") > 0 Then
                        KeyAscii = 0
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

    Private Sub txtPrazoHorasUrgenteUrbano_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtPrazoHorasUrgenteUrbano.Enter
        Try
            Dim txt As TextBox = txtPrazoHorasUrgenteUrbano

            ' Strips grouping dots for editing, as in the other deadline boxes.
            txt.Text = Replace(txt.Text, ".", "")

            txt.SelectionStart = 0
            txt.SelectionLength = Len(txt.Text)
            txt = Nothing

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtPrazoHorasUrgenteUrbano_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtPrazoHorasUrgenteUrbano.Leave
        Try
            Dim txt As TextBox = txtPrazoHorasUrgenteUrbano

            If IsNumeric(txt.Text) Then
                ' Uses the same "#,##0.00" formatting rule as the other deadline boxes.
                txt.Text = VB6.Format(IIf(Len(txt.Text) = 0, 0, txt.Text), "#,##0.00")
            End If

            txt = Nothing

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtPrazoHorasUrgenteUrbano_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtPrazoHorasUrgenteUrbano.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Try
            ' Uses the same digits-plus-one-comma filter, checked against the urgent urban box's
            ' text.
            If KeyAscii = 13 Then
                TabEnter(KeyAscii, eventArgs)
            ElseIf Not KeyAscii = 8 And (KeyAscii < 48 Or KeyAscii > 57) Then
                If KeyAscii = 46 Then
                    KeyAscii = 44
                End If

                If Not KeyAscii = 44 Then
                    KeyAscii = 0
                Else
                    If InStr(1, Me.txtPrazoHorasUrgenteUrbano.Text, ",") > 0 Then
                        KeyAscii = 0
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

    Private Sub txtPrazoHorasUrgenteNaoUrbano_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtPrazoHorasUrgenteNaoUrbano.Enter
        Try
            Dim txt As TextBox = txtPrazoHorasUrgenteNaoUrbano

            ' Strips grouping dots for editing, as in the other deadline boxes.
            txt.Text = Replace(txt.Text, ".", "")

            txt.SelectionStart = 0
            txt.SelectionLength = Len(txt.Text)
            txt = Nothing

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtPrazoHorasUrgenteNaoUrbano_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtPrazoHorasUrgenteNaoUrbano.Leave
        Try
            Dim txt As TextBox = txtPrazoHorasUrgenteNaoUrbano

            If IsNumeric(txt.Text) Then
                ' Uses the same "#,##0.00" formatting rule as the other deadline boxes.
                txt.Text = VB6.Format(IIf(Len(txt.Text) = 0, 0, txt.Text), "#,##0.00")
            End If

            txt = Nothing

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtPrazoHorasUrgenteNaoUrbano_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtPrazoHorasUrgenteNaoUrbano.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Try
            ' Uses the same digits-plus-one-comma filter, checked against the urgent non-urban
            ' box's text.
            If KeyAscii = 13 Then
                TabEnter(KeyAscii, eventArgs)
            ElseIf Not KeyAscii = 8 And (KeyAscii < 48 Or KeyAscii > 57) Then
                If KeyAscii = 46 Then
                    KeyAscii = 44
                End If

                If Not KeyAscii = 44 Then
                    KeyAscii = 0
                Else
                    If InStr(1, Me.txtPrazoHorasUrgenteNaoUrbano.Text, ",") > 0 Then
                        KeyAscii = 0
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

    Private Sub chkSituacaoCortado_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkSituacaoCortado.CheckStateChanged
        Try

            ' Runs on every change to this box. If the other four situation boxes are all
            ' unchecked, it forces this one back to Checked, so at least one situation always
            ' stays selected. For example, with only Cortado checked, unchecking it checks it
            ' again at once, but with Ligado also checked, Cortado can be cleared.
            If Me.chkSituacaoDesligado.CheckState = System.Windows.Forms.CheckState.Unchecked _
                And Me.chkSituacaoLigado.CheckState = System.Windows.Forms.CheckState.Unchecked _
                And Me.chkSituacaoDesativado.CheckState = System.Windows.Forms.CheckState.Unchecked _
                And Me.chkSituacaoNaoLigado.CheckState = System.Windows.Forms.CheckState.Unchecked _
                Then chkSituacaoCortado.CheckState = System.Windows.Forms.CheckState.Checked

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub chkSituacaoDesativado_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkSituacaoDesativado.CheckStateChanged
        Try

            ' Uses the same at-least-one rule as Cortado: Desativado is re-checked when the other
            ' four are unchecked.
            If Me.chkSituacaoDesligado.CheckState = System.Windows.Forms.CheckState.Unchecked _
                And Me.chkSituacaoLigado.CheckState = System.Windows.Forms.CheckState.Unchecked _
                And Me.chkSituacaoCortado.CheckState = System.Windows.Forms.CheckState.Unchecked _
                And Me.chkSituacaoNaoLigado.CheckState = System.Windows.Forms.CheckState.Unchecked _
                Then chkSituacaoDesativado.CheckState = System.Windows.Forms.CheckState.Checked

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub chkSituacaoDesligado_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkSituacaoDesligado.CheckStateChanged
        Try

            ' Uses the same at-least-one rule: Desligado is re-checked when the other four are
            ' unchecked.
            If Me.chkSituacaoCortado.CheckState = System.Windows.Forms.CheckState.Unchecked _
                And Me.chkSituacaoLigado.CheckState = System.Windows.Forms.CheckState.Unchecked _
                And Me.chkSituacaoDesativado.CheckState = System.Windows.Forms.CheckState.Unchecked _
                And Me.chkSituacaoNaoLigado.CheckState = System.Windows.Forms.CheckState.Unchecked _
                Then chkSituacaoDesligado.CheckState = System.Windows.Forms.CheckState.Checked

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub chkSituacaoLigado_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkSituacaoLigado.CheckStateChanged
        Try

            ' Uses the same at-least-one rule: Ligado is re-checked when the other four are
            ' unchecked.
            If Me.chkSituacaoCortado.CheckState = System.Windows.Forms.CheckState.Unchecked _
                And Me.chkSituacaoDesligado.CheckState = System.Windows.Forms.CheckState.Unchecked _
                And Me.chkSituacaoDesativado.CheckState = System.Windows.Forms.CheckState.Unchecked _
                And Me.chkSituacaoNaoLigado.CheckState = System.Windows.Forms.CheckState.Unchecked _
                Then chkSituacaoLigado.CheckState = System.Windows.Forms.CheckState.Checked

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub chkSituacaoNaoLigado_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkSituacaoNaoLigado.CheckStateChanged
        Try

            ' Uses the same at-least-one rule. SetaCodigo sets NaoLigado last, so this handler is
            ' the one that acts when a loaded rule has no letters.
            If Me.chkSituacaoDesligado.CheckState = System.Windows.Forms.CheckState.Unchecked _
                And Me.chkSituacaoLigado.CheckState = System.Windows.Forms.CheckState.Unchecked _
                And Me.chkSituacaoCortado.CheckState = System.Windows.Forms.CheckState.Unchecked _
                And Me.chkSituacaoDesativado.CheckState = System.Windows.Forms.CheckState.Unchecked _
                Then chkSituacaoNaoLigado.CheckState = System.Windows.Forms.CheckState.Checked

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdLocalizar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdLocalizar.Click
        Try
            ' Opens the shared locator over atend_com_cla_det with this form as an argument,
            ' sorted by group and then by ID.
            Call frmLocalizadorGeral.SetParametros("atend_com_cla_det", "Classificação Tipos", Me, "ORDER BY `idatend_com_cla_gru` ASC, `id` ASC ")
            frmLocalizadorGeral.Show()

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdLocalizarAtendComClaGru_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdLocalizarAtendComClaGru.Click
        Try
            ' Opens the same locator over the group table, with an empty ordering clause.
            Call frmLocalizadorGeral.SetParametros("atend_com_cla_gru", "Classificação Grupos", Me, "")
            frmLocalizadorGeral.Show()

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdFechar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFechar.Click
        Try
            ' Closing goes through lClose, and FormClosed then enables the calling form again.
            Call lClose()

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdExcluir_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdExcluir.Click
        ' Only the ID and group ID of this entity are filled. The same object is used for the
        ' delete and, if that fails, for the deactivation.
        Dim objAtendComClaDet As entidadeAtendComClaDet = New entidadeAtendComClaDet

        Try
            ' An ID of "0" means no stored record is on screen, so nothing happens. Trim makes
            ' padded text such as " 0 " count as unsaved too.
            If Trim(txtId.Text) <> "0" Then
                Me.vResp = MessageBox.Show("Esta operação não possui retorno!" & vbCrLf & vbCrLf & "Tem certeza de que deseja excluir este registro?", "Confirmação de Exclusão", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)

                ' 6 is DialogResult.Yes. No (7) matches neither branch and does nothing, just like
                ' Cancel.
                If Me.vResp = 6 Then
                    objAtendComClaDet.ID = Convert.ToInt32(txtId.Text)
                    objAtendComClaDet.IDATEND_COM_CLA_GRU = Convert.ToInt32(txtIdAtendComClaGru.Text)

                    ' lDelete turns any repository exception into False, so every failed delete
                    ' leads to the offer to deactivate the record.
                    If Not lDelete(objAtendComClaDet) Then

                        MessageBox.Show("Classificação de Tipos não pode ser excluído!", "Confirmação de Exclusão", MessageBoxButtons.OK, MessageBoxIcon.Information)

                        Me.vResp = MessageBox.Show("Esta operação não possui retorno!" & vbCrLf & vbCrLf & "Tem certeza de que deseja desativar este registro?", "Confirmação de Exclusão", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                        If Me.vResp = 6 Then

                            ' Update_1 receives the same entity with the ID and group. On success
                            ' the record is reloaded through SetaCodigo, so the situation label
                            ' shows what was stored.
                            If Not lUpdate_1(objAtendComClaDet) Then
                                MessageBox.Show("Classificação de Tipos não pode ser alterado!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Exit Sub

                            Else
                                MessageBox.Show("Classificação de Tipos alterado com sucesso!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Call SetaCodigo("atend_com_cla_det", CInt(txtId.Text), CInt(txtIdAtendComClaGru.Text))
                            End If

                        ElseIf Me.vResp = 2 Then
                            Exit Sub
                        End If
                    Else
                        MessageBox.Show("Classificação de Tipos excluído com sucesso!", "Confirmação de Exclusão", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        ' Reuses the Load handler to blank the form, because the deleted record
                        ' can no longer be shown.
                        Call frmCadClassificacaoTipos_Load(Me, New System.EventArgs())
                    End If
                ElseIf Me.vResp = 2 Then
                    Exit Sub
                End If
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdSalvar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSalvar.Click
        Dim objAtendComClaDet As entidadeAtendComClaDet = New entidadeAtendComClaDet
        Dim objRepositorioAtendComClaDet As repositorioAtendComClaDet = New repositorioAtendComClaDet

        Try
            ' An insert needs vNew True, which only lNew sets, and txtId "0". An update needs vNew
            ' False and a nonzero txtId. Other combinations, such as vNew True with a loaded ID,
            ' do nothing.
            If vNew Then
                If txtId.Text = "0" Then

                    If lInsert() Then
                        MessageBox.Show("Classificação de Tipos criada com sucesso!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)

                        objAtendComClaDet.IDATEND_COM_CLA_GRU = CInt(txtIdAtendComClaGru.Text)

                        ' Insert does not hand back the new ID, so SelectMax is queried with the
                        ' group ID. Each returned row overwrites txtId, so the last row wins. If
                        ' nothing comes back, txtId stays "0" and the SetaCodigo call below
                        ' returns without loading anything.
                        Dim lista_ As Object = objRepositorioAtendComClaDet.SelectMax(objAtendComClaDet)

                        For Each objAtendComClaDet_B As entidadeAtendComClaDet In lista_
                            txtId.Text = CInt(IIf(IsDBNull(objAtendComClaDet_B.ID), 0, objAtendComClaDet_B.ID))
                        Next

                        ' Reloading sets vNew to False, so a second Salvar updates this record
                        ' instead of inserting it again.
                        Call SetaCodigo("atend_com_cla_det", CInt(txtId.Text), CInt(txtIdAtendComClaGru.Text))
                    Else
                        MessageBox.Show("Classificação de Tipos não pode ser criada!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If

                End If
            Else

                If txtId.Text <> "0" Then

                    ' lUpdate returns False on any exception, and this reports the failure without
                    ' its details.
                    If lUpdate() Then
                        MessageBox.Show("Classificação de Tipos atualizada com sucesso!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)

                        ' Unlike the insert branch, the record reloaded after the update is the
                        ' one that was edited, not the ID that SelectMax returns for the group.
                        Call SetaCodigo("atend_com_cla_det", CInt(txtId.Text), CInt(txtIdAtendComClaGru.Text))
                    Else
                        MessageBox.Show("Classificação de Tipos não pode ser atualizada!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If

                End If
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Novo only switches to insert mode and blanks the fields. Nothing is stored until Salvar is
    ''' clicked.
    ''' </summary>
    Private Sub cmdNovo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNovo.Click
        Try
            Call lNew()

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub frmCadClassificacaoTipos_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try

            ' Enables the form that SetaParametros disabled. vfrmOld stays Nothing when
            ' SetaParametros was never called, and the form then closes without touching any other
            ' window.
            If Not vfrmOld Is Nothing Then
                vfrmOld.Enabled = True
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub frmCadClassificacaoTipos_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Try

            ' Escape (27) closes the form through the Fechar button's handler, and Enter goes to
            ' TabEnter as it does in the text boxes.
            If KeyAscii = 27 Then
                Me.cmdFechar_Click(cmdFechar, New System.EventArgs())
            ElseIf KeyAscii = 13 Then
                Call TabEnter(KeyAscii, eventArgs)
            End If
            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region

#Region "Controle Tela"

    Private Sub lNew()
        Try

            ' vNew is set before clearing, and the cleared txtId of "0" completes the condition
            ' under which cmdSalvar_Click inserts.
            vNew = True
            Call lClear()

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Blank state: both IDs are "0", the deadlines are "0,00", the severity index is 1, all five
    ''' situations are checked and every other flag is cleared. Exceptions are discarded, so a
    ''' failure part-way leaves some controls unset without any message.
    ''' </summary>
    Private Sub lClear()
        Try

            Me.txtId.Text = "0"
            Me.txtIdAtendComClaGru.Text = "0"
            Me.txtDsAtendComClaGru.Text = String.Empty
            Me.txtDescricao.Text = String.Empty

            Me.txtPrazoHorasUrbano.Text = "0,00"
            Me.txtPrazoHorasNaoUrbano.Text = "0,00"
            Me.txtPrazoHorasUrgenteUrbano.Text = "0,00"
            Me.txtPrazoHorasUrgenteNaoUrbano.Text = "0,00"

            Me.chkDiasHorasUteis.CheckState = System.Windows.Forms.CheckState.Unchecked

            Me.cmbNivelGravidade.SelectedIndex = 1

            ' Checking all five boxes never triggers the forcing in the CheckStateChanged
            ' handlers, which acts only when the other four are unchecked.
            Me.chkSituacaoLigado.CheckState = System.Windows.Forms.CheckState.Checked
            Me.chkSituacaoCortado.CheckState = System.Windows.Forms.CheckState.Checked
            Me.chkSituacaoDesligado.CheckState = System.Windows.Forms.CheckState.Checked
            Me.chkSituacaoDesativado.CheckState = System.Windows.Forms.CheckState.Checked
            Me.chkSituacaoNaoLigado.CheckState = System.Windows.Forms.CheckState.Checked

            Me.chkMedicaoCroqui.CheckState = System.Windows.Forms.CheckState.Unchecked
            Me.chkMedicaoMedidor.CheckState = System.Windows.Forms.CheckState.Unchecked
            Me.chkMedicaoRamal.CheckState = System.Windows.Forms.CheckState.Unchecked
            Me.chkMedicaoVerifica.CheckState = System.Windows.Forms.CheckState.Unchecked
            Me.lblSituacao.Text = String.Empty

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Any exception from Close is discarded.
    ''' </summary>
    Private Sub lClose()
        Try

            Me.Close()

        Catch ex As Exception

        End Try
    End Sub

    Public Sub SetaParametros(ByRef frmOld As System.Windows.Forms.Form)
        Try

            ' Keeps the caller in vfrmOld and disables it, so this form blocks the caller until
            ' FormClosed enables it again. A Nothing argument throws on Enabled, and that
            ' exception is discarded here.
            vfrmOld = frmOld
            vfrmOld.Enabled = False

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Looks up a record and fills the form with it. The table name is matched case-insensitively,
    ''' and an alngId_A of zero or less does nothing. Any exception shows the generic error message.
    ''' </summary>
    Public Sub SetaCodigo(ByVal astrTabela As String, ByVal alngId_A As Integer, Optional ByVal alngId_B As Integer = 0, Optional ByVal alngId_C As Integer = 0, Optional ByVal alngId_D As Integer = 0)
        Dim objAtendComClaDet As entidadeAtendComClaDet = New entidadeAtendComClaDet
        Dim objRepositorioAtendComClaDet As repositorioAtendComClaDet = New repositorioAtendComClaDet
        Dim objAtendComClaGru As entidadeAtendComClaGru = New entidadeAtendComClaGru
        Dim objRepositorioAtendComClaGru As repositorioAtendComClaGru = New repositorioAtendComClaGru

        Try

            If alngId_A > 0 Then
                If astrTabela.ToUpper = CStr("ATEND_COM_CLA_DET") Then
                    objAtendComClaDet.ID = alngId_A
                    ' A group ID above zero narrows the detail lookup to that group. Otherwise
                    ' IDATEND_COM_CLA_GRU is left as the new entity has it.
                    If alngId_B > 0 Then
                        objAtendComClaDet.IDATEND_COM_CLA_GRU = alngId_B
                    End If

                    ' The repository result is held as Object, so Count and the For Each
                    ' enumeration are resolved late-bound at run time.
                    Dim objAtendComClaDet_A As Object = objRepositorioAtendComClaDet.Select(objAtendComClaDet)

                    If objAtendComClaDet_A.Count > 0 Then
                        ' Each row found is written to the same controls in turn, so when several
                        ' rows match, the last one is what stays on screen.
                        For Each objAtendComClaDet_B As entidadeAtendComClaDet In objAtendComClaDet_A
                            Dim vstrRegraSituacao As String
                            Dim vintPosicaoCombo As Short

                            ' The Text properties receive numbers through implicit conversion, and
                            ' a null ID or group shows as 0.
                            txtId.Text = CInt(IIf(IsDBNull(objAtendComClaDet_B.ID), 0, objAtendComClaDet_B.ID))

                            txtIdAtendComClaGru.Text = CInt(IIf(IsDBNull(objAtendComClaDet_B.IDATEND_COM_CLA_GRU), 0, objAtendComClaDet_B.IDATEND_COM_CLA_GRU))
                            txtDescricao.Text = Trim(IIf(IsDBNull(objAtendComClaDet_B.DESCRICAO), "", objAtendComClaDet_B.DESCRICAO))

                            ' CDbl keeps fractional hours. For example, 12,5 loads as 12,5.
                            ' The "#,##0.00" display only comes back after the box's Leave handler
                            ' runs.
                            txtPrazoHorasUrbano.Text = CDbl(IIf(IsDBNull(objAtendComClaDet_B.PRAZO_HORAS_URBANO), 0, objAtendComClaDet_B.PRAZO_HORAS_URBANO))
                            txtPrazoHorasNaoUrbano.Text = CDbl(IIf(IsDBNull(objAtendComClaDet_B.PRAZO_HORAS_NAO_URBANO), 0, objAtendComClaDet_B.PRAZO_HORAS_NAO_URBANO))
                            txtPrazoHorasUrgenteUrbano.Text = CDbl(IIf(IsDBNull(objAtendComClaDet_B.PRAZO_HORAS_URGENTE_URBANO), 0, objAtendComClaDet_B.PRAZO_HORAS_URGENTE_URBANO))
                            txtPrazoHorasUrgenteNaoUrbano.Text = CDbl(IIf(IsDBNull(objAtendComClaDet_B.PRAZO_HORAS_URGENTE_NAO_URBANO), 0, objAtendComClaDet_B.PRAZO_HORAS_URGENTE_NAO_URBANO))
                            ' CheckState 0 is Unchecked and 1 is Checked, which matches the 0 or 1
                            ' that lInsert and lUpdate store for this flag.
                            chkDiasHorasUteis.CheckState = CShort(IIf(IsDBNull(objAtendComClaDet_B.DIAS_HORAS_UTEIS), 0, objAtendComClaDet_B.DIAS_HORAS_UTEIS))

                            ' The stored severity is the combo index: 0 Baixo, 1 Normal, 2 Alto.
                            ' Null maps to 0 (Baixo), while lClear defaults to 1 (Normal). An
                            ' index outside 0 to 2 throws, and the Catch then shows the error and
                            ' leaves the remaining fields of this row unfilled.
                            vintPosicaoCombo = IIf(IsDBNull(objAtendComClaDet_B.NIVEL_GRAVIDADE), 0, objAtendComClaDet_B.NIVEL_GRAVIDADE)
                            Me.cmbNivelGravidade.SelectedIndex = vintPosicaoCombo

                            ' A null rule is read as "L", so such a record loads with only Ligado
                            ' checked. A blank rule trims to "", which clears the first four
                            ' boxes. NaoLigado is set last, and its own handler forces it back to
                            ' Checked because the other four are then unchecked.
                            vstrRegraSituacao = Trim(IIf(IsDBNull(objAtendComClaDet_B.REGRA_SITUACAO), "L", objAtendComClaDet_B.REGRA_SITUACAO))
                            ' A CheckState of 1 is Checked and 0 is Unchecked. Each assignment
                            ' fires that box's CheckStateChanged handler, which reads the other
                            ' four boxes as they stand at that moment. All five are first set to
                            ' Checked, so the previous record's values cannot force a box back.
                            chkSituacaoLigado.CheckState = System.Windows.Forms.CheckState.Checked
                            chkSituacaoCortado.CheckState = System.Windows.Forms.CheckState.Checked
                            chkSituacaoDesligado.CheckState = System.Windows.Forms.CheckState.Checked
                            chkSituacaoDesativado.CheckState = System.Windows.Forms.CheckState.Checked
                            chkSituacaoNaoLigado.CheckState = System.Windows.Forms.CheckState.Checked
                            chkSituacaoLigado.CheckState = IIf(InStr(1, vstrRegraSituacao, "L") > 0, 1, 0)
                            chkSituacaoCortado.CheckState = IIf(InStr(1, vstrRegraSituacao, "C") > 0, 1, 0)
                            chkSituacaoDesligado.CheckState = IIf(InStr(1, vstrRegraSituacao, "D") > 0, 1, 0)
                            chkSituacaoDesativado.CheckState = IIf(InStr(1, vstrRegraSituacao, "I") > 0, 1, 0)
                            chkSituacaoNaoLigado.CheckState = IIf(InStr(1, vstrRegraSituacao, "N") > 0, 1, 0)

                            ' The measurement flags load directly as CheckState values from the
                            ' stored 0 or 1.
                            chkMedicaoCroqui.CheckState = CShort(IIf(IsDBNull(objAtendComClaDet_B.REGRA_CROQUI), 0, objAtendComClaDet_B.REGRA_CROQUI))
                            chkMedicaoMedidor.CheckState = CShort(IIf(IsDBNull(objAtendComClaDet_B.REGRA_MEDIDOR), 0, objAtendComClaDet_B.REGRA_MEDIDOR))
                            chkMedicaoRamal.CheckState = CShort(IIf(IsDBNull(objAtendComClaDet_B.REGRA_RAMAL), 0, objAtendComClaDet_B.REGRA_RAMAL))
                            chkMedicaoVerifica.CheckState = CShort(IIf(IsDBNull(objAtendComClaDet_B.REGRA_VERIFICAMEDIDOR), 0, objAtendComClaDet_B.REGRA_VERIFICAMEDIDOR))

                            ' A null situation is shown as Ativo, and a null user ID is passed to
                            ' BuscaNomeUsuario as 0.
                            lblSituacao.Text = "Situação: " & Trim((IIf(IsDBNull(objAtendComClaDet_B.SITUACAO), "Ativo", objAtendComClaDet_B.SITUACAO))) & "  -  último acesso: " & BuscaNomeUsuario(CInt(IIf(IsDBNull(objAtendComClaDet_B.IDUSUARIOS), 0, objAtendComClaDet_B.IDUSUARIOS)))

                            ' Clearing vNew here makes the next Salvar an update of the record
                            ' just loaded.
                            vNew = False

                            ' Calling the Leave handler runs a nested SetaCodigo for the group,
                            ' which fills the group description next to its ID.
                            Call txtIdAtendComClaGru_Leave(txtIdAtendComClaGru, New System.EventArgs())

                            ' Sets whether the group and the description can be edited, based on
                            ' the group ID just loaded.
                            Call LigDesCamposAutomatico()

                            If txtDescricao.Enabled Then txtDescricao.Focus()
                        Next
                    Else
                        MessageBox.Show("Não foi possível encontrar o registro!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                ElseIf astrTabela.ToUpper = CStr("ATEND_COM_CLA_GRU") Then
                    ' The group branch fills only the group ID and description boxes. It leaves
                    ' vNew and the rest of the form as they were.
                    objAtendComClaGru.ID = alngId_A

                    Dim objAtendComClaGru_A As Object = objRepositorioAtendComClaGru.Select(objAtendComClaGru)

                    If objAtendComClaGru_A.Count > 0 Then
                        For Each objAtendComClaGru_B As entidadeAtendComClaGru In objAtendComClaGru_A
                            txtIdAtendComClaGru.Text = CInt(IIf(IsDBNull(objAtendComClaGru_B.ID), 0, objAtendComClaGru_B.ID))
                            txtDsAtendComClaGru.Text = Trim(IIf(IsDBNull(objAtendComClaGru_B.DESCRICAO), "", objAtendComClaGru_B.DESCRICAO))
                        Next
                    Else
                        MessageBox.Show("Não foi possível encontrar o registro!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If

                End If
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

    ''' <summary>
    ''' The group ID, its search button and the description are editable only when the group ID is
    ''' 1000 or more, and non-numeric text counts as 0. For example, group 12 locks all three and
    ''' group 1500 unlocks them. Only the detail branch of SetaCodigo calls this.
    ''' </summary>
    Private Sub LigDesCamposAutomatico()
        Try

            txtIdAtendComClaGru.Enabled = CInt(IIf(IsNumeric(txtIdAtendComClaGru.Text), txtIdAtendComClaGru.Text, 0)) >= 1000
            cmdLocalizarAtendComClaGru.Enabled = CInt(IIf(IsNumeric(txtIdAtendComClaGru.Text), txtIdAtendComClaGru.Text, 0)) >= 1000

            txtDescricao.Enabled = CInt(IIf(IsNumeric(txtIdAtendComClaGru.Text), txtIdAtendComClaGru.Text, 0)) >= 1000
        Catch ex As Exception

        End Try
    End Sub
#End Region

#Region "Controle Entidade"

    ''' <summary>
    ''' Builds a new entity from the controls and inserts it. Any exception becomes a False result
    ''' instead of propagating, and the caller finds the new ID itself through SelectMax.
    ''' </summary>
    Private Function lInsert() As Boolean
        Dim objAtendComClaDet As entidadeAtendComClaDet = New entidadeAtendComClaDet
        Dim objRepositorioAtendComClaDet As repositorioAtendComClaDet = New repositorioAtendComClaDet
        Dim vstrRegraSituacao As String

        Try
            vstrRegraSituacao = String.Empty

            ' The situation rule is the checked letters in the fixed order L, C, D, I, N. All five
            ' checked gives "LCDIN", and Ligado with Desligado gives "LD". SetaCodigo reads the
            ' rule back letter by letter, so the order does not affect loading.
            vstrRegraSituacao = vstrRegraSituacao & IIf(Me.chkSituacaoLigado.CheckState = System.Windows.Forms.CheckState.Checked, "L", "")
            vstrRegraSituacao = vstrRegraSituacao & IIf(Me.chkSituacaoCortado.CheckState = System.Windows.Forms.CheckState.Checked, "C", "")
            vstrRegraSituacao = vstrRegraSituacao & IIf(Me.chkSituacaoDesligado.CheckState = System.Windows.Forms.CheckState.Checked, "D", "")
            vstrRegraSituacao = vstrRegraSituacao & IIf(Me.chkSituacaoDesativado.CheckState = System.Windows.Forms.CheckState.Checked, "I", "")
            vstrRegraSituacao = vstrRegraSituacao & IIf(Me.chkSituacaoNaoLigado.CheckState = System.Windows.Forms.CheckState.Checked, "N", "")

            ' Empty text becomes 0. Text that is not an integer makes Convert.ToInt32 throw, so
            ' the insert is skipped and False is returned.
            objAtendComClaDet.IDATEND_COM_CLA_GRU = Convert.ToInt32(Trim(IIf(String.IsNullOrEmpty(txtIdAtendComClaGru.Text), "0", txtIdAtendComClaGru.Text)))
            ' Each apostrophe is stored with a backslash before it, so D'AGUA is sent as D\'AGUA.
            ' For an empty description, the outer Trim removes the fallback space and leaves an
            ' empty string.
            objAtendComClaDet.DESCRICAO = Trim(IIf(String.IsNullOrEmpty(Me.txtDescricao.Text), " ", Replace(Trim(txtDescricao.Text), "'", "\'")))

            objAtendComClaDet.PRAZO_HORAS_URBANO = Convert.ToDouble(Trim(IIf(String.IsNullOrEmpty(Me.txtPrazoHorasUrbano.Text), "0", Me.txtPrazoHorasUrbano.Text)))
            objAtendComClaDet.PRAZO_HORAS_NAO_URBANO = Convert.ToDouble(Trim(IIf(String.IsNullOrEmpty(Me.txtPrazoHorasNaoUrbano.Text), "0", Me.txtPrazoHorasNaoUrbano.Text)))
            objAtendComClaDet.PRAZO_HORAS_URGENTE_URBANO = Convert.ToDouble(Trim(IIf(String.IsNullOrEmpty(Me.txtPrazoHorasUrgenteUrbano.Text), "0", Me.txtPrazoHorasUrgenteUrbano.Text)))
            objAtendComClaDet.PRAZO_HORAS_URGENTE_NAO_URBANO = Convert.ToDouble(Trim(IIf(String.IsNullOrEmpty(Me.txtPrazoHorasUrgenteNaoUrbano.Text), "0", Me.txtPrazoHorasUrgenteNaoUrbano.Text)))

            objAtendComClaDet.DIAS_HORAS_UTEIS = Convert.ToInt32(IIf(Me.chkDiasHorasUteis.CheckState = System.Windows.Forms.CheckState.Unchecked, 0, 1))
            ' The combo's index is stored as the severity, so the order of the combo's items
            ' defines the stored scale. With nothing selected, -1 is stored.
            objAtendComClaDet.NIVEL_GRAVIDADE = Convert.ToInt32(Me.cmbNivelGravidade.SelectedIndex)
            ' The CheckStateChanged handlers keep at least one letter here during normal editing.
            ' If none were checked, the fallback space would be trimmed to an empty string.
            objAtendComClaDet.REGRA_SITUACAO = Trim(IIf(String.IsNullOrEmpty(vstrRegraSituacao), " ", vstrRegraSituacao))

            ' Each unchecked measurement box stores 0 and each checked one stores 1, which matches
            ' how SetaCodigo loads them back.
            objAtendComClaDet.REGRA_CROQUI = IIf(Me.chkMedicaoCroqui.CheckState = System.Windows.Forms.CheckState.Unchecked, 0, 1)
            objAtendComClaDet.REGRA_MEDIDOR = Convert.ToInt32(IIf(Me.chkMedicaoMedidor.CheckState = System.Windows.Forms.CheckState.Unchecked, 0, 1))
            objAtendComClaDet.REGRA_RAMAL = Convert.ToInt32(IIf(Me.chkMedicaoRamal.CheckState = System.Windows.Forms.CheckState.Unchecked, 0, 1))
            objAtendComClaDet.REGRA_VERIFICAMEDIDOR = Convert.ToInt32(IIf(Me.chkMedicaoVerifica.CheckState = System.Windows.Forms.CheckState.Unchecked, 0, 1))

            ' lInsert and lUpdate both write Ativo, whatever situation lblSituacao was showing.
            objAtendComClaDet.SITUACAO = "Ativo"
            ' vUsuario.ID is handled as text, and an empty value becomes user 0.
            objAtendComClaDet.IDUSUARIOS = Convert.ToInt32(Trim(IIf(String.IsNullOrEmpty(vUsuario.ID), "0", vUsuario.ID)))

            objRepositorioAtendComClaDet.Insert(objAtendComClaDet)

            Return True

        Catch ex As Exception
            Return False

        End Try
    End Function

    ''' <summary>
    ''' Uses the same mapping as lInsert plus the ID from txtId, and sends the entity to Update. The
    ''' two mappings are separate copies, so a new field has to be added to both.
    ''' </summary>
    Private Function lUpdate() As Boolean
        Dim objAtendComClaDet As entidadeAtendComClaDet = New entidadeAtendComClaDet
        Dim objRepositorioAtendComClaDet As repositorioAtendComClaDet = New repositorioAtendComClaDet
        Dim vstrRegraSituacao As String

        Try
            vstrRegraSituacao = String.Empty

            vstrRegraSituacao = vstrRegraSituacao & IIf(Me.chkSituacaoLigado.CheckState = System.Windows.Forms.CheckState.Checked, "L", "")
            vstrRegraSituacao = vstrRegraSituacao & IIf(Me.chkSituacaoCortado.CheckState = System.Windows.Forms.CheckState.Checked, "C", "")
            vstrRegraSituacao = vstrRegraSituacao & IIf(Me.chkSituacaoDesligado.CheckState = System.Windows.Forms.CheckState.Checked, "D", "")
            vstrRegraSituacao = vstrRegraSituacao & IIf(Me.chkSituacaoDesativado.CheckState = System.Windows.Forms.CheckState.Checked, "I", "")
            vstrRegraSituacao = vstrRegraSituacao & IIf(Me.chkSituacaoNaoLigado.CheckState = System.Windows.Forms.CheckState.Checked, "N", "")

            ' The ID selects the row to update, and empty text becomes 0.
            objAtendComClaDet.ID = Convert.ToInt32(Trim(IIf(String.IsNullOrEmpty(txtId.Text), "0", txtId.Text)))
            objAtendComClaDet.IDATEND_COM_CLA_GRU = Convert.ToInt32(Trim(IIf(String.IsNullOrEmpty(txtIdAtendComClaGru.Text), "0", txtIdAtendComClaGru.Text)))
            objAtendComClaDet.DESCRICAO = Trim(IIf(String.IsNullOrEmpty(Me.txtDescricao.Text), " ", Replace(Trim(txtDescricao.Text), "'", "\'")))

            objAtendComClaDet.PRAZO_HORAS_URBANO = Convert.ToDouble(Trim(IIf(String.IsNullOrEmpty(Me.txtPrazoHorasUrbano.Text), "0", Me.txtPrazoHorasUrbano.Text)))
            objAtendComClaDet.PRAZO_HORAS_NAO_URBANO = Convert.ToDouble(Trim(IIf(String.IsNullOrEmpty(Me.txtPrazoHorasNaoUrbano.Text), "0", Me.txtPrazoHorasNaoUrbano.Text)))
            objAtendComClaDet.PRAZO_HORAS_URGENTE_URBANO = Convert.ToDouble(Trim(IIf(String.IsNullOrEmpty(Me.txtPrazoHorasUrgenteUrbano.Text), "0", Me.txtPrazoHorasUrgenteUrbano.Text)))
            objAtendComClaDet.PRAZO_HORAS_URGENTE_NAO_URBANO = Convert.ToDouble(Trim(IIf(String.IsNullOrEmpty(Me.txtPrazoHorasUrgenteNaoUrbano.Text), "0", Me.txtPrazoHorasUrgenteNaoUrbano.Text)))

            objAtendComClaDet.DIAS_HORAS_UTEIS = Convert.ToInt32(IIf(Me.chkDiasHorasUteis.CheckState = System.Windows.Forms.CheckState.Unchecked, 0, 1))
            objAtendComClaDet.NIVEL_GRAVIDADE = Convert.ToInt32(Me.cmbNivelGravidade.SelectedIndex)
            objAtendComClaDet.REGRA_SITUACAO = Trim(IIf(String.IsNullOrEmpty(vstrRegraSituacao), " ", vstrRegraSituacao))

            objAtendComClaDet.REGRA_CROQUI = IIf(Me.chkMedicaoCroqui.CheckState = System.Windows.Forms.CheckState.Unchecked, 0, 1)
            objAtendComClaDet.REGRA_MEDIDOR = Convert.ToInt32(IIf(Me.chkMedicaoMedidor.CheckState = System.Windows.Forms.CheckState.Unchecked, 0, 1))
            objAtendComClaDet.REGRA_RAMAL = Convert.ToInt32(IIf(Me.chkMedicaoRamal.CheckState = System.Windows.Forms.CheckState.Unchecked, 0, 1))
            objAtendComClaDet.REGRA_VERIFICAMEDIDOR = Convert.ToInt32(IIf(Me.chkMedicaoVerifica.CheckState = System.Windows.Forms.CheckState.Unchecked, 0, 1))

            objAtendComClaDet.SITUACAO = "Ativo"
            objAtendComClaDet.IDUSUARIOS = Convert.ToInt32(Trim(IIf(String.IsNullOrEmpty(vUsuario.ID), "0", vUsuario.ID)))

            objRepositorioAtendComClaDet.Update(objAtendComClaDet)

            Return True

        Catch ex As Exception
            Return False

        End Try
    End Function

    ''' <summary>
    ''' Passes the ID-and-group entity from cmdExcluir_Click to Update_1 and turns any exception
    ''' into False.
    ''' </summary>
    Private Function lUpdate_1(ByRef objAtendComClaDet As entidadeAtendComClaDet) As Boolean
        Dim objRepositorioAtendComClaDet As repositorioAtendComClaDet = New repositorioAtendComClaDet

        Try

            objRepositorioAtendComClaDet.Update_1(objAtendComClaDet)
            Return True

        Catch ex As Exception
            Return False

        End Try
    End Function

    ''' <summary>
    ''' Deletes using the entity from cmdExcluir_Click. Any exception, whatever its cause, comes
    ''' back as False, and the caller then offers to deactivate the record instead.
    ''' </summary>
    Private Function lDelete(ByRef objAtendComClaDet As entidadeAtendComClaDet) As Boolean
        Dim objRepositorioAtendComClaDet As repositorioAtendComClaDet = New repositorioAtendComClaDet

        Try
            objRepositorioAtendComClaDet.Delete(objAtendComClaDet)
            Return True

        Catch ex As Exception
            Return False

        End Try
    End Function

#End Region

End Class
