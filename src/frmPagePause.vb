''' <summary>
''' Lets the user choose a page pause of 20 to 200 milliseconds and hands the choice back through
''' the shared variable frmPagePause_PagePause. Load seeds the spinner from that variable. Start
''' writes the spinner value back and also saves it in My.Settings.UploadPause. Cancel sets it to 0,
''' which is outside the spinner range, so a cancel cannot be mistaken for a real pause.
''' </summary>
Public Class frmPagePause

    Private Sub FrmPagePause_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        SetChildForm(Me)

        butStart.BackColor = Me.BackColor
        butCancel.BackColor = Me.BackColor

        ' The 20 to 200 bounds keep the value inside a Byte, so the CByte in ButStart_Click cannot
        ' overflow.
        spnPauseMSec.Minimum = 20
        spnPauseMSec.Maximum = 200
        SetValidSpinValue(spnPauseMSec, frmPagePause_PagePause)

        ' The 30 here must stay in step with the value that butDefault_Click applies.
        ToolTip1.SetToolTip(labMS, "Default is " & (30).ToString + "milliseconds. " + vbLf + "Click to set default.")
    End Sub

    Private Sub ButCancel_Click(sender As Object, e As EventArgs) Handles butCancel.Click
        frmPagePause_PagePause = 0
        Me.Close()
    End Sub

    Private Sub ButStart_Click(sender As Object, e As EventArgs) Handles butStart.Click
        frmPagePause_PagePause = CByte(spnPauseMSec.Value)
        ' Only Start persists the value. Closing the form with its title-bar button leaves both
        ' the shared variable and the setting unchanged.
        My.Settings.UploadPause = frmPagePause_PagePause

        Me.Close()
    End Sub
    Private Sub spnPauseMSec_KeyDown(sender As Object, e As KeyEventArgs) Handles spnPauseMSec.KeyDown
        SpinFix_KeyDown(sender, e)
    End Sub

    Private Sub spnPauseMSec_KeyUp(sender As Object, e As KeyEventArgs) Handles spnPauseMSec.KeyUp
        SpinFix_KeyUp(sender, e)
    End Sub

    ''' <summary>
    ''' A button looks raised (Standard) while the pointer is over it and returns to Popup when the
    ''' pointer leaves.
    ''' </summary>
    Private Sub Button_MouseEnter(sender As Object, e As EventArgs) Handles butCancel.MouseEnter, butStart.MouseEnter
        Dim BT As Button = sender
        BT.FlatStyle = FlatStyle.Standard

    End Sub
    Private Sub Button_MouseLeave(sender As Object, e As EventArgs) Handles butCancel.MouseLeave, butStart.MouseLeave
        Dim BT As Button = sender
        BT.FlatStyle = FlatStyle.Popup
    End Sub

    Private Sub butDefault_Click(sender As Object, e As EventArgs) Handles butDefault.Click
        SetValidSpinValue(spnPauseMSec, 30)

    End Sub
End Class
