' Event handlers for a standalone invoice form. Numeric fields are padded with leading zeros when
' focus leaves them, and their text is fully selected when focus enters. The month/year field is
' reformatted through FormataData. The process button builds the tariff table, reads the data and
' updates the status label around that work. Esc and Enter are handled at form level, and each
' event handler catches any exception and shows the same generic error box instead of letting it
' propagate.
Imports System.Data.Common
Imports Microsoft.VisualBasic.Compatibility
Imports dalmera.BLL
Imports dalmera.Util

Partial Friend Class frmFaturaAvulsa
    Inherits System.Windows.Forms.Form

    Private Sub txtConta_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtConta.Leave
        Try
            ' The "000000" pattern left-pads numeric text to six digits, so "123" becomes
            ' "000123".
            txtConta.Text = VB6.Format(txtConta.Text, "000000")
        Catch ex As Exception

            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)


        End Try
    End Sub

    Private Sub txtLivro_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtLivro.Enter
        Try
            With txtLivro
                ' Selecting all of the text on entry lets the user overwrite the old value just by
                ' typing.
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With
        Catch ex As Exception

            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)


        End Try
    End Sub

    Private Sub txtLivro_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtLivro.Leave
        Try
            ' The "00" pattern pads the book number to two digits, so "7" becomes "07".
            txtLivro.Text = VB6.Format(txtLivro.Text, "00")
        Catch ex As Exception

            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)


        End Try
    End Sub

    Private Sub txtMesAno_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtMesano.Enter
        Try
            With txtMesano
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With
        Catch ex As Exception

            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)


        End Try
    End Sub

    Private Sub txtMesAno_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtMesano.Leave
        Try
            ' The text box itself is passed, not its text, with mode 1, and whatever FormataData
            ' returns replaces the field's content.
            txtMesano.Text = FormataData(txtMesano, 1)
        Catch ex As Exception

            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)


        End Try
    End Sub

    Private Sub txtZona_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtZona.Enter
        Try
            With txtZona
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With
        Catch ex As Exception

            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)


        End Try
    End Sub

    Private Sub txtZona_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtZona.Leave
        Try
            ' The "000" pattern pads the zone to three digits, so "5" becomes "005".
            txtZona.Text = VB6.Format(txtZona.Text, "000")
        Catch ex As Exception

            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)


        End Try
    End Sub

    Private Sub cmdProcessar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdProcessar.Click
        Try
            ' MontaTabTarifa is called before LeituraDados, so the tariff table is built before
            ' any data is read.
            MontaTabTarifa()
            lblInfo.Text = " Processando Fatura..."
            LeituraDados()
            ' If either call throws, control jumps to the Catch. The label then keeps "Processando
            ' Fatura..." and the success message is not shown.
            lblInfo.Text = " Fatura Processada"
            MessageBox.Show("Fatura Processada com Sucesso!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As Exception

            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)


        End Try
    End Sub

    Private Sub cmdFechar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFechar.Click
        Try
            lClose()
        Catch ex As Exception

            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)


        End Try
    End Sub

    Private Sub FrmFAturaAvulsa_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' The key character is converted to its character code so it can be compared with the Esc
        ' and Enter codes below.
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Try
            If KeyAscii = 27 Then
                ' Esc (27) is routed through the close button's handler, so both paths share the
                ' same closing logic.
                cmdFechar_Click(cmdFechar, New System.EventArgs())
            ElseIf KeyAscii = 13 Then
                ' Enter (13) is passed to TabEnter together with the event arguments.
                TabEnter(KeyAscii, eventArgs)
            End If
            ' The key code is written back into the event so any change made to KeyAscii above
            ' reaches the control.
            eventArgs.KeyChar = Chr(KeyAscii)
            ' A code of 0 marks the keystroke as handled, so the character is not passed on to the
            ' focused control.
            If KeyAscii = 0 Then eventArgs.Handled = True
        Catch ex As Exception

            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)


        End Try
    End Sub

    ''' <summary>
    ''' Any exception from Close is swallowed here with no message, so the Catch in cmdFechar_Click
    ''' is never reached by a failure inside Close.
    ''' </summary>
    Private Sub lClose()
        Try
            Me.Close()
        Catch ex As Exception
        End Try
    End Sub

End Class
