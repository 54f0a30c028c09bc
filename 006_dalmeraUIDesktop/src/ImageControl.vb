''' <summary>
''' A photo viewer: draws Image from Origin at ZoomFactor (or stretched to fit), pans with the PanButton
''' dragged when PanMode is on, zooms with the mouse wheel when ZoomOnMouseWheel is on.
''' </summary>
Public Class ImageControl
    Inherits System.Windows.Forms.Panel

    Private _image As Image
    Private _zoom As Double = 1.0R
    Private _origin As Point
    ''' <summary>
    ''' Drag anchor in image coordinates (pointer position plus Origin at press). Nothing means no
    ''' drag is in progress.
    ''' </summary>
    Private inicioArraste As Point?

    ''' <summary>
    ''' Drawn whenever Image is Nothing. Setting it neither resizes the scroll area nor repaints.
    ''' </summary>
    Public Property initialimage As Image
    Public Property PanButton As MouseButtons = MouseButtons.Left
    Public Property PanMode As Boolean = True
    Public Property ZoomOnMouseWheel As Boolean = True

    Public Sub New()
        DoubleBuffered = True
        BackColor = Color.White
    End Sub

    Public Property Image As Image
        Get
            Return _image
        End Get
        Set(value As Image)
            ' A new image always starts at its top-left corner and gets a fresh scroll area.
            _image = value
            _origin = Point.Empty
            AtualizarRolagem()
        End Set
    End Property

    Public Property Origin As Point
        Get
            Return _origin
        End Get
        Set(value As Point)
            _origin = value
            Invalidate()
        End Set
    End Property

    Public Property ZoomFactor As Double
        Get
            Return _zoom
        End Get
        Set(value As Double)
            ' Clamped to 0.05–20, so setting 30 stores 20.
            _zoom = Math.Max(0.05R, Math.Min(value, 20.0R))
            AtualizarRolagem()
        End Set
    End Property

    Public Property StretchImageToFit As Boolean
        Get
            Return _stretch
        End Get
        Set(value As Boolean)
            _stretch = value
            AtualizarRolagem()
        End Set
    End Property
    Private _stretch As Boolean

    Public Property ScrollbarsVisible As Boolean
        Get
            Return AutoScroll
        End Get
        Set(value As Boolean)
            AutoScroll = value
            AtualizarRolagem()
        End Set
    End Property

    Private Sub AtualizarRolagem()
        ' The scroll area is the scaled image size, e.g. 800x600 at 1.25 gives 1000x750. It is
        ' empty when stretching or with nothing to show, which hides the scrollbars.
        Dim mostrada = If(_image, initialimage)
        AutoScrollMinSize = If(mostrada Is Nothing OrElse _stretch, Size.Empty,
                               New Size(CInt(mostrada.Width * _zoom), CInt(mostrada.Height * _zoom)))
        Invalidate()
    End Sub

    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        MyBase.OnPaint(e)
        Dim mostrada = If(_image, initialimage)
        If mostrada Is Nothing Then Return
        If _stretch Then
            e.Graphics.DrawImage(mostrada, ClientRectangle)
        Else
            ' AutoScrollPosition is negative once scrolled, so scrolling and a positive Origin
            ' both shift the image left and up.
            e.Graphics.DrawImage(mostrada, AutoScrollPosition.X - _origin.X, AutoScrollPosition.Y - _origin.Y,
                                 CSng(mostrada.Width * _zoom), CSng(mostrada.Height * _zoom))
        End If
    End Sub

    Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
        MyBase.OnMouseDown(e)
        ' Storing pointer plus origin lets OnMouseMove subtract the pointer to get the new origin.
        ' Example: origin (0,0), press at (100,50), move to (80,40) gives origin (20,10).
        If PanMode AndAlso e.Button = PanButton Then inicioArraste = New Point(e.X + _origin.X, e.Y + _origin.Y)
    End Sub

    Protected Overrides Sub OnMouseMove(e As MouseEventArgs)
        MyBase.OnMouseMove(e)
        ' Origin is not clamped here, so the image can be dragged fully out of view.
        If inicioArraste.HasValue Then Origin = New Point(inicioArraste.Value.X - e.X, inicioArraste.Value.Y - e.Y)
    End Sub

    Protected Overrides Sub OnMouseUp(e As MouseEventArgs)
        MyBase.OnMouseUp(e)
        ' Releasing any button ends the drag.
        inicioArraste = Nothing
    End Sub

    Protected Overrides Sub OnMouseWheel(e As MouseEventArgs)
        If ZoomOnMouseWheel Then
            ' 1.25 and 0.8 are inverses, so one notch up then down restores the zoom unless
            ' clamping intervened. The base handler is skipped, so the panel does not scroll.
            ZoomFactor = _zoom * If(e.Delta > 0, 1.25R, 0.8R)
        Else
            MyBase.OnMouseWheel(e)
        End If
    End Sub

End Class
