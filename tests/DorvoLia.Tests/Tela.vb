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
