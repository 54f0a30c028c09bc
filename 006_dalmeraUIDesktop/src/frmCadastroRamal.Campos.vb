' Event handlers for the ramal registration form's input fields. The load handler clears the form,
' but only when vfrmOld is Nothing. Each numeric code box follows the same cycle: on Enter its
' period separators are removed and the whole text is selected. KeyPress then lets through only
' digits, Backspace and Enter. On Leave a numeric value is passed to SetaCodigo under its own key
' and redisplayed with thousands grouping, while a non-numeric value empties the paired
' description box. The list view can be sorted by column or have its focused row removed, and the
' Localizar button opens the shared search form on the ramal entity.
Option Strict Off
Option Explicit On

Partial Friend Class frmCadastroRamal
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs once as the form loads. When vfrmOld is set, lClear is skipped, so the controls keep
    ''' whatever values they already hold.
    ''' </summary>
    Private Sub frmCadRamal_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Try
            ' lClear is the only call made here, and it depends solely on whether vfrmOld is
            ' Nothing.
            If vfrmOld Is Nothing Then lClear()

        Catch ex As Exception
            ' Every handler in this file uses this same catch. It shows one generic message,
            ' discards the exception details and lets the event end normally, so the form stays
            ' open in whatever partial state the handler reached.
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Sorts the consumer-unit list by the column whose header was clicked.
    ''' </summary>
    Private Sub lvwUnidadesConsumidoras_ColumnClick(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.ColumnClickEventArgs) Handles lvwUnidadesConsumidoras.ColumnClick
        Dim colum As System.Windows.Forms.ColumnHeader = Me.lvwUnidadesConsumidoras.Columns(eventArgs.Column)
        Try

            ' A new ListViewItemComparer is built from the clicked column's index on every click,
            ' so the list is always ordered by the most recently clicked column.
            Me.lvwUnidadesConsumidoras.ListViewItemSorter = New ListViewItemComparer(eventArgs.Column)

            ' Sort applies the comparer that was just assigned to the items already in the list.
            Me.lvwUnidadesConsumidoras.Sort()

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Double-clicking a row removes it from the list, subject to the count check below.
    ''' </summary>
    Private Sub lvwUnidadesConsumidoras_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lvwUnidadesConsumidoras.DoubleClick
        Try
            ' With three items one double-click leaves two, and any further double-clicks do
            ' nothing. The list can never be shrunk below two items this way.
            If lvwUnidadesConsumidoras.Items.Count > 2 Then
                ' The focused item's current Index gives the position to remove. If no item has
                ' focus, the exception ends in the catch below and nothing is removed.
                lvwUnidadesConsumidoras.Items.RemoveAt(lvwUnidadesConsumidoras.FocusedItem.Index)
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub


    ''' <summary>
    ''' The Enter handlers for the code and measure boxes undo the grouping that a Leave handler may
    ''' have added. Under a culture that groups thousands with a period, "1.234" becomes "1234"
    ''' again for editing.
    ''' </summary>
    Private Sub txtBitola_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtBitola.Enter
        Try
            With txtBitola
                ' This removes every period, not just grouping separators, so any text containing
                ' a period loses it when the box gains focus.
                .Text = Replace(.Text, ".", "")
                .SelectionStart = 0
                ' Selecting the full text means the first keystroke replaces the old value instead
                ' of appending to it.
                .SelectionLength = Len(.Text)
            End With


        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Works like the Bitola box: periods are stripped and the text is selected on focus. No
    ''' KeyPress or Leave handler for this box appears here.
    ''' </summary>
    Private Sub txtComprimento_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtComprimento.Enter
        Try
            With txtComprimento
                .Text = Replace(.Text, ".", "")
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Only selects the text. Description is free text, so no periods are removed.
    ''' </summary>
    Private Sub txtDescricao_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDescricao.Enter
        Try
            With txtDescricao
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

    ''' <summary>
    ''' UCase applies the current culture's casing rules, so accented letters are uppercased as
    ''' well.
    ''' </summary>
    Private Sub txtDescricao_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDescricao.Leave
        Try
            With txtDescricao
                ' Uppercasing happens only on Leave, so the text keeps its typed casing while the
                ' box has focus.
                .Text = UCase(.Text)
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Same strip-and-select step as the other code boxes, undoing the grouping left by the Leave
    ''' handler below.
    ''' </summary>
    Private Sub txtIdRamalFormacao_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtIdRamalFormacao.Enter
        Try
            With txtIdRamalFormacao
                .Text = Replace(.Text, ".", "")
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With


        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Key filter shared in identical form by all five code boxes. Each accepted key is written
    ''' back through KeyChar, and each rejected key is marked as handled.
    ''' </summary>
    Private Sub txtIdRamalFormacao_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtIdRamalFormacao.KeyPress
        ' The typed character is converted to its numeric code so it can be compared against 13
        ' (Enter), 8 (Backspace) and 48 to 57 ("0" to "9").
        Dim KeyAscii As Short = CShort(Asc(eventArgs.KeyChar))
        Try
            ' Enter is handed to TabEnter. Any other character outside Backspace and the digits is
            ' reduced to 0. For example, "a" (97) becomes 0, while "7" (55) passes through
            ' unchanged.
            If KeyAscii = 13 Then
                TabEnter(KeyAscii, eventArgs)
            ElseIf KeyAscii <> 8 And (KeyAscii < 48 Or KeyAscii > 57) Then
                KeyAscii = 0
            End If
            ' Whatever value KeyAscii holds at this point, including after the TabEnter call,
            ' becomes the character the box receives.
            eventArgs.KeyChar = Chr(KeyAscii)
            ' Setting Handled for a zero code stops the box from inserting the rejected character.
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Typed input is already limited to digits, but IsNumeric still guards text that arrived by
    ''' other means, such as pasting.
    ''' </summary>
    Private Sub txtIdRamalFormacao_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtIdRamalFormacao.Leave
        Try
            With txtIdRamalFormacao
                ' IsNumeric may accept forms the key filter would block, such as a culture decimal
                ' value. CInt then rounds it, and a value beyond the Integer range throws and ends
                ' in the catch.
                If IsNumeric(.Text) Then
                    ' SetaCodigo receives the plain integer before the text is reformatted, under
                    ' the "ramal_formacao" key with the three trailing arguments fixed at 0.
                    SetaCodigo("ramal_formacao", CInt(.Text), 0, 0, 0)
                    ' FormatNumber with zero decimals adds grouping, so 1234 shows as "1.234"
                    ' under a period-grouping culture. The matching Enter handler removes those
                    ' periods again.
                    .Text = FormatNumber(IIf(Len(.Text) = 0, 0, .Text), 0)
                Else
                    ' When the text is not numeric, only the paired description box is cleared.
                    ' The invalid text stays in the code box.
                    txtDsRamalFormacao.Text = String.Empty
                End If
            End With


        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Strip-and-select on focus for the isolation code, paired with the Leave handler further
    ''' down.
    ''' </summary>
    Private Sub txtIdRamalIsolacao_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtIdRamalIsolacao.Enter
        Try
            With txtIdRamalIsolacao
                .Text = Replace(.Text, ".", "")
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With


        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Same digit, Backspace and Enter filter as the other code boxes.
    ''' </summary>
    Private Sub txtIdRamalIsolacao_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtIdRamalIsolacao.KeyPress
        Dim KeyAscii As Short = CShort(Asc(eventArgs.KeyChar))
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
    ''' Same flow as the formation code, but the value goes to SetaCodigo under "ramal_isolacao" and
    ''' a failed check clears txtDsRamalIsolacao.
    ''' </summary>
    Private Sub txtIdRamalIsolacao_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtIdRamalIsolacao.Leave
        Try
            With txtIdRamalIsolacao
                If IsNumeric(.Text) Then
                    SetaCodigo("ramal_isolacao", CInt(.Text), 0, 0, 0)
                    .Text = FormatNumber(IIf(Len(.Text) = 0, 0, .Text), 0)
                Else
                    txtDsRamalIsolacao.Text = String.Empty
                End If
            End With


        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Strip-and-select on focus for the material code.
    ''' </summary>
    Private Sub txtIdRamalMaterial_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtIdRamalMaterial.Enter
        Try
            With txtIdRamalMaterial
                .Text = Replace(.Text, ".", "")
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With


        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Same digit, Backspace and Enter filter as the other code boxes.
    ''' </summary>
    Private Sub txtIdRamalMaterial_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtIdRamalMaterial.KeyPress
        Dim KeyAscii As Short = CShort(Asc(eventArgs.KeyChar))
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
    ''' Material code: a numeric value is sent under "ramal_material" and then formatted, and a
    ''' non-numeric one clears txtDsRamalMaterial.
    ''' </summary>
    Private Sub txtIdRamalMaterial_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtIdRamalMaterial.Leave
        Try
            With txtIdRamalMaterial
                If IsNumeric(.Text) Then
                    SetaCodigo("ramal_material", CInt(.Text), 0, 0, 0)
                    .Text = FormatNumber(IIf(Len(.Text) = 0, 0, .Text), 0)
                Else
                    txtDsRamalMaterial.Text = String.Empty
                End If
            End With


        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Strip-and-select on focus for the insulation voltage code.
    ''' </summary>
    Private Sub txtIdRamalTensaoIsolacao_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtIdRamalTensaoIsolacao.Enter
        Try
            With txtIdRamalTensaoIsolacao
                .Text = Replace(.Text, ".", "")
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With


        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Same digit, Backspace and Enter filter as the other code boxes.
    ''' </summary>
    Private Sub txtIdRamalTensaoIsolacao_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtIdRamalTensaoIsolacao.KeyPress
        Dim KeyAscii As Short = CShort(Asc(eventArgs.KeyChar))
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
    ''' Insulation voltage code: a numeric value is sent under "ramal_tensao_isolacao" and then
    ''' formatted, and a non-numeric one clears txtDsRamalTensaoIsolacao.
    ''' </summary>
    Private Sub txtIdRamalTensaoIsolacao_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtIdRamalTensaoIsolacao.Leave
        Try
            With txtIdRamalTensaoIsolacao
                If IsNumeric(.Text) Then
                    SetaCodigo("ramal_tensao_isolacao", CInt(.Text), 0, 0, 0)
                    .Text = FormatNumber(IIf(Len(.Text) = 0, 0, .Text), 0)
                Else
                    txtDsRamalTensaoIsolacao.Text = String.Empty
                End If
            End With


        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Strip-and-select on focus for the owner code.
    ''' </summary>
    Private Sub txtIdProprietario_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtIdProprietario.Enter
        Try
            With txtIdProprietario
                .Text = Replace(.Text, ".", "")
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With


        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Same digit, Backspace and Enter filter as the other code boxes.
    ''' </summary>
    Private Sub txtIdProprietario_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtIdProprietario.KeyPress
        Dim KeyAscii As Short = CShort(Asc(eventArgs.KeyChar))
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
    ''' Owner code: a numeric value is sent under "proprietario" and then formatted, and a
    ''' non-numeric one clears txtDsProprietario.
    ''' </summary>
    Private Sub txtIdProprietario_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtIdProprietario.Leave
        Try
            With txtIdProprietario
                If IsNumeric(.Text) Then
                    SetaCodigo("proprietario", CInt(.Text), 0, 0, 0)
                    .Text = FormatNumber(IIf(Len(.Text) = 0, 0, .Text), 0)
                Else
                    txtDsProprietario.Text = String.Empty
                End If
            End With


        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Strip-and-select on focus for the situation code.
    ''' </summary>
    Private Sub txtIdSituacao_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtIdSituacao.Enter
        Try
            With txtIdSituacao
                .Text = Replace(.Text, ".", "")
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With


        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Same digit, Backspace and Enter filter as the other code boxes.
    ''' </summary>
    Private Sub txtIdSituacao_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtIdSituacao.KeyPress
        Dim KeyAscii As Short = CShort(Asc(eventArgs.KeyChar))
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
    ''' Situation code: a numeric value is sent under "situacao" and then formatted, and a
    ''' non-numeric one clears txtDsSituacao.
    ''' </summary>
    Private Sub txtIdSituacao_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtIdSituacao.Leave
        Try
            With txtIdSituacao
                If IsNumeric(.Text) Then
                    SetaCodigo("situacao", CInt(.Text), 0, 0, 0)
                    .Text = FormatNumber(IIf(Len(.Text) = 0, 0, .Text), 0)
                Else
                    txtDsSituacao.Text = String.Empty
                End If
            End With


        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Opens the general search form for ramal records.
    ''' </summary>
    Private Sub cmdLocalizar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdLocalizar.Click
        Try
            ' Parameters are set before Show, so the search form is configured when it appears.
            ' This form is passed as a reference, and the last argument is an empty string.
            My.Forms.frmLocalizadorGeral.SetParametros("ramal", "Ramal", Me, "")
            ' My.Forms returns the project's default instance, so repeated clicks reuse the same
            ' search form while it exists. Show is modeless, so this form stays usable while the
            ' search form is open.
            My.Forms.frmLocalizadorGeral.Show()

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class
