''' <summary>
''' Asks for a reason text. OK accepts it only if it has at least 3 characters after trimming,
''' stores the trimmed text in the shared gstrSmotivo and closes. The other button stores "Abortar"
''' there instead.
''' </summary>
Public Class frmMotivoConvenios
    Private Sub cmdok_Click(sender As Object, e As EventArgs) Handles cmdok.Click
        If Len(Trim(txtMotivo.Text)) < 3 Then
            MsgBox("Campo motivo obrigatório, favor informar !", MsgBoxStyle.Information, "Aviso")
            Exit Sub
        End If

        gstrSmotivo = Trim(txtMotivo.Text)
        Me.Close()
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        gstrSmotivo = "Abortar"
        Me.Close()
    End Sub

    Private Sub frmMotivoConvenios_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        txtMotivo.Text = ""

    End Sub
End Class
