Imports System.Drawing.Drawing2D

''' <summary>
''' Container that the designers fill, drawn with a border of BorderColor; Radius rounds its
''' corners, 0 keeps them square.
''' </summary>
Public Class VelvanorShape
    Inherits Panel

    ''' <summary>
    ''' Only a change through the BorderColor and Radius setters repaints at once, since each setter
    ''' calls Invalidate.
    ''' </summary>
    Private _borderColor As Color = Color.Black
    Private _radius As Integer

    Public Sub New()
        ' ResizeRedraw repaints the whole panel on each resize; without it only the newly exposed
        ' strip is painted, and the old border lines stay inside the panel.
        SetStyle(ControlStyles.ResizeRedraw, True)
    End Sub

    Public Property BorderColor As Color
        Get
            Return _borderColor
        End Get
        Set(value As Color)
            _borderColor = value
            Invalidate()
        End Set
    End Property

    Public Property Radius As Integer
        Get
            Return _radius
        End Get
        Set(value As Integer)
            _radius = value
            Invalidate()
        End Set
    End Property

    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        MyBase.OnPaint(e)
        ' The border rectangle is one pixel smaller than the panel, so a one-pixel pen draws its
        ' right and bottom edges inside the client area; a 100x50 panel gives a rectangle from 0,0
        ' to 99,49.
        Dim r As New Rectangle(0, 0, Width - 1, Height - 1)
        Using pen As New Pen(_borderColor)
            If _radius <= 0 Then
                e.Graphics.DrawRectangle(pen, r)
                Exit Sub
            End If
            ' d is the corner diameter, limited to the shorter side so the arcs never overlap:
            ' Radius 30 on a 100x40 panel gives Min(60, Min(99, 39)) = 39.
            Dim d As Integer = Math.Min(_radius * 2, Math.Min(r.Width, r.Height))
            Using path As New GraphicsPath()
                ' The four arcs run clockwise from the top-left corner, and CloseFigure joins them
                ' with the straight sides.
                path.AddArc(r.X, r.Y, d, d, 180, 90)
                path.AddArc(r.Right - d, r.Y, d, d, 270, 90)
                path.AddArc(r.Right - d, r.Bottom - d, d, d, 0, 90)
                path.AddArc(r.X, r.Bottom - d, d, d, 90, 90)
                path.CloseFigure()
                e.Graphics.SmoothingMode = SmoothingMode.AntiAlias
                e.Graphics.DrawPath(pen, path)
            End Using
        End Using
    End Sub
End Class
