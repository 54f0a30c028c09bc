' Provides a find bar: a text box with next and previous buttons that search whatever ILocalizavel
' is assigned to Localizavel. The buttons, the public Proximo and Anterior methods, and Enter or
' Shift+Enter typed in the box all go through Localizar. Localizar does nothing when no target is
' set or the text is blank, and shows a message when the search returns False. Label and Text read
' and write the inner label and text box directly.
Imports System.ComponentModel
Public Class LocalizadorIgualExcel

    Public Sub New()
        InitializeComponent()
    End Sub

    Public Property Label() As String
        Get
            Return Me.lblLocalizar.Text
        End Get
        Set(ByVal value As String)
            Me.lblLocalizar.Text = value
        End Set
    End Property

    ''' <summary>
    ''' Overloads hides the inherited Text; these attributes keep the new property visible in the
    ''' designer and saved in designer code.
    ''' </summary>
    <Bindable(True), Browsable(True), EditorBrowsable(EditorBrowsableState.Always), DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Visible)>
    Public Overloads Property Text() As String
        Get
            Return Me.txtLocalizar.Text
        End Get
        Set(ByVal value As String)
            Me.txtLocalizar.Text = value
        End Set
    End Property

    Public Property Localizavel As ILocalizavel

    Private Sub Localizar(ByVal f As Func(Of ILocalizavel, String, Boolean))
        ' A blank or whitespace-only search is skipped silently, with no "not found" message.
        If Localizavel Is Nothing OrElse String.IsNullOrWhiteSpace(txtLocalizar.Text) Then Exit Sub
        If f(Localizavel, txtLocalizar.Text) = False Then MessageBox.Show("Nenhum resultado encontrado.")
    End Sub

    Private Sub btnProximo_Click(sender As Object, e As EventArgs) Handles btnProximo.Click
        Proximo()
    End Sub

    Private Sub btnAnterior_Click(sender As Object, e As EventArgs) Handles btnAnterior.Click
        Anterior()
    End Sub

    Public Sub Proximo()
        Localizar(Function(l, s) l.LocalizarProximo(s))
    End Sub

    Public Sub Anterior()
        Localizar(Function(l, s) l.LocalizarAnterior(s))
    End Sub

    Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
        MyBase.OnKeyDown(e)
        ' Shift+Enter must be tested first, because a plain KeyCode = Enter test also matches when
        ' Shift is held.
        If e.Shift AndAlso e.KeyCode = Keys.Enter Then
            btnAnterior.PerformClick()
        ElseIf e.KeyCode = Keys.Enter Then
            btnProximo.PerformClick()
        End If
    End Sub

    Private Sub txtLocalizar_KeyDown(sender As Object, e As KeyEventArgs) Handles txtLocalizar.KeyDown
        ' Key presses in the inner text box reach the control's OnKeyDown only through this
        ' forwarding, which is what makes Enter start a search.
        OnKeyDown(e)
    End Sub

    Public Sub Limpar()
        Me.txtLocalizar.ResetText()
    End Sub

    Protected Overrides Sub OnGotFocus(e As EventArgs)
        MyBase.OnGotFocus(e)
        ' Focus given to the control as a whole is passed on to the text box, so typing can start
        ' at once.
        Me.txtLocalizar.Focus()
    End Sub

    Private Sub txtLocalizar_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtLocalizar.KeyPress
        Me.OnKeyPress(e)
    End Sub
End Class
