''' <summary>
''' Shows a set of parameter checkboxes for a consumer record, filled in by a calling form and sent
''' back to it when confirmed. SetaDados sets the checkboxes from a Boolean array by index, stores
''' the caller in vfrmOld and disables it. Closing the form by any route enables the caller again.
''' cmdOK copies every checkbox state into a new array and passes it to
''' vfrmOld.RetornoCamposParametros before closing, while cmdFechar closes without returning
''' anything. Parameter 26 controls 33, 34 and 35: unchecking it clears them, and OK refuses to
''' continue while 26 is checked and none of them is selected.
''' </summary>
Friend Class frmCadastroConsumidorParametros
    Inherits System.Windows.Forms.Form

    Private Sub frmCadConsumidorParametros_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Try
            If Not (vfrmOld Is Nothing) Then
                vfrmOld.Enabled = False
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdFechar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFechar.Click
        Try
            Call lClose()

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        Try
            Dim iCont As Object
            Dim blnValores() As Boolean

            If _chkParametro_26.Checked = True Then
                ' When parameter 26 is checked, at least one of 33, 34 or 35 must also be checked;
                ' otherwise only a message is shown, and the caller gets nothing and the form
                ' stays open.
                If Not _chkParametro_33.Checked And Not _chkParametro_34.Checked And Not _chkParametro_35.Checked Then
                    MessageBox.Show("Selecione uma Micro Geração! ", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            End If

            ' The array is sized from the control array's upper bound so its indices match the
            ' checkbox indices; for example, an upper bound of 35 gives slots 0 through 35.
            ReDim blnValores(chkParametro.UBound) 'Atribuir Valores dos CheckBoxes para Vetor "xnome(n)"
            For iCont = chkParametro.LBound To chkParametro.UBound
                blnValores(iCont) = IIf(chkParametro.Item(iCont).CheckState = System.Windows.Forms.CheckState.Checked, True, False)
            Next iCont

            ' With no caller stored, the collected values are dropped and the form just closes.
            If Not (vfrmOld Is Nothing) Then
                Call vfrmOld.RetornoCamposParametros(blnValores)
            End If

            Call lClose()

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Enables the caller on every way of closing (OK, Fechar or the window's close button),
    ''' reversing the disable done in SetaDados and Load.
    ''' </summary>
    Private Sub frmCadConsumidorParametros_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try
            If Not (vfrmOld Is Nothing) Then
                vfrmOld.Enabled = True
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

	Private Sub lClose()
        Try
            ' Any error raised while closing is swallowed here, so callers never see it.
            Me.Close()
        Catch ex As Exception
        End Try
	End Sub

    Public Sub SetaDados(ByRef frmOld As System.Windows.Forms.Form, ByRef blnValores() As Boolean, ByRef sNomeCampo() As String)
        Try
            Dim s As Short
            ' The loop follows the bounds of the incoming array, not the control array, so every
            ' index in blnValores needs a matching checkbox.
            For s = LBound(blnValores) To UBound(blnValores)
                ' A value of 1 maps to Checked and 0 maps to Unchecked.
                chkParametro.Item(s).CheckState = IIf(blnValores(s), 1, 0)
            Next s

            If Not (frmOld Is Nothing) Then
                vfrmOld = frmOld
                vfrmOld.Enabled = False
            End If
        Catch exp As System.Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub _chkParametro_26_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles _chkParametro_26.CheckedChanged
        ' Unchecking 26 clears its three dependent options, so they can never stay selected
        ' without it.
        If _chkParametro_26.Checked = False Then
            _chkParametro_33.Checked = False
            _chkParametro_34.Checked = False
            _chkParametro_35.Checked = False
        End If
    End Sub

End Class
