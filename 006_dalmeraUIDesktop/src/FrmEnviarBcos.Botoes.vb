' Opens another form from a button click, first setting its sRemessaBoleto field to "B" on the
' shared My.Forms default instance.
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports dalmera.AutoUpdateBatch
Imports dalmera.GemBoxImpl
Imports dalmera.UI.Desktop.FrmLancCartaoCredito
Imports MimeKit

Partial Friend Class FrmEnviarBcos
    Inherits System.Windows.Forms.Form
#Region "Botoes"

    Private Sub btnCanceladas_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCanceladas.Click
        My.Forms.frmEnviaBcosCanceladas.sRemessaBoleto = "B"
        ' Show(Me) makes this form the owner and returns at once, unlike ShowDialog, which would
        ' wait.
        My.Forms.frmEnviaBcosCanceladas.Show(Me)
    End Sub

#End Region

End Class
