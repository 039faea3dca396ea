Imports System.Windows.Forms

Public Class ToolStripExtended
    Inherits ToolStrip
    ''' <summary>When True, the first click on the strip in an inactive window acts at once.</summary>
    Public Property ClickThrough As Boolean
    Public Sub New()
        MyBase.New()
    End Sub
    Protected Overrides Sub WndProc(ByRef m As Message)
        ' &H21 is WM_MOUSEACTIVATE. Taking focus here lets the first click on the strip act.
        If ClickThrough AndAlso m.Msg = &H21 AndAlso CanFocus AndAlso Not Focused Then
            Focus()
        End If
        MyBase.WndProc(m)
    End Sub
End Class
