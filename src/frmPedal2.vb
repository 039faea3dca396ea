''' <summary>
''' Asks whether the second pedal acts as an effect switch or as a dual pedal, and returns the
''' answer in frmPedal2_PedalInfo2.PedalType2. Load reads the pedal functions from the same shared
''' record and first marks the result as Cancelled. Choosing either option stores its type and
''' closes the form at once. The option handlers respond only after the Shown event, so a
''' CheckedChanged raised while the form is still being set up cannot close it early or record a
''' choice.
''' </summary>
Public Class frmPedal2
    ''' <summary>
    ''' Set in Shown. Until then, the option handlers ignore CheckedChanged.
    ''' </summary>
    Private bFormIsShown As Boolean = False

    Private Sub FrmPedal2_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        SetChildForm(Me)

        butCancel.BackColor = Me.BackColor
        labPedalSwitch.ForeColor = ForeColorDark
        labPedalDual.ForeColor = ForeColorDark

        labInfo1.Text = "Pedal A is " & frmPedal2_PedalInfo2.PedalFunc1 + ",  Pedal B is " + frmPedal2_PedalInfo2.PedalFunc2

        ' Presetting Cancelled makes every close that does not come from an option report
        ' Cancelled, including a close from the title bar.
        frmPedal2_PedalInfo2.PedalType2 = frmPedal2_PedalType2Enum.Cancelled

    End Sub


    Private Sub FrmPedal2_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        bFormIsShown = True
    End Sub

    Private Sub optPedalSwitch_CheckedChanged(sender As Object, e As EventArgs) Handles optPedalSwitch.CheckedChanged
        ' Checked is tested because CheckedChanged also fires on the button being unchecked.
        ' Without the test, that event would close the form a second time.
        If optPedalSwitch.Checked And bFormIsShown Then
            frmPedal2_PedalInfo2.PedalType2 = frmPedal2_PedalType2Enum.EffectSwitch
            Me.Close()
        End If
    End Sub

    Private Sub optPedalDual_CheckedChanged(sender As Object, e As EventArgs) Handles optPedalDual.CheckedChanged
        If optPedalDual.Checked And bFormIsShown Then
            frmPedal2_PedalInfo2.PedalType2 = frmPedal2_PedalType2Enum.DualPedal
            Me.Close()
        End If
    End Sub

    Private Sub ButCancel_Click(sender As Object, e As EventArgs) Handles butCancel.Click
        frmPedal2_PedalInfo2.PedalType2 = frmPedal2_PedalType2Enum.Cancelled
        Me.Close()

    End Sub

    ''' <summary>
    ''' The label makes its text clickable. If the option is already checked, setting Checked again
    ''' raises no CheckedChanged, so the form stays open.
    ''' </summary>
    Private Sub labPedalSwitch_Click(sender As Object, e As EventArgs) Handles labPedalSwitch.Click
        optPedalSwitch.Checked = True
    End Sub

    Private Sub labPedalDual_Click(sender As Object, e As EventArgs) Handles labPedalDual.Click
        optPedalDual.Checked = True
    End Sub

    Private Sub Button_MouseEnter(sender As Object, e As EventArgs) Handles butCancel.MouseEnter
        butCancel.FlatStyle = FlatStyle.Standard

    End Sub
    Private Sub Button_MouseLeave(sender As Object, e As EventArgs) Handles butCancel.MouseLeave
        butCancel.FlatStyle = FlatStyle.Popup
    End Sub
End Class
