Imports System.Windows.Forms

' Answers the message boxes that the code under test shows (MsgBox is modal): a timer on the test's thread
' ticks inside the modal loop, keeps the box's text and closes it.
Public Class Caixas
    Implements IDisposable
    Private WithEvents relogio As New Timer() With {.Interval = 100}
    Public ReadOnly Textos As New List(Of String)
    ' The button a Yes/No box is answered with; None closes the box as before.
    Public Resposta As DialogResult = DialogResult.None
    ' When set, the button for each box by its text (instead of Resposta).
    Public Responder As Func(Of String, DialogResult)

    Public Sub New()
        relogio.Start()
    End Sub

    Private Sub relogio_Tick(sender As Object, e As EventArgs) Handles relogio.Tick
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            ' A box of another thread (another run of the program) is that thread's to answer.
            If f.GetType().Name = "MessageBoxForm" AndAlso Not f.InvokeRequired Then
                ' Mono keeps the message in a private field of its MessageBoxForm.
                Dim campo = f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                Dim texto = If(campo Is Nothing, f.Text, CStr(campo.GetValue(f)))
                Textos.Add(texto)
                Dim botao = If(Responder Is Nothing, Resposta, Responder(texto))
                If botao = DialogResult.None Then f.Close() Else f.DialogResult = botao
            End If
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        relogio.Stop()
    End Sub
End Class
