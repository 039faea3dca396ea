' Event handlers for three areas of the main form: an effect's start state, pedal and
' abbreviation; the effect's ON and OFF message lists; and the stepper settings. Each handler
' writes into fixed byte offsets of the selected record through SetData, SetDataBit and SetWord.
' Effect records are 32 bytes apart and indexed by EffectIndexNow, stepper records are 70 bytes
' apart and indexed by StepperIndexNow, and controller records are 24 bytes apart after a count
' byte. Effect messages are packed byte runs in MsgEffectData, with row 1 for ON and row 0 for
' OFF, sized by MsgEffectSize and located through the offset/length table MsgShowing. After
' changing messages, handlers rebuild the list, refresh warnings and memory use, and mark the
' settings dirty only while bSetData is set. Bit 1 of stepper byte 17 chooses between the CC
' layout (bytes 18–24) and the custom-message layout (bytes 29–33), so most stepper handlers test
' it before writing.
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form
    Implements IMessageFilter

#Region " Effects Tab "
    Private Sub optEffectStartPersistent_CheckedChanged(sender As Object, e As EventArgs) Handles optEffectStartPersistent.CheckedChanged

        If optEffectStartPersistent.Checked Then
            ' Persistent start writes 2 into the start-state byte at offset 19 and clears the
            ' Axe-FX info type at offset 31, which drops any earlier Axe-FX selection; for effect
            ' 3 these are bytes 115 and 127.
            SetData(SettingsType.Effects, 19 + (EffectIndexNow * 32), 2)
            SetData(SettingsType.Effects, 31 + (EffectIndexNow * 32), 0)
            optEffectStartAxeFx.Text = "Set by Axe-FX ..."
            CheckValidAxeFxAndCc()
            chkEffectSendAfterPC.Text = "Send OFF/ON messages with patch change"
            ' Persistent start forces send-after-patch-change on. Setting Checked fires its own
            ' handler, which stores bit 1 of offset 18, and the line below then locks the box.
            chkEffectSendAfterPC.Checked = True
        End If
        ' Runs on both check and uncheck, so leaving persistent mode unlocks the checkbox again.
        chkEffectSendAfterPC.Enabled = Not optEffectStartPersistent.Checked
    End Sub

    Private Sub optEffectStartAxeFx_CheckedChanged(sender As Object, e As EventArgs) Handles optEffectStartAxeFx.CheckedChanged

        If optEffectStartAxeFx.Checked Then
            ' Restores the same label text the persistent handler sets, in case another option had
            ' changed it.
            chkEffectSendAfterPC.Text = "Send OFF/ON messages with patch change"
        End If
    End Sub

    Private Sub optStartEffectAxeFx_Click(sender As Object, e As EventArgs) Handles optEffectStartAxeFx.Click

        ' A non-zero info type at offset 31 means an Axe-FX state was chosen before, and its block
        ' id is the word at offset 25; otherwise the dialog opens with no selection.
        If DataEffect(31 + (EffectIndexNow * 32)) <> 0 Then
            frmAxeFxState_AxeFxInfo.AxeFxInfoType = DataEffect(31 + (EffectIndexNow * 32))
            frmAxeFxState_AxeFxInfo.AxeFxBlockId = GetWord(SettingsType.Effects, 25 + (EffectIndexNow * 32))
        Else
            frmAxeFxState_AxeFxInfo.AxeFxInfoType = modSettingsData.AxeFxInfoTypeEnum.NoSelection
            frmAxeFxState_AxeFxInfo.AxeFxBlockId = &H3A ' Flag = no AxeFX state selected yet
        End If
        ' The start-state byte is passed as the dialog's default, so the dialog can show and
        ' return the current start behaviour.
        frmAxeFxState_AxeFxInfo.AxeFxDefault = DataEffect(19 + (EffectIndexNow * 32))
        frmAxeFxState_AxeFxInfo.AxeFxSrc = modInterface.frmAxeFxState_AxeFxUseEnum.AxeFxEffectState
        frmAxeFxState_AxeFxInfo.Cancelled = False
        frmAxeFxState.ShowDialog(Me)
        ' Assigning Nothing to the default form instance disposes it, so the next open builds a
        ' fresh dialog.
        frmAxeFxState = Nothing
        ' Only a confirmed dialog writes the default, type and block id back. Send-after-PC is
        ' then cleared and locked while the Axe-FX option stays checked.
        If Not frmAxeFxState_AxeFxInfo.Cancelled Then
            SetData(SettingsType.Effects, 19 + (EffectIndexNow * 32), frmAxeFxState_AxeFxInfo.AxeFxDefault)
            SetData(SettingsType.Effects, 31 + (EffectIndexNow * 32), frmAxeFxState_AxeFxInfo.AxeFxInfoType)
            SetWord(SettingsType.Effects, 25 + (EffectIndexNow * 32), frmAxeFxState_AxeFxInfo.AxeFxBlockId, False)
            chkEffectSendAfterPC.Checked = False
            chkEffectSendAfterPC.Enabled = Not optEffectStartAxeFx.Checked
        End If
        ' Runs even after cancel, so the radio buttons and labels are redrawn from the stored
        ' record rather than left showing the click.
        ShowEffectsTab()
    End Sub

    Private Sub chkEffectSendAfterPC_CheckedChanged(sender As Object, e As EventArgs) Handles chkEffectSendAfterPC.CheckedChanged

        ' Bit 1 of the effect's flag byte at offset 18 holds the send-after-patch-change choice.
        SetDataBit(SettingsType.Effects, 18 + (EffectIndexNow * 32), 1, chkEffectSendAfterPC.Checked)
    End Sub

    Private Sub cmbEffectPedalAB_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbEffectPedalAB.SelectedIndexChanged

        ' Pedal A is stored as 0; otherwise the combo index itself is stored at offset 23.
        If cmbEffectPedalAB.SelectedIndex = 0 Then ' Pedal A
            SetData(SettingsType.Effects, 23 + (EffectIndexNow * 32), 0)
        Else ' Pedal B

            ' Make sure the effect is no used as the default "Auto-effect"
            For i = 0 To (DataCtrl(0) - 1)
                ' Byte 23 of each controller record holds its auto-effect index; with DataCtrl(0)
                ' = 3 the loop checks bytes 23, 47 and 71.
                If DataCtrl(23 + (i * 24)) = EffectIndexNow Then
                    ' The warning is skipped while the form is still loading, when this handler
                    ' can fire from filling the controls.
                    If bFormIsShown Then MsgBoxWarning("A controller uses this effect as an auto-effect, so it cannot also switch between pedal A & B.", "", Nothing)
                    ' Resetting the combo re-enters this handler with index 0, which writes 0 and
                    ' so keeps the record on pedal A.
                    cmbEffectPedalAB.SelectedIndex = 0
                    Exit Sub
                End If
            Next

            SetData(SettingsType.Effects, 23 + (EffectIndexNow * 32), cmbEffectPedalAB.SelectedIndex)
        End If
    End Sub

    Private Sub ButAbbrevFx_Click(sender As Object, e As EventArgs) Handles butAbbrevFx.Click

        ' Set the name
        frmAbbrevFx_SelectedAbbrevFx = DataEffect(24 + (EffectIndexNow * 32))
        ' The dialog gets the current abbreviation character code and the effect's name, and
        ' returns its choice in the same shared variable.
        frmAbbrevFx_AbbrevFxName = GetName(SettingsType.Effects, EffectIndexNow)
        frmAbbrevFx.ShowDialog(Me)
        frmAbbrevFx = Nothing
        If frmAbbrevFx_SelectedAbbrevFx = &HFF Then Exit Sub ' Do nothing if cancelled
        ' The byte at offset 24 is a character code; the button caption shows that character
        ' directly.
        SetData(SettingsType.Effects, 24 + (EffectIndexNow * 32), frmAbbrevFx_SelectedAbbrevFx)
        butAbbrevFx.Text = Chr(frmAbbrevFx_SelectedAbbrevFx)

    End Sub
#End Region

#Region " Effect Messages "
    Private Sub lstEffectOn_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstEffectOn.SelectedIndexChanged

        ' Selecting a row updates which edit, remove and move buttons are usable.
        EnableMessageControls(SettingsType.Effects)
    End Sub

    Private Sub lstEffectOn_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles lstEffectOn.MouseUp

        If e.Button = Windows.Forms.MouseButtons.Right Then
            ' Right-click opens the copy/paste handling for this effect's ON list; the OFF list
            ' below does the same with MsgListType.EffectOff.
            MsgCopyPaste(MsgListType.EffectOn, 0, EffectIndexNow, lstEffectOn)
        End If
    End Sub

    Private Sub lstEffectOff_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstEffectOff.SelectedIndexChanged

        EnableMessageControls(SettingsType.Effects)
    End Sub

    Private Sub lstEffectOff_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles lstEffectOff.MouseUp

        If e.Button = Windows.Forms.MouseButtons.Right Then
            MsgCopyPaste(MsgListType.EffectOff, 0, EffectIndexNow, lstEffectOff)
        End If
    End Sub

    Private Sub butFxMsgOnAdd_Click(sender As Object, e As EventArgs) Handles butFxMsgOnAdd.Click

        ' 255 goes in the message-index slot where Edit passes the selected row. The ON-list
        ' handlers also re-run the Axe-FX/CC check, which the OFF-list handlers do not.
        OpenMsgEditor(MsgListType.EffectOn, 0, EffectIndexNow, 255)
        ShowNoMsgWarning(SettingsType.Effects)
        CheckValidAxeFxAndCc()
    End Sub

    Private Sub butFxMsgOnEdit_Click(sender As Object, e As EventArgs) Handles butFxMsgOnEdit.Click, lstEffectOn.DoubleClick

        If lstEffectOn.SelectedIndex < 0 Then Exit Sub 'Nothing selected or would be pointless
        OpenMsgEditor(MsgListType.EffectOn, 0, EffectIndexNow, lstEffectOn.SelectedIndex)
        CheckValidAxeFxAndCc()
    End Sub

    Private Sub butFxMsgOnRemove_Click(sender As Object, e As EventArgs) Handles butFxMsgOnRemove.Click

        Dim ThisMsgOffset As Integer, ThisMsgLength As Integer, MsgToRemove As Integer

        MsgToRemove = lstEffectOn.SelectedIndex
        ' Rejects no selection (-1) and indexes past the 256 rows the message tables can address.
        If MsgToRemove < 0 Or MsgToRemove > 255 Then Exit Sub
        ' The Ctrl key state is passed to the confirmation, which returns whether to delete
        ' nothing, all messages or just the selected one.
        Select Case ConfirmMsgDelete(lstEffectOn, My.Computer.Keyboard.CtrlKeyDown)
            Case ConfirmDeleteEnum.None 'Message selectect & "No"chosen:Do nothing
                Exit Sub
            Case ConfirmDeleteEnum.All 'Message selected & ALL chosen: Delete ALL
                ' Deleting all only zeroes the byte count; old bytes stay in the buffer but lie
                ' past the size, so they are no longer part of the list.
                MsgEffectSize(1, EffectIndexNow) = 0
            Case ConfirmDeleteEnum.One 'Message selectect & "One" chosen: Delete just the selected message
                ' Row 2 of MsgShowing holds offset and length for each displayed ON message. With
                ' size 10, removing offset 2 length 3 sets size 7 and copies bytes 5–9 down to
                ' 2–6.
                ThisMsgOffset = MsgShowing(2, MsgToRemove, 0)
                ThisMsgLength = MsgShowing(2, MsgToRemove, 1)
                MsgEffectSize(1, EffectIndexNow) -= ThisMsgLength
                For v = ThisMsgOffset To (MsgEffectSize(1, EffectIndexNow) - 1)
                    MsgEffectData(1, EffectIndexNow, v) = MsgEffectData(1, EffectIndexNow, v + ThisMsgLength)
                Next
        End Select
        ' The list is rebuilt from the shortened buffer, with the removed index passed as the row
        ' to select.
        ShowMsgList(lstEffectOn, SettingsType.Effects, 1, EffectIndexNow, MsgToRemove)
        EnableMessageControls(SettingsType.Effects)
        ShowNoMsgWarning(SettingsType.Effects)
        CheckValidAxeFxAndCc()

        ' Memory use is redrawn because the buffer shrank; the dirty flag is only set while
        ' bSetData allows it.
        ShowMemoryUsed()
        If bSetData Then SetDirtyState(True, False)
    End Sub

    Private Sub butFxMsgOnUp_Click(sender As Object, e As EventArgs) Handles butFxMsgOnUp.Click

        Dim ThisMsgOffset As Integer, ThisMsgLength As Integer, MsgToMoveUp As Integer
        Dim NextMsgOffset As Integer, NextMsgLength As Integer
        ' A 255-byte snapshot of the ON buffer, indexes 0 to 254.
        Dim TempBuffer(254) As Byte, v As Integer

        MsgToMoveUp = lstEffectOn.SelectedIndex
        ' Also covers no selection (-1); the top row cannot move up.
        If MsgToMoveUp <= 0 Then Exit Sub
        ' "This" is the row above the selection and "Next" is the selected row; swapping them
        ' moves the selection up.
        ThisMsgOffset = MsgShowing(2, MsgToMoveUp - 1, 0)
        ThisMsgLength = MsgShowing(2, MsgToMoveUp - 1, 1)
        NextMsgOffset = MsgShowing(2, MsgToMoveUp, 0)
        NextMsgLength = MsgShowing(2, MsgToMoveUp, 1)
        ' The snapshot is needed because the writes below overwrite bytes that still have to be
        ' read.
        For v = 0 To 254
            TempBuffer(v) = MsgEffectData(1, EffectIndexNow, v)
        Next
        ' The selected message is written at the earlier offset, then the earlier message right
        ' after it. With This at 0 length 3 and Next at 3 length 5, bytes 3–7 go to 0–4 and bytes
        ' 0–2 to 5–7, leaving the total size unchanged.
        For v = 0 To NextMsgLength - 1
            MsgEffectData(1, EffectIndexNow, v + ThisMsgOffset) = TempBuffer(v + NextMsgOffset)
        Next
        For v = 0 To ThisMsgLength - 1
            MsgEffectData(1, EffectIndexNow, v + ThisMsgOffset + NextMsgLength) = TempBuffer(v + ThisMsgOffset)
        Next
        ' The list is redrawn with the moved message still selected at its new row.
        ShowMsgList(lstEffectOn, SettingsType.Effects, 1, EffectIndexNow, MsgToMoveUp - 1)
        CheckValidAxeFxAndCc()
        If bSetData Then SetDirtyState(True, False)
    End Sub

    Private Sub butFxMsgOnDown_Click(sender As Object, e As EventArgs) Handles butFxMsgOnDown.Click

        Dim ThisMsgOffset As Integer, ThisMsgLength As Integer, MsgToMoveDown As Integer
        Dim NextMsgOffset As Integer, NextMsgLength As Integer
        Dim TempBuffer(254) As Byte, v As Integer

        MsgToMoveDown = lstEffectOn.SelectedIndex
        ' The last row cannot move down.
        If MsgToMoveDown >= (lstEffectOn.Items.Count - 1) Then Exit Sub
        ' Here "This" is the selected row and "Next" the row below, so the same swap moves the
        ' selection down.
        ThisMsgOffset = MsgShowing(2, MsgToMoveDown, 0)
        ThisMsgLength = MsgShowing(2, MsgToMoveDown, 1)
        NextMsgOffset = MsgShowing(2, MsgToMoveDown + 1, 0)
        NextMsgLength = MsgShowing(2, MsgToMoveDown + 1, 1)
        For v = 0 To 254
            TempBuffer(v) = MsgEffectData(1, EffectIndexNow, v)
        Next
        For v = 0 To NextMsgLength - 1
            MsgEffectData(1, EffectIndexNow, v + ThisMsgOffset) = TempBuffer(v + NextMsgOffset)
        Next
        For v = 0 To ThisMsgLength - 1
            MsgEffectData(1, EffectIndexNow, v + ThisMsgOffset + NextMsgLength) = TempBuffer(v + ThisMsgOffset)
        Next
        CheckValidAxeFxAndCc()
        ' The selection follows the message to the row below.
        ShowMsgList(lstEffectOn, SettingsType.Effects, 1, EffectIndexNow, MsgToMoveDown + 1)
        If bSetData Then SetDirtyState(True, False)
    End Sub

    Private Sub butFxMsgOffAdd_Click(sender As Object, e As EventArgs) Handles butFxMsgOffAdd.Click

        ' OFF-list add; its messages live in row 0 of the buffers and row 3 of MsgShowing.
        OpenMsgEditor(MsgListType.EffectOff, 0, EffectIndexNow, 255)
        ShowNoMsgWarning(SettingsType.Effects)
    End Sub

    Private Sub butFxMsgOffEdit_Click(sender As Object, e As EventArgs) Handles butFxMsgOffEdit.Click, lstEffectOff.DoubleClick

        ' Also guards the double-click path when the click lands on no row.
        If lstEffectOff.SelectedIndex < 0 Then Exit Sub 'Nothing selected or would be pointless
        OpenMsgEditor(MsgListType.EffectOff, 0, EffectIndexNow, lstEffectOff.SelectedIndex)
    End Sub

    Private Sub butFxMsgOffRemove_Click(sender As Object, e As EventArgs) Handles butFxMsgOffRemove.Click

        Dim ThisMsgOffset As Integer, ThisMsgLength As Integer, MsgToRemove As Integer

        MsgToRemove = lstEffectOff.SelectedIndex
        ' Same bounds as the ON list: no selection or an index beyond 255 exits.
        If MsgToRemove < 0 Or MsgToRemove > 255 Then Exit Sub
        Select Case ConfirmMsgDelete(lstEffectOff, My.Computer.Keyboard.CtrlKeyDown)
            Case ConfirmDeleteEnum.None 'Message selectect & "No"chosen:Do nothing
                Exit Sub
            Case ConfirmDeleteEnum.All 'Message selected & ALL chosen: Delete ALL
                ' Zeroing the OFF byte count empties the list without clearing the stored bytes.
                MsgEffectSize(0, EffectIndexNow) = 0
            Case ConfirmDeleteEnum.One 'Message selectect & "One" chosen: Delete just the selected message
                ' Same shift-down removal as the ON list, using OFF offsets from MsgShowing row 3
                ' and buffer row 0.
                ThisMsgOffset = MsgShowing(3, MsgToRemove, 0)
                ThisMsgLength = MsgShowing(3, MsgToRemove, 1)
                MsgEffectSize(0, EffectIndexNow) -= ThisMsgLength
                For v = ThisMsgOffset To (MsgEffectSize(0, EffectIndexNow) - 1)
                    MsgEffectData(0, EffectIndexNow, v) = MsgEffectData(0, EffectIndexNow, v + ThisMsgLength)
                Next
        End Select
        ' Rebuilds the OFF list with the removed index as the row to select, then refreshes
        ' buttons, warnings and memory use.
        ShowMsgList(lstEffectOff, SettingsType.Effects, 0, EffectIndexNow, MsgToRemove)
        EnableMessageControls(SettingsType.Effects)
        ShowNoMsgWarning(SettingsType.Effects)

        ShowMemoryUsed()
        If bSetData Then SetDirtyState(True, False)
    End Sub

    Private Sub butFxMsgOffUp_Click(sender As Object, e As EventArgs) Handles butFxMsgOffUp.Click

        Dim ThisMsgOffset As Integer, ThisMsgLength As Integer, MsgToMoveUp As Integer
        Dim NextMsgOffset As Integer, NextMsgLength As Integer
        Dim TempBuffer(254) As Byte, v As Integer

        MsgToMoveUp = lstEffectOff.SelectedIndex
        If MsgToMoveUp <= 0 Then Exit Sub
        ' Swaps the OFF message above the selection with the selected one, using the same
        ' snapshot-then-rewrite method as the ON list.
        ThisMsgOffset = MsgShowing(3, MsgToMoveUp - 1, 0)
        ThisMsgLength = MsgShowing(3, MsgToMoveUp - 1, 1)
        NextMsgOffset = MsgShowing(3, MsgToMoveUp, 0)
        NextMsgLength = MsgShowing(3, MsgToMoveUp, 1)
        For v = 0 To 254
            TempBuffer(v) = MsgEffectData(0, EffectIndexNow, v)
        Next
        For v = 0 To NextMsgLength - 1
            MsgEffectData(0, EffectIndexNow, v + ThisMsgOffset) = TempBuffer(v + NextMsgOffset)
        Next
        For v = 0 To ThisMsgLength - 1
            MsgEffectData(0, EffectIndexNow, v + ThisMsgOffset + NextMsgLength) = TempBuffer(v + ThisMsgOffset)
        Next
        ' The selection moves up with the message.
        ShowMsgList(lstEffectOff, SettingsType.Effects, 0, EffectIndexNow, MsgToMoveUp - 1)
        If bSetData Then SetDirtyState(True, False)
    End Sub

    Private Sub butFxMsgOffDown_Click(sender As Object, e As EventArgs) Handles butFxMsgOffDown.Click


        Dim ThisMsgOffset As Integer, ThisMsgLength As Integer, MsgToMoveDown As Integer
        Dim NextMsgOffset As Integer, NextMsgLength As Integer
        Dim TempBuffer(254) As Byte, v As Integer

        MsgToMoveDown = lstEffectOff.SelectedIndex
        If MsgToMoveDown >= (lstEffectOff.Items.Count - 1) Then Exit Sub
        ' Selected OFF message and the one below it, swapped the same way as in the ON list.
        ThisMsgOffset = MsgShowing(3, MsgToMoveDown, 0)
        ThisMsgLength = MsgShowing(3, MsgToMoveDown, 1)
        NextMsgOffset = MsgShowing(3, MsgToMoveDown + 1, 0)
        NextMsgLength = MsgShowing(3, MsgToMoveDown + 1, 1)
        For v = 0 To 254
            TempBuffer(v) = MsgEffectData(0, EffectIndexNow, v)
        Next
        For v = 0 To NextMsgLength - 1
            MsgEffectData(0, EffectIndexNow, v + ThisMsgOffset) = TempBuffer(v + NextMsgOffset)
        Next
        For v = 0 To ThisMsgLength - 1
            MsgEffectData(0, EffectIndexNow, v + ThisMsgOffset + NextMsgLength) = TempBuffer(v + ThisMsgOffset)
        Next
        ' The selection follows the moved message down.
        ShowMsgList(lstEffectOff, SettingsType.Effects, 0, EffectIndexNow, MsgToMoveDown + 1)
        If bSetData Then SetDirtyState(True, False)
    End Sub
#End Region

#Region " Steppers Tab "

    Private Sub lstSteppers_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstSteppers.SelectedIndexChanged

        SelectStepper()
    End Sub

    Private Sub SelectStepper()

        ' Nothing selected leaves StepperIndexNow at -1, which makes the stepper handlers below
        ' skip their writes.
        StepperIndexNow = lstSteppers.SelectedIndex
        If lstSteppers.SelectedIndex < 0 Then Exit Sub
        ' The record index is looked up from the item's name, not taken from the list position.
        StepperIndexNow = GetNameIndex(SettingsType.Steppers, lstSteppers.SelectedItem.ToString)
        If StepperIndexNow < 0 Then Exit Sub
        ShowStepperTab()
    End Sub

    Private Sub lstStepperMsgIndex_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstStepperMsgIndex.SelectedIndexChanged

        If lstStepperMsgIndex.SelectedIndex >= 0 And StepperIndexNow >= 0 Then
            ' The chosen row in lstStepperMsgIndex picks which custom message list is shown, with
            ' its first message selected.
            modMessages.ShowMsgList(lstStepperMessages, SettingsType.Steppers, lstStepperMsgIndex.SelectedIndex, StepperIndexNow, 0)
        Else
            lstStepperMessages.Items.Clear()
        End If
        EnableMessageControls(SettingsType.Steppers)
    End Sub

    Private Sub optStepType_CheckedChanged(sender As Object, e As EventArgs) Handles optStepTypeCc.CheckedChanged, optStepTypeMsg.CheckedChanged

        ' Bit 1 of byte 17 is cleared for CC mode and set for custom-message mode; for stepper 2
        ' this is byte 157. It is written before the flag is lowered below.
        If Not (StepperIndexNow < 0) Then
            If optStepTypeCc.Checked Then
                SetDataBit(SettingsType.Steppers, (StepperIndexNow * 70) + 17, 1, False)
            Else
                SetDataBit(SettingsType.Steppers, (StepperIndexNow * 70) + 17, 1, True)
            End If
        End If

        ' Red flag
        Dim GetSetDataCache As Boolean = bSetData
        ' Changing Minimum, Maximum or Value on the spinners raises their ValueChanged handlers;
        ' lowering bSetData makes code gated on it treat those calls as display updates only.
        bSetData = False

        If optStepTypeCc.Checked Then
            ' CC
            labStepperMsg.Text = "Messages (sent with every step)"
            labStepperCcNumber.Visible = True
            spnStepCcNumber.Visible = True
            labStepperChannel.Visible = True
            spnStepperChannel.Visible = True
            ' CC mode uses the 0–127 range, with the lower limit kept at least one below the
            ' upper.
            spnStepLimitDown.Minimum = 0
            spnStepLimitDown.Maximum = 126
            spnStepLimitDown.Enabled = True
            spnStepLimitUp.Minimum = 1
            spnStepLimitUp.Maximum = 127
            spnStepStart.Maximum = 127
            spnStepStart.Minimum = 0
            spnStepAmount.Enabled = True
            chkStepCcPlus1.Visible = True
            labStepperMsgIndex.Visible = False
            lstStepperMsgIndex.Visible = False
        ElseIf optStepTypeMsg.Checked Then
            ' Custom Msg
            labStepperMsg.Text = "Custom Messages"
            labStepperCcNumber.Visible = False
            spnStepCcNumber.Visible = False
            labStepperChannel.Visible = False
            spnStepperChannel.Visible = False
            ' Custom mode fixes the lower limit and step amount at 1 and allows up to 15 steps,
            ' matching the 15 message slots in lstStepperMsgIndex.
            spnStepLimitDown.Minimum = 1
            spnStepLimitDown.Maximum = 1
            spnStepLimitDown.Value = 1
            spnStepLimitDown.Enabled = False
            spnStepLimitUp.Minimum = 2
            spnStepLimitUp.Maximum = 15
            spnStepAmount.Minimum = 1
            spnStepAmount.Maximum = 1
            spnStepAmount.Value = 1
            spnStepAmount.Enabled = False
            spnStepStart.Maximum = 15
            spnStepStart.Minimum = 1
            chkStepCcPlus1.Visible = False
            labStepperMsgIndex.Visible = True
            lstStepperMsgIndex.Visible = True
        End If
        ' Narrows the ranges to the current limits, then ShowStepperTab reloads the values for the
        ' new mode.
        SetUpDownStartRange()
        ShowStepperTab()

        ' Reset the red flag
        bSetData = GetSetDataCache
    End Sub

    Private Sub spnStepperChannel_ValueChanged(sender As Object, e As EventArgs) Handles spnStepperChannel.ValueChanged

        ' The spinner shows channels 1–16 and stores 0–15, so channel 10 is saved as 9.
        SetData(SettingsType.Steppers, 19 + (StepperIndexNow * 70), spnStepperChannel.Value - 1)
    End Sub

    Private Sub spnStepCcNumber_ValueChanged(sender As Object, e As EventArgs) Handles spnStepCcNumber.ValueChanged
        ' The previous value is kept across calls so NoCC32 can compare the new value against it.
        Static StepCcNumberPrev As Integer

        ' Catches up/down clicks near NoCC32
        spnStepCcNumber.Value = NoCC32(spnStepCcNumber.Value, StepCcNumberPrev)
        ' The corrected value becomes the reference for the next change.
        StepCcNumberPrev = spnStepCcNumber.Value
        If StepperIndexNow < 0 Then Exit Sub
        ' Only CC mode has a CC number; custom mode leaves byte 20 alone.
        If (DataStepper((17 + (StepperIndexNow * 70))) And 1) = 0 Then SetData(SettingsType.Steppers, 20 + (StepperIndexNow * 70), spnStepCcNumber.Value)
    End Sub

    Private Sub SetUpDownStartRange()

        ' Keeps down < up and down ≤ start ≤ up. With down 10 and up 20: up minimum 11, down
        ' maximum 19 in CC mode, start 10–20, step amount up to 10. NumericUpDown clamps Value
        ' when its range moves, which can fire the spinner handlers again.
        spnStepLimitUp.Minimum = spnStepLimitDown.Value + 1
        If Not (StepperIndexNow < 0) Then
            If (DataStepper((17 + (StepperIndexNow * 70))) And 1) = 0 Then spnStepLimitDown.Maximum = spnStepLimitUp.Value - 1
        End If
        spnStepStart.Minimum = spnStepLimitDown.Value
        spnStepStart.Maximum = spnStepLimitUp.Value
        If StepperIndexNow < 0 Then Exit Sub
        ' In CC mode one step can cover at most the whole range between the limits.
        If (DataStepper((17 + (StepperIndexNow * 70))) And 1) = 0 Then spnStepAmount.Maximum = spnStepLimitUp.Value - spnStepLimitDown.Value
    End Sub

    Private Sub spnStepLimitUp_ValueChanged(sender As Object, e As EventArgs) Handles spnStepLimitUp.ValueChanged

        If Not (StepperIndexNow < 0) Then
            If (DataStepper((17 + (StepperIndexNow * 70))) And 1) = 0 Then
                ' CC mode keeps the upper limit at offset 22; custom mode keeps it at offset 31
                ' and also rebuilds the message-slot list.
                SetData(SettingsType.Steppers, 22 + (StepperIndexNow * 70), spnStepLimitUp.Value)
            Else
                SetData(SettingsType.Steppers, 31 + (StepperIndexNow * 70), spnStepLimitUp.Value)
                SetCustomStepperRange(spnStepLimitUp.Value)
            End If
            ' Changing the step count can leave slots without messages, so the warning is
            ' re-evaluated.
            ShowNoMsgWarning(SettingsType.Steppers)
        End If
        SetUpDownStartRange()
    End Sub

    Private Sub SetCustomStepperRange(MaxValue As Byte)
        Dim CurrentSelection As Byte
        Dim ItemCount As Byte
        Dim v As Integer

        ' Store the current selection
        If lstStepperMsgIndex.SelectedIndex = -1 Then
            CurrentSelection = 0
        Else
            CurrentSelection = lstStepperMsgIndex.SelectedIndex
        End If

        ' Now load in the list of possible values
        lstStepperMsgIndex.Items.Clear()
        ' The count is capped at 15 because a Byte field and the custom-message slots allow no
        ' more here.
        ItemCount = MaxValue ' input is already offset so fine here
        If ItemCount > 15 Then ItemCount = 15
        For v = 1 To ItemCount
            ' Numbers 1–9 get an extra space so single and double digits line up.
            lstStepperMsgIndex.Items.Add((IIf((v <= 9), "   ", "  ")).ToString & v.ToString)
        Next

        ' Put the highlighter back as near as possible to where it was before
        If CurrentSelection >= ItemCount Then
            lstStepperMsgIndex.SelectedIndex = 0
        Else
            lstStepperMsgIndex.SelectedIndex = CurrentSelection
        End If
    End Sub

    Private Sub spnStepLimitDown_ValueChanged(sender As Object, e As EventArgs) Handles spnStepLimitDown.ValueChanged

        If Not (StepperIndexNow < 0) Then
            If (DataStepper((17 + (StepperIndexNow * 70))) And 1) = 0 Then
                SetData(SettingsType.Steppers, 21 + (StepperIndexNow * 70), spnStepLimitDown.Value)
                ' In CC mode, with the Axe-FX option checked, any lower limit other than 0 shows
                ' the warning label.
                labWarnMinCcZero.Visible = (optStepperAxeFX.Checked And spnStepLimitDown.Value <> 0)
            Else
                labWarnMinCcZero.Visible = False
            End If
        End If
        SetUpDownStartRange()
    End Sub

    Private Sub spnStepAmount_ValueChanged(sender As Object, e As EventArgs) Handles spnStepAmount.ValueChanged

        If StepperIndexNow < 0 Then Exit Sub
        ' Step amount is only stored in CC mode; custom mode fixes it at 1.
        If (DataStepper((17 + (StepperIndexNow * 70))) And 1) = 0 Then SetData(SettingsType.Steppers, 23 + (StepperIndexNow * 70), spnStepAmount.Value)
    End Sub

    Private Sub spnStepStart_ValueChanged(sender As Object, e As EventArgs) Handles spnStepStart.ValueChanged

        If StepperIndexNow < 0 Then Exit Sub
        If (DataStepper((17 + (StepperIndexNow * 70))) And 1) = 0 Then
            ' The start value is stored at offset 24 in CC mode and at offset 33 in custom mode.
            SetData(SettingsType.Steppers, 24 + (StepperIndexNow * 70), spnStepStart.Value)
        Else
            SetData(SettingsType.Steppers, 33 + (StepperIndexNow * 70), spnStepStart.Value)
        End If
    End Sub

    Private Sub OptStepperPcStart_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles optStepperPcStart.CheckedChanged, optStepperPcCurrent.CheckedChanged

        Dim thisOpt As RadioButton
        Dim thisState As Boolean

        ' One handler serves both radio buttons, so the sender tells which one changed and whether
        ' it was checked or unchecked.
        thisOpt = sender
        thisState = thisOpt.Checked
        If thisState And bFormIsShown Then
            ' Choosing start or current clears the Axe-FX info type at offset 34, dropping any
            ' Axe-FX source, and the send label names the chosen value.
            SetData(SettingsType.Steppers, 34 + (StepperIndexNow * 70), 0)
            optStepperAxeFX.Text = "Set by Axe-FX ..."
            chkStepPcSendStart.Text = "Send " & (IIf(optStepperPcStart.Checked, "Start", "Current")).ToString & " Value with Patch Selection"
        End If
        ' The checkbox follows the state of whichever radio raised this event.
        chkStepPcSendStart.Enabled = thisState

        If StepperIndexNow < 0 Then Exit Sub
        If (DataStepper((17 + (StepperIndexNow * 70))) And 1) = 0 Then
            ' Bit 8 set means "current value" and clear means "start value", in byte 18 for CC
            ' mode or byte 29 for custom mode.
            SetDataBit(SettingsType.Steppers, 18 + (StepperIndexNow * 70), 8, Not optStepperPcStart.Checked)
        Else
            SetDataBit(SettingsType.Steppers, 29 + (StepperIndexNow * 70), 8, Not optStepperPcStart.Checked)
        End If
    End Sub

    Private Sub optStepperAxeFX_CheckedChanged(sender As Object, e As EventArgs) Handles optStepperAxeFX.CheckedChanged

        If optStepperAxeFX.Checked Then
            chkStepPcSendStart.Text = "Send Value with Patch Selection"
        End If
    End Sub

    Private Sub optStepperAxeFX_Click(sender As Object, e As EventArgs) Handles optStepperAxeFX.Click

        ' A non-zero info type at offset 34 means an Axe-FX state is stored, with its block id in
        ' the word at offset 35; otherwise the dialog starts with no selection.
        If DataStepper(34 + (StepperIndexNow * 70)) <> 0 Then
            frmAxeFxState_AxeFxInfo.AxeFxInfoType = DataStepper(34 + (StepperIndexNow * 70))
            frmAxeFxState_AxeFxInfo.AxeFxBlockId = GetWord(SettingsType.Steppers, 35 + (StepperIndexNow * 70))
        Else
            frmAxeFxState_AxeFxInfo.AxeFxInfoType = modSettingsData.AxeFxInfoTypeEnum.NoSelection
            frmAxeFxState_AxeFxInfo.AxeFxBlockId = &H3A ' Flag = no AxeFX state selected yet
        End If
        ' The dialog default comes from bit 8 of the active mode's flag byte: set gives
        ' AfterPcPersistent, clear gives AfterPcOff.
        If (DataStepper((17 + (StepperIndexNow * 70))) And 1) <> 0 Then
            If (DataStepper(29 + (StepperIndexNow * 70)) And 8) <> 0 Then
                frmAxeFxState_AxeFxInfo.AxeFxDefault = EffectStatePC.AfterPcPersistent
            Else
                frmAxeFxState_AxeFxInfo.AxeFxDefault = EffectStatePC.AfterPcOff
            End If
        Else
            If (DataStepper(18 + (StepperIndexNow * 70)) And 8) <> 0 Then
                frmAxeFxState_AxeFxInfo.AxeFxDefault = EffectStatePC.AfterPcPersistent
            Else
                frmAxeFxState_AxeFxInfo.AxeFxDefault = EffectStatePC.AfterPcOff
            End If
        End If
        frmAxeFxState_AxeFxInfo.AxeFxSrc = modInterface.frmAxeFxState_AxeFxUseEnum.AxeFxStepperValue
        frmAxeFxState_AxeFxInfo.Cancelled = False
        frmAxeFxState.ShowDialog(Me)
        frmAxeFxState = Nothing
        If Not frmAxeFxState_AxeFxInfo.Cancelled Then

            ' Value I want to load was specified so set it and come out
            If (DataStepper((17 + (StepperIndexNow * 70))) And 1) <> 0 Then
                ' On OK, bit 8 is set only if the dialog returned AfterPcPersistent, so the same
                ' bit carries the start/current choice.
                SetDataBit(SettingsType.Steppers, 29 + (StepperIndexNow * 70), 8, frmAxeFxState_AxeFxInfo.AxeFxDefault = EffectStatePC.AfterPcPersistent)
            Else
                SetDataBit(SettingsType.Steppers, 18 + (StepperIndexNow * 70), 8, frmAxeFxState_AxeFxInfo.AxeFxDefault = EffectStatePC.AfterPcPersistent)
            End If
            SetData(SettingsType.Steppers, 34 + (StepperIndexNow * 70), frmAxeFxState_AxeFxInfo.AxeFxInfoType)
            SetWord(SettingsType.Steppers, 35 + (StepperIndexNow * 70), frmAxeFxState_AxeFxInfo.AxeFxBlockId, False)
            ' Send-with-patch is cleared and locked while the Axe-FX option is checked.
            chkStepPcSendStart.Checked = False
            chkStepPcSendStart.Enabled = Not optStepperAxeFX.Checked
        End If
        ' Redraws from the record whether or not the dialog was cancelled.
        ShowStepperTab()
    End Sub

    Private Sub chkStepPcSendStart_CheckedChanged(sender As Object, e As EventArgs) Handles chkStepPcSendStart.CheckedChanged

        If StepperIndexNow < 0 Then Exit Sub
        If (DataStepper((17 + (StepperIndexNow * 70))) And 1) = 0 Then
            ' Bit 1 of the active mode's flag byte (18 for CC, 29 for custom) holds
            ' send-value-with-patch.
            SetDataBit(SettingsType.Steppers, 18 + (StepperIndexNow * 70), 1, chkStepPcSendStart.Checked)
        Else
            SetDataBit(SettingsType.Steppers, 29 + (StepperIndexNow * 70), 1, chkStepPcSendStart.Checked)
        End If
    End Sub

    Private Sub chkStepWrap_CheckedChanged(sender As Object, e As EventArgs) Handles chkStepWrap.CheckedChanged

        If StepperIndexNow < 0 Then Exit Sub
        If (DataStepper((17 + (StepperIndexNow * 70))) And 1) = 0 Then
            ' Bit 2 of the same flag byte holds the wrap setting.
            SetDataBit(SettingsType.Steppers, 18 + (StepperIndexNow * 70), 2, chkStepWrap.Checked)
        Else
            SetDataBit(SettingsType.Steppers, 29 + (StepperIndexNow * 70), 2, chkStepWrap.Checked)
        End If
    End Sub

    Private Sub chkStepCcPlus1_CheckedChanged(sender As Object, e As EventArgs) Handles chkStepCcPlus1.CheckedChanged

        If StepperIndexNow < 0 Then Exit Sub
        If (DataStepper((17 + (StepperIndexNow * 70))) And 1) = 0 Then
            ' Bit 4 exists only in the CC flag byte, so custom mode ignores this box, which is
            ' hidden there anyway.
            SetDataBit(SettingsType.Steppers, 18 + (StepperIndexNow * 70), 4, chkStepCcPlus1.Checked)
        End If
    End Sub

    Private Sub butStepperNew_Click(sender As Object, e As EventArgs) Handles butStepperNew.Click, mnuStepperAdd.Click

        ' The button and the menu item share this handler.
        StepperAdd()
    End Sub
#End Region

End Class
