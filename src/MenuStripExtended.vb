' When the strip gets window message &H21 while it can take focus but lacks it, it takes focus
' before normal processing.
Imports System.Windows.Forms

Public Class MenuStripExtended
    Inherits MenuStrip
    Protected Overrides Sub WndProc(ByRef m As Message)
        If m.Msg = &H21 AndAlso CanFocus AndAlso Not Focused Then
            Focus()
        End If
        MyBase.WndProc(m)
    End Sub
End Class
