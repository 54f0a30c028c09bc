Imports System.Reflection

' Drives a screen as a user does: its controls and handlers are Friend/Private, so they are reached by name.
Public Module Tela
    Private Const Membros As BindingFlags = BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic

    Public Function Ctl(Of T)(ByVal form As Object, ByVal nome As String) As T
        Return CType(form.GetType().GetProperty(nome, Membros).GetValue(form), T)
    End Function

    Public Sub Texto(ByVal form As Object, ByVal nome As String, ByVal valor As String)
        Ctl(Of Control)(form, nome).Text = valor
    End Sub

    Public Function Texto(ByVal form As Object, ByVal nome As String) As String
        Return Ctl(Of Control)(form, nome).Text
    End Function

    Public Sub Clicar(ByVal form As Object, ByVal nome As String)
        Dim botao As Object = form.GetType().GetProperty(nome, Membros).GetValue(form)
        botao.PerformClick()
        Application.DoEvents()
    End Sub

    ' Sends a key to the handler the screen joined to it (e.g. Frm_Cadastro_Uf_KeyDown).
    Public Sub Tecla(ByVal form As Object, ByVal handler As String, ByVal sender As Object, ByVal teclas As Keys)
        form.GetType().GetMethod(handler, Membros).Invoke(form, New Object() {sender, New KeyEventArgs(teclas)})
        Application.DoEvents()
    End Sub

    Public Function Abrir(Of T As Form)(ByVal form As T) As T
        form.Show()
        Application.DoEvents()
        Return form
    End Function

    Public Function Aberta(Of T As Form)() As T
        Return Application.OpenForms.OfType(Of T)().LastOrDefault()
    End Function
End Module

' Runs an action on a modal screen (ShowDialog blocks the test) once it is open: a timer on the test's thread
' ticks inside its modal loop.
Public Class Quando(Of T As Form)
    Implements IDisposable
    Private WithEvents relogio As New Timer() With {.Interval = 100}
    Private ReadOnly acao As Action(Of T)

    Public Sub New(ByVal acaoNaTela As Action(Of T))
        acao = acaoNaTela
        relogio.Start()
    End Sub

    Private Sub relogio_Tick(sender As Object, e As EventArgs) Handles relogio.Tick
        Dim tela As T = Aberta(Of T)()
        If tela IsNot Nothing AndAlso tela.Visible Then
            relogio.Stop()
            acao(tela)
        End If
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        relogio.Stop()
    End Sub
End Class
