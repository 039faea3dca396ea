' Part of mono-webkit, the stand-in web view engine (see WebView.vb): the control that shows a page.

''' <summary>
''' Shows the page's text word-wrapped in the page font, with a margin round it, scrolled vertically.
''' The text keeps clear of a vertical scroll bar's width at the right whether one shows or not, as
''' a browser page does. Sizes are measured at ViewWidth, the width the browser control was given.
''' </summary>
Friend Class PageView
    Inherits ScrollableControl

    Friend Const PageMargin As Integer = 8
    Private Const Flags As TextFormatFlags = TextFormatFlags.WordBreak Or TextFormatFlags.NoPrefix
    Private pageText As String = ""
    Private width0 As Integer

    Public Sub New()
        SetStyle(ControlStyles.ResizeRedraw Or ControlStyles.UserPaint, True)
        AutoScroll = True
        BackColor = SystemColors.Window
        ForeColor = SystemColors.WindowText
    End Sub

    Friend Property ViewWidth As Integer
        Get
            Return width0
        End Get
        Set(value As Integer)
            width0 = value
            SetScrollSize()
        End Set
    End Property

    Friend Sub ShowText(text As String, pageFont As Font)
        pageText = text
        Font = pageFont
        AutoScrollPosition = Point.Empty
        SetScrollSize()
        Invalidate()
    End Sub

    Private Sub SetScrollSize()
        AutoScrollMinSize = New Size(0, ContentHeight)
    End Sub

    Private ReadOnly Property TextWidth As Integer
        Get
            Return Math.Max(1, width0 - SystemInformation.VerticalScrollBarWidth - 2 * PageMargin)
        End Get
    End Property

    Private Function TextHeight(text As String) As Integer
        If text = "" Then Return 0
        Return TextRenderer.MeasureText(text, Font, New Size(TextWidth, Integer.MaxValue), Flags).Height
    End Function

    ''' <summary>The page's height: its text at the current width plus the margins.</summary>
    Friend ReadOnly Property ContentHeight As Integer
        Get
            Return TextHeight(pageText) + 2 * PageMargin
        End Get
    End Property

    ''' <summary>The page's width inside the vertical scroll bar.</summary>
    Friend ReadOnly Property ContentWidth As Integer
        Get
            Return Math.Max(0, width0 - SystemInformation.VerticalScrollBarWidth)
        End Get
    End Property

    ''' <summary>
    ''' The top of the line where the text from index on starts, from the text's top: scrolled
    ''' there, that line shows a margin below the view's top. Text that follows line breaks starts
    ''' a line below the text before them (one line per further break).
    ''' </summary>
    Friend Function TextTop(index As Integer) As Integer
        Dim before As String = pageText.Substring(0, Math.Min(index, pageText.Length))
        Dim core As String = before.TrimEnd(ControlChars.Cr, ControlChars.Lf)
        If core = "" Then Return 0
        Dim breaks As Integer = (before.Length - core.Length) \ vbCrLf.Length
        Dim lineHeight As Integer = TextHeight("X")
        Return TextHeight(core) + (breaks - 1) * lineHeight
    End Function

    Friend Property ScrollTop As Integer
        Get
            Return -AutoScrollPosition.Y
        End Get
        Set(value As Integer)
            AutoScrollPosition = New Point(0, Math.Max(0, value))
            Invalidate()
        End Set
    End Property

    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        MyBase.OnPaint(e)
        Dim area As New Rectangle(PageMargin + AutoScrollPosition.X, PageMargin + AutoScrollPosition.Y,
                                  TextWidth, TextHeight(pageText))
        TextRenderer.DrawText(e.Graphics, pageText, Font, area, ForeColor, Flags)
    End Sub
End Class
