Public Class frmAllPatches

    Private Sub frmAllPatches_Load(sender As Object, e As EventArgs) Handles Me.Load

        SetChildForm(Me)

        ' style buttons and set the text
        butOK.BackColor = BackColorGradient
        butCancel.BackColor = BackColorGradient

        labDesc.Text = frmAllPatches_PatchReselectDesc

        optBankNow.Text = "in current Bank " & Chr(65 + frmAllPatches_PatchReselectBankNow)

        ' 4 gives 3 and "A to D"; 0 hides the all-banks choice.
        Dim nBanks As Byte = DataBank(0) - 1
        If nBanks = 0 Then
            optBankAll.Visible = False
        Else
            optBankAll.Text = "in ALL Banks A to " & Chr(65 + nBanks)
        End If

        ' if applicable then check and disable
        ' a checkbox so that the user is forced to change that element of the patch
        If frmAllPatches_PatchReselectTo = frmAllPatches_PatchReselectEnum.SetReset Then
            ' Disabled before checking, so the CheckedChanged this raises leaves OK disabled.
            chkFromReset.Enabled = False
            chkFromReset.Checked = True
        ElseIf frmAllPatches_PatchReselectTo = frmAllPatches_PatchReselectEnum.SetBacktrack Then
            chkFromBacktrack.Enabled = False
            chkFromBacktrack.Checked = True
        End If

    End Sub

    Private Sub butCancel_Click(sender As Object, e As EventArgs) Handles butCancel.Click
        ' exit down avoids any changes
        Close()
    End Sub

    Private Sub butOK_Click(sender As Object, e As EventArgs) Handles butOK.Click
        ' set the option flags
        frmAllPatches_bReselectInAllBanks = optBankAll.Checked

        If chkFromReset.Checked Then frmAllPatches_PatchReselectFrom = 1
        ' Bits are reset 1, backtrack 2, toggle 4, effect 8; reset plus toggle gives 5.
        If chkFromBacktrack.Checked Then frmAllPatches_PatchReselectFrom = frmAllPatches_PatchReselectFrom Or 2
        If chkFromToggle.Checked Then frmAllPatches_PatchReselectFrom = frmAllPatches_PatchReselectFrom Or 4
        If chkFromEffect.Checked Then frmAllPatches_PatchReselectFrom = frmAllPatches_PatchReselectFrom Or 8

        Close()
    End Sub

    ''' <summary>
    ''' A box that Load has checked and disabled does not count here, so OK stays off until the user
    ''' ticks at least one other box.
    ''' </summary>
    Private Sub chkFrom_CheckedChanged(sender As Object, e As EventArgs) Handles chkFromReset.CheckedChanged, chkFromToggle.CheckedChanged, chkFromBacktrack.CheckedChanged, chkFromEffect.CheckedChanged
        ' enables the OK button depending on the combination of checkboxes selected
        butOK.Enabled = (chkFromReset.Checked And chkFromReset.Enabled) Or (chkFromBacktrack.Checked And chkFromBacktrack.Enabled) Or chkFromToggle.Checked Or chkFromEffect.Checked
    End Sub

End Class
