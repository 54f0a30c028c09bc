''' <summary>
''' The wait box that the long jobs show over their screen (Show(owner), then Close): a line of text in
''' lbMensagem, "Aguarde..." unless the caller gives its own.
''' </summary>
Public Class frmAguarde
    Inherits System.Windows.Forms.Form

    Public WithEvents lbMensagem As System.Windows.Forms.Label

    Public Sub New()
        Me.New("Aguarde...")
    End Sub

    Public Sub New(mensagem As String)
        lbMensagem = New System.Windows.Forms.Label With {.Dock = DockStyle.Fill, .Name = "lbMensagem",
            .TextAlign = ContentAlignment.MiddleCenter, .Text = mensagem,
            .Font = New Font("Tahoma", 9.75!, FontStyle.Bold)}
        Me.Controls.Add(lbMensagem)
        Me.FormBorderStyle = FormBorderStyle.FixedToolWindow
        Me.ControlBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = FormStartPosition.CenterParent
        Me.ClientSize = New Size(320, 90)
        Me.Text = "Aguarde"
        Me.Name = "frmAguarde"
    End Sub

    Private Sub frmAguarde_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' The jobs run on the screen's thread right after Show: paint the box before they start.
        Me.Refresh()
    End Sub

End Class
