' A professional tool strip renderer that paints each strip's background as a horizontal gradient
' from ColorLeft to ColorRight. The base background is drawn first and then covered by the
' gradient over the affected bounds.
Imports System.Drawing.Drawing2D


Public Class clsColorToolstripRenderer
    Inherits ToolStripProfessionalRenderer
    Private _ColorLeft As Color
    Private _ColorRight As Color


    ''' <summary>
    ''' Setting a colour does not repaint anything, so the change shows on the strip's next render.
    ''' </summary>
    Public Property ColorLeft As Color
        Get
            Return _ColorLeft
        End Get
        Set(value As Color)
            _ColorLeft = value
        End Set
    End Property
    Public Property ColorRight As Color
        Get
            Return _ColorRight
        End Get
        Set(value As Color)
            _ColorRight = value
        End Set
    End Property
    Protected Overrides Sub OnRenderToolStripBackground(e As ToolStripRenderEventArgs)
        MyBase.OnRenderToolStripBackground(e)
        Using brush As New LinearGradientBrush(e.AffectedBounds, _ColorLeft, _ColorRight, LinearGradientMode.Horizontal)
            e.Graphics.FillRectangle(brush, e.AffectedBounds)
        End Using
    End Sub
End Class
