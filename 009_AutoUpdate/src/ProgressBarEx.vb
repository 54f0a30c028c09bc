''' <summary>
''' Draws a horizontal progress bar on a PictureBox, painting everything itself in the Paint
''' handler: a light-gray background, a fill sized by Value within Minimum to Maximum, optional
''' white reflection bands and an optional centered percentage. Every property setter, PerformStep
''' and each resize call Refresh, so the bar repaints right after any change. The range setters keep
''' Minimum &lt;= Value &lt;= Maximum by moving the other values, while the Value setter rejects
''' anything outside the range. The inherited background properties are overridden to do nothing, so
''' only the Paint handler decides the look.
''' </summary>
<System.Diagnostics.DebuggerStepThrough()> _
Public Class ProgressBarEx

    Inherits PictureBox

#Region "Variables"

    Dim intMinimum As Integer = 0
    Dim intMaximum As Integer = 100
    Dim intValue As Integer = 0
    Dim clrBgColor As Color = Color.LimeGreen
    Dim clrProgressTextColor As Color = Color.Black
    Dim blnShowProgressText As Boolean = True
    Dim blnShowReflection As Boolean = True
    Dim blnRainbowMode As Boolean = False
    ''' <summary>
    ''' Set and read only inside the Paint handler, where it holds the measured size of the
    ''' percentage text so the text can be centered.
    ''' </summary>
    Dim textSize As SizeF

#End Region

    Public Sub New()

        BorderStyle = Windows.Forms.BorderStyle.FixedSingle
        Width = 100
        Height = 23
        ' Each setter calls Refresh, which repaints at once; double buffering draws each frame
        ' off-screen first so these frequent repaints don't flicker.
        DoubleBuffered = True

    End Sub

#Region "Properties"

    ''' <summary>
    ''' Hidden from the designer's property grid; the getter returns an empty Color and the setter
    ''' discards the value, so the light-gray fill painted in the Paint handler is the only
    ''' background.
    ''' </summary>
    <System.ComponentModel.Browsable(False), System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Always)> _
    Overrides Property BackColor() As System.Drawing.Color
        Get
            Return Nothing
        End Get
        Set(ByVal value As System.Drawing.Color)

        End Set
    End Property

    ''' <summary>
    ''' Hidden and inert like BackColor, so no image is ever drawn under the bar.
    ''' </summary>
    <System.ComponentModel.Browsable(False), System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Always)> _
    Overrides Property BackgroundImage() As Image
        Get
            Return Nothing
        End Get
        Set(ByVal value As Image)

        End Set
    End Property

    <System.ComponentModel.Browsable(False), System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Always)> _
    Overrides Property BackgroundImageLayout() As System.Windows.Forms.ImageLayout
        Get
            Return Windows.Forms.ImageLayout.None
        End Get
        Set(ByVal value As System.Windows.Forms.ImageLayout)

        End Set
    End Property

    <System.ComponentModel.DefaultValue(0)> _
    Property Minimum() As Integer
        Get
            Return intMinimum
        End Get
        Set(ByVal value As Integer)
            ' Negative minimums are rejected. Raising Minimum drags Maximum and Value up with it:
            ' with range 0 to 100 and Value 10, setting Minimum to 50 makes Value 50, and setting
            ' it to 150 makes Maximum and Value 150 too.
            If value < 0 Then
                Throw New Exception("O valor '" + value.ToString() + "' não é válido para 'Minimum'. 'Minimum' deve ser maior ou igual a 0." + vbCrLf + "Nome do parâmetro: 'Minimum'")
            Else

                If intMaximum < value Then intMaximum = value
                If intValue < value Then intValue = value
                intMinimum = value
                Refresh()
            End If
        End Set
    End Property

    <System.ComponentModel.DefaultValue(100)> _
    Property Maximum() As Integer
        Get
            Return intMaximum
        End Get
        Set(ByVal value As Integer)
            ' Lowering Maximum pulls Minimum and Value down to it, so the range never inverts; for
            ' example Minimum 20 and Value 60, then Maximum 10, leaves all three at 10.
            If value < 0 Then
                Throw New Exception("O valor '" + value.ToString() + "' não é válido para 'Maximum'. 'Maximum' deve ser maior ou igual a 0." + vbCrLf + "Nome do parâmetro: 'Maximum'")
            Else
                If intMinimum > value Then intMinimum = value
                If intValue > value Then intValue = value
                intMaximum = value
                Refresh()
            End If
        End Set
    End Property

    <System.ComponentModel.DefaultValue(0)> _
    Property Value() As Integer
        Get
            Return intValue
        End Get
        Set(ByVal value As Integer)
            ' Unlike the range setters, Value never adjusts anything else: outside Minimum to
            ' Maximum it throws and leaves the bar unchanged.
            If value >= intMinimum And value <= intMaximum Then
                intValue = value
                Refresh()
            Else
                Throw New Exception("O valor '" + value.ToString() + "' não é válido para 'Value'. 'Value' deve estar entre 'Minimum' e 'Maximum'." + vbCrLf + "Nome do parâmetro: 'Value'")
            End If
        End Set
    End Property

    <System.ComponentModel.DefaultValue(GetType(Color), "50, 205, 50")> _
    Property ProgressBarColor() As Color
        Get
            Return clrBgColor
        End Get
        Set(ByVal value As Color)
            clrBgColor = value
            Refresh()
        End Set
    End Property

    <System.ComponentModel.DefaultValue(GetType(Color), "0, 0, 0")> _
    Property ProgressTextColor() As Color
        Get
            Return clrProgressTextColor
        End Get
        Set(ByVal value As Color)
            clrProgressTextColor = value
            Refresh()
        End Set
    End Property

    <System.ComponentModel.DefaultValue(True)> _
    Property ShowProgressText() As Boolean
        Get
            Return blnShowProgressText
        End Get
        Set(ByVal value As Boolean)
            blnShowProgressText = value
            Refresh()
        End Set
    End Property

    <System.ComponentModel.DefaultValue(True)> _
    Property ShowReflection() As Boolean
        Get
            Return blnShowReflection
        End Get
        Set(ByVal value As Boolean)
            blnShowReflection = value
            Refresh()
        End Set
    End Property

#End Region

    Sub PerformStep()
        ' Steps by one and stops silently at Maximum instead of throwing as the Value setter
        ' would.
        If intValue < intMaximum Then

            intValue += 1
            Me.Refresh()

        End If
    End Sub

    Private Sub ProgressBarEx_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint

        ' A failing drawing call is skipped and painting carries on with the next statement, so
        ' one bad call leaves a partly drawn bar instead of raising an exception.
        On Error Resume Next

        Dim intXPosition As Integer = Me.Location.X
        Dim intYPosition As Integer = Me.Location.Y

        Dim intWidth As Integer = Me.Width
        Dim intHeight As Integer = Me.Height
        ' Fill scale is the client width, spread over the Minimum-to-Maximum range.
        ' With the default border, the client width is 98, so 98 / 100 = 0.98 pixels per unit,
        ' and a value of 50 fills 49 pixels.
        Dim sngPixelsPerUnit As Single = 0
        ' When Maximum equals Minimum the scale stays 0, so no fill is drawn and no division by
        ' zero occurs.
        If Maximum > Minimum Then sngPixelsPerUnit = CType(Me.ClientSize.Width, Double) / CType((Maximum - Minimum), Double)
        Dim sngFillBarWidth As Single = sngPixelsPerUnit * CType((intValue - intMinimum), Double)

        Dim brsPaint As New SolidBrush(Color.LightGray)
        ' The background covers the whole control first, and the fill is then drawn over it from
        ' the left edge.
        e.Graphics.FillRectangle(brsPaint, 0, 0, intWidth, intHeight)

        If blnRainbowMode Then

            Dim rndRed As New Random()
            Dim rndGreen As New Random()
            Dim rndBlue As New Random()

            brsPaint.Color = Color.FromArgb(rndBlue.Next(0, 255), rndGreen.Next(0, 255), rndBlue.Next(0, 255))
            e.Graphics.FillRectangle(brsPaint, 0, 0, sngFillBarWidth, intHeight)

        Else

        brsPaint.Color = clrBgColor
        e.Graphics.FillRectangle(brsPaint, 0, 0, sngFillBarWidth, intHeight)

        End If

        If blnShowReflection Then

            ' Tall bars get two 3-pixel white bands at the top, the lower one more transparent;
            ' shorter bars get a single band of (Height - 2) / 2 pixels, for example 4 pixels for
            ' a height of 10.
            If intHeight >= 13 Then

                brsPaint.Color = Color.FromArgb(150, 255, 255, 255)
                e.Graphics.FillRectangle(brsPaint, 0, 0, intWidth, 3)
                brsPaint.Color = Color.FromArgb(125, 255, 255, 255)
                e.Graphics.FillRectangle(brsPaint, 0, 3, intWidth, 3)

            Else

                brsPaint.Color = Color.FromArgb(150, 255, 255, 255)
                e.Graphics.FillRectangle(brsPaint, 0, 0, intWidth, CSng((intHeight - 2) / 2))

            End If

        End If

        If blnShowProgressText Then

            ' The percentage comes from Value's place in the Minimum-to-Maximum range and is
            ' truncated, so a full bar shows "100%" whatever the range. For example, 50.5 shows as "50%".
            Dim strProgress As String = (Math.Truncate(If(Maximum > Minimum, 100.0 * (intValue - intMinimum) / (Maximum - Minimum), 0))).ToString() + "%"

            textSize = e.Graphics.MeasureString(strProgress, Font)
            brsPaint.Color = clrProgressTextColor
            ' Centers the measured text in the control, shifted up one pixel; a 100 x 23 bar with
            ' text measuring 30 x 13 draws it at (35, 4).
            e.Graphics.DrawString(strProgress, Font, brsPaint, intWidth / 2 - textSize.Width / 2, intHeight / 2 - textSize.Height / 2 - 1)

        End If

        ' One brush serves every layer above, recolored before each fill, and is disposed once at
        ' the end.
        brsPaint.Dispose()

    End Sub

    Private Sub ProgressBarEx_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' Repainting on resize recomputes the fill width from the new client width.
        Refresh()
    End Sub

End Class
