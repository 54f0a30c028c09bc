''' <summary>
''' A DateTimePicker whose Text setter does what .NET's does: the text is read as a date of the current
''' culture and becomes the Value, shown in the picker's own format. Mono's setter reads the text with the
''' picker's format instead, so a full date given to a "MM/yyyy" picker is refused. Used by the pickers whose
''' Text the code sets with a date in another format (frmDeclaracaoQuitacao.dtpFaturas).
''' </summary>
Public Class SeletorDataTexto
    Inherits DateTimePicker

    Public Overrides Property Text As String
        Get
            Return MyBase.Text
        End Get
        Set(ByVal value As String)
            If String.IsNullOrEmpty(value) Then
                MyBase.Text = value
            Else
                Me.Value = Date.Parse(value, Globalization.CultureInfo.CurrentCulture)
            End If
        End Set
    End Property

End Class
