' Edits the stepper and control-pedal settings that live in flat byte tables in modSettingsData:
' the stepper count is in DataStepper(0), followed by one 70-byte block per stepper, and the pedal
' count is in DataCtrl(0), followed by one 24-byte block per pedal. Each stepper also owns a
' default message list and 15 custom message lists, each a packed byte buffer of up to 255 bytes
' with its own used-size counter. The current record is located through StepperIndexNow or
' CtrlIndexNow, so SelectPedal or SelectStepper must run after any change to the list boxes. Add
' and remove keep the blocks packed: removal shifts later records down one slot and then drops
' footswitch, override and message references to the removed index.
Option Explicit On
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    Implements IMessageFilter

    ''' <summary>
    ''' Appends a stepper at the end of the table after a name dialog; nothing is written if the
    ''' limit of 25 is reached, there is no space for 70 more bytes, or the dialog is cancelled.
    ''' </summary>
    Private Sub StepperAdd()

        If modSettingsData.DataStepper(0) >= 25 Then
            modMsgBox.MsgBoxInfo("There can be no more than " & (25).ToString & " steppers.", "", Nothing)
            Return
        End If
        If Not modSettingsData.SpaceAvailable(70) Then
            Return
        End If
        ' The shared name-entry structure carries the dialog's inputs and returns the typed name
        ' and the Cancelled flag.
        With modInterface.frmName_NameEntry
            .Title = "New Stepper"
            .Text = ""
            .DataSet = SettingsType.Steppers
            .CcNumber = 255
            .CCValueOn = 255
        End With
        frmName.ShowDialog(Me)
        ' Clearing the default form instance means the next use gets a new form.
        frmName = Nothing
        If modInterface.frmName_NameEntry.Cancelled Then
            Return
        End If
        Dim i As Integer
        Dim j As Integer
        ' The base offset is computed from the old count, before it is incremented; e.g. with 2
        ' steppers, i = 140, so the new block's fields are written at 157 (17 + 140) onwards.
        i = modSettingsData.DataStepper(0) * 70
        ' The count is raised before the name is set, so DataStepper(0) - 1 on the following lines
        ' is the new stepper's index.
        modSettingsData.SetData(SettingsType.Steppers, 0, modSettingsData.DataStepper(0) + 1)
        modSettingsData.SetName(SettingsType.Steppers, modSettingsData.DataStepper(0) - 1, modInterface.frmName_NameEntry.Text, False)
        modSettingsData.SetData(SettingsType.Steppers, 17 + i, 2)
        modSettingsData.SetData(SettingsType.Steppers, 18 + i, 0)
        modSettingsData.SetData(SettingsType.Steppers, 19 + i, modSettingsData.DataGlobal(16))
        modSettingsData.SetData(SettingsType.Steppers, 20 + i, 7)
        modSettingsData.SetData(SettingsType.Steppers, 21 + i, 0)
        modSettingsData.SetData(SettingsType.Steppers, 22 + i, 127)
        modSettingsData.SetData(SettingsType.Steppers, 23 + i, 16)
        modSettingsData.SetData(SettingsType.Steppers, 24 + i, 127)
        ' SetWord writes a two-byte value, so no byte field is written at offset 26 + i.
        modSettingsData.SetWord(SettingsType.Steppers, 25 + i, 0, False)
        modSettingsData.MsgStepDefaultSize(modSettingsData.DataStepper(0) - 1) = 0
        modSettingsData.SetData(SettingsType.Steppers, 29 + i, 0)
        modSettingsData.SetData(SettingsType.Steppers, 31 + i, 15)
        modSettingsData.SetData(SettingsType.Steppers, 33 + i, 8)
        ' Empties all 15 custom lists and writes 15 two-byte values at offsets 37 to 65 of the
        ' block; e.g. j = 14 writes at 37 + 28 + i.
        For j = 0 To 14
            modSettingsData.MsgStepCustomSize(j, modSettingsData.DataStepper(0) - 1) = 0
            modSettingsData.SetWord(SettingsType.Steppers, 37 + (2 * j) + i, 0, False)
        Next j
        lstSteppers.Items.Add(modInterface.frmName_NameEntry.Text)
        ' Selecting the new entry by its text lets the tab show the record that was just created.
        lstSteppers.SelectedItem = modInterface.frmName_NameEntry.Text
        ShowStepperTab()

    End Sub

    Private Sub butStepperRename_Click(sender As Object, e As EventArgs) Handles butStepperRename.Click, mnuStepperRename.Click
        StepperRename()
    End Sub

    ''' <summary>
    ''' The rename is applied only if the dialog returns OK, a stepper is selected, and NoDupe
    ''' accepts the new text for this index.
    ''' </summary>
    Private Sub StepperRename()

        If modMsgBox.CustomInputBox(Me, "Enter Stepper Name", My.Application.Info.ProductName, modSettingsData.GetName(SettingsType.Steppers, StepperIndexNow), "", 12, False, "", False) = System.Windows.Forms.DialogResult.OK Then
            If StepperIndexNow >= 0 Then
                If modSettingsData.NoDupe(SettingsType.Steppers, modMsgBox.CustomMsgBox.InputText, StepperIndexNow) Then
                    modSettingsData.SetName(SettingsType.Steppers, StepperIndexNow, modMsgBox.CustomMsgBox.InputText, False)
                    ' The list entry is replaced by removing it and adding the new text, then it
                    ' is reselected by text so that the selection follows the renamed stepper.
                    lstSteppers.Items.RemoveAt(lstSteppers.SelectedIndex)
                    lstSteppers.Items.Add(modMsgBox.CustomMsgBox.InputText)
                    lstSteppers.SelectedItem = modMsgBox.CustomMsgBox.InputText
                    ShowAllSettings()
                End If
            End If
        End If

    End Sub

    Private Sub butStepperRemove_Click(sender As Object, e As EventArgs) Handles butStepperRemove.Click, mnuStepperRemove.Click
        StepperRemove()
    End Sub

    ''' <summary>
    ''' Deletes the selected stepper by moving every later record down one slot in the byte table
    ''' and in both message stores. After that it clears references to the old index in
    ''' footswitches, overrides and messages.
    ''' </summary>
    Private Sub StepperRemove()
        Dim i As Integer
        Dim j As Integer
        Dim intLstIndex As Integer
        Dim intStpIndex As Integer
        Dim intMsgIndex As Integer
        Dim intFswIndex As Integer

        ' At least one stepper must remain, so the count cannot reach zero.
        If modSettingsData.DataStepper(0) <= 1 Then
            modMsgBox.MsgBoxWarning("There must always be at least one Stepper available.", "", Nothing)
            Return
        End If
        If modMsgBox.MsgBoxOkCancel("Remove stepper: " & lstSteppers.SelectedItem.ToString & "?", "", Nothing) <> DialogResult.OK Then
            Return
        End If
        ' The data index is looked up by name rather than taken from the list position, because
        ' the list order is not relied on to match the table order.
        intStpIndex = modSettingsData.GetNameIndex(SettingsType.Steppers, lstSteppers.SelectedItem.ToString)
        If intStpIndex < 0 Then
            Return
        End If
        ' Shifts each later 70-byte block down; e.g. with 4 steppers, removing index 1 copies
        ' block 2 to 1 and block 3 to 2. The loop does not run when the last stepper is removed.
        For i = intStpIndex To modSettingsData.DataStepper(0) - 2
            For j = 0 To 69
                modSettingsData.SetData(SettingsType.Steppers, 1 + j + (70 * i), modSettingsData.DataStepper(1 + j + (70 * (i + 1))))
            Next j
        Next i
        'message list defaults
        For i = intStpIndex To modSettingsData.DataStepper(0) - 2
            ' The default message lists are shifted the same way, including the used size and all
            ' 255 data bytes.
            modSettingsData.MsgStepDefaultSize(i) = modSettingsData.MsgStepDefaultSize(i + 1)
            For j = 0 To 254
                modSettingsData.MsgStepDefaultData(i, j) = modSettingsData.MsgStepDefaultData(i + 1, j)
            Next j
        Next i
        ' The now-unused last slot is zeroed while DataStepper(0) still holds the old count, so
        ' this step must come before the count is decremented.
        modSettingsData.MsgStepDefaultSize(modSettingsData.DataStepper(0) - 1) = 0
        For j = 0 To 254
            modSettingsData.MsgStepDefaultData(modSettingsData.DataStepper(0) - 1, j) = 0
        Next j
        'message list custom
        For i = intStpIndex To modSettingsData.DataStepper(0) - 2
            For j = 0 To 14
                modSettingsData.MsgStepCustomSize(j, i) = modSettingsData.MsgStepCustomSize(j, i + 1)
                For intLstIndex = 0 To 254
                    modSettingsData.MsgStepCustomData(j, i, intLstIndex) = modSettingsData.MsgStepCustomData(j, i + 1, intLstIndex)
                Next intLstIndex
            Next j
        Next i
        ' Clears every custom list of the vacated last slot, again indexed by the old count.
        For intLstIndex = 0 To 14
            modSettingsData.MsgStepCustomSize(intLstIndex, modSettingsData.DataStepper(0) - 1) = 0
            For intMsgIndex = 0 To 254
                modSettingsData.MsgStepCustomData(intLstIndex, modSettingsData.DataStepper(0) - 1, intMsgIndex) = 0
            Next intMsgIndex
        Next intLstIndex
        ' The count is decremented only after all the shifting and clearing that depend on the old
        ' count.
        modSettingsData.SetData(SettingsType.Steppers, 0, modSettingsData.DataStepper(0) - 1)
        ' References are cleaned up by passing the removed index as both ends of the range, for
        ' the StepperDown to StepperUp actions.
        modFootswitches.RemoveMatchingRangeFsw(FswAction.StepperDown, FswAction.StepperUp, intStpIndex, intStpIndex)
        modFootswitches.RemoveMatchingRangeBS2(FswAction.StepperDown, FswAction.StepperUp, intStpIndex, intStpIndex)
        modSettingsData.RemoveMatchingRangeOverride(FswAction.StepperDown, FswAction.StepperUp, intStpIndex, intStpIndex, False, 192)
        modMessages.RemoveMatchingRangeMessage(MfcMsg.Stepper, MfcMsg.Stepper, intStpIndex, True)
        intFswIndex = lstSteppers.SelectedIndex
        lstSteppers.Items.RemoveAt(lstSteppers.SelectedIndex)
        ' Keeps the same list position, or the new last item if the removed one was last; e.g. 3
        ' items, remove index 2, leaving 2 items, so index 1 is selected.
        lstSteppers.SelectedIndex = IIf(intFswIndex >= lstSteppers.Items.Count, lstSteppers.Items.Count - 1, intFswIndex)
        ShowAllSettings()

    End Sub

    ''' <summary>
    ''' Reordering is done in a separate dialog, after which every tab is redrawn and the stepper
    ''' selection is re-resolved against the new data order.
    ''' </summary>
    Private Sub mnuStepperOrder_Click(sender As Object, e As EventArgs) Handles mnuStepperOrder.Click
        frmItemOrder.ShowDialog(Me)
        frmItemOrder = Nothing
        ShowAllSettings()
        SelectStepper()
    End Sub

    Private Sub lstStepperMessages_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstStepperMessages.SelectedIndexChanged
        Call EnableMessageControls(SettingsType.Steppers)
    End Sub

    Private Sub lstStepperMessages_MouseUp(sender As Object, e As MouseEventArgs) Handles lstStepperMessages.MouseUp
        If e.Button = Windows.Forms.MouseButtons.Right Then
            ' When the CC option is checked the default list is used, passing UseDefault instead
            ' of a category; otherwise the custom list picked in lstStepperMsgIndex is used. The
            ' message handlers below all make this same choice.
            MsgCopyPaste(modSettingsData.MsgListType.Stepper, IIf(optStepTypeCc.Checked, modSettingsData.SettingCode.UseDefault, lstStepperMsgIndex.SelectedIndex), StepperIndexNow, lstStepperMessages)
        End If
    End Sub

    Private Sub butStepperMsgAdd_Click(sender As Object, e As EventArgs) Handles butStepperMsgAdd.Click
        ' 255 is passed as the message position here, whereas editing passes the selected
        ' message's position.
        OpenMsgEditor(modSettingsData.MsgListType.Stepper, IIf(optStepTypeCc.Checked, modSettingsData.SettingCode.UseDefault, lstStepperMsgIndex.SelectedIndex), StepperIndexNow, 255)
        ShowNoMsgWarning(SettingsType.Steppers)
    End Sub

    Private Sub butStepperMsgEdit_Click(sender As Object, e As EventArgs) Handles butStepperMsgEdit.Click, lstStepperMessages.DoubleClick
        If lstStepperMessages.SelectedIndex >= 0 Then
            OpenMsgEditor(modSettingsData.MsgListType.Stepper, IIf(optStepTypeCc.Checked, modSettingsData.SettingCode.UseDefault, lstStepperMsgIndex.SelectedIndex), StepperIndexNow, lstStepperMessages.SelectedIndex)
        End If
    End Sub

    ''' <summary>
    ''' Removes either the selected message or, when ConfirmMsgDelete reports All, the whole current
    ''' list; any other answer leaves the data unchanged.
    ''' </summary>
    Private Sub butStepperMsgRemove_Click(sender As Object, e As EventArgs) Handles butStepperMsgRemove.Click
        Dim intLstIndex As Integer
        Dim intListCategory As Integer
        Dim intMsgOffset As Integer
        Dim intMsgSize As Integer
        Dim i As Integer

        intLstIndex = lstStepperMessages.SelectedIndex
        intListCategory = lstStepperMsgIndex.SelectedIndex
        If intLstIndex < 0 Or intLstIndex > 255 Then
            Exit Sub
        End If
        Select Case ConfirmMsgDelete(lstStepperMessages, My.Computer.Keyboard.CtrlKeyDown)
            Case frmMain.ConfirmDeleteEnum.One
                ' MsgShowing gives, for each displayed message, its byte offset (column 0) and
                ' byte length (column 1) inside the packed list buffer.
                intMsgOffset = modSettingsData.MsgShowing(modSettingsData.MsgListType.Stepper, intLstIndex, 0)
                intMsgSize = modSettingsData.MsgShowing(modSettingsData.MsgListType.Stepper, intLstIndex, 1)
                If optStepTypeCc.Checked Then
                    ' The size is reduced first, so the loop bound is the new size. For example,
                    ' with size 20 and a 6-byte message at offset 5, the size becomes 14 and bytes
                    ' 11 to 19 move to 5 to 13. Bytes past the new size keep their old values.
                    modSettingsData.MsgStepDefaultSize(StepperIndexNow) -= intMsgSize
                    For i = intMsgOffset To modSettingsData.MsgStepDefaultSize(StepperIndexNow) - 1
                        modSettingsData.MsgStepDefaultData(StepperIndexNow, i) = modSettingsData.MsgStepDefaultData(StepperIndexNow, i + intMsgSize)
                    Next i
                Else
                    modSettingsData.MsgStepCustomSize(intListCategory, StepperIndexNow) -= intMsgSize
                    For i = intMsgOffset To modSettingsData.MsgStepCustomSize(intListCategory, StepperIndexNow) - 1
                        modSettingsData.MsgStepCustomData(intListCategory, StepperIndexNow, i) = modSettingsData.MsgStepCustomData(intListCategory, StepperIndexNow, i + intMsgSize)
                    Next i
                End If
            Case frmMain.ConfirmDeleteEnum.All
                If optStepTypeCc.Checked Then
                    ' Clearing a list only resets its used size; the data bytes are left as they
                    ' are.
                    modSettingsData.MsgStepDefaultSize(StepperIndexNow) = 0
                Else
                    modSettingsData.MsgStepCustomSize(intListCategory, StepperIndexNow) = 0
                End If
            Case Else
                Exit Sub
        End Select
        ' The list is redrawn, reselecting the same position.
        modMessages.ShowMsgList(lstStepperMessages, SettingsType.Steppers, IIf(optStepTypeCc.Checked, modSettingsData.SettingCode.UseDefault, intListCategory), StepperIndexNow, intLstIndex)
        Call EnableMessageControls(SettingsType.Steppers)
        ShowNoMsgWarning(SettingsType.Steppers)
        ShowMemoryUsed()
        ' The dirty state is set only while bSetData is True.
        If modSettingsData.bSetData Then
            modSettingsData.SetDirtyState(True, False)
        End If

    End Sub

    ''' <summary>
    ''' Moves the selected message one place up by swapping its bytes with those of the message
    ''' above it. The copy assumes the upper message A ends exactly where the selected message B
    ''' starts.
    ''' </summary>
    Private Sub butStepperMsgUp_Click(sender As Object, e As EventArgs) Handles butStepperMsgUp.Click
        ' A full copy of the list is needed because the rewritten range overlaps both source
        ' messages.
        Dim intBuffer(254) As Byte
        Dim intOffsetA As Integer
        Dim intSizeA As Integer
        Dim intOffsetB As Integer
        Dim intSizeB As Integer
        Dim intLstIndex As Integer
        Dim i As Integer

        intLstIndex = lstStepperMessages.SelectedIndex
        ' Nothing happens for the first message or when nothing is selected.
        If intLstIndex <= 0 Then
            Exit Sub
        End If
        intOffsetA = modSettingsData.MsgShowing(modSettingsData.MsgListType.Stepper, intLstIndex - 1, 0)
        intSizeA = modSettingsData.MsgShowing(modSettingsData.MsgListType.Stepper, intLstIndex - 1, 1)
        intOffsetB = modSettingsData.MsgShowing(modSettingsData.MsgListType.Stepper, intLstIndex, 0)
        intSizeB = modSettingsData.MsgShowing(modSettingsData.MsgListType.Stepper, intLstIndex, 1)
        If optStepTypeCc.Checked Then
            For i = 0 To 254
                intBuffer(i) = modSettingsData.MsgStepDefaultData(StepperIndexNow, i)
            Next i
            ' B's bytes go to A's offset and A's bytes follow them; e.g. A at 4 with size 3 and B
            ' at 7 with size 5 gives B at 4 to 8 and A at 9 to 11. The total span 4 to 11 is
            ' unchanged.
            For i = 0 To intSizeB - 1
                modSettingsData.MsgStepDefaultData(StepperIndexNow, i + intOffsetA) = intBuffer(i + intOffsetB)
            Next i
            For i = 0 To intSizeA - 1
                modSettingsData.MsgStepDefaultData(StepperIndexNow, i + intOffsetA + intSizeB) = intBuffer(i + intOffsetA)
            Next i
        Else
            For i = 0 To 254
                intBuffer(i) = modSettingsData.MsgStepCustomData(lstStepperMsgIndex.SelectedIndex, StepperIndexNow, i)
            Next i
            For i = 0 To intSizeB - 1
                modSettingsData.MsgStepCustomData(lstStepperMsgIndex.SelectedIndex, StepperIndexNow, i + intOffsetA) = intBuffer(i + intOffsetB)
            Next i
            For i = 0 To intSizeA - 1
                modSettingsData.MsgStepCustomData(lstStepperMsgIndex.SelectedIndex, StepperIndexNow, i + intOffsetA + intSizeB) = intBuffer(i + intOffsetA)
            Next i
        End If
        ' The moved message is reselected at its new position, one above the old one.
        modMessages.ShowMsgList(lstStepperMessages, SettingsType.Steppers, IIf(optStepTypeCc.Checked, modSettingsData.SettingCode.UseDefault, lstStepperMsgIndex.SelectedIndex), StepperIndexNow, intLstIndex - 1)
        If modSettingsData.bSetData Then modSettingsData.SetDirtyState(True, False)

    End Sub

    ''' <summary>
    ''' Mirrors butStepperMsgUp_Click, with A as the selected message and B as the one below it, so
    ''' the selected message ends up one place lower.
    ''' </summary>
    Private Sub butStepperMsgDown_Click(sender As Object, e As EventArgs) Handles butStepperMsgDown.Click
        Dim intBuffer(254) As Byte
        Dim intOffsetA As Integer
        Dim intSizeA As Integer
        Dim intOffsetB As Integer
        Dim intSizeB As Integer
        Dim intLstIndex As Integer
        Dim intLstCount As Integer
        Dim i As Integer

        intLstIndex = lstStepperMessages.SelectedIndex
        intLstCount = lstStepperMessages.Items.Count
        ' Nothing happens when the last message is selected.
        If intLstIndex >= intLstCount - 1 Then
            Exit Sub
        End If
        intOffsetA = modSettingsData.MsgShowing(modSettingsData.MsgListType.Stepper, intLstIndex, 0)
        intSizeA = modSettingsData.MsgShowing(modSettingsData.MsgListType.Stepper, intLstIndex, 1)
        intOffsetB = modSettingsData.MsgShowing(modSettingsData.MsgListType.Stepper, intLstIndex + 1, 0)
        intSizeB = modSettingsData.MsgShowing(modSettingsData.MsgListType.Stepper, intLstIndex + 1, 1)
        If optStepTypeCc.Checked Then
            For i = 0 To 254
                intBuffer(i) = modSettingsData.MsgStepDefaultData(StepperIndexNow, i)
            Next i
            For i = 0 To intSizeB - 1
                modSettingsData.MsgStepDefaultData(StepperIndexNow, i + intOffsetA) = intBuffer(i + intOffsetB)
            Next i
            For i = 0 To intSizeA - 1
                modSettingsData.MsgStepDefaultData(StepperIndexNow, i + intOffsetA + intSizeB) = intBuffer(i + intOffsetA)
            Next i
        Else
            For i = 0 To 254
                intBuffer(i) = modSettingsData.MsgStepCustomData(lstStepperMsgIndex.SelectedIndex, StepperIndexNow, i)
            Next i
            For i = 0 To intSizeB - 1
                modSettingsData.MsgStepCustomData(lstStepperMsgIndex.SelectedIndex, StepperIndexNow, i + intOffsetA) = intBuffer(i + intOffsetB)
            Next i
            For i = 0 To intSizeA - 1
                modSettingsData.MsgStepCustomData(lstStepperMsgIndex.SelectedIndex, StepperIndexNow, i + intOffsetA + intSizeB) = intBuffer(i + intOffsetA)
            Next i
        End If
        ' The moved message is reselected one position lower.
        modMessages.ShowMsgList(lstStepperMessages, SettingsType.Steppers, IIf(optStepTypeCc.Checked, modSettingsData.SettingCode.UseDefault, lstStepperMsgIndex.SelectedIndex), StepperIndexNow, intLstIndex + 1)
        If modSettingsData.bSetData Then modSettingsData.SetDirtyState(True, False)

    End Sub

#Region "Pedals tab"

    Private Sub lstPedals_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstPedals.SelectedIndexChanged

        SelectPedal()

    End Sub

    ''' <summary>
    ''' Sets CtrlIndexNow to -1 when nothing is selected. Otherwise the pedal's data index is found
    ''' from its name, so the handlers below address the right 24-byte block even if list order and
    ''' table order differ.
    ''' </summary>
    Private Sub SelectPedal()

        CtrlIndexNow = lstPedals.SelectedIndex
        If lstPedals.SelectedIndex < 0 Then
            Exit Sub
        End If
        CtrlIndexNow = modSettingsData.GetNameIndex(SettingsType.Controller, lstPedals.SelectedItem.ToString)
        If CtrlIndexNow < 0 Then
            Exit Sub
        End If
        ShowPedalsTab()

    End Sub

    Private Sub spnPedalChannel_ValueChanged(sender As Object, e As EventArgs) Handles spnPedalChannel.ValueChanged
        ' The spinner shows the channel one higher than the stored byte; e.g. 1 is stored as 0.
        modSettingsData.SetData(SettingsType.Controller, 17 + (CtrlIndexNow * 24), spnPedalChannel.Value - 1)
    End Sub

    ''' <summary>
    ''' Holds the last value accepted by spnPedalCcNumber and is passed to NoCC32 with the next
    ''' value.
    ''' </summary>
    Dim PedalCcNumberPrev As Integer

    Private Sub spnPedalCcNumber_ValueChanged(sender As Object, e As EventArgs) Handles spnPedalCcNumber.ValueChanged

        Dim numCc As NumericUpDown = sender
        ' Setting Value here raises ValueChanged again only if NoCC32 returns a different number;
        ' the second pass then finds it unchanged.
        numCc.Value = NoCC32(numCc.Value, PedalCcNumberPrev)
        PedalCcNumberPrev = numCc.Value
        ' The CC number is tracked even with no pedal selected, but it is stored only for a valid
        ' pedal.
        If CtrlIndexNow < 0 Then
            Exit Sub
        End If
        modSettingsData.SetData(SettingsType.Controller, 18 + (CtrlIndexNow * 24), numCc.Value)

    End Sub

    Private Sub spnPedalValueToe_ValueChanged(sender As Object, e As EventArgs) Handles spnPedalValueToe.ValueChanged
        modSettingsData.SetData(SettingsType.Controller, 19 + (CtrlIndexNow * 24), spnPedalValueToe.Value)
    End Sub

    Private Sub spnPedalValueHeel_ValueChanged(sender As Object, e As EventArgs) Handles spnPedalValueHeel.ValueChanged
        modSettingsData.SetData(SettingsType.Controller, 20 + (CtrlIndexNow * 24), spnPedalValueHeel.Value)
    End Sub

    Private Sub spnPedalReset_ValueChanged(sender As Object, e As EventArgs) Handles spnPedalResetValue.ValueChanged
        If CtrlIndexNow < 0 Then
            Exit Sub
        End If
        modSettingsData.SetData(SettingsType.Controller, 21 + (CtrlIndexNow * 24), spnPedalResetValue.Value)
    End Sub

    ''' <summary>
    ''' The same handler serves all three radio buttons and decides by which one is checked, so it
    ''' also gives the right result when it fires for the button being unchecked.
    ''' </summary>
    Private Sub optCtrlPcNone_CheckedChanged(sender As Object, e As EventArgs) Handles optCtrlPcNone.CheckedChanged, optCtrlPcCurrent.CheckedChanged, optCtrlPcReset.CheckedChanged
        If CtrlIndexNow < 0 Then
            Exit Sub
        End If
        If optCtrlPcNone.Checked Then
            ' Masking with 124 (&H7C) clears the two low bits that hold this choice (0 none, 1
            ' reset, 2 current) and keeps bits &H4, &H8 and &H10, which the check boxes and
            ' auto-off options below own. For example, 13 with "current" becomes (13 And 124) Or 2
            ' = 14.
            modSettingsData.SetData(SettingsType.Controller, 22 + (CtrlIndexNow * 24), modSettingsData.DataCtrl(22 + (24 * CtrlIndexNow)) And 124)
        ElseIf optCtrlPcReset.Checked Then
            modSettingsData.SetData(SettingsType.Controller, 22 + (CtrlIndexNow * 24), (modSettingsData.DataCtrl(22 + (24 * CtrlIndexNow)) And 124) Or 1)
        ElseIf optCtrlPcCurrent.Checked Then
            modSettingsData.SetData(SettingsType.Controller, 22 + (CtrlIndexNow * 24), (modSettingsData.DataCtrl(22 + (24 * CtrlIndexNow)) And 124) Or 2)
        End If
    End Sub

    Private Sub chkCtrlDisableReset_CheckedChanged(sender As Object, e As EventArgs) Handles chkCtrlDisableReset.CheckedChanged
        If CtrlIndexNow < 0 Then
            Exit Sub
        End If
        modSettingsData.SetDataBit(SettingsType.Controller, 22 + (24 * CtrlIndexNow), &H4, chkCtrlDisableReset.Checked)
    End Sub

    Private Sub chkCtrlResetSwitch_CheckedChanged(sender As Object, e As EventArgs) Handles chkCtrlResetSwitch.CheckedChanged
        If CtrlIndexNow < 0 Then
            Exit Sub
        End If
        modSettingsData.SetDataBit(SettingsType.Controller, 22 + (24 * CtrlIndexNow), &H8, chkCtrlResetSwitch.Checked)
    End Sub

    ''' <summary>
    ''' Lets the user pick an effect for the pedal, stored at offset 23 of its block, where 255
    ''' means none. Choosing None stores 255; picking nothing leaves the value unchanged.
    ''' </summary>
    Private Sub labPedalAutoEffect_Click(sender As Object, e As EventArgs) Handles labPedalAutoEffect.Click

        If CtrlIndexNow < 0 Then
            Exit Sub
        End If
        With modInterface.Picker
            .ExcludeName = ""
            .ShowNone = True
            .ShowPicklist = frmPicker_PickList.PickEffects
            If modSettingsData.DataCtrl(23 + (24 * CtrlIndexNow)) = 255 Then
                .SelectedName = ""
            Else
                .SelectedName = modSettingsData.GetName(SettingsType.Effects, modSettingsData.DataCtrl(23 + (24 * CtrlIndexNow)))
            End If
        End With
        frmPicker.ShowDialog(Me)
        frmPicker = Nothing
        If modInterface.Picker.NoneSelected Then
            modSettingsData.SetData(SettingsType.Controller, 23 + (24 * CtrlIndexNow), 255)
            ShowPedalsTab()
        ElseIf modInterface.Picker.SelectedName <> "" Then
            Dim buttonNum As Integer
            ' The picker returns a name, so it is turned back into an effect index before storing.
            buttonNum = modSettingsData.GetNameIndex(SettingsType.Effects, modInterface.Picker.SelectedName)
            If buttonNum < 0 Then
                Exit Sub
            End If
            modSettingsData.SetData(SettingsType.Controller, 23 + (24 * CtrlIndexNow), buttonNum)
            ShowPedalsTab()
            ' Effect blocks are 32 bytes long; a nonzero byte at offset 23 of the chosen effect is
            ' cleared so that it does not conflict with the new link.
            If modSettingsData.DataEffect(23 + (32 * buttonNum)) Then
                modSettingsData.SetData(SettingsType.Effects, 23 + (32 * buttonNum), 0)
                ShowEffectsTab()
                modMsgBox.MsgBoxWarning("This effect was also set to change pedals, so that setting has been cleared to allow it to be used as an auto-effect.", "", Nothing)
            End If
        End If

    End Sub

    Private Sub optCtrlAutoOffType_CheckedChanged(sender As Object, e As EventArgs) Handles optCtrlAutoOffToeDown.CheckedChanged, optCtrlAutoOffHeelDown.CheckedChanged
        If CtrlIndexNow < 0 Then
            Exit Sub
        End If
        modSettingsData.SetDataBit(SettingsType.Controller, 22 + (24 * CtrlIndexNow), &H10, optCtrlAutoOffToeDown.Checked)
    End Sub

    Private Sub butCtrlNew_Click(sender As Object, e As EventArgs) Handles butCtrlNew.Click, mnuPedalAdd.Click

        PedalAdd()

    End Sub

    ''' <summary>
    ''' Appends a control pedal in the same way StepperAdd appends a stepper, using 24-byte blocks
    ''' and a limit of 25. The CC number entered in the name dialog, which starts at 7, becomes the
    ''' pedal's CC byte.
    ''' </summary>
    Private Sub PedalAdd()
        Dim i As Integer

        If modSettingsData.DataCtrl(0) >= 25 Then
            modMsgBox.MsgBoxInfo("There can be no more than " & (25).ToString & " control pedals.", "", Nothing)
            Return
        End If
        If Not modSettingsData.SpaceAvailable(24) Then
            Return
        End If
        With modInterface.frmName_NameEntry
            .Title = "New Control Pedal"
            .Text = ""
            .DataSet = SettingsType.Controller
            .CcNumber = 7
            .CCValueOn = 255
        End With
        frmName.ShowDialog(Me)
        frmName = Nothing
        If modInterface.frmName_NameEntry.Cancelled Then
            Return
        End If
        ' As with steppers, the base offset comes from the count before the increment, and the new
        ' index is DataCtrl(0) - 1 once the count has been raised.
        i = modSettingsData.DataCtrl(0) * 24
        modSettingsData.SetData(SettingsType.Controller, 0, modSettingsData.DataCtrl(0) + 1)
        modSettingsData.SetName(SettingsType.Controller, modSettingsData.DataCtrl(0) - 1, modInterface.frmName_NameEntry.Text, False)
        modSettingsData.SetData(SettingsType.Controller, 17 + i, modSettingsData.DataGlobal(16))
        modSettingsData.SetData(SettingsType.Controller, 18 + i, modInterface.frmName_NameEntry.CcNumber)
        modSettingsData.SetData(SettingsType.Controller, 19 + i, 127)
        modSettingsData.SetData(SettingsType.Controller, 20 + i, 0)
        modSettingsData.SetData(SettingsType.Controller, 21 + i, 127)
        ' 6 is 2 in the low two bits, the choice selected by optCtrlPcCurrent, plus bit &H4, which
        ' chkCtrlDisableReset sets.
        modSettingsData.SetData(SettingsType.Controller, 22 + i, 6)
        ' 255 means no auto-effect, as labPedalAutoEffect_Click treats it.
        modSettingsData.SetData(SettingsType.Controller, 23 + i, 255)
        lstPedals.Items.Add(modInterface.frmName_NameEntry.Text)
        lstPedals.SelectedItem = modInterface.frmName_NameEntry.Text
        ShowPedalsTab()

    End Sub

    Private Sub butCtrlRename_Click(sender As Object, e As EventArgs) Handles butCtrlRename.Click, mnuPedalRename.Click

        PedalRename()

    End Sub

    ''' <summary>
    ''' Renames in place under the same conditions as StepperRename, then redraws the layout tab as
    ''' well as the pedals tab.
    ''' </summary>
    Private Sub PedalRename()

        If modMsgBox.CustomInputBox(Me, "Enter Pedal Controller Name", My.Application.Info.ProductName, modSettingsData.GetName(SettingsType.Controller, CtrlIndexNow), "", 12, False, "", False) = System.Windows.Forms.DialogResult.OK Then
            If modSettingsData.NoDupe(SettingsType.Controller, modMsgBox.CustomMsgBox.InputText, CtrlIndexNow) Then
                modSettingsData.SetName(SettingsType.Controller, CtrlIndexNow, modMsgBox.CustomMsgBox.InputText, False)
                lstPedals.Items.RemoveAt(lstPedals.SelectedIndex)
                lstPedals.Items.Add(modMsgBox.CustomMsgBox.InputText)
                lstPedals.SelectedItem = modMsgBox.CustomMsgBox.InputText
                ShowLayoutTab()
                ShowPedalsTab()
            End If
        End If

    End Sub

    Private Sub butCtrlRemove_Click(sender As Object, e As EventArgs) Handles butCtrlRemove.Click, mnuPedalRemove.Click

        PedalRemove()

    End Sub

    ''' <summary>
    ''' Deletes the selected pedal by moving later 24-byte blocks down. It then resets footswitch
    ''' pedal references to the removed index to 255 and removes matching overrides and messages.
    ''' </summary>
    Private Sub PedalRemove()
        Dim i As Integer
        Dim j As Integer
        Dim intFswOld As Integer
        Dim intIndexOld As Integer
        Dim intFswIndex As Integer

        If modSettingsData.DataCtrl(0) <= 1 Then
            modMsgBox.MsgBoxWarning("There must always be at least one Control Pedal available.", "", Nothing)
            Exit Sub
        End If
        If modMsgBox.MsgBoxOkCancel("Remove pedal: " & lstPedals.SelectedItem.ToString & "?", "", Nothing) <> DialogResult.OK Then
            Exit Sub
        End If
        intIndexOld = modSettingsData.GetNameIndex(SettingsType.Controller, lstPedals.SelectedItem.ToString)
        If intIndexOld < 0 Then
            Exit Sub
        End If
        ' For example, with 3 pedals, removing index 0 copies block 1 to 0 and block 2 to 1 before
        ' the count drops to 2.
        For i = intIndexOld To modSettingsData.DataCtrl(0) - 2
            For j = 0 To 23
                modSettingsData.SetData(SettingsType.Controller, 1 + j + (24 * i), modSettingsData.DataCtrl(1 + j + (24 * (i + 1))))
            Next j
        Next i
        modSettingsData.SetData(SettingsType.Controller, 0, modSettingsData.DataCtrl(0) - 1)
        'remove matching settings from the footswitches table
        For j = 0 To 4
            For i = 0 To 2
                If modSettingsData.DataGlobal(48 + (2 * i) + (6 * j)) = PedalTypeEnum.Controller Then
                    intFswIndex = modSettingsData.GetPedalBaseAddress(j, i)
                    If modSettingsData.DataFsw(intFswIndex + 1) = intIndexOld Then
                        modSettingsData.DataFsw(intFswIndex + 1) = 255
                    End If
                    ' Only the low 7 bits are compared, so a match is found whatever the top bit
                    ' is; the whole byte is then set to 255.
                    If (modSettingsData.DataFsw(intFswIndex + 2) And &H7F) = intIndexOld Then
                        modSettingsData.DataFsw(intFswIndex + 2) = 255
                    End If
                End If
            Next i
        Next j
        ' References in overrides and messages are removed for the single removed index.
        modSettingsData.RemoveMatchingRangeOverride(FswAction.CtrlPedal, FswAction.CtrlPedal, intIndexOld, intIndexOld, True, 192)
        modMessages.RemoveMatchingRangeMessage(MfcMsg.Pedal, MfcMsg.Pedal, intIndexOld, True)
        intFswOld = lstPedals.SelectedIndex
        lstPedals.Items.RemoveAt(lstPedals.SelectedIndex)
        ' The selection stays at the same position, or moves to the new last item if the removed
        ' pedal was last.
        lstPedals.SelectedIndex = IIf(intFswOld >= lstPedals.Items.Count, lstPedals.Items.Count - 1, intFswOld)
        ShowLayoutTab()
        ShowPedalsTab()

    End Sub

    ''' <summary>
    ''' After reordering, every tab is redrawn and CtrlIndexNow is re-resolved from the selected
    ''' name.
    ''' </summary>
    Private Sub mnuPedalOrder_Click(sender As Object, e As EventArgs) Handles mnuPedalOrder.Click

        frmItemOrder.ShowDialog(Me)
        frmItemOrder = Nothing
        ShowAllSettings()
        SelectPedal()

    End Sub

#End Region

End Class
