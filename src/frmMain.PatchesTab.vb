' Backs the Patches tab of the main form: removing a bank, editing each patch's MIDI Program
' Change settings, its reselect behaviour and its list of MIDI messages. Settings live in shared
' byte arrays reached at fixed strides: 17 bytes per bank in DataBank, 10 patches per bank at 28
' bytes each in DataPatch, and up to 255 custom message bytes per patch. Handlers write through
' SetData or SetDataBit and then redraw with ShowPatchTab or ShowMsgList. Dialogs are set up
' through module-level fields before ShowDialog, read back afterwards, and the form variable is
' then set to Nothing so the next use gets a new instance. Most handlers act only when
' PatchIndexNow is at least 0 and not 255.
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form
    Implements IMessageFilter

    ''' <summary>
    ''' Closes the gap left by the selected bank in bank, patch and message storage, clears links to
    ''' it, drops overrides no patch still uses, then rebuilds the list and redraws the UI.
    ''' </summary>
    Private Sub BankRemove()

        ' Remove the current bank

        Dim bIndex As Byte                                  ' This bank
        Dim i As Integer, n As Integer
        Dim j As Integer
        Dim b As Byte, p As Byte
        Dim nBankIndexNew As Integer                        ' What will be the current bank after (if any)

        ' DataBank(0) holds the bank count, so the last bank can never be removed.
        If DataBank(0) <= 1 Then
            MsgBoxInfo("There must always be at least one bank.")
            Return
        End If

        ' Verify
        If MsgBoxOkCancel("Remove bank: " & lstPatchBank.SelectedItem.ToString & "?") <> DialogResult.OK Then Return

        ' Saved before the list changes, because later link clean-up compares stored bank numbers
        ' against it.
        bIndex = CByte(lstPatchBank.SelectedIndex)
        SetDirtyState(True)                                         ' The order of patch items has changed

        ' Remove this item from the bank
        For n = lstPatchBank.SelectedIndex To DataBank(0) - 2
            ' Shifts each later bank down by one 17-byte record; removing bank 1 of 3 copies bytes
            ' 35..51 into 18..34.
            For i = 0 To 16
                SetData(SettingsType.Banks, 1 + i + n * 17, DataBank(1 + i + (n + 1) * 17))
            Next
        Next

        ' Remove this item from the patches
        j = 10 * 28
        ' A bank spans 10 patches of 28 bytes, so 280 bytes; with n = 1, bytes 285..564 receive
        ' the old bytes 565..844.
        For n = lstPatchBank.SelectedIndex To DataBank(0) - 2
            For i = 0 To j - 1
                SetData(SettingsType.Patches, 5 + i + n * j, DataPatch(5 + i + (n + 1) * j)) ' !!! update this line if structure of patch byte array is changed (unlikely)
            Next
        Next

        ' Remove this item from the patch custom messages
        For i = 0 To 9
            ' Custom message slots are indexed by patch number, bank * 10 + patch, so each later
            ' bank's sizes move down by 10 slots.
            For n = lstPatchBank.SelectedIndex To DataBank(0) - 2
                MsgPatchCustomSize(i + n * 10) = MsgPatchCustomSize(i + (n + 1) * 10)
            Next
            For j = 0 To 254
                For n = lstPatchBank.SelectedIndex To DataBank(0) - 2
                    MsgPatchCustomData(i + n * 10, j) = MsgPatchCustomData(i + (n + 1) * 10, j)
                Next
            Next
            ' Delete last element (which has been duplicated) !!! update this if custom message structure changed
            MsgPatchCustomSize(i + (DataBank(0) - 1) * 10) = 0
            ' DataBank(0) still holds the old count here, so this clears the now-duplicated slots
            ' of what was the last bank.
            For j = 0 To 254
                MsgPatchCustomData(i + (DataBank(0) - 1) * 10, j) = 0
            Next
        Next

        ' Delete one bank
        SetData(SettingsType.Banks, 0, DataBank(0) - 1)

        ' Remove empty overrides
        For n = DataOverride(0) - 1 To 0 Step -1
            ' The bank count has already been lowered, so only patches of the remaining banks
            ' count; an override is kept if any patch's byte 30 still names it.
            Dim bEmpty = False
            For i = 0 To DataBank(0) * 10 - 1
                ' Check if patch has an override
                If DataPatch(30 + i * 28) = n Then
                    bEmpty = True
                    Exit For
                End If
            Next
            ' Reached only when no remaining patch refers to override n.
            If Not bEmpty Then
                ' Delete this override
                DeleteOverrideGroup(CByte(n), False)
                ' If no more then select default foot switches
                If DataOverride(0) = 0 Then optFswDefault.Checked = True
            End If
        Next

        ' Remove links in foot switches and patches and overrides
        For i = 0 To 4
            ' Five groups of eight foot switch entries from offset 1708; any entry equal to the
            ' removed bank is set to 255.
            For p = 0 To 7
                If DataFsw(1708 + p + i * 8) = bIndex Then SetData(SettingsType.Footswitches, 1708 + p + i * 8, 255) ' to nothing
            Next
        Next
        For b = 0 To DataBank(0) * 10 - 1
            p = DataPatch(31 + b * 28)
            ' Values above 249 are reselect codes, not patch numbers; a patch number belongs to
            ' bank p \ 10, so 23 maps to bank 2.
            If p <= 249 Then
                If (p \ 10) = bIndex Then SetData(SettingsType.Patches, 31 + b * 28, 255)
            End If
        Next
        ' Links to later banks are not lowered here: ReorderBankIndexes below remaps them.
        RemoveMatchingRangeFsw(FswAction.BankFunction, FswAction.BankFunction, bIndex, bIndex, False)
        ' Same bank-function clean-up as for the foot switches, applied to the other two action
        ' tables.
        RemoveMatchingRangeBS2(FswAction.BankFunction, FswAction.BankFunction, bIndex, bIndex, False)
        RemoveMatchingRangeOverride(FswAction.BankFunction, FswAction.BankFunction, bIndex, bIndex, True, 192, False)
        ' The removed bank's patches occupy numbers bIndex * 10 to bIndex * 10 + 9; for bank 2
        ' this is 20..29.
        RemoveMatchingRangeFsw(FswAction.PatchBank, FswAction.PatchBankChange, CByte(bIndex * 10), CByte((bIndex + 1) * 10 - 1), False)
        RemoveMatchingRangeBS2(FswAction.PatchBank, FswAction.PatchBankChange, CByte(bIndex * 10), CByte((bIndex + 1) * 10 - 1), False)
        RemoveMatchingRangeOverride(FswAction.PatchBank, FswAction.PatchBankChange, CByte(bIndex * 10), CByte((bIndex + 1) * 10 - 1), False, 192, False)
        RemoveMatchingRangeMessage(MfcMsg.Bank, MfcMsg.Bank, bIndex, False)

        ' Remove this item from the listbox
        nBankIndexNew = lstPatchBank.SelectedIndex
        ' The list item is removed before the reorder and redraw, so they see the new count.
        lstPatchBank.Items.RemoveAt(lstPatchBank.SelectedIndex)
        ' Runs after every data shift, so indexes that pointed past the removed bank can be
        ' lowered to match.
        ReorderBankIndexes(True)                                ' Re-order the bank indexes in any MIDI CC and MIDI PC that reference banks
        ListObjects(True)
        ShowAllSettings()

        ' Keeps the same position but clamps it to the new end; removing index 3 of 4 banks
        ' selects index 2.
        lstPatchBank.SelectedIndex = CInt(IIf(nBankIndexNew >= lstPatchBank.Items.Count, lstPatchBank.Items.Count - 1, nBankIndexNew))

    End Sub

    ''' <summary>
    ''' Opens the bank ordering dialog, clears its instance, then rebuilds the object lists and
    ''' redraws every setting.
    ''' </summary>
    Private Sub mnuBankOrder_Click(sender As Object, e As EventArgs) Handles mnuBankOrder.Click

        ' Edit menu - Change bank order

        frmItemOrder.ShowDialog(Me)
        frmItemOrder = Nothing
        ListObjects(True)
        ShowAllSettings()

    End Sub

    ''' <summary>
    ''' Shared by all three PC radio buttons, so it runs once for the button being cleared and once
    ''' for the one being checked.
    ''' </summary>
    Private Sub optPatch_CheckedChanged(sender As Object, e As EventArgs) Handles optMidiPcNone.CheckedChanged, optMidiPcDefault.CheckedChanged, optMidiPcCustom.CheckedChanged

        ' Change the MIDI Program Change type

        If PatchIndexNow >= 0 And PatchIndexNow <> 255 Then
            ' Change the PC type
            If optMidiPcDefault.Checked Then
                ' Patch byte 21 holds either a code or a channel; 22 and 23 hold the bank select
                ' MSB and LSB.
                SetData(SettingsType.Patches, 21 + PatchIndexNow * 28, SettingCode.UseDefault)
            ElseIf optMidiPcCustom.Checked Then
                ' Channel 1..16 on screen is stored as 0..15, so channel 10 is stored as 9.
                SetData(SettingsType.Patches, 21 + PatchIndexNow * 28, CByte(spnPatchChannel.Value - 1)) ' No bit 7 set, so MIDI channel is custom
                SetData(SettingsType.Patches, 22 + PatchIndexNow * 28, CByte(IIf(chkPatchMSB.Checked, spnPatchMSB.Value, SettingCode.None)))
                SetData(SettingsType.Patches, 23 + PatchIndexNow * 28, CByte(IIf(chkPatchLSB.Checked, spnPatchLSB.Value, SettingCode.None)))
            Else
                SetData(SettingsType.Patches, 21 + PatchIndexNow * 28, SettingCode.None)
            End If
        End If
        ' Enabling is done only for the button that became checked, so the unchecking call doesn't
        ' set the controls from a half-changed state.
        If DirectCast(sender, RadioButton).Checked Then
            spnPatchNumber.Enabled = Not optMidiPcNone.Checked
            spnPatchChannel.Enabled = optMidiPcCustom.Checked
            chkPatchMSB.Enabled = optMidiPcCustom.Checked
            spnPatchMSB.Enabled = chkPatchMSB.Checked And optMidiPcCustom.Checked
            chkPatchLSB.Enabled = optMidiPcCustom.Checked
            spnPatchLSB.Enabled = chkPatchLSB.Checked And optMidiPcCustom.Checked
        End If
        ShowPatchTab()

    End Sub

    ''' <summary>
    ''' Warns about characters in the name and, when a patch is selected, stores the text as that
    ''' patch's name.
    ''' </summary>
    Private Sub txtPatchName_TextChanged(sender As Object, e As EventArgs) Handles txtPatchName.TextChanged

        WarnInconsistentChar(txtPatchName.Text)
        If PatchIndexNow >= 0 And PatchIndexNow <> 255 Then SetName(SettingsType.Patches, CByte(PatchIndexNow), txtPatchName.Text)

    End Sub

    ''' <summary>
    ''' Bit value 32 of global byte 87 chooses whether program numbers are shown from 0 or from 1.
    ''' </summary>
    Private Sub spnPatchNumber_ValueChanged(sender As Object, e As EventArgs) Handles spnPatchNumber.ValueChanged

        If PatchIndexNow >= 0 And PatchIndexNow <> 255 Then
            If (DataGlobal(87) And 32) <> 0 Then
                ' Starts at 0
                SetData(SettingsType.Patches, 24 + PatchIndexNow * 28, CByte(spnPatchNumber.Value - 1))
            Else
                ' Starts at 1
                SetData(SettingsType.Patches, 24 + PatchIndexNow * 28, CByte(spnPatchNumber.Value))
            End If
        End If

    End Sub

    ''' <summary>
    ''' Writes the channel only in custom mode, because in the other modes byte 21 holds a code
    ''' rather than a channel.
    ''' </summary>
    Private Sub spnPatchChannel_ValueChanged(sender As Object, e As EventArgs) Handles spnPatchChannel.ValueChanged

        If PatchIndexNow >= 0 And PatchIndexNow <> 255 Then
            If optMidiPcCustom.Checked Then SetData(SettingsType.Patches, 21 + PatchIndexNow * 28, CByte(spnPatchChannel.Value - 1))
        End If

    End Sub

    ''' <summary>
    ''' Checking stores the spinner value; clearing stores SettingCode.None, meaning no MSB is sent.
    ''' </summary>
    Private Sub chkPatchMSB_CheckedChanged(sender As Object, e As EventArgs) Handles chkPatchMSB.CheckedChanged

        If PatchIndexNow >= 0 And PatchIndexNow <> 255 Then SetData(SettingsType.Patches, 22 + PatchIndexNow * 28, CByte(IIf(chkPatchMSB.Checked, spnPatchMSB.Value, SettingCode.None)))
        spnPatchMSB.Enabled = chkPatchMSB.Checked And optMidiPcCustom.Checked

    End Sub

    ''' <summary>
    ''' Only written when both custom mode and the MSB box are on; otherwise byte 22 keeps its code.
    ''' </summary>
    Private Sub spnPatchMSB_ValueChanged(sender As Object, e As EventArgs) Handles spnPatchMSB.ValueChanged

        If PatchIndexNow >= 0 And PatchIndexNow <> 255 Then
            If optMidiPcCustom.Checked And chkPatchMSB.Checked Then SetData(SettingsType.Patches, 22 + PatchIndexNow * 28, CByte(spnPatchMSB.Value))
        End If

    End Sub

    ''' <summary>
    ''' Same as the MSB handler, using byte 23 and the LSB controls.
    ''' </summary>
    Private Sub chkPatchLSB_CheckedChanged(sender As Object, e As EventArgs) Handles chkPatchLSB.CheckedChanged

        If PatchIndexNow >= 0 And PatchIndexNow <> 255 Then SetData(SettingsType.Patches, 23 + PatchIndexNow * 28, CByte(IIf(chkPatchLSB.Checked, spnPatchLSB.Value, SettingCode.None)))
        spnPatchLSB.Enabled = chkPatchLSB.Checked And optMidiPcCustom.Checked

    End Sub

    ''' <summary>
    ''' Only written when both custom mode and the LSB box are on.
    ''' </summary>
    Private Sub spnPatchLSB_ValueChanged(sender As Object, e As EventArgs) Handles spnPatchLSB.ValueChanged

        If PatchIndexNow >= 0 And PatchIndexNow <> 255 Then
            If optMidiPcCustom.Checked And chkPatchLSB.Checked Then SetData(SettingsType.Patches, 23 + PatchIndexNow * 28, CByte(spnPatchLSB.Value))
        End If

    End Sub

    ''' <summary>
    ''' Copies the current patch's reselect pair, bytes 31 and 32, onto chosen patches in one bank
    ''' or in all banks; the dialog returns which existing reselect kinds to replace as bit flags.
    ''' </summary>
    Private Sub SetAllReselectPatches(sTag As String)

        ' The user has ctrl-clicked on a reselect radio button
        ' Make all patches toggle (or select effect toggle etc.)

        Dim nReselectPatch As Byte, nReselectOverride As Byte
        Dim bSetPatch As Boolean
        Dim n As Byte, i As Byte

        ' The current patch's values are read first; they are the values written to every matching
        ' patch.
        nReselectPatch = DataPatch(31 + PatchIndexNow * 28)
        nReselectOverride = DataPatch(32 + PatchIndexNow * 28)

        Select Case sTag
            Case "Effect"
                frmAllPatches_PatchReselectTo = frmAllPatches_PatchReselectEnum.SetEffect
                frmAllPatches_PatchReselectDesc = "When selecting the current patch again, set all patches to toggle effect " & GetName(SettingsType.Effects, nReselectOverride) & " ..."
            Case "Toggle"
                frmAllPatches_PatchReselectTo = frmAllPatches_PatchReselectEnum.SetToggle
                frmAllPatches_PatchReselectDesc = "When selecting the current patch again, set all patches to toggle between the current patch and patch " & BankID(nReselectPatch) & "  ..."
            Case "Backtrack"
                frmAllPatches_PatchReselectTo = frmAllPatches_PatchReselectEnum.SetBacktrack
                frmAllPatches_PatchReselectDesc = "When selecting the current patch again, set all patches to backtrack ..."
            Case Else
                frmAllPatches_PatchReselectTo = frmAllPatches_PatchReselectEnum.SetReset
                frmAllPatches_PatchReselectDesc = "When selecting the current patch again, set all patches to reset the current patch ..."
        End Select
        ' Cleared before the dialog, so a result of 0 means nothing was chosen and no patch is
        ' changed.
        frmAllPatches_PatchReselectFrom = 0 ' All unchecked
        frmAllPatches_PatchReselectBankNow = CByte(lstPatchBank.SelectedIndex)
        frmAllPatches.ShowDialog(Me)
        frmAllPatches = Nothing

        If frmAllPatches_PatchReselectFrom = 0 Then Exit Sub

        Dim bankStart As Byte, bankEnd As Byte

        If frmAllPatches_bReselectInAllBanks Then
            bankStart = 0
            bankEnd = CByte(DataBank(0) - 1)
        Else
            bankStart = frmAllPatches_PatchReselectBankNow
            bankEnd = bankStart
        End If

        For bankNow As Byte = bankStart To bankEnd

            For n = 0 To 9

                ' Absolute patch number; bank 3, patch 4 gives 34, whose reselect byte is at 31 +
                ' 34 * 28 = 983.
                i = CByte(bankNow * 10 + n)
                bSetPatch = False
                ' Cases are tested in order, so the named codes are classed before the 0..249
                ' range that marks a toggle to another patch.
                Select Case DataPatch(31 + i * 28)
                    Case SettingCode.None
                        If (frmAllPatches_PatchReselectFrom And frmAllPatches_PatchReselectEnum.SetReset) <> 0 Then bSetPatch = True
                    Case SettingCode.PatchBacktrack
                        If (frmAllPatches_PatchReselectFrom And frmAllPatches_PatchReselectEnum.SetBacktrack) <> 0 Then bSetPatch = True
                    Case SettingCode.PatchEffect
                        If (frmAllPatches_PatchReselectFrom And frmAllPatches_PatchReselectEnum.SetEffect) <> 0 Then bSetPatch = True
                    Case Is <= 249
                        If (frmAllPatches_PatchReselectFrom And frmAllPatches_PatchReselectEnum.SetToggle) <> 0 Then bSetPatch = True
                End Select
                If bSetPatch Then
                    SetData(SettingsType.Patches, 31 + i * 28, nReselectPatch)
                    SetData(SettingsType.Patches, 32 + i * 28, nReselectOverride)
                End If

            Next

        Next

        ShowPatchTab()

    End Sub

    ''' <summary>
    ''' Clicking a radio button that is already checked raises no CheckedChanged, so this lets
    ''' Ctrl-click apply to all patches and a plain click reopen the Effect or Toggle picker.
    ''' </summary>
    Private Sub optPatchReselect_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles optPatchReset.MouseDown, optPatchToggle.MouseDown, optPatchBack.MouseDown, optPatchEffect.MouseDown

        Dim opt As RadioButton

        opt = DirectCast(sender, RadioButton)
        If opt.Checked And lstPatchBank.SelectedIndex >= 0 Then
            If My.Computer.Keyboard.CtrlKeyDown Then
                SetAllReselectPatches(opt.Tag.ToString)
            Else
                Select Case opt.Tag.ToString
                    Case "Effect" : SelectPatchEffectToggle()
                    Case "Toggle" : SelectPatchToggle()
                End Select
            End If
        End If

    End Sub

    ''' <summary>
    ''' Reset stores SettingCode.None in both reselect bytes.
    ''' </summary>
    Private Sub OptPatchReset_CheckedChanged(sender As Object, e As EventArgs) Handles optPatchReset.CheckedChanged

        If DirectCast(sender, RadioButton).Checked Then
            SetData(SettingsType.Patches, 31 + PatchIndexNow * 28, SettingCode.None)
            SetData(SettingsType.Patches, 32 + PatchIndexNow * 28, SettingCode.None)
            ShowPatchTab()
        End If

    End Sub

    ''' <summary>
    ''' Backtrack needs no target, so byte 32 is cleared.
    ''' </summary>
    Private Sub OptPatchBack_CheckedChanged(sender As Object, e As EventArgs) Handles optPatchBack.CheckedChanged

        If DirectCast(sender, RadioButton).Checked Then
            SetData(SettingsType.Patches, 31 + PatchIndexNow * 28, SettingCode.PatchBacktrack)
            SetData(SettingsType.Patches, 32 + PatchIndexNow * 28, SettingCode.None)
            ShowPatchTab()
        End If

    End Sub

    ''' <summary>
    ''' Only opens the picker while bSetData is set, so setting the button from code with the flag
    ''' cleared shows no dialog.
    ''' </summary>
    Private Sub optPatchToggle_CheckedChanged(sender As Object, e As EventArgs) Handles optPatchToggle.CheckedChanged

        ' Make current patch toggle to some other patch

        If bSetData And optPatchToggle.Checked Then SelectPatchToggle()

    End Sub

    ''' <summary>
    ''' Opens the patch picker with the current patch blocked; cancelling clears the toggle target,
    ''' otherwise the picked patch number goes into byte 31.
    ''' </summary>
    Private Sub SelectPatchToggle()

        ' Make current patch toggle to some other patch

        InitBankPatch()
        frmBankPatch_BankPatch.Unavailable(PatchIndexNow) = True                            ' Can't toggle to itself
        frmBankPatch_BankPatch.UnavailMsg = "Choose a different patch - the current patch is "
        frmBankPatch_BankPatch.Title = "Click a MFC Patch to Toggle"
        frmBankPatch_BankPatch.MultiSelect = False
        frmBankPatch_BankPatch.ShowSetBank = False
        ' Preselects the existing target only when byte 31 holds a patch number rather than a
        ' code.
        If DataPatch(31 + PatchIndexNow * 28) <= 249 Then frmBankPatch_BankPatch.Selected(DataPatch(31 + PatchIndexNow * 28)) = True
        frmBankPatch.ShowDialog(Me)
        frmBankPatch = Nothing
        If frmBankPatch_BankPatch.Cancelled Then
            SetData(SettingsType.Patches, 31 + PatchIndexNow * 28, SettingCode.None)
        Else
            SetData(SettingsType.Patches, 31 + PatchIndexNow * 28, frmBankPatch_BankPatch.LastSelection)
        End If
        SetData(SettingsType.Patches, 32 + PatchIndexNow * 28, SettingCode.None)
        ShowPatchTab()

    End Sub

    ''' <summary>
    ''' Reopens the effect picker when effect mode is already on; otherwise checking the button
    ''' leads to the picker through its CheckedChanged handler.
    ''' </summary>
    Private Sub labPatchReselectEffect_Click(sender As Object, e As EventArgs) Handles labPatchReselectEffect.Click

        If optPatchEffect.Checked Then
            If My.Computer.Keyboard.CtrlKeyDown Then
                SetAllReselectPatches("Effect")
            Else
                SelectPatchEffectToggle()
            End If
        Else
            optPatchEffect.Checked = True
        End If

    End Sub

    Private Sub optPatchEffect_CheckedChanged(sender As Object, e As EventArgs) Handles optPatchEffect.CheckedChanged

        If bSetData And optPatchEffect.Checked Then SelectPatchEffectToggle()

    End Sub

    ''' <summary>
    ''' Lets the user pick an effect for the patch to toggle when reselected, storing PatchEffect in
    ''' byte 31 and the effect index in byte 32.
    ''' </summary>
    Private Sub SelectPatchEffectToggle()

        ' Make current patch toggle an effect

        Dim n As Integer, p As Integer
        Dim sEffectName As String

        If bSetData And optPatchEffect.Checked Then
            For n = 0 To DataEffect(0) - 1
                ' Effects whose byte 17 equals 2 are added to the exclude list; each name is
                ' preceded by a tab, and a final tab closes the list.
                If DataEffect(17 + n * 32) = 2 Then
                    Picker.ExcludeName &= vbTab & GetName(SettingsType.Effects, n) ' Can't toggle to another toggle
                End If
            Next
            Picker.ExcludeName &= vbTab
            Picker.ShowNone = True
            Picker.ShowPicklist = frmPicker_PickList.PickEffects
            If DataCtrl(23) = SettingCode.None Then
                ' Blank
                Picker.SelectedName = ""
            Else
                ' Name of last toggle controller
                Picker.SelectedName = GetName(SettingsType.Controller, DataCtrl(23))
            End If
            frmPicker.ShowDialog(Me)
            frmPicker = Nothing
            ' Three outcomes: None clears both bytes; a name stores the effect; a blank result
            ' drops effect mode only if no effect was stored earlier.
            If Picker.NoneSelected Then
                ' Set no reselect
                SetData(SettingsType.Patches, 31 + PatchIndexNow * 28, SettingCode.None)
                SetData(SettingsType.Patches, 32 + PatchIndexNow * 28, SettingCode.None)
            ElseIf Picker.SelectedName <> "" Then
                ' Set toggle effect
                sEffectName = Picker.SelectedName
                p = GetNameIndex(SettingsType.Effects, sEffectName)
                ' An unknown name leaves the data unchanged and skips the redraw.
                If p < 0 Then Exit Sub
                SetData(SettingsType.Patches, 31 + PatchIndexNow * 28, SettingCode.PatchEffect)
                SetData(SettingsType.Patches, 32 + PatchIndexNow * 28, CByte(p))
            Else
                If DataPatch(32 + PatchIndexNow * 28) = SettingCode.None Then
                    SetData(SettingsType.Patches, 31 + PatchIndexNow * 28, SettingCode.None)
                End If
            End If
            ShowPatchTab()
        End If
    End Sub

    ''' <summary>
    ''' Bit 1 of patch byte 25 marks the patch as using its own messages; the list then shows the
    ''' default set or this patch's set.
    ''' </summary>
    Private Sub optPatchMsg_CheckedChanged(sender As Object, e As EventArgs) Handles optPatchMsgCustom.CheckedChanged, optPatchMsgDefault.CheckedChanged

        If PatchIndexNow >= 0 And PatchIndexNow <> 255 Then
            SetDataBit(SettingsType.Patches, 25 + PatchIndexNow * 28, 1, optPatchMsgCustom.Checked)
            ShowMsgList(lstPatchMessages, SettingsType.Patches, CByte(IIf(optPatchMsgDefault.Checked, SettingCode.UseDefault, 0)), CByte(PatchIndexNow))
        End If
        EnableMessageControls(SettingsType.Patches)

    End Sub

    ''' <summary>
    ''' Refreshes the message buttons to suit the new selection.
    ''' </summary>
    Private Sub lstPatchMessages_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstPatchMessages.SelectedIndexChanged

        EnableMessageControls(SettingsType.Patches)

    End Sub

    ''' <summary>
    ''' Right-click opens copy and paste for whichever set is showing, default or this patch's.
    ''' </summary>
    Private Sub lstPatchMessages_MouseUp(sender As Object, e As MouseEventArgs) Handles lstPatchMessages.MouseUp

        If e.Button = MouseButtons.Right Then MsgCopyPaste(MsgListType.Patch, CByte(IIf(optPatchMsgDefault.Checked, SettingCode.UseDefault, 0)), CByte(PatchIndexNow), lstPatchMessages)

    End Sub

    ''' <summary>
    ''' Passes 255 as the message position where Edit passes the selected index.
    ''' </summary>
    Private Sub butPatchMsgAdd_Click(sender As Object, e As EventArgs) Handles butPatchMsgAdd.Click

        If optPatchMsgDefault.Checked Then WarnDefaultPcMessages()
        OpenMsgEditor(MsgListType.Patch, CByte(IIf(optPatchMsgDefault.Checked, SettingCode.UseDefault, 0)), CByte(PatchIndexNow), 255)
        ShowNoMsgWarning(SettingsType.Patches)

    End Sub

    Private Sub butPatchMsgEdit_Click(sender As Object, e As EventArgs) Handles lstPatchMessages.DoubleClick, butPatchMsgEdit.Click

        ' Edit the selected message 

        If lstPatchMessages.SelectedIndex < 0 Then Exit Sub
        If optPatchMsgDefault.Checked Then WarnDefaultPcMessages()
        OpenMsgEditor(MsgListType.Patch, CByte(IIf(optPatchMsgDefault.Checked, SettingCode.UseDefault, 0)), CByte(PatchIndexNow), lstPatchMessages.SelectedIndex)

    End Sub

    ''' <summary>
    ''' Deletes the selected message, or with Ctrl held offers to clear the whole set, by shrinking
    ''' the stored size and shifting later bytes down.
    ''' </summary>
    Private Sub butPatchMsgRemove_Click(sender As Object, e As EventArgs) Handles butPatchMsgRemove.Click

        Dim bRemoveAll As Boolean
        Dim nMsgIndex As Integer
        Dim nMsgStart, nLen, i As Integer

        bRemoveAll = My.Computer.Keyboard.CtrlKeyDown

        nMsgIndex = lstPatchMessages.SelectedIndex
        ' Ctrl is read before any dialog can appear.
        If nMsgIndex < 0 Or nMsgIndex > 255 Then Exit Sub
        If optPatchMsgDefault.Checked Then WarnDefaultPcMessages()
        Select Case ConfirmMsgDelete(lstPatchMessages, bRemoveAll)
            Case ConfirmDeleteEnum.All
                ' Delete all
                If optPatchMsgDefault.Checked Then
                    MsgPatchDefaultSize = 0
                Else
                    MsgPatchCustomSize(PatchIndexNow) = 0
                End If
            Case ConfirmDeleteEnum.One
                ' Delete one
                nMsgStart = MsgShowing(MsgListType.Patch, nMsgIndex, 0)
                ' MsgShowing gives each listed message's start offset (column 0) and byte length
                ' (column 1) in the stored buffer.
                nLen = MsgShowing(MsgListType.Patch, nMsgIndex, 1)
                If optPatchMsgDefault.Checked Then
                    ' Default messages
                    MsgPatchDefaultSize -= CByte(nLen)
                    ' With size 20 and a 5-byte message at 6, the size becomes 15 and bytes 11..19
                    ' move to 6..14.
                    For i = nMsgStart To MsgPatchDefaultSize - 1
                        MsgPatchDefaultData(i) = MsgPatchDefaultData(i + nLen)
                    Next
                Else
                    ' Custom messages of this patch
                    MsgPatchCustomSize(PatchIndexNow) -= CByte(nLen)
                    For i = nMsgStart To MsgPatchCustomSize(PatchIndexNow) - 1
                        MsgPatchCustomData(PatchIndexNow, i) = MsgPatchCustomData(PatchIndexNow, i + nLen)
                    Next
                End If
            Case Else
                ' Delete none
                Exit Sub
        End Select
        ' Passing nMsgIndex keeps the selection near the deleted row.
        ShowMsgList(lstPatchMessages, SettingsType.Patches, CByte(IIf(optPatchMsgDefault.Checked, SettingCode.UseDefault, 0)), CByte(PatchIndexNow), nMsgIndex)
        EnableMessageControls(SettingsType.Patches)
        If bSetData Then SetDirtyState(True)
        ShowNoMsgWarning(SettingsType.Patches)
        ShowMemoryUsed()

    End Sub

    ''' <summary>
    ''' Swaps the selected message with the one above by rewriting the span they cover from a
    ''' snapshot, so no source byte is overwritten before it is read.
    ''' </summary>
    Private Sub butPatchMsgUp_Click(sender As Object, e As EventArgs) Handles butPatchMsgUp.Click

        Dim nMsgIndexNow As Integer
        Dim bTemp(254) As Byte
        Dim nStart0 As Integer, nStart1, nLen0, nLen1 As Integer, i As Integer

        If optPatchMsgDefault.Checked Then WarnDefaultPcMessages()
        nMsgIndexNow = lstPatchMessages.SelectedIndex
        ' Index 0 has nothing above it, so nothing moves.
        If nMsgIndexNow > 0 Then
            nStart0 = MsgShowing(MsgListType.Patch, nMsgIndexNow - 1, 0)
            nStart1 = MsgShowing(MsgListType.Patch, nMsgIndexNow, 0)
            nLen0 = MsgShowing(MsgListType.Patch, nMsgIndexNow - 1, 1)
            nLen1 = MsgShowing(MsgListType.Patch, nMsgIndexNow, 1)
            If optPatchMsgDefault.Checked Then
                ' Default messages
                ' The message group at nStart0 is nLen0 bytes - it will become nLen1 long
                ' The message group at nStart1 is nLen1 bytes - it will become nLen0 long
                Array.Copy(MsgPatchDefaultData, 0, bTemp, 0, 255)
                ' Treats the two messages as adjacent; with message 0 at 4 for 3 bytes and message
                ' 1 at 7 for 5 bytes, bytes 4..8 receive old bytes 7..11.
                For i = 0 To nLen1 - 1
                    MsgPatchDefaultData(i + nStart0) = bTemp(i + nStart1)
                Next
                ' The old upper message goes straight after it; here old bytes 4..6 land at 9..11.
                For i = 0 To nLen0 - 1
                    MsgPatchDefaultData(i + nStart0 + nLen1) = bTemp(i + nStart0)
                Next
            Else
                ' Custom messages of this patch
                For i = 0 To 254
                    bTemp(i) = MsgPatchCustomData(PatchIndexNow, i)
                Next
                For i = 0 To nLen1 - 1
                    MsgPatchCustomData(PatchIndexNow, i + nStart0) = bTemp(i + nStart1)
                Next
                For i = 0 To nLen0 - 1
                    MsgPatchCustomData(PatchIndexNow, i + nStart0 + nLen1) = bTemp(i + nStart0)
                Next
            End If
            ' The moved message is now one row up, so the selection follows it.
            ShowMsgList(lstPatchMessages, SettingsType.Patches, CByte(IIf(optPatchMsgDefault.Checked, SettingCode.UseDefault, 0)), CByte(PatchIndexNow), nMsgIndexNow - 1)
            If bSetData Then SetDirtyState(True)
        End If

    End Sub

End Class
