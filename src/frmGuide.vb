Public Class frmGuide

    Private Sub frmGuide_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        SetChildForm(Me)
    End Sub

    ''' <summary>
    ''' ShowGuide sets the page and waits for this before it looks for the topic's anchor.
    ''' </summary>
    Private Sub htmGuide_DocumentCompleted(sender As Object, e As WebBrowserDocumentCompletedEventArgs) Handles htmGuide.DocumentCompleted
        frmGuide_Loaded = True
    End Sub

    ''' <summary>
    ''' A closed modeless form is disposed, so the next ShowGuide makes a new one and loads the
    ''' page again.
    ''' </summary>
    Private Sub frmGuide_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        frmGuide_Loaded = False
    End Sub
End Class
