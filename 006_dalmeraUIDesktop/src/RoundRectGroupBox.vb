' Draws a GroupBox as a one-pixel black rounded rectangle with a corner radius of 10 around its
' client area. MyBase.OnPaint is not called, so the standard GroupBox border and caption are not
' drawn.
Imports System.Drawing.Drawing2D

Public Class RoundRectGroupBox
    Inherits GroupBox

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        Dim G As Graphics = e.Graphics
        Dim Rect As Rectangle = Me.ClientRectangle
        ' Shrinking by one keeps the right and bottom strokes inside the client area; a box 200
        ' wide draws its edges at x 0 and x 199.
        Rect.Width -= 1
        Rect.Height -= 1
        Using p As New Pen(Color.Black)
            p.Width = 1.0F
            p.Alignment = PenAlignment.Center

            Using gr As GraphicsPath = RoundedRectangle(Rect, 10)
                G.DrawPath(p, gr)
            End Using
        End Using
    End Sub

    Private Function RoundedRectangle(ByVal rectangle As Rectangle, ByVal radius As Integer) As GraphicsPath
        Dim path As GraphicsPath = New GraphicsPath
        ' Each corner arc sits in a 2*radius square, 20 by 20 here, and the four arcs run
        ' clockwise from the top-left corner starting at 180 degrees.
        path.AddArc(rectangle.X, rectangle.Y, radius * 2, radius * 2, 180, 90)
        path.AddLine(rectangle.X + radius, rectangle.Y, rectangle.Right - (radius * 2), rectangle.Y)
        path.AddArc(rectangle.Right - (radius * 2), rectangle.Y, radius * 2, radius * 2, 270, 90)
        path.AddLine(rectangle.Right, rectangle.Y + (radius * 2), rectangle.Right, rectangle.Bottom - (radius * 2))
        path.AddArc(rectangle.Right - (radius * 2), rectangle.Bottom - (radius * 2), radius * 2, radius * 2, 0, 90)
        path.AddLine(rectangle.Right - (radius * 2), rectangle.Bottom, rectangle.X + (radius * 2), rectangle.Bottom)
        path.AddArc(rectangle.X, rectangle.Bottom - (radius * 2), radius * 2, radius * 2, 90, 90)
        path.AddLine(rectangle.X, rectangle.Bottom - (radius * 2), rectangle.X, rectangle.Y + (radius * 2))
        ' CloseFigure joins the last point back to the start of the first arc, closing the left
        ' edge.
        path.CloseFigure()
        Return path
    End Function
End Class
