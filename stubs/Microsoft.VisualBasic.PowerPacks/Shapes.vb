' Stand-in for Microsoft.VisualBasic.PowerPacks (Windows-only library): ShapeContainer, a transparent
' control that paints the shapes added to it, LineShape (a line from X1,Y1 to X2,Y2) and RectangleShape
' (a rectangle at Location/Size with its back colour when BackStyle is Opaque and its border unless the
' border style is Custom, which draws none). The forms set the shapes up once, in InitializeComponent.
Imports System.Drawing.Drawing2D

Namespace Microsoft.VisualBasic.PowerPacks

    Public Enum BackStyle
        Transparent = 0
        Opaque = 1
    End Enum

    Public MustInherit Class Shape
        Inherits System.ComponentModel.Component

        Public Property Name As String
        Public Property Parent As ShapeContainer
        Public Property BorderColor As Color = SystemColors.WindowText
        Public Property BorderWidth As Integer = 1
        Public Property BorderStyle As DashStyle = DashStyle.Solid

        ''' <summary>A pen for the border, or Nothing when the border style (Custom) draws none.</summary>
        Protected Function CanetaDaBorda() As Pen
            If BorderStyle = DashStyle.Custom OrElse BorderWidth <= 0 Then Return Nothing
            Return New Pen(BorderColor, BorderWidth) With {.DashStyle = BorderStyle}
        End Function

        Friend MustOverride Sub Pintar(ByVal g As Graphics)
    End Class

    Public Class LineShape
        Inherits Shape

        Public Property X1 As Integer
        Public Property Y1 As Integer
        Public Property X2 As Integer
        Public Property Y2 As Integer

        Friend Overrides Sub Pintar(ByVal g As Graphics)
            Using caneta = CanetaDaBorda()
                If caneta IsNot Nothing Then g.DrawLine(caneta, X1, Y1, X2, Y2)
            End Using
        End Sub
    End Class

    Public Class RectangleShape
        Inherits Shape

        ''' <summary>
        ''' Anchor is only stored here: the rectangle keeps its Location when the container is
        ''' resized, unlike PowerPacks, where an anchored shape moves or stretches with its
        ''' container.
        ''' </summary>
        Public Property Anchor As AnchorStyles = AnchorStyles.Top Or AnchorStyles.Left
        Public Property FillColor As Color = Color.Black
        Public Property Location As Point
        Public Property Size As New Size(75, 23)
        Public Property BackColor As Color = SystemColors.Control
        Public Property BackStyle As BackStyle = BackStyle.Transparent

        Friend Overrides Sub Pintar(ByVal g As Graphics)
            Dim ret As New Rectangle(Location, Size)
            If BackStyle = BackStyle.Opaque Then
                Using pincel As New SolidBrush(BackColor)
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

        ''' <summary>
        ''' Only an insertion invalidates here, so removing a shape or changing a property later
        ''' does not repaint the container, unlike PowerPacks, whose shapes repaint when changed.
        ''' </summary>
        Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As Shape)
            MyBase.InsertItem(index, item)
            item.Parent = dono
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
