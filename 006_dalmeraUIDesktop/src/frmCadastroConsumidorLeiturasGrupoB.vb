''' <summary>
''' Cadastro de consumidores
''' </summary>
Friend Class frmCadastroConsumidorLeiturasGrupoB
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set by SetaDados from the caller's precision array, passed through CopyArray.
    ''' </summary>
    Dim vPrecisao() As Short

    ''' <summary>
    ''' Loading re-enables any form already stored in vfrmOld, the same form that SetaDados
    ''' disables.
    ''' </summary>
    Private Sub frmCadConsumidorLeiturasGrupoB_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        Try

            If Not vfrmOld Is Nothing Then vfrmOld.Enabled = True

        Catch pException As Exception
            'ERRO: Erro Inesperado Localizado.
            'MSG_CRITICAL_ERROR
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try

    End Sub

    ''Botao CANCELAR
    Private Sub cmdFechar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFechar.Click

        Try

            'Sai do form
            Call lClose()

        Catch pException As Exception
            'ERRO: Erro Inesperado Localizado.
            'MSG_CRITICAL_ERROR
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try

    End Sub

    ''' <summary>
    ''' Confirm sends every text box value back to the calling form, in control-array order, and
    ''' then closes this form.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        'Botao CONFIRMAR
        Dim intI As Object
        Dim strRetorno() As String

        Try

            ' The array is sized by the control array's upper bound, so each text box's index is
            ' also its index in strRetorno; with boxes 0 to 3, four strings are sent.
            ReDim strRetorno(txtValor.UBound)

            For intI = txtValor.LBound To txtValor.UBound
                strRetorno(intI) = txtValor.Item(intI).Text
            Next intI

            ' The values go back before the form closes. Closing then raises FormClosed, which
            ' enables the caller again.
            If Not vfrmOld Is Nothing Then vfrmOld.RetornoCamposLeituraGrupoB(strRetorno)

            'Sai do form
            Call lClose()

        Catch pException As Exception
            'ERRO: Erro Inesperado Localizado.
            'MSG_CRITICAL_ERROR
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try

    End Sub

    ''' <summary>
    ''' Restricts typing in any text box to a decimal number: Enter is passed to TabEnter, backspace
    ''' and digits pass unchanged, and every other key is dropped except the decimal separator.
    ''' </summary>
    Private Sub frmCadConsumidorLeiturasGrupoB_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        Try
            If TypeOf Microsoft.VisualBasic.Compatibility.VB6.GetActiveControl Is TextBox Then
                If KeyAscii = 13 Then
                    Call TabEnter(KeyAscii, eventArgs)
                ElseIf Not KeyAscii = 8 And (KeyAscii < 48 Or KeyAscii > 57) Then

                    ' A period is turned into a comma, so typing 12.5 puts 12,5 in the box.
                    If KeyAscii = 46 Then KeyAscii = 44

                    If KeyAscii <> 44 Then
                        KeyAscii = 0
                    Else
                        ' Only one comma is allowed: once the box holds 12,5, another comma or
                        ' period becomes 0 and is dropped.
                        If InStr(1, Microsoft.VisualBasic.Compatibility.VB6.GetActiveControl.Text, ",") > 0 Then KeyAscii = 0
                    End If

                End If
            End If

            eventArgs.KeyChar = Chr(KeyAscii)
            ' Marking the event handled with KeyAscii 0 keeps the rejected character out of the
            ' box.
            If KeyAscii = 0 Then eventArgs.Handled = True

        Catch pException As Exception
            'ERRO: Erro Inesperado Localizado.
            'MSG_CRITICAL_ERROR
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try

    End Sub

    ''' <summary>
    ''' Closing by any route (Cancel, Confirm or the window's close button) enables the calling form
    ''' again.
    ''' </summary>
    Private Sub frmCadConsumidorLeiturasGrupoB_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed

        Try

            'Habilita form anterior
            If Not vfrmOld Is Nothing Then vfrmOld.Enabled = True

        Catch pException As Exception
            'ERRO: Erro Inesperado Localizado.
            'MSG_CRITICAL_ERROR
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try

    End Sub

    Private Sub lClose()

        Try

            ' Any exception from Close is discarded without a message.
            Me.Close()

        Catch pException As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Fills the text boxes and disables the calling form until this form closes. Each index of
    ''' strValores must also exist in txtValor and blnHabilitado; otherwise the exception ends the
    ''' loop and shows the error message.
    ''' </summary>
    Public Sub SetaDados(ByRef frmOld As System.Windows.Forms.Form, ByRef strValores() As String, ByRef intPrecisao() As Short, ByRef blnHabilitado() As Boolean)
        Dim intI As Short

        Try

            For intI = LBound(strValores) To UBound(strValores)
                With txtValor.Item(intI)
                    .Text = strValores(intI)
                    .Enabled = blnHabilitado(intI)

                    If .Enabled = True Then
                        .BackColor = System.Drawing.SystemColors.Window
                    Else
                        ' Disabled boxes get the Control background, so fields that cannot be
                        ' edited look different from editable ones.
                        .BackColor = System.Drawing.SystemColors.Control
                    End If

                End With
            Next intI

            vPrecisao = Microsoft.VisualBasic.Compatibility.VB6.CopyArray(intPrecisao)

            ' With a Nothing frmOld, vfrmOld keeps its earlier value, and Confirm returns values
            ' only if that value is set.
            If Not frmOld Is Nothing Then
                vfrmOld = frmOld
                vfrmOld.Enabled = False
            End If

            Exit Sub

        Catch pException As Exception
            'ERRO: Erro Inesperado Localizado.
            'MSG_CRITICAL_ERROR
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try

    End Sub

End Class
