Option Explicit On

Imports System.IO

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form
    Implements System.Windows.Forms.IMessageFilter

#Region "Message Handling"
    ''' <summary>
    ''' Opens the modal message editor for one message of a list, then splices the result into that
    ''' list's byte data. A MsgIndex of 255 means "new message".
    ''' </summary>
    Private Sub OpenMsgEditor(mlt As MsgListType, MsgType As Byte, ItemIndex As Byte, MsgIndex As Integer)
        ' It is possible to pass a MsgIndex of 255 in order to create a new message instead of editing
        ' Anything above will cause a return, as no new message can be created if the index is 255
        If MsgIndex < 0 Or MsgIndex > 255 Then Exit Sub
        ' 255 is the only way to request a new message; 0..254 edit an existing entry.
        Dim bNewMsg As Boolean = MsgIndex = 255

        ' Check if there is any room to add new messages
        Dim ReservedSize As Byte
        Select Case mlt
            Case MsgListType.Patch
                If MsgType = SettingCode.UseDefault Then
                    ReservedSize = MsgPatchDefaultSize
                Else
                    ReservedSize = MsgPatchCustomSize(ItemIndex)
                End If
                ' A new message is inserted after the selected one. With no selection (-1) it goes
                ' to the top.
                If bNewMsg Then MsgIndex = lstPatchMessages.SelectedIndex + 1

            Case MsgListType.EffectOn
                ReservedSize = MsgEffectSize(1, ItemIndex)
                If bNewMsg Then MsgIndex = lstEffectOn.SelectedIndex + 1

            Case MsgListType.EffectOff
                ReservedSize = MsgEffectSize(0, ItemIndex)
                If bNewMsg Then MsgIndex = lstEffectOff.SelectedIndex + 1
                frmMessages_MessageEffectOff = True

            Case MsgListType.Stepper
                If MsgType = SettingCode.UseDefault Then
                    ReservedSize = MsgStepDefaultSize(ItemIndex)
                Else
                    ReservedSize = MsgStepCustomSize(MsgType, ItemIndex)
                End If
                If bNewMsg Then MsgIndex = lstStepperMessages.SelectedIndex + 1

            Case Else
                ReservedSize = MsgStartupSize
                If bNewMsg Then MsgIndex = lstStartupMessages.SelectedIndex + 1
        End Select
        ' Free bytes in the pedal's 64 KB (&H10000) memory after everything LoadMemoryMap counts.
        ' This must be recomputed on every call because other lists share the same memory.
        Dim tmpMemAvail As Integer = &H10000 - LoadMemoryMap()
        ' When the target list has no bytes yet, a new message gets one byte less room than the
        ' free total.
        If bNewMsg And ReservedSize = 0 Then tmpMemAvail -= 1

        ' One message list lives in a 255-byte buffer (see arrTmp), so free memory above that
        ' cannot be used here. Example: 300 bytes free is capped to 255.
        If tmpMemAvail > 255 Then tmpMemAvail = 255

        ' SETUP VARIABLES FOR THE MESSAGE EDITOR
        frmMessages_MessageEffectOff = False
        ' Byte.MaxValue means no effect button is hidden in the editor.
        frmMessages_MessageHideEffect = Byte.MaxValue
        frmMessages_MessageDirty = False
        ' The following is needed in order to make the modal messageeditor hide the appropriate button
        If mlt = MsgListType.EffectOff Or mlt = MsgListType.EffectOn Then frmMessages_MessageHideEffect = ItemIndex

        ' In case of a "NEW" message, then no message data is taken from the list, because no exist (yet)
        If bNewMsg Then
            frmMessages_MessageEditSize = 0
            ' A new message may use what is left after the list's current bytes. Example: with 255
            ' available and 100 bytes already in the list, the editor gets 155. CByte throws if
            ' ReservedSize exceeds tmpMemAvail.
            frmMessages_MessageEditAvail = CByte(tmpMemAvail - ReservedSize)
            If mlt = MsgListType.EffectOff Then frmMessages_MessageEffectOff = True
        Else
            ' As used throughout, MsgShowing(list, index, 0) is the message's start offset in the
            ' list data and MsgShowing(list, index, 1) is its length in bytes.
            frmMessages_MessageEditSize = MsgShowing(mlt, MsgIndex, 1)
            ' An edited message gets its own current bytes back, since they are replaced. Example:
            ' 255 - 100 + 20 = 175.
            frmMessages_MessageEditAvail = CByte(tmpMemAvail - ReservedSize + frmMessages_MessageEditSize)
            Select Case mlt
                Case MsgListType.Patch  ' Get patch message
                    If MsgType = SettingCode.UseDefault Then ' get from default settings (6P)
                        Array.Copy(MsgPatchDefaultData, MsgShowing(mlt, MsgIndex, 0), frmMessages_MessageEditData, 0, frmMessages_MessageEditSize)
                    Else                                    ' get from custom settings (user)
                        For i As Integer = 0 To frmMessages_MessageEditSize - 1
                            frmMessages_MessageEditData(i) = MsgPatchCustomData(ItemIndex, MsgShowing(mlt, MsgIndex, 0) + i)
                        Next
                    End If
                Case MsgListType.EffectOn ' Get fx messages
                    For i As Integer = 0 To frmMessages_MessageEditSize - 1
                        frmMessages_MessageEditData(i) = MsgEffectData(1, ItemIndex, MsgShowing(mlt, MsgIndex, 0) + i)
                    Next
                Case MsgListType.EffectOff
                    For i As Integer = 0 To frmMessages_MessageEditSize - 1
                        frmMessages_MessageEditData(i) = MsgEffectData(0, ItemIndex, MsgShowing(mlt, MsgIndex, 0) + i)
                    Next
                Case MsgListType.Stepper
                    If MsgType = SettingCode.UseDefault Then
                        For i As Integer = 0 To frmMessages_MessageEditSize - 1
                            frmMessages_MessageEditData(i) = MsgStepDefaultData(ItemIndex, MsgShowing(mlt, MsgIndex, 0) + i)
                        Next
                    Else
                        For i As Integer = 0 To frmMessages_MessageEditSize - 1
                            frmMessages_MessageEditData(i) = MsgStepCustomData(MsgType, ItemIndex, MsgShowing(mlt, MsgIndex, 0) + i)
                        Next
                    End If
                Case Else
                    Array.Copy(MsgStartupData, MsgShowing(mlt, MsgIndex, 0), frmMessages_MessageEditData, 0, frmMessages_MessageEditSize)
            End Select
        End If

        ' EDIT THE MESSAGE
        frmMessages.ShowDialog(Me)
        ' The editor instance is dropped once the modal dialog closes. The data it returns lives
        ' in the frmMessages_ variables.
        frmMessages = Nothing

        ' HANDLE THE RESULT OF THE MESSAGE EDITOR
        If Not frmMessages_MessageDirty Then Exit Sub
        ' Snapshot of the whole list taken before the edited bytes are written. The tail is then
        ' copied from this snapshot. Without it, a grown message would overwrite the following
        ' messages before they are moved.
        Dim arrTmp(254) As Byte ' used for holding values temporarily
        ' This is the sum of the lengths of the messages after the edited one. It is a Byte, so it
        ' relies on a list never exceeding 255 bytes; a larger sum throws.
        Dim arrLen As Byte = 0  ' Length of memory data to shuffle/move

        ' MODIFY THE MESSAGES TO APPLY THE CHANGES
        Select Case mlt
            Case MsgListType.Patch  ' MODIFY PATCH (MIDI) MESSAGES
                If MsgType = SettingCode.UseDefault Then    ' CHANGE TO DEFAULT SETTINGS (EDITING THE 6P DEFAULT)
                    ' Copy current msg values to temp
                    Array.Copy(MsgPatchDefaultData, 0, arrTmp, 0, 255)
                    ' Put address of edited msgdata (modified size already), into location
                    Array.Copy(frmMessages_MessageEditData, 0, MsgPatchDefaultData, MsgShowing(mlt, MsgIndex, 0), frmMessages_MessageEditSize)
                    ' Calculate size of data after where the new one should fit in
                    For i As Integer = MsgIndex + CInt(IIf(bNewMsg, 0, 1)) To lstPatchMessages.Items.Count - 1
                        ' For an edit the tail starts after the old message, which is being
                        ' replaced. For a new message it starts at MsgIndex, because the message
                        ' now at that position moves behind the inserted one.
                        arrLen += MsgShowing(mlt, i, 1)
                    Next
                    ' Push remaining messages up (if necessary)
                    Array.Copy(arrTmp, MsgShowing(mlt, MsgIndex + CInt(IIf(bNewMsg, 0, 1)), 0), MsgPatchDefaultData, MsgShowing(mlt, MsgIndex, 0) + frmMessages_MessageEditSize, arrLen)
                    ' Adjust the size of the data compared to size of what is/was on the root data length (defaults to zero)
                    MsgPatchDefaultSize += CByte(frmMessages_MessageEditSize - CByte(IIf(bNewMsg, 0, MsgShowing(mlt, MsgIndex, 1))))
                Else                                        ' CHANGE TO CUSTOM SETTINGS (USER MADE MESSAGES)
                    ' Copy current msg values to temp
                    For i As Integer = 0 To 254 : arrTmp(i) = MsgPatchCustomData(ItemIndex, i) : Next
                    ' Put address of edited msgdata (modified size already), into location
                    For i As Integer = 0 To frmMessages_MessageEditSize - 1
                        MsgPatchCustomData(ItemIndex, MsgShowing(mlt, MsgIndex, 0) + i) = frmMessages_MessageEditData(i)
                    Next
                    ' Calculate size of data after where the new one should fit in
                    For i As Integer = MsgIndex + CInt(IIf(bNewMsg, 0, 1)) To lstPatchMessages.Items.Count - 1
                        arrLen += MsgShowing(mlt, i, 1)
                    Next
                    ' Push remaining messages up (if necessary)
                    For i As Integer = 0 To arrLen - 1
                        ' The tail goes right after the new data and is read from its old offset
                        ' in the snapshot. Example: sizes 3,5,4 at offsets 0,3,8; message 1 grows
                        ' to 7, so 4 bytes move from arrTmp(8) to offset 10 and the size goes from
                        ' 12 to 14.
                        MsgPatchCustomData(ItemIndex, MsgShowing(mlt, MsgIndex, 0) + frmMessages_MessageEditSize + i) = arrTmp(MsgShowing(mlt, MsgIndex + CByte(IIf(bNewMsg, 0, 1)), 0) + i)
                    Next
                    ' Adjust the size of the data compared to size of what is/was on the root data length (defaults to zero)
                    MsgPatchCustomSize(ItemIndex) += CByte(frmMessages_MessageEditSize - CByte(IIf(bNewMsg, 0, MsgShowing(mlt, MsgIndex, 1))))
                End If
                ' Update the lists according to the changes
                ShowMsgList(lstPatchMessages, SettingsType.Patches, IIf(optPatchMsgDefault.Checked, SettingCode.UseDefault, 0), PatchIndexNow, MsgIndex)
            Case MsgListType.EffectOn   ' MODIFY EFFECT MESSAGES
                ' Copy current msg values to temp
                For i As Integer = 0 To 254 : arrTmp(i) = MsgEffectData(1, ItemIndex, i) : Next
                ' Put address of edited msgdata (modified size already), into location
                For i As Integer = 0 To frmMessages_MessageEditSize - 1
                    MsgEffectData(1, ItemIndex, MsgShowing(mlt, MsgIndex, 0) + i) = frmMessages_MessageEditData(i)
                Next
                ' Calculate size of data after where the new one should fit in
                For i As Integer = MsgIndex + CInt(IIf(bNewMsg, 0, 1)) To lstEffectOn.Items.Count - 1
                    arrLen += MsgShowing(mlt, i, 1)
                Next
                ' Push remaining messages up (if necessary)
                For j As Integer = 0 To arrLen - 1
                    ' Same tail move as for patches. The snapshot keeps the source bytes intact
                    ' while the destination shifts.
                    MsgEffectData(1, ItemIndex, MsgShowing(mlt, MsgIndex, 0) + frmMessages_MessageEditSize + j) = arrTmp(MsgShowing(mlt, MsgIndex + CInt(IIf(bNewMsg, 0, 1)), 0) + j)
                Next
                ' Adjust the size of the data compared to size of what is/was on the root data length (defaults to zero)
                MsgEffectSize(1, ItemIndex) += CByte(frmMessages_MessageEditSize - CByte(IIf(bNewMsg, 0, MsgShowing(mlt, MsgIndex, 1))))
                ' Update the lists according to the changes
                ShowMsgList(lstEffectOn, SettingsType.Effects, 1, CByte(EffectIndexNow), MsgIndex)
            Case MsgListType.EffectOff  ' MODIFY EFFECT (BYPASS) MESSAGES
                ' Copy current msg values to temp
                For i As Integer = 0 To 254 : arrTmp(i) = MsgEffectData(0, ItemIndex, i) : Next
                ' Put address of edited msgdata (modified size already), into location
                For i As Integer = 0 To frmMessages_MessageEditSize - 1
                    MsgEffectData(0, ItemIndex, MsgShowing(mlt, MsgIndex, 0) + i) = frmMessages_MessageEditData(i)
                Next
                ' Calculate size of data after where the new one should fit in
                For i As Integer = MsgIndex + CInt(IIf(bNewMsg, 0, 1)) To lstEffectOff.Items.Count - 1
                    arrLen += MsgShowing(mlt, i, 1)
                Next
                ' Push remaining messages up (if necessary)
                For j As Integer = 0 To arrLen - 1
                    ' Same tail move for the bypass list, using data slot 0 instead of slot 1.
                    MsgEffectData(0, ItemIndex, MsgShowing(mlt, MsgIndex, 0) + frmMessages_MessageEditSize + j) = arrTmp(MsgShowing(mlt, MsgIndex + CInt(IIf(bNewMsg, 0, 1)), 0) + j)
                Next
                ' Adjust the size of the data compared to size of what is/was on the root data length (defaults to zero)
                MsgEffectSize(0, ItemIndex) += CByte(frmMessages_MessageEditSize - CByte(If(bNewMsg, 0, MsgShowing(mlt, MsgIndex, 1))))
                ' Update the lists according to the changes
                ShowMsgList(lstEffectOff, SettingsType.Effects, 0, CByte(EffectIndexNow), MsgIndex)
            Case MsgListType.Stepper    '  MODIFY STEPPER MESSAGES
                If MsgType = SettingCode.UseDefault Then    ' CHANGE TO DEFAULT SETTINGS
                    ' Copy current msg values to temp
                    For i As Integer = 0 To 254 : arrTmp(i) = MsgStepDefaultData(ItemIndex, i) : Next
                    ' Put address of edited msgdata (modified size already), into location
                    For i As Integer = 0 To frmMessages_MessageEditSize - 1
                        MsgStepDefaultData(ItemIndex, MsgShowing(mlt, MsgIndex, 0) + i) = frmMessages_MessageEditData(i)
                    Next
                    ' Calculate size of data after where the new one should fit in
                    For i As Integer = MsgIndex + CInt(IIf(bNewMsg, 0, 1)) To lstStepperMessages.Items.Count - 1
                        arrLen += MsgShowing(mlt, i, 1)
                    Next
                    ' Push remaining messages up (if necessary)
                    For i As Integer = 0 To arrLen - 1
                        ' Same tail move for the default stepper data of this stepper.
                        MsgStepDefaultData(ItemIndex, MsgShowing(mlt, MsgIndex, 0) + frmMessages_MessageEditSize + i) = arrTmp(+MsgShowing(mlt, MsgIndex + CInt(IIf(bNewMsg, 0, 1)), 0) + i)
                    Next
                    ' Adjust the size of the data compared to size of what is/was on the root data length (defaults to zero)
                    MsgStepDefaultSize(ItemIndex) += CByte(frmMessages_MessageEditSize - CByte(IIf(bNewMsg, 0, MsgShowing(mlt, MsgIndex, 1))))
                Else            ' CHANGE TO CUSTOM SETTINGS (USER MADE MESSAGES)
                    ' Copy current msg values to temp
                    For i As Integer = 0 To 254 : arrTmp(i) = MsgStepCustomData(MsgType, ItemIndex, i) : Next
                    ' Put address of edited msgdata (modified size already), into location
                    For i As Integer = 0 To frmMessages_MessageEditSize - 1
                        MsgStepCustomData(MsgType, ItemIndex, MsgShowing(mlt, MsgIndex, 0) + i) = frmMessages_MessageEditData(i)
                    Next
                    ' Calculate size of data after where the new one should fit in
                    For i As Integer = MsgIndex + CInt(IIf(bNewMsg, 0, 1)) To lstStepperMessages.Items.Count - 1
                        arrLen += MsgShowing(mlt, i, 1)
                    Next
                    ' Push remaining messages up (if necessary)
                    For i As Integer = 0 To arrLen - 1
                        ' Same tail move for the custom step list selected by MsgType.
                        MsgStepCustomData(MsgType, ItemIndex, MsgShowing(mlt, MsgIndex, 0) + frmMessages_MessageEditSize + i) = arrTmp(MsgShowing(mlt, MsgIndex + CInt(IIf(bNewMsg, 0, 1)), 0) + i)
                    Next
                    ' Adjust the size of the data compared to size of what is/was on the root data length (defaults to zero)
                    MsgStepCustomSize(MsgType, ItemIndex) += CByte(frmMessages_MessageEditSize - CByte(IIf(bNewMsg, 0, MsgShowing(mlt, MsgIndex, 1))))
                End If
                ' Update the lists according to the changes
                ShowMsgList(lstStepperMessages, SettingsType.Steppers, MsgType, CByte(StepperIndexNow), MsgIndex)
            Case Else   ' MODIFY STARTUP MESSAGES
                ' Copy current msg values to temp
                Array.Copy(MsgStartupData, 0, arrTmp, 0, 255)
                ' Put address of edited msgdata (modified size already), into location
                Array.Copy(frmMessages_MessageEditData, 0, MsgStartupData, MsgShowing(mlt, MsgIndex, 0), frmMessages_MessageEditSize)
                For i As Integer = MsgIndex + CInt(IIf(bNewMsg, 0, 1)) To lstStartupMessages.Items.Count - 1
                    arrLen += MsgShowing(mlt, i, 1)
                Next
                ' Array.Copy reads from the snapshot, not from MsgStartupData, so growing the
                ' edited message cannot corrupt the bytes being moved.
                Array.Copy(arrTmp, MsgShowing(mlt, MsgIndex + CInt(IIf(bNewMsg, 0, 1)), 0), MsgStartupData, MsgShowing(mlt, MsgIndex, 0) + frmMessages_MessageEditSize, arrLen)
                ' Adjust the size of the data compared to size of what is/was on the root data length (defaults to zero)
                MsgStartupSize += CByte(frmMessages_MessageEditSize - CByte(IIf(bNewMsg, 0, MsgShowing(mlt, MsgIndex, 1))))
                ' Update the lists according to the changes
                ShowMsgList(lstStartupMessages, SettingsType.Globals, 0, 0, MsgIndex)
        End Select

        ' TELL SET SETTINGS THAT DIRTY GLOBAL STATE IS CHANGED
        If bSetData Then SetDirtyState(True, False)
        ' UPDATE THE MEMORY USED TAB'S PROGRESS BAR
        ShowMemoryUsed()

    End Sub
    ''' <summary>
    ''' Ctrl asks to delete the whole list, but only when it holds more than one message. Otherwise
    ''' it falls through to the single-delete rules.
    ''' </summary>
    Private Function ConfirmMsgDelete(lst As ListBox, bCtrlDown As Boolean) As ConfirmDeleteEnum
        If bCtrlDown And lst.Items.Count > 1 Then   ' Only confirm deletion of all messages if more than one messages
            ' Answering No here returns None; it does not fall back to deleting just the selected
            ' message.
            If (MsgBoxYesNo("Delete ALL messages in this message group?", "", Nothing) = DialogResult.Yes) Then Return ConfirmDeleteEnum.All Else Return ConfirmDeleteEnum.None
        ElseIf bConfirmDeleteAlwaysAsk Then  ' only ask if set to always confirm a deletion
            If CustomMessage(Me, "Delete message:" & vbLf & lst.SelectedItem.ToString, "Confirm Message Delete", MessageBoxButtons.YesNo, MessageBoxIcon.Question, False, modMsgBox.CustomButtonIndex.Last, 0, modMsgBox.CustomButtonIndex.Last, "Always ask before deleting a message", CustomCheckboxType.Checked) = DialogResult.Yes Then
                ' Update the confirm deletion setting
                bConfirmDeleteAlwaysAsk = CustomMsgBox.CheckboxState = CustomCheckboxType.Checked
                Return ConfirmDeleteEnum.One
            Else
                Return ConfirmDeleteEnum.None
            End If
        Else
            ' With confirmation switched off, a single delete needs no prompt.
            Return ConfirmDeleteEnum.One   ' If not setup, then just return 1
        End If
    End Function
    Private Sub ShowNoMsgWarning(SetType As SettingsType)
        ' Show the red warning label if needed
        Select Case SetType
            Case SettingsType.Patches
                ' The patch warning shows only when no program change option is chosen and no
                ' messages exist, i.e. the patch would send nothing.
                labWarnNoPcMsg.Visible = optMidiPcNone.Checked And lstPatchMessages.Items.Count = 0
            Case SettingsType.Effects
                ' A hidden bypass list counts as empty, so models without bypass messages warn on
                ' the on list alone.
                labWarrNoFxMsg.Visible = lstEffectOn.Items.Count = 0 And (lstEffectOff.Items.Count = 0 Or (Not lstEffectOff.Visible))  'should only warn when bypass messages are also missing while that is also possible on this model
            Case SettingsType.Steppers
                labWarnMissingStepMsg.Visible = False
                If optStepTypeMsg.Checked Then
                    ' Stepper records are 70 bytes apart in DataStepper. The value read at offset
                    ' 31 bounds how many custom step lists are checked.
                    For i As Integer = 0 To DataStepper(31 + StepperIndexNow * 70) - 1
                        ' One empty step list is enough to show the warning.
                        If MsgStepCustomSize(i, StepperIndexNow) = 0 Then labWarnMissingStepMsg.Visible = True : Exit For
                    Next
                End If
        End Select

    End Sub
    Private Sub EnableMessageControls(SetType As SettingsType)
        Select Case SetType
            Case SettingsType.Patches
                butPatchMsgEdit.Enabled = lstPatchMessages.SelectedIndex >= 0
                butPatchMsgRemove.Enabled = lstPatchMessages.SelectedIndex >= 0
                ' Up needs an item above the selection, so index 0 cannot move up.
                butPatchMsgUp.Enabled = lstPatchMessages.SelectedIndex >= 1
                ' Down needs a selection that is not the last item.
                butPatchMsgDown.Enabled = lstPatchMessages.SelectedIndex >= 0 And lstPatchMessages.SelectedIndex < lstPatchMessages.Items.Count - 1
            Case SettingsType.Effects
                butFxMsgOnEdit.Enabled = lstEffectOn.SelectedIndex >= 0
                butFxMsgOnRemove.Enabled = lstEffectOn.SelectedIndex >= 0
                butFxMsgOnUp.Enabled = lstEffectOn.SelectedIndex >= 1
                butFxMsgOnDown.Enabled = lstEffectOn.SelectedIndex >= 0 And lstEffectOn.SelectedIndex < lstEffectOn.Items.Count - 1
                butFxMsgOffEdit.Enabled = lstEffectOff.SelectedIndex >= 0
                butFxMsgOffRemove.Enabled = lstEffectOff.SelectedIndex >= 0
                butFxMsgOffUp.Enabled = lstEffectOff.SelectedIndex >= 1
                butFxMsgOffDown.Enabled = lstEffectOff.SelectedIndex >= 0 And lstEffectOff.SelectedIndex < lstEffectOff.Items.Count - 1
            Case SettingsType.Steppers
                butStepperMsgEdit.Enabled = lstStepperMessages.SelectedIndex >= 0
                butStepperMsgRemove.Enabled = lstStepperMessages.SelectedIndex >= 0
                butStepperMsgUp.Enabled = lstStepperMessages.SelectedIndex >= 1
                butStepperMsgDown.Enabled = lstStepperMessages.SelectedIndex >= 0 And lstStepperMessages.SelectedIndex < lstStepperMessages.Items.Count - 1
            Case SettingsType.Globals   ' Startup
                butStartupMsgEdit.Enabled = lstStartupMessages.SelectedIndex >= 0
                butStartupMsgRemove.Enabled = lstStartupMessages.SelectedIndex >= 0
                butStartupMsgUp.Enabled = lstStartupMessages.SelectedIndex >= 1
                butStartupMsgDown.Enabled = lstStartupMessages.SelectedIndex >= 0 And lstStartupMessages.SelectedIndex < lstStartupMessages.Items.Count - 1
        End Select
    End Sub
#End Region

#Region "Main Form Buttons"
    Private Sub TbrNew_Click(sender As Object, e As EventArgs) Handles tbrNew.Click
        File_New()
    End Sub
    Private Sub TbrOpen_Click(sender As Object, e As EventArgs) Handles tbrOpen.Click
        File_Open()
    End Sub
    Private Sub TbrSave_Click(sender As Object, e As EventArgs) Handles tbrSave.Click
        FileSave(False)
    End Sub
    Private Sub TbrSaveAs_Click(sender As Object, e As EventArgs) Handles tbrSaveAs.Click
        FileSave(True)
    End Sub
    Private Sub TbrMidi_Click(sender As Object, e As EventArgs) Handles tbrMidi.Click
        File_MidiDump()
    End Sub
    Private Sub cmbModel_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbModel.SelectedIndexChanged
        ' A cleared combo (-1) leaves the current model unchanged.
        If cmbModel.SelectedIndex < 0 Then Exit Sub
        ModelIndexNow = CByte(cmbModel.SelectedIndex)
        ' Doing the tools menu
        mnuToolsModelTB5.Checked = ModelIndexNow = 0
        mnuToolsModelTB6P.Checked = ModelIndexNow = 1
        mnuToolsModelTB8.Checked = ModelIndexNow = 2
        mnuToolsModelTB11P.Checked = ModelIndexNow = 3
        mnuToolsModelTB12.Checked = ModelIndexNow = 4
        ' Doing the context menu
        mnuPopupModelTB5.Checked = ModelIndexNow = 0
        mnuPopupModelTB6P.Checked = ModelIndexNow = 1
        mnuPopupModelTB8.Checked = ModelIndexNow = 2
        mnuPopupModelTB11P.Checked = ModelIndexNow = 3
        mnuPopupModelTB12.Checked = ModelIndexNow = 4
        mnuMainFileSaveMarkI.Text = "E&xport Settings for Original " & TbModelName(ModelIndexNow) & " ..."
        ' Moves the pedal LED to the correct position
        If cmbModel.SelectedIndex = 1 Then
            labPedalLED.Left = labFsw11.Left + labFsw11.Width
        Else
            labPedalLED.Left = labFsw12.Left + labFsw12.Width
        End If
        ShowLayoutTab()
        ShowGlobalPedalTab()
    End Sub
    Private Sub mnuToolsModelTB5_Click(sender As Object, e As EventArgs) Handles mnuToolsModelTB5.Click, mnuToolsModelTB6P.Click, mnuToolsModelTB8.Click, mnuToolsModelTB11P.Click, mnuToolsModelTB12.Click, mnuPopupModelTB5.Click, mnuPopupModelTB6P.Click, mnuPopupModelTB8.Click, mnuPopupModelTB11P.Click, mnuPopupModelTB12.Click
        Dim tmpItem As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
        ' Tag holds the model's combo index. Picking the current model changes nothing.
        If cmbModel.SelectedIndex = CInt(tmpItem.Tag) Then Exit Sub   ' the same - do nothing
        ' Setting the index raises cmbModel_SelectedIndexChanged, which updates the menus and
        ' tabs.
        cmbModel.SelectedIndex = CInt(tmpItem.Tag)
        tabFswPages.SelectedIndex = 0  ' If that index existed, then selectedIndex event will update
    End Sub

    Private Sub TbrRun_Click(sender As Object, e As EventArgs) Handles tbrRun.Click, mnuToolsEmulator.Click
        ' Cancel in the empty-start-page warning stops the emulator from starting.
        If WarnEmptyStartPage(True) = DialogResult.Cancel Then Exit Sub

        Dim retLoadRaw As Integer = LoadRawData()   ' Gets the data for the emulator

        ' START the emulator
        Me.WindowState = FormWindowState.Minimized
        ' The pause lets the minimized window repaint before it is hidden.
        Threading.Thread.Sleep(300) ' Needed in order to allow for the document to redraw before the visible flag makes it disappear
        Me.Visible = False
        ' The emulator reads the model from this variable, so it must be set before ShowDialog.
        frmEmulator_EmulateModelID = CByte(cmbModel.SelectedIndex)
        frmEmulator.ShowDialog(Me)
        frmEmulator = Nothing
        ' Restore main form
        Me.Visible = True
        Me.WindowState = FormWindowState.Normal
    End Sub
    Private Sub ButHelp_Click(sender As Object, e As EventArgs) Handles butHelp.Click
        ShowGuide(GuideTopic.Index)
    End Sub
    Private Sub ButClose_Click(sender As Object, e As EventArgs) Handles butClose.Click
        Me.Close()  ' Will ask for saving data on the way - no need to per default exit
    End Sub

#End Region

#Region "Main Form Functions"
    Private Sub File_New()
        If SaveIfDirty() Then NewFile()
    End Sub
    Private Sub File_Open()
        ' A False result from SaveIfDirty aborts opening and keeps the current settings.
        If Not SaveIfDirty() Then Exit Sub
        ' This is reset before the dialog, so it applies even if the user cancels the file choice.
        optFswDefault.Checked = True    ' Start selection on the default tap (va-t macro) if selected earlier
        OpenFileDialog1.Filter = "TB2 Files (*.tb2)|*.tb2"
        If OpenFileDialog1.ShowDialog() <> DialogResult.OK Then Exit Sub
        ' The file may be gone by the time it is read, so its existence is checked again.
        If File.Exists(OpenFileDialog1.FileName) Then FileRead(OpenFileDialog1.FileName) Else MsgBoxWarning("Cannot find file:" & vbLf & OpenFileDialog1.FileName, "", Nothing)
    End Sub
    Private Sub File_MidiDump()
        ' Cancel in the empty-start-page warning stops the dump dialog from opening.
        If WarnEmptyStartPage(True) = DialogResult.Cancel Then Exit Sub
        frmMidiDump.ShowDialog()
        frmMidiDump = Nothing
    End Sub
    Private Sub frmMain_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' IF NO CANCEL - Then close the open guide.
        Dim bCancel As Boolean = False
        ' Only user-initiated closes ask to save. Closes for other reasons, such as Windows
        ' shutdown, skip the prompt.
        If e.CloseReason = CloseReason.UserClosing Then
            If Not SaveIfDirty() Then bCancel = True
        End If
        If bCancel Then
            e.Cancel = True
        ElseIf frmGuide_Loaded Then
            frmGuide.Close()
        End If
    End Sub
#End Region

End Class
