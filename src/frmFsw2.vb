''' <summary>
''' Asks whether a footswitch's hold function works instead of its main function ("or hold") or
''' together with it ("and hold"). The answer goes to frmFsw2_FswInfo2.FswType2.
''' </summary>
Public Class frmFsw2
    ''' <summary>
    ''' Stays False until Shown, so a CheckedChanged raised while the form loads and sets focus
    ''' neither records an answer nor closes.
    ''' </summary>
    Private bFormIsShown As Boolean = False

    Private Sub FrmFsw2_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        SetChildForm(Me)

        butCancel.BackColor = Me.BackColor
        labOrHold.ForeColor = ForeColorDark
        labAndHold.ForeColor = ForeColorDark

        labInfo1.Text = "Main function is " & frmFsw2_FswInfo2.FswFunc1 & ",  hold function is " & frmFsw2_FswInfo2.FswFunc2

        ' Preset so closing by Escape or the title bar leaves the answer as Cancelled; only the
        ' two options overwrite it.
        frmFsw2_FswInfo2.FswType2 = frmFsw2_FswType2Enum.Cancelled

    End Sub

    Private Sub FrmFsw2_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        bFormIsShown = True
    End Sub

    Private Sub optOrHold_CheckedChanged(sender As Object, e As EventArgs) Handles optOrHold.CheckedChanged
        ' optDummy starts checked, off-screen, so the first click on either option raises this.
        If optOrHold.Checked And bFormIsShown Then
            ' The answer stays in the shared frmFsw2_FswInfo2 after the form closes.
            frmFsw2_FswInfo2.FswType2 = frmFsw2_FswType2Enum.OrHoldFsw2
            Me.Close()
        End If
    End Sub

    Private Sub optAndHold_CheckedChanged(sender As Object, e As EventArgs) Handles optAndHold.CheckedChanged
        If optAndHold.Checked And bFormIsShown Then
            frmFsw2_FswInfo2.FswType2 = frmFsw2_FswType2Enum.AndHoldFsw2
            Me.Close()
        End If
    End Sub

    Private Sub ButCancel_Click(sender As Object, e As EventArgs) Handles butCancel.Click
        frmFsw2_FswInfo2.FswType2 = frmFsw2_FswType2Enum.Cancelled
        Me.Close()
    End Sub

    Private Sub labOrHold_Click(sender As Object, e As EventArgs) Handles labOrHold.Click
        ' Checking the option raises optOrHold_CheckedChanged, so a click on the label records the
        ' answer and closes like a click on the option.
        optOrHold.Checked = True
    End Sub

    Private Sub labAndHold_Click(sender As Object, e As EventArgs) Handles labAndHold.Click
        ' Same path as the or-hold label, through optAndHold_CheckedChanged.
        optAndHold.Checked = True
    End Sub

    Private Sub Button_MouseEnter(sender As Object, e As EventArgs) Handles butCancel.MouseEnter
        ' Standard style while the pointer is over the button, Popup again when it leaves.
        butCancel.FlatStyle = FlatStyle.Standard
    End Sub

    Private Sub Button_MouseLeave(sender As Object, e As EventArgs) Handles butCancel.MouseLeave
        butCancel.FlatStyle = FlatStyle.Popup
    End Sub
End Class
