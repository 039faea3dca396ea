''' <summary>
''' A label that paints a filled rounded rectangle behind its text, with a corner size, fill colour
''' with alpha, and an optional outline border. Each property setter stores its value and calls
''' Refresh, so the Paint handler redraws with the new setting at once. The handler asks GetPath for
''' the outline of a rectangle inset by one pixel. It fills that outline, draws the text over the
''' whole client area, and then strokes the border on the same path.
''' </summary>
Public Class RoundedLabel : Inherits Label
    ''' <summary>
    ''' Each value is cast straight to the pen width in pixels, so None (0) means no border is
    ''' drawn.
    ''' </summary>
    Enum BorderWidthEnum
        None = 0
        Fine = 1
        Medium = 2
        Thick = 3
    End Enum

    Private _radius As Integer = 16
    ''' <summary>
    ''' Used as the alpha of the fill colour, where 255 is fully opaque and 0 leaves only text and
    ''' border visible.
    ''' </summary>
    Private _opacity As Byte = 255
    Private _backColor As Color = Color.PeachPuff
    Private _borderWidth As BorderWidthEnum = BorderWidthEnum.None
    Private _borderColor As Color = Color.Black

    Public Property RoundedRadius As Integer
        Get
            Return _radius
        End Get
        Set(ByVal value As Integer)
            _radius = value
            Me.Refresh()
        End Set
    End Property

    Public Property RoundedBackColor As Color
        Get
            Return _backColor
        End Get
        Set(ByVal value As Color)
            _backColor = value
            Me.Refresh()
        End Set
    End Property

    Public Property RoundedOpacity As Byte
        Get
            Return _opacity
        End Get
        Set(ByVal value As Byte)
            _opacity = value
            Me.Refresh()
        End Set
    End Property

    Public Property RoundedBorderWidth As BorderWidthEnum
        Get
            Return _borderWidth
        End Get
        Set(ByVal value As BorderWidthEnum)
            _borderWidth = value
            Me.Refresh()
        End Set
    End Property

    Public Property RoundedBorderColor As Color
        Get
            Return _borderColor
        End Get
        Set(ByVal value As Color)
            _borderColor = value
            Me.Refresh()
        End Set
    End Property

    Private Sub RoundedLabel_Paint(ByVal sender As Object, ByVal e As PaintEventArgs) Handles Me.Paint
        Dim rc As Rectangle = Me.ClientRectangle
        ' Inset by one pixel on every side to keep the shape off the control's outer edge, e.g. a
        ' 100x30 client area becomes 98x28 at (1,1).
        rc.X += 1
        rc.Y += 1
        rc.Width -= 2
        rc.Height -= 2

        e.Graphics.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias

        Using path As Drawing2D.GraphicsPath = Me.GetPath(rc, _radius)
            Using backBrush As Brush = New SolidBrush(Color.FromArgb(CInt(_opacity), _backColor))
                e.Graphics.FillPath(backBrush, path)
            End Using
            ' Text is laid out in the full client rectangle, not the inset one, so its position
            ' does not depend on the shape.
            TextRenderer.DrawText(e.Graphics, Text, Font, Me.ClientRectangle, ForeColor)
            If _borderWidth > 0 Then
                Using borderPen As New Pen(_borderColor, CInt(_borderWidth))
                    e.Graphics.DrawPath(borderPen, path)
                End Using
            End If
        End Using
    End Sub

    ''' <summary>
    ''' r is the width and height of each corner arc's bounding box, not a true radius, and is
    ''' clamped to the height and width. For a 98x28 rectangle, r = 40 becomes 28, and the right
    ''' arcs start at x + w - r - 1. A zero or negative r gives a plain rectangle.
    ''' </summary>
    Protected Function GetPath(ByVal rc As Rectangle, ByVal r As Integer) As Drawing2D.GraphicsPath
        Dim x As Integer = rc.X, y As Integer = rc.Y, w As Integer = rc.Width, h As Integer = rc.Height

        Dim path As New Drawing2D.GraphicsPath()

        If r > 0 Then
            If r > h Then r = h
            If r > w Then r = w
            path.AddArc(x, y, r, r, 180, 90)
            path.AddArc(x + w - r - 1, y, r, r, 270, 90)
            path.AddArc(x + w - r - 1, y + h - r - 1, r, r, 0, 90)
            path.AddArc(x, y + h - r - 1, r, r, 90, 90)
            path.CloseFigure()
        Else
            path.AddRectangle(rc)
        End If
        Return path
    End Function
End Class
