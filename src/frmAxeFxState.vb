''' <summary>
''' Lets the user choose which Axe-FX information (scene number, block channel, block state or
''' looper mode) sets an effect state or a stepper value after a patch change, and what to assume
''' when no reply arrives. Form_Load reads the shared frmAxeFxState_AxeFxInfo record and adapts the
''' text and options to the device generation in DataGlobal(107) and to the source in AxeFxSrc. It
''' then restores the saved choices. The radio buttons, and the labels that check them, decide which
''' combo boxes are visible. butOK_Click writes the selections back into the same shared record and
''' clears Cancelled, so the caller reads the result from that record after the form closes.
''' </summary>
Public Class frmAxeFxState
    Private Sub Form_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        SetChildForm(Me)

        butOK.BackColor = BackColorGradient
        butCancel.BackColor = BackColorGradient

        grpAxeInfoDefault.BackColor = BackColor

        labScene.ForeColor = ForeColorDark
        labChannel.ForeColor = ForeColorDark
        labState.ForeColor = ForeColorDark

        ' Marked cancelled up front so that closing the form any way except OK, including Cancel
        ' or the window's close box, leaves the record flagged as cancelled; only butOK_Click
        ' clears it.
        frmAxeFxState_AxeFxInfo.Cancelled = True

        ' Values below 4 are handled as Axe-FX II, which gets no block selector; 4 and above are
        ' handled as Axe-FX III.
        If DataGlobal(107) < 4 Then ' Axe-FX II
            ' hide Axe-FX block selector
            labAxeFxBlockID.Visible = False
            cmbAxeFxBlockID.Visible = False
            ' Axe-Fx II Looper modes
            cmbAxeFxLooperMode.Items.Clear()
            For i = 0 To LooperModesAFX2.GetUpperBound(0)
                cmbAxeFxLooperMode.Items.Add(LooperModesAFX2(i))
            Next
            cmbAxeFxLooperMode.SelectedIndex = 1
        Else
            ' Axe-FX III
            ' fill is Axe-Fx 3 block list
            cmbAxeFxBlockID.Items.Clear()
            ' Every index from 0 to 255 gets an entry, so the combo index equals the block ID and
            ' can be stored and restored directly as AxeFxBlockId.
            For i = 0 To 255
                cmbAxeFxBlockID.Items.Add((i).ToString & ": " & Afx3BlockDesc(i))
            Next
            cmbAxeFxBlockID.SelectedIndex = 58
            ' Axe-Fx III Looper modes
            cmbAxeFxLooperMode.Items.Clear()
            For i = 0 To LooperModesAFX3.GetUpperBound(0)
                cmbAxeFxLooperMode.Items.Add(LooperModesAFX3(i))
            Next
            cmbAxeFxLooperMode.SelectedIndex = 1
        End If

        ' Adjust screen text based on usage - ON/OFF state, or stepper value increment
        If frmAxeFxState_AxeFxInfo.AxeFxSrc = frmAxeFxState_AxeFxUseEnum.AxeFxEffectState Then
            If DataGlobal(107) < 4 Then ' Axe-FX II note with Fractal clarifying its a CC number, and clarifying X/Y channel
                labChannel.Text = "Sets the effect ON if the Axe-FX block CC number matches your first effect ON message CC NUMBER," & vbLf & "and the X/Y channel matches the CC VALUE (0 for Y, 1 for X)."
                labState.Text = "Sets the effect ON if the Axe-FX block is ON and the Axe-FX block CC number matches your first effect ON message CC number."
            End If
            optLooper.Visible = True
            labLooper.Visible = True
        ElseIf frmAxeFxState_AxeFxInfo.AxeFxSrc = frmAxeFxState_AxeFxUseEnum.AxeFxStepperValue Then
            ' Axe-FX II and Axe-FX III
            labDesc.Text = "Get information from your Axe-FX to set the stepper value after a MFC patch change"
            labScene.Text = "Sets the stepper value to match the Axe-FX scene number (scene 1 to 8 matches stepper value 0 to 7)"
            If DataGlobal(107) < 4 Then ' Axe-Fx II
                ' On the Axe-FX II the channel option is hidden for a stepper and scene is
                ' pre-selected, while the label points the user to a toggle effect instead.
                optChannel.Visible = False
                labChannel.Text = "(Use a TOGGLE EFFECT if you want to sync with the Axe-FX II X/Y CHANNEL)"
                optScene.Checked = True
            Else ' Axe-Fx III
                labChannel.Text = "Sets the stepper value to match the Axe-FX block channel (channel A to F matches stepper value 0 to 5)." & vbLf & "Select the block below."
            End If
            ' The block-state option and the "on" default are hidden for a stepper, and the off
            ' default is relabelled as the start value.
            optState.Visible = False
            labState.Visible = False
            labAxeInfoDefault.Text = "If no reply is received from your Axe-FX, assume the stepper is:"
            optDefaultOff.Text = "Start Value"
            optDefaultOn.Visible = False
        End If

        ' highlight currently selected info type
        Select Case frmAxeFxState_AxeFxInfo.AxeFxInfoType
            ' Setting Checked here raises the shared CheckedChanged handler, which shows the
            ' matching combo boxes and updates OK.
            Case AxeFxInfoTypeEnum.SceneNumber
                optScene.Checked = True
            Case AxeFxInfoTypeEnum.ChannelNumber
                optChannel.Checked = True
                If DataGlobal(107) >= 4 Then
                    cmbAxeFxBlockID.SelectedIndex = frmAxeFxState_AxeFxInfo.AxeFxBlockId
                End If
            Case AxeFxInfoTypeEnum.BlockState
                optState.Checked = True
                If DataGlobal(107) >= 4 Then
                    cmbAxeFxBlockID.SelectedIndex = frmAxeFxState_AxeFxInfo.AxeFxBlockId
                End If
            Case AxeFxInfoTypeEnum.LooperModes
                optLooper.Checked = True
                ' For looper modes AxeFxBlockId holds the looper mode index rather than a block
                ' ID; a stored index at or beyond the list length, e.g. 5 when only 4 modes are
                ' listed, is ignored and the default index 1 stays.
                If frmAxeFxState_AxeFxInfo.AxeFxBlockId < cmbAxeFxLooperMode.Items.Count Then
                    cmbAxeFxLooperMode.SelectedIndex = frmAxeFxState_AxeFxInfo.AxeFxBlockId
                End If
            Case AxeFxInfoTypeEnum.NoSelection
        End Select

        ' With no saved selection the default radio buttons keep their designer state.
        If frmAxeFxState_AxeFxInfo.AxeFxInfoType <> AxeFxInfoTypeEnum.NoSelection Then
            ' highlight currently selected default response type
            If frmAxeFxState_AxeFxInfo.AxeFxDefault = EffectStatePC.AfterPcOff Then
                optDefaultOff.Checked = True
            ElseIf frmAxeFxState_AxeFxInfo.AxeFxDefault = EffectStatePC.AfterPcOn And frmAxeFxState_AxeFxInfo.AxeFxSrc = frmAxeFxState_AxeFxUseEnum.AxeFxEffectState Then
                optDefaultOn.Checked = True
            ElseIf frmAxeFxState_AxeFxInfo.AxeFxDefault = EffectStatePC.AfterPcPersistent Then
                optDefaultPersistent.Checked = True
            End If
        End If

    End Sub

    Private Sub optScene_CheckedChanged(sender As Object, e As EventArgs) Handles optScene.CheckedChanged, optChannel.CheckedChanged, optState.CheckedChanged, optLooper.CheckedChanged
        ' Shared by the four info-type radio buttons, so sender is always one of them.
        Dim sProcedure As RadioButton = sender
        butOK.Enabled = sProcedure.Checked
        ' The block selector applies only to channel and state on an Axe-FX III (DataGlobal(107)
        ' of 4 or more).
        cmbAxeFxBlockID.Visible = (optChannel.Checked Or optState.Checked) And DataGlobal(107) >= 4
        labAxeFxBlockID.Visible = (optChannel.Checked Or optState.Checked) And DataGlobal(107) >= 4
        cmbAxeFxLooperMode.Visible = optLooper.Checked
    End Sub

    Private Sub butCancel_Click(sender As Object, e As EventArgs) Handles butCancel.Click
        Me.Close()

    End Sub

    Private Sub butOK_Click(sender As Object, e As EventArgs) Handles butOK.Click

        frmAxeFxState_AxeFxInfo.Cancelled = False

        ' If no info-type option is checked, AxeFxInfoType keeps its previous value.
        If optScene.Checked Then
            frmAxeFxState_AxeFxInfo.AxeFxInfoType = AxeFxInfoTypeEnum.SceneNumber
        ElseIf optChannel.Checked Then
            frmAxeFxState_AxeFxInfo.AxeFxInfoType = AxeFxInfoTypeEnum.ChannelNumber
        ElseIf optState.Checked Then
            frmAxeFxState_AxeFxInfo.AxeFxInfoType = AxeFxInfoTypeEnum.BlockState
        ElseIf optLooper.Checked Then
            frmAxeFxState_AxeFxInfo.AxeFxInfoType = AxeFxInfoTypeEnum.LooperModes
            ' The looper index is written before the block combo check; cmbAxeFxBlockID is visible
            ' only for channel or state, so it is never overwritten below.
            frmAxeFxState_AxeFxInfo.AxeFxBlockId = cmbAxeFxLooperMode.SelectedIndex
        End If

        ' Testing Visible ties the saved block ID to what the user could see; on an Axe-FX II, or
        ' for scene, the previous AxeFxBlockId is kept.
        If cmbAxeFxBlockID.Visible = True Then
            frmAxeFxState_AxeFxInfo.AxeFxBlockId = cmbAxeFxBlockID.SelectedIndex
        End If

        ' If no default option is checked, AxeFxDefault keeps its previous value.
        If optDefaultOff.Checked Then
            frmAxeFxState_AxeFxInfo.AxeFxDefault = EffectStatePC.AfterPcOff
        ElseIf optDefaultOn.Checked Then
            frmAxeFxState_AxeFxInfo.AxeFxDefault = EffectStatePC.AfterPcOn
        ElseIf optDefaultPersistent.Checked Then
            frmAxeFxState_AxeFxInfo.AxeFxDefault = EffectStatePC.AfterPcPersistent
        End If


        Me.Close()

    End Sub

    ''' <summary>
    ''' Clicking a description label selects its option; optScene is never hidden in this form, so
    ''' it needs no visibility check.
    ''' </summary>
    Private Sub labScene_Click(sender As Object, e As EventArgs) Handles labScene.Click
        optScene.Checked = True
    End Sub
    Private Sub labChannel_Click(sender As Object, e As EventArgs) Handles labChannel.Click
        ' The visibility check stops a hidden option, such as channel for an Axe-FX II stepper,
        ' from being selected through its label.
        If optChannel.Visible Then optChannel.Checked = True
    End Sub
    Private Sub labState_Click(sender As Object, e As EventArgs) Handles labState.Click
        If optState.Visible Then optState.Checked = True
    End Sub
    Private Sub labLooper_Click(sender As Object, e As EventArgs) Handles labLooper.Click
        If optLooper.Visible Then optLooper.Checked = True
    End Sub

End Class
