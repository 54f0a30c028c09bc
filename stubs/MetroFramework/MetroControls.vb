' Stand-in for MetroFramework.Controls (themed WinForms library, not served here): each control is the
' WinForms control it is drawn after, carrying the extra properties the forms set. FontSize sets the font
' size (Medium 12 pixels, Small 9); the theme, style, scrollbar and watermark settings are kept.
Namespace MetroFramework.Controls

    Friend Module Tamanhos
        ''' <summary>The font for the library's FontSize: Medium 12 pixels, Small 9.</summary>
        Friend Function FonteMetro(ByVal atual As Font, ByVal medio As Boolean) As Font
            Return New Font(atual.FontFamily, If(medio, 12.0F, 9.0F), atual.Style, GraphicsUnit.Pixel)
        End Function
    End Module

    Public Class MetroCheckBox
        Inherits CheckBox

        Private _fontSize As MetroCheckBoxSize = MetroCheckBoxSize.Small

        Public Property UseSelectable As Boolean

        Public Property FontSize As MetroCheckBoxSize
            Get
                Return _fontSize
            End Get
            Set(ByVal value As MetroCheckBoxSize)
                _fontSize = value
                Font = FonteMetro(Font, value = MetroCheckBoxSize.Medium)
            End Set
        End Property
    End Class

    Public Class MetroLabel
        Inherits Label
    End Class

    Public Class MetroTextBox
        Inherits TextBox

        Private _fontSize As MetroTextBoxSize = MetroTextBoxSize.Small

        Public Property UseSelectable As Boolean
        Public Property PromptText As String = ""
        Public Property WaterMark As String = ""
        Public Property WaterMarkColor As Color = Color.FromArgb(109, 109, 109)
        Public Property WaterMarkFont As Font
        Public ReadOnly Property CustomButton As New MetroTextButton()

        Public Property FontSize As MetroTextBoxSize
            Get
                Return _fontSize
            End Get
            Set(ByVal value As MetroTextBoxSize)
                _fontSize = value
                Font = FonteMetro(Font, value = MetroTextBoxSize.Medium)
            End Set
        End Property

        ''' <summary>The button that the library can show inside the text box.</summary>
        Public Class MetroTextButton
            Inherits Button

            Public Property Style As MetroColorStyle
            Public Property Theme As MetroThemeStyle
            Public Property UseSelectable As Boolean
        End Class
    End Class

    Public Class MetroComboBox
        Inherits ComboBox

        Public Property UseSelectable As Boolean
        Public Property PromptText As String = ""
    End Class

    Public Class MetroPanel
        Inherits Panel

        Public Property HorizontalScrollbarBarColor As Boolean
        Public Property HorizontalScrollbarHighlightOnWheel As Boolean
        Public Property HorizontalScrollbarSize As Integer = 10
        Public Property VerticalScrollbarBarColor As Boolean
        Public Property VerticalScrollbarHighlightOnWheel As Boolean
        Public Property VerticalScrollbarSize As Integer = 10
    End Class

    Public Class MetroGrid
        Inherits DataGridView
    End Class

    Public Class MetroDateTime
        Inherits DateTimePicker
    End Class

End Namespace
