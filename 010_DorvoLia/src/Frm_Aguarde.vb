''' <summary>
''' The small "please wait" window that a screen shows (Show(Me)) while it loads and closes when done; the text
''' is the caller's or a plain "Aguarde...".
''' </summary>
Public Class Frm_Aguarde
    Inherits System.Windows.Forms.Form

    Private ReadOnly Lbl_Mensagem As New Label With {.Dock = DockStyle.Fill, .TextAlign = ContentAlignment.MiddleCenter}

    Public Sub New()
        Me.New("Aguarde...")
    End Sub

    Public Sub New(ByVal Mensagem As String)
        FormBorderStyle = FormBorderStyle.FixedSingle
        ControlBox = False
        ShowInTaskbar = False
        StartPosition = FormStartPosition.CenterParent
        ClientSize = New Size(320, 60)
        Text = "Aguarde"
        Lbl_Mensagem.Text = Mensagem
        Controls.Add(Lbl_Mensagem)
    End Sub
End Class
