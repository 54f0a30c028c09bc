''' <summary>
''' Dialog that asks for an e-mail address and disables its owner while open; on confirmation the
''' text goes into email and DialogResult becomes OK.
''' </summary>
Public Class frmEnvioFaturaEmailManual

    Public email As String = ""

    Private Sub frmEnvioFaturaEmailVisualizao_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If Owner IsNot Nothing Then
            Me.Icon = Owner.Icon
            Owner.Enabled = False
        End If

    End Sub

    Private Sub frmEnvioFaturaEmailVisualizao_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        If Owner IsNot Nothing Then
            Owner.Enabled = True
            Owner.BringToFront()
        End If
        ' The owner is re-enabled before disposal so it is not left disabled once this form
        ' closes.
        Me.Dispose()
    End Sub

    Private Sub btnConfirmar_Click(sender As Object, e As EventArgs) Handles btnConfirmar.Click

        ' Blank or whitespace-only input is rejected, but accepted text is stored untrimmed.
        If txtEmail.Text.Trim.Length = 0 Then
            MessageBox.Show("É necessário preencher um e-mail!", "Alerta", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        email = txtEmail.Text
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

End Class
