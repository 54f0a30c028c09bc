' Stand-in for Microsoft.VisualBasic.PowerPacks (Windows-only library): ShapeContainer, a transparent
' control that paints the shapes added to it, LineShape (a line from X1,Y1 to X2,Y2) and RectangleShape
' (a rectangle at Location/Size with its back colour when BackStyle is Opaque and its border unless the
' border style is Custom, which draws none).
Imports System.ComponentModel
Imports System.Drawing.Drawing2D

Namespace Microsoft.VisualBasic.PowerPacks

    Public Enum BackStyle
        Transparent = 0
        Opaque = 1
    End Enum

    Public MustInherit Class Shape
        Inherits Component

        Private _parent As ShapeContainer
        Private _borderColor As Color = SystemColors.WindowText
        Private _borderWidth As Integer = 1
        Private _borderStyle As DashStyle = DashStyle.Solid

        Public Property Name As String

        Public Property Parent As ShapeContainer
            Get
                Return _parent
            End Get
            Set(ByVal value As ShapeContainer)
                If _parent Is value Then Return
                If _parent IsNot Nothing Then _parent.Shapes.Remove(Me)
                _parent = value
                If value IsNot Nothing AndAlso Not value.Shapes.Contains(Me) Then value.Shapes.Add(Me)
            End Set
        End Property

        Public Property BorderColor As Color
            Get
                Return _borderColor
            End Get
            Set(ByVal value As Color)
                _borderColor = value
                Repintar()
            End Set
        End Property

        Public Property BorderWidth As Integer
            Get
                Return _borderWidth
            End Get
            Set(ByVal value As Integer)
                _borderWidth = value
                Repintar()
            End Set
        End Property

        Public Property BorderStyle As DashStyle
            Get
                Return _borderStyle
            End Get
            Set(ByVal value As DashStyle)
                _borderStyle = value
                Repintar()
            End Set
        End Property

        Protected Sub Repintar()
            If _parent IsNot Nothing Then _parent.Invalidate()
        End Sub

        ''' <summary>A pen for the border, or Nothing when the border style (Custom) draws none.</summary>
        Protected Function CanetaDaBorda() As Pen
            If _borderStyle = DashStyle.Custom OrElse _borderWidth <= 0 Then Return Nothing
            Return New Pen(_borderColor, _borderWidth) With {.DashStyle = _borderStyle}
        End Function

        Friend MustOverride Sub Pintar(ByVal g As Graphics)
    End Class

    Public Class LineShape
        Inherits Shape

        Private _x1, _y1, _x2, _y2 As Integer

        Public Property X1 As Integer
            Get
                Return _x1
            End Get
            Set(ByVal value As Integer)
                _x1 = value
                Repintar()
            End Set
        End Property

        Public Property Y1 As Integer
            Get
                Return _y1
            End Get
            Set(ByVal value As Integer)
                _y1 = value
                Repintar()
            End Set
        End Property

        Public Property X2 As Integer
            Get
                Return _x2
            End Get
            Set(ByVal value As Integer)
                _x2 = value
                Repintar()
            End Set
        End Property

        Public Property Y2 As Integer
            Get
                Return _y2
            End Get
            Set(ByVal value As Integer)
                _y2 = value
                Repintar()
            End Set
        End Property

        Friend Overrides Sub Pintar(ByVal g As Graphics)
            Using caneta = CanetaDaBorda()
                If caneta IsNot Nothing Then g.DrawLine(caneta, _x1, _y1, _x2, _y2)
            End Using
        End Sub
    End Class

    Public Class RectangleShape
        Inherits Shape

        Private _location As Point
        Private _size As New Size(75, 23)
        Private _backColor As Color = SystemColors.Control
        Private _backStyle As BackStyle = BackStyle.Transparent

        Public Property Anchor As AnchorStyles = AnchorStyles.Top Or AnchorStyles.Left
        Public Property FillColor As Color = Color.Black

        Public Property Location As Point
            Get
                Return _location
            End Get
            Set(ByVal value As Point)
                _location = value
                Repintar()
            End Set
        End Property

        Public Property Size As Size
            Get
                Return _size
            End Get
            Set(ByVal value As Size)
                _size = value
                Repintar()
            End Set
        End Property

        Public Property BackColor As Color
            Get
                Return _backColor
            End Get
            Set(ByVal value As Color)
                _backColor = value
                Repintar()
            End Set
        End Property

        Public Property BackStyle As BackStyle
            Get
                Return _backStyle
            End Get
            Set(ByVal value As BackStyle)
                _backStyle = value
                Repintar()
            End Set
        End Property

        Friend Overrides Sub Pintar(ByVal g As Graphics)
            Dim ret As New Rectangle(_location, _size)
            If _backStyle = BackStyle.Opaque Then
                Using pincel As New SolidBrush(_backColor)
                    g.FillRectangle(pincel, ret)
                End Using
            End If
            Using caneta = CanetaDaBorda()
                If caneta IsNot Nothing Then g.DrawRectangle(caneta, ret.X, ret.Y, ret.Width - 1, ret.Height - 1)
            End Using
        End Sub
    End Class

    Public Class ShapeCollection
        Inherits System.Collections.ObjectModel.Collection(Of Shape)

        Private ReadOnly dono As ShapeContainer

        Friend Sub New(ByVal dono As ShapeContainer)
            Me.dono = dono
        End Sub

        Public Sub AddRange(ByVal shapes As Shape())
            For Each s In shapes
                Add(s)
            Next
        End Sub

        Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As Shape)
            MyBase.InsertItem(index, item)
            item.Parent = dono
            dono.Invalidate()
        End Sub

        Protected Overrides Sub RemoveItem(ByVal index As Integer)
            Dim item = Me(index)
            MyBase.RemoveItem(index)
            If item.Parent Is dono Then item.Parent = Nothing
            dono.Invalidate()
        End Sub
    End Class

    Public Class ShapeContainer
        Inherits UserControl

        Public ReadOnly Property Shapes As ShapeCollection

        Public Sub New()
            Shapes = New ShapeCollection(Me)
            SetStyle(ControlStyles.SupportsTransparentBackColor Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.UserPaint, True)
            BackColor = Color.Transparent
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            For Each s In Shapes
                s.Pintar(e.Graphics)
            Next
        End Sub
    End Class

End Namespace
