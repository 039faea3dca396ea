' Handles the main form's controls for reordering patch messages and for the global Defaults,
' startup Messages, Pedals and Display tabs. Most handlers write the control's value into a fixed
' offset of the global, patch or footswitch data through SetData, SetDataBit or SetDataMask, and
' then refresh any preview that depends on it. The shared flag bSetData separates user edits from
' programmatic refreshes, and it decides whether the dirty state is set or a follow-up dialog is
' opened. Messages live in packed 255-byte buffers whose spans come from MsgShowing, so moving a
' message swaps two adjacent spans in place. Modal dialogs are shown through default form
' instances, which are set to Nothing afterwards, and then the affected tab is re-read from the
' data.
Imports System.ComponentModel
Imports System.Windows.Forms.VisualStyles
Imports Microsoft.VisualBasic.CompilerServices
Imports MFC_Edit.modMessages

Partial Public Class frmMain
    Inherits Form
    Implements IMessageFilter

#Region "MSG EDITOR - PATCH TAB"

    ''' <summary>
    ''' Moves the selected patch message one place down by swapping its byte span with the next
    ''' message's span, in either the shared default buffer or the current patch's custom row.
    ''' </summary>
    Private Sub butPatchMsgDown_Click(sender As Object, e As EventArgs) Handles butPatchMsgDown.Click
        ' Warns before an edit that changes the default messages rather than this patch's own
        ' messages.
        If optPatchMsgDefault.Checked Then WarnDefaultPcMessages()
        Dim a As Integer = lstPatchMessages.SelectedIndex
        If a < (lstPatchMessages.Items.Count - 1) Then
            ' SWAP CONTENTS
            Dim MsgDataTemp As Byte()
            ' Holds a snapshot of the whole 255-byte buffer, so the swap can read both original
            ' spans while it overwrites them.
            ReDim MsgDataTemp(254)
            ' MsgShowing(list, index, 0) gives a message's start offset in the buffer, and (…, 1)
            ' gives its length; list 1 is the patch list.
            Dim LineA As Integer = MsgShowing(1, a, 0)
            Dim LenA As Integer = MsgShowing(1, a, 1)
            Dim LineB As Integer = MsgShowing(1, a + 1, 0)
            Dim LenB As Integer = MsgShowing(1, a + 1, 1)
            If optPatchMsgDefault.Checked Then
                Array.Copy(MsgPatchDefaultData, MsgDataTemp, 255)
                ' The next message is written at the selected one's start, and the selected one
                ' follows it. For example, A at 10 with length 3 and B at 13 with length 5 gives B
                ' in 10..14 and A in 15..17. This relies on B starting right after A.
                For x As Integer = 0 To LenB - 1 : MsgPatchDefaultData(x + LineA) = MsgDataTemp(x + LineB) : Next
                For x As Integer = 0 To LenA - 1 : MsgPatchDefaultData(x + LineA + LenB) = MsgDataTemp(x + LineA) : Next
            Else
                ' Custom messages are rows of a 2D array keyed by PatchIndexNow, so the row is
                ' copied out element by element before the swap.
                For x As Byte = 0 To 254 : MsgDataTemp(x) = MsgPatchCustomData(PatchIndexNow, x) : Next
                For x As Integer = 0 To LenB - 1 : MsgPatchCustomData(PatchIndexNow, x + LineA) = MsgDataTemp(x + LineB) : Next
                For x As Integer = 0 To LenA - 1 : MsgPatchCustomData(PatchIndexNow, x + LineA + LenB) = MsgDataTemp(x + LineA) : Next
            End If
            ' Rebuilds the list and selects index a + 1 so the selection follows the moved
            ' message. SettingCode.UseDefault tells ShowMsgList to show the default set.
            ShowMsgList(lstPatchMessages, SettingsType.Patches, CByte(IIf(optPatchMsgDefault.Checked, SettingCode.UseDefault, 0)), CByte(PatchIndexNow), a + 1)
            ' Only user edits mark the file dirty; programmatic refreshes leave it clean.
            If bSetData Then SetDirtyState(True)
        End If
    End Sub
#End Region

#Region "GLOBAL SETTINGS - DEFAULTS TAB"

    Private Sub spnDefaultChannel_ValueChanged(sender As Object, e As EventArgs) Handles spnDefaultChannel.ValueChanged
        ' The spinner shows channels starting at 1, but the stored value starts at 0, so channel 1
        ' is stored as 0.
        SetData(SettingsType.Globals, &H10, spnDefaultChannel.Value - 1)
        ShowDefaultPC()
    End Sub

    Private Sub chkDefaultMSB_CheckedChanged(sender As Object, e As EventArgs) Handles chkDefaultMSB.CheckedChanged
        spnDefaultMSB.Enabled = chkDefaultMSB.Checked
        If chkDefaultMSB.Checked Then
            SetData(SettingsType.Globals, &H11, spnDefaultMSB.Value)
        Else
            ' With the box unchecked, &HFF is stored in place of a bank value, and the spinner is
            ' disabled.
            SetData(SettingsType.Globals, &H11, &HFFs)
        End If
        ShowDefaultPC()
    End Sub

    Private Sub spnDefaultMSB_ValueChanged(sender As Object, e As EventArgs) Handles spnDefaultMSB.ValueChanged
        SetData(SettingsType.Globals, &H11, spnDefaultMSB.Value)
        ShowDefaultPC()
    End Sub

    Private Sub chkDefaultLSB_CheckedChanged(sender As Object, e As EventArgs) Handles chkDefaultLSB.CheckedChanged
        spnDefaultLSB.Enabled = chkDefaultLSB.Checked
        If chkDefaultLSB.Checked Then
            SetData(SettingsType.Globals, &H12, spnDefaultLSB.Value)
        Else
            SetData(SettingsType.Globals, &H12, &HFFs)
        End If
        ShowDefaultPC()
    End Sub

    Private Sub spnDefaultLSB_ValueChanged(sender As Object, e As EventArgs) Handles spnDefaultLSB.ValueChanged
        SetData(SettingsType.Globals, &H12, spnDefaultLSB.Value)
        ShowDefaultPC()
    End Sub

    Private Sub spnDefaultPcPause_ValueChanged(sender As Object, e As EventArgs) Handles spnDefaultPcPause.ValueChanged
        SetData(SettingsType.Globals, &H20, spnDefaultPcPause.Value)
    End Sub

    ''' <summary>
    ''' Switches program numbers between 0-based (index 0) and 1-based (index 1) display, stored as
    ''' bit &amp;H20 of global byte &amp;H57, and re-shows the current patch's number in the new
    ''' range.
    ''' </summary>
    Private Sub CmbPcNumbers_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbPcNumbers.SelectedIndexChanged
        SetDataBit(SettingsType.Globals, &H57, &H20, (cmbPcNumbers.SelectedIndex = 1))
        labPcRange.Text = cmbPcNumbers.SelectedItem.ToString
        If PatchIndexNow < 0 Then Exit Sub
        ' UPDATE DISPLAYED PC NUMBER IF RANGE CHANGE ON CURRENT PATCH
        Dim bTemp As Boolean = bSetData : bSetData = False
        ' The limits are changed in an order that keeps the new value inside them, because
        ' NumericUpDown clamps Value whenever Minimum or Maximum moves. The lower bound drops
        ' first for 0..127, and the upper bound rises first for 1..128.
        If cmbPcNumbers.SelectedIndex = 0 Then
            spnPatchNumber.Minimum = 0
            ' Each patch record is 28 bytes, and offset 24 holds its stored program number.
            SetValidSpinValue(spnPatchNumber, DataPatch(24 + PatchIndexNow * 28))
            spnPatchNumber.Maximum = 127
        Else
            spnPatchNumber.Maximum = 128
            ' A stored 0 is shown as 1 and a stored 127 as 128 in 1-based mode.
            SetValidSpinValue(spnPatchNumber, DataPatch(24 + PatchIndexNow * 28) + 1)
            spnPatchNumber.Minimum = 1
        End If
        ShowGlobalDisplayTab()
        bSetData = bTemp
    End Sub

    Private Sub lstRelay_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstRelay1.SelectedIndexChanged, lstRelay2.SelectedIndexChanged, lstRelay3.SelectedIndexChanged, lstRelay4.SelectedIndexChanged
        ' All four relay lists are combined into the single byte at &H15, whichever list raised
        ' the event.
        SetData(SettingsType.Globals, &H15, GetRelayValue(lstRelay1, lstRelay2, lstRelay3, lstRelay4))
    End Sub

    Private Sub spnDefaultCcOff_ValueChanged(sender As Object, e As EventArgs) Handles spnDefaultCcOff.ValueChanged
        SetData(SettingsType.Globals, &H13, spnDefaultCcOff.Value)
    End Sub

    Private Sub spnDefaultCcOn_ValueChanged(sender As Object, e As EventArgs) Handles spnDefaultCcOn.ValueChanged
        SetData(SettingsType.Globals, &H14, spnDefaultCcOn.Value)
    End Sub

    ''' <summary>
    ''' Opens the backtracking dialog, then re-reads the two global bits it can change (&amp;H29 bit
    ''' &amp;H2 and &amp;H6C bit &amp;H4) into their checkboxes.
    ''' </summary>
    Private Sub EditBacktracking()
        frmBacktrack.ShowDialog(Me)
        ' Releasing the default instance makes the next use build a fresh form that reloads its
        ' state.
        frmBacktrack = Nothing
        ' Setting the checkbox raises its CheckedChanged handler, which writes the same bit back.
        chkResetInLayout.Checked = ((DataGlobal(&H29) And &H2) <> 0)
        chkAxeFxTempoBacktrack.Checked = ((DataGlobal(&H6C) And &H4) <> 0)
    End Sub

    Private Sub butBacktracking_Click(sender As Object, e As EventArgs) Handles butBacktracking.Click
        EditBacktracking()
        chkBacktrackCustom.Focus()
    End Sub

    Private Sub chkBacktrackCustom_CheckedChanged(sender As Object, e As EventArgs) Handles chkBacktrackCustom.CheckedChanged
        chkBacktrackEffects.Enabled = Not chkBacktrackCustom.Checked
        chkBacktrackPedals.Enabled = Not chkBacktrackCustom.Checked
        butBacktracking.Enabled = chkBacktrackCustom.Checked
        ' Byte &H28 packs the backtracking options: &H1 effects, &H2 pedals, &H4 banks, &H8
        ' custom. Custom mode disables the effects and pedals boxes in favour of the dialog.
        SetDataBit(SettingsType.Globals, &H28, &H8, chkBacktrackCustom.Checked)
        ' The dialog opens only when the user ticks the box, not when the tab is being filled from
        ' data.
        If bSetData Then If chkBacktrackCustom.Checked Then EditBacktracking()
    End Sub

    Private Sub chkBacktrackEffects_CheckedChanged(sender As Object, e As EventArgs) Handles chkBacktrackEffects.CheckedChanged
        SetDataBit(SettingsType.Globals, &H28, &H1, chkBacktrackEffects.Checked)
    End Sub

    Private Sub chkBacktrackPedals_CheckedChanged(sender As Object, e As EventArgs) Handles chkBacktrackPedals.CheckedChanged
        SetDataBit(SettingsType.Globals, &H28, &H2, chkBacktrackPedals.Checked)
    End Sub

    Private Sub chkBacktrackBanks_CheckedChanged(sender As Object, e As EventArgs) Handles chkBacktrackBanks.CheckedChanged
        SetDataBit(SettingsType.Globals, &H28, &H4, chkBacktrackBanks.Checked)
    End Sub

    Private Sub SpnHoldSecs_ValueChanged(sender As Object, e As EventArgs) Handles spnHoldSecs.ValueChanged
        Dim MsTime As Integer = spnHoldSecs.Value * 1000
        ' Converts seconds to units of 32.75 ms, rounded. For example, 2 s is 2000 / 32.75 =
        ' 61.07, plus 0.5 gives 61.57, which CByte rounds to 62.
        SetData(SettingsType.Globals, &H2B, CByte(MsTime / 32.75 + 0.5))
        ' The singular "second" is used for values of 1 or less.
        labHoldSecs.Text = IIf(spnHoldSecs.Value <= 1, "second", "seconds").ToString
    End Sub

    Private Sub chkGeneralBankPatch_CheckedChanged(sender As Object, e As EventArgs) Handles chkGeneralBankPatch.CheckedChanged
        ' Byte &H29 packs flags: &H1 bank patch, &H2 reset in layout, &H4 patch up/down changes
        ' bank, &H8 limit patches.
        SetDataBit(SettingsType.Globals, &H29, &H1, chkGeneralBankPatch.Checked)
    End Sub

    Private Sub chkResetInLayout_CheckedChanged(sender As Object, e As EventArgs) Handles chkResetInLayout.CheckedChanged
        SetDataBit(SettingsType.Globals, &H29, &H2, chkResetInLayout.Checked)
    End Sub

    Private Sub ChkGlobalPatchUpDownChangeBank_CheckedChanged(sender As Object, e As EventArgs) Handles chkGlobalPatchUpDownChangeBank.CheckedChanged
        SetDataBit(SettingsType.Globals, &H29, &H4, chkGlobalPatchUpDownChangeBank.Checked)
    End Sub

    ''' <summary>
    ''' Toggling the checkbox from its label goes through the checkbox handler, so the data bit is
    ''' written there.
    ''' </summary>
    Private Sub labResetInLayout_Click(sender As Object, e As EventArgs) Handles labResetInLayout.Click
        chkResetInLayout.Checked = Not chkResetInLayout.Checked
    End Sub

    Private Sub chkGlobalLimitPatches_CheckedChanged(sender As Object, e As EventArgs) Handles chkGlobalLimitPatches.CheckedChanged
        SetDataBit(SettingsType.Globals, &H29, &H8, chkGlobalLimitPatches.Checked)
        butLimitPatchUpDown.Enabled = chkGlobalLimitPatches.Checked
        ' Ticking the box by hand opens the selection dialog straight away; loading the tab only
        ' enables the button.
        If chkGlobalLimitPatches.Checked And bSetData Then SelectUpDownPatches()
    End Sub

    Private Sub butLimitPatchUpDown_Click(sender As Object, e As EventArgs) Handles butLimitPatchUpDown.Click
        SelectUpDownPatches()
    End Sub

    ''' <summary>
    ''' Lets the user choose which patches the patch up/down step visits, using the multi-select
    ''' bank/patch dialog, and stores the choices as bit &amp;H2 of offset 25 in each patch record.
    ''' </summary>
    Private Sub SelectUpDownPatches()
        InitBankPatch()
        frmBankPatch_BankPatch.Title = "Patch Up/Down Selections"
        frmBankPatch_BankPatch.MultiSelect = True
        frmBankPatch_BankPatch.ShowSetBank = False
        ' The patch count is DataBank(0) × 10. Patch x's flag byte is at 25 + x × 28, so with 3
        ' banks, 30 patches are loaded and patch 5 reads offset 165.
        For x As Integer = 0 To CByte(DataBank(0) * 10) - 1 : frmBankPatch_BankPatch.Selected(x) = ((DataPatch(25 + (x * 28)) And &H2) <> 0) : Next
        ' The dialog's properties must be set before ShowDialog, because its load reads them.
        frmBankPatch.ShowDialog(Me)             ' *** FORM LOAD READS SELECTIONS AND NOT TITLE FROM INFO IF !BANKSELECTMODE PATCHSELECTMODE FLAGS ARE SET CORRECTLY ***
        frmBankPatch = Nothing
        ' A cancelled dialog leaves every patch flag unchanged.
        If frmBankPatch_BankPatch.Cancelled Then Exit Sub
        ' Every patch's bit is rewritten, whether or not its selection changed.
        For x As Integer = 0 To CByte(DataBank(0) * 10) - 1 : SetDataBit(SettingsType.Patches, 25 + (x * 28), &H2, frmBankPatch_BankPatch.Selected(x)) : Next
        ShowGlobalDefaultsTab()
    End Sub
#End Region

#Region "GLOBAL SETTINGS - MESSAGE TAB"
    Private Sub lstStartupMessages_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstStartupMessages.SelectedIndexChanged
        EnableMessageControls(SettingsType.Globals)
    End Sub

    Private Sub lstStartupMessages_MouseUp(sender As Object, e As MouseEventArgs) Handles lstStartupMessages.MouseUp
        If e.Button <> MouseButtons.Right Then Exit Sub
        MsgCopyPaste(MsgListType.Startup, 0, 0, lstStartupMessages)
    End Sub

    Private Sub ShowPageLayoutAlert()
        ' Shows the warning only while the edited page differs from the start page and the default
        ' footswitch option is selected.
        labPageWarning.Visible = ((PageIndexNow <> GetStartPageIndex()) And optFswDefault.Checked)
    End Sub

    Private Sub butStartupMsgAdd_Click(sender As Object, e As EventArgs) Handles butStartupMsgAdd.Click
        ' Index 255 is passed instead of a list position when adding a new startup message.
        OpenMsgEditor(MsgListType.Startup, 0, 0, 255)
        ShowPageLayoutAlert()
    End Sub

    Private Sub butStartupMsgEdit_Click(sender As Object, e As EventArgs) Handles butStartupMsgEdit.Click, lstStartupMessages.DoubleClick
        If lstStartupMessages.SelectedIndex < 0 Then Exit Sub
        OpenMsgEditor(MsgListType.Startup, 0, 0, lstStartupMessages.SelectedIndex)
        ShowPageLayoutAlert()
    End Sub

    Private Sub butStartupMsgRemove_Click(sender As Object, e As EventArgs) Handles butStartupMsgRemove.Click
        Dim a As Integer = lstStartupMessages.SelectedIndex
        ' Startup messages are addressed within a 255-byte buffer, so the selection must be
        ' between 0 and 255.
        If (a < 0) Or (a > 255) Then Exit Sub
        ' Holding Ctrl lets ConfirmMsgDelete offer removal of all messages; any other answer exits
        ' without changes.
        Select Case ConfirmMsgDelete(lstStartupMessages, My.Computer.Keyboard.CtrlKeyDown)
            Case ConfirmDeleteEnum.All
                ' Setting the size to 0 empties the list without clearing the bytes.
                MsgStartupSize = 0
            Case ConfirmDeleteEnum.One
                ' Removes one message by shifting every later byte left by its length. For
                ' example, with size 12, deleting the span at 4 of length 3 sets the size to 9 and
                ' moves bytes 7..11 to 4..8.
                Dim LineA As Integer = MsgShowing(0, a, 0)
                Dim LenA As Integer = MsgShowing(0, a, 1)
                MsgStartupSize -= CByte(LenA)
                For x As Integer = LineA To MsgStartupSize - 1
                    MsgStartupData(x) = MsgStartupData(x + LenA)
                Next
            Case Else
                Exit Sub
        End Select
        ' Rebuilding with index a keeps the selection at the same position, which now holds the
        ' following message.
        ShowMsgList(lstStartupMessages, SettingsType.Globals, 0, 0, a)
        EnableMessageControls(SettingsType.Globals)
        ShowPageLayoutAlert()
        ShowMemoryUsed()
        ' The second argument to SetDirtyState differs from the patch-message case, so both flags
        ' are set here.
        If bSetData Then SetDirtyState(True, False)
    End Sub

    ''' <summary>
    ''' Moves the selected startup message up by swapping it with the one before it, using the same
    ''' span swap as the patch list.
    ''' </summary>
    Private Sub butStartupMsgUp_Click(sender As Object, e As EventArgs) Handles butStartupMsgUp.Click
        Dim a As Integer = lstStartupMessages.SelectedIndex
        If a <= 0 Then Exit Sub
        Dim MsgDataTemp(254) As Byte
        ' Here A is the previous message and B the selected one, so B's bytes land at A's start.
        Dim LineA As Integer = MsgShowing(0, a - 1, 0)
        Dim LenA As Integer = MsgShowing(0, a - 1, 1)
        Dim LineB As Integer = MsgShowing(0, a, 0)
        Dim LenB As Integer = MsgShowing(0, a, 1)
        Array.Copy(MsgStartupData, MsgDataTemp, 255)
        For x As Integer = 0 To LenB - 1 : MsgStartupData(x + LineA) = MsgDataTemp(x + LineB) : Next
        For x As Integer = 0 To LenA - 1 : MsgStartupData(x + LineA + LenB) = MsgDataTemp(x + LineA) : Next
        ShowMsgList(lstStartupMessages, SettingsType.Globals, 0, 0, a - 1)
        ShowPageLayoutAlert()
        If bSetData Then SetDirtyState(True, False)
    End Sub

    ''' <summary>
    ''' Moves the selected startup message down. The selection is at least 0 here, because a list
    ''' with no selection fails the count check only when it is empty.
    ''' </summary>
    Private Sub butStartupMsgDown_Click(sender As Object, e As EventArgs) Handles butStartupMsgDown.Click
        Dim a As Integer = lstStartupMessages.SelectedIndex
        If a >= (lstStartupMessages.Items.Count - 1) Then Exit Sub
        Dim MsgDataTemp(254) As Byte
        Dim LineA As Integer = MsgShowing(0, a, 0)
        Dim LenA As Integer = MsgShowing(0, a, 1)
        Dim LineB As Integer = MsgShowing(0, a + 1, 0)
        Dim LenB As Integer = MsgShowing(0, a + 1, 1)
        Array.Copy(MsgStartupData, MsgDataTemp, 255)
        For x As Integer = 0 To LenB - 1 : MsgStartupData(x + LineA) = MsgDataTemp(x + LineB) : Next
        For x As Integer = 0 To LenA - 1 : MsgStartupData(x + LineA + LenB) = MsgDataTemp(x + LineA) : Next
        ShowMsgList(lstStartupMessages, SettingsType.Globals, 0, 0, a + 1)
        ShowPageLayoutAlert()
        If bSetData Then SetDirtyState(True, False)
    End Sub

#End Region

#Region "GLOBAL SETTINGS - PEDALS TAB"

    ''' <summary>
    ''' Every radio in the group raises CheckedChanged, including the one being cleared, so only the
    ''' newly checked one acts. Its Tag holds the pedal type code.
    ''' </summary>
    Private Sub optPedal1_CheckedChanged(sender As Object, e As EventArgs) Handles optPedal1Control.CheckedChanged, optPedal1None.CheckedChanged, optPedal1BS2.CheckedChanged
        Dim Radio As RadioButton = CType(sender, RadioButton)
        If Radio.Checked Then ConfirmPedalTypeChange(1, CByte(Radio.Tag))
    End Sub

    Private Sub spnPedal1ToePad_ValueChanged(sender As Object, e As EventArgs) Handles spnPedal1ToePad.ValueChanged
        ' Pedal 1's pad byte is 51 + model × 6. The toe value goes in the high nibble and the heel
        ' value in the low nibble, so toe 3 with heel 5 gives &H35.
        SetDataMask(SettingsType.Globals, 51 + ModelIndexNow * 6, &HF0, CByte(spnPedal1ToePad.Value) << 4)
    End Sub

    Private Sub spnPedal1HeelPad_ValueChanged(sender As Object, e As EventArgs) Handles spnPedal1HeelPad.ValueChanged
        SetDataMask(SettingsType.Globals, 51 + ModelIndexNow * 6, &HF, CByte(spnPedal1HeelPad.Value))
    End Sub

    Private Sub optPedal2_CheckedChanged(sender As Object, e As EventArgs) Handles optPedal2Control.CheckedChanged, optPedal2None.CheckedChanged, optPedal2BS2.CheckedChanged
        Dim Radio As RadioButton = CType(sender, RadioButton)
        If Radio.Checked Then ConfirmPedalTypeChange(2, CByte(Radio.Tag))
    End Sub

    ''' <summary>
    ''' Changes a pedal's type for the current model. Once the form is shown, it first finds any
    ''' footswitch or override assignments for that pedal, asks before removing them, and clears
    ''' them if the user agrees.
    ''' </summary>
    Private Sub ConfirmPedalTypeChange(PedalIndex As Byte, NewType As Byte)
        ' Each model has a 6-byte block from 48, and pedal p's type is at 48 + 2p within it. For
        ' example, model 1, pedal 2 gives 48 + 4 + 6 = 58.
        Dim CurType As Byte = DataGlobal(48 + PedalIndex * 2 + ModelIndexNow * 6)
        ' While the form is still loading, the handler runs even for an unchanged type, so the
        ' panels below get their visibility set.
        If (NewType = CurType) And bFormIsShown Then Exit Sub
        Dim Addr As Integer = GetPedalBaseAddress(CType(ModelIndexNow, TbModel), PedalIndex)
        Dim bRemove As Boolean = False
        ' The scan and the confirmation happen only after the form is shown; during loading, no
        ' assignment is removed.
        If bFormIsShown Then
            ' CHECK FOR EXISTING PEDAL ASSIGNMENTS
            For x As Byte = 1 To 2
                ' Bytes Addr + 1 and Addr + 2 of the pedal's footswitch entry hold 255 when
                ' unassigned.
                If DataFsw(Addr + x) <> 255 Then
                    bRemove = True
                    Exit For
                End If
            Next
            If Not bRemove Then
                For x As Integer = 0 To DataOverride(0) - 1
                    ' Addr is reused here for override block addresses; GetOvrBlockAddress returns
                    ' -1 when block x is not for this pedal.
                    Addr = GetOvrBlockAddress(CType(ModelIndexNow, TbModel), 8, PedalIndex, x)
                    If Addr <> -1 Then
                        ' Any of the top two bits in the block's byte counts as an existing pedal
                        ' assignment.
                        If (DataOverride(1 + Addr) And &HC0) <> 0 Then
                            bRemove = True
                            Exit For
                        End If
                    End If
                Next
            End If
            If bRemove Then
                If MsgBoxYesNo("This will remove all pedal assignments for Pedal #" & PedalIndex.ToString & "." & vbLf & vbLf & "Do you wish to continue?", "", Nothing) = DialogResult.No Then
                    ' Redrawing the tab from the unchanged data puts the radio buttons back to the
                    ' stored type.
                    ShowGlobalPedalTab()
                    Exit Sub
                End If
            End If
        End If
        SetData(SettingsType.Globals, 48 + PedalIndex * 2 + ModelIndexNow * 6, NewType)
        If PedalIndex = 1 Then
            pnlPedal1.Visible = optPedal1Control.Checked
            labPedal1BS2.Visible = optPedal1BS2.Checked
        Else
            pnlPedal2.Visible = optPedal2Control.Checked
            labPedal2BS2.Visible = optPedal2BS2.Checked
        End If
        If bRemove Then
            ' CLEAR PEDAL ASSIGNMENTS AND OVERRIDES
            Addr = GetPedalBaseAddress(CType(ModelIndexNow, TbModel), PedalIndex)
            DataFsw(Addr + 0) = 0
            For x As Byte = 1 To 2 : DataFsw(Addr + x) = 255 : Next
            ' Walks from the last block down to the first. If a deletion closes the gap by moving
            ' later blocks down, no block still to be checked gets moved past the loop.
            For x As Integer = DataOverride(0) - 1 To 0 Step -1
                Addr = GetOvrBlockAddress(CType(ModelIndexNow, TbModel), 8, PedalIndex, x)
                If Addr <> -1 Then DeleteOverrideBlock(CByte(x), Addr, True)
            Next
        End If
        ShowLayoutTab()
    End Sub

    Private Sub spnPedal2ToePad_ValueChanged(sender As Object, e As EventArgs) Handles spnPedal2ToePad.ValueChanged
        SetDataMask(SettingsType.Globals, 53 + ModelIndexNow * 6, &HF0, CByte(spnPedal2ToePad.Value) << 4)
    End Sub

    Private Sub spnPedal2HeelPad_ValueChanged(sender As Object, e As EventArgs) Handles spnPedal2HeelPad.ValueChanged
        SetDataMask(SettingsType.Globals, 53 + ModelIndexNow * 6, &HF, CByte(spnPedal2HeelPad.Value))
    End Sub

    Private Sub spnPedal0ToePad_ValueChanged(sender As Object, e As EventArgs) Handles spnPedal0ToePad.ValueChanged
        ' Pedal 0's pads sit at offset 49 of the model block, below pedal 1's at 51 and pedal 2's
        ' at 53.
        SetDataMask(SettingsType.Globals, 49 + ModelIndexNow * 6, &HF0, CByte(spnPedal0ToePad.Value) << 4)
    End Sub

    Private Sub spnPedal0HeelPad_ValueChanged(sender As Object, e As EventArgs) Handles spnPedal0HeelPad.ValueChanged
        SetDataMask(SettingsType.Globals, 49 + ModelIndexNow * 6, &HF, CByte(spnPedal0HeelPad.Value))
    End Sub

#End Region

#Region "GLOBAL SETTINGS - DISPLAY TAB"
    Private Sub ChkPageUpDown_CheckedChanged(sender As Object, e As EventArgs) Handles chkPageUpDown8.CheckedChanged, chkPageUpDown7.CheckedChanged, chkPageUpDown6.CheckedChanged, chkPageUpDown5.CheckedChanged, chkPageUpDown4.CheckedChanged, chkPageUpDown3.CheckedChanged, chkPageUpDown2.CheckedChanged, chkPageUpDown1.CheckedChanged
        Dim Chk As CheckBox = CType(sender, CheckBox)
        Dim GlobalOffset As Byte = CByte(Chk.Tag)
        ' Each checkbox's Tag is a bit number 0..7 within the current model's byte at &H4E +
        ' model, so Tag 3 sets or clears mask 8.
        SetDataBit(SettingsType.Globals, &H4E + ModelIndexNow, 1 << CInt(GlobalOffset), Chk.Checked)
    End Sub

    ''' <summary>
    ''' Refills both display-line combos from the level in DataGlobal(107) and, when asked, restores
    ''' each previous selection, remapping the scene choice that shifts position between the two
    ''' scene item sets.
    ''' </summary>
    Public Sub LoadDisplayCombos(bSetIndex As Boolean)
        Dim CurIndexTop As Integer = cmbDisplayTop.SelectedIndex
        ' Read before the top line is refilled: its new selection reloads the bottom line from
        ' the stored mode, which drops an item the new model lacks.
        Dim CurIndexBot As Integer = cmbDisplayBottom.SelectedIndex
        cmbDisplayTop.Items.Clear()
        cmbDisplayTop.Items.Add("Bank Name")
        cmbDisplayTop.Items.Add("Page Name")
        ' The top list has 2 items when the level is 0, 5 for levels 1–3, and 6 for level 4 and
        ' above; the bottom list has one more in each case.
        If DataGlobal(107) <> 0 Then
            cmbDisplayTop.Items.Add("Axe-FX Preset Name")
            cmbDisplayTop.Items.Add("Axe-FX Preset Number & Name")
        End If
        If DataGlobal(107) >= 4 Then
            cmbDisplayTop.Items.Add("Axe-FX Scene Name")
            cmbDisplayTop.Items.Add("Axe-FX Scene Number & Name")
        ElseIf DataGlobal(107) <> 0 And DataGlobal(107) < 4 Then
            cmbDisplayTop.Items.Add("Axe-FX II Scene Number")
        End If
        If bSetIndex Then
            ' When switching to levels 1–3, top index 5 (scene number and name) maps to 4, the
            ' single scene item. Any other index past the new end falls back to 0.
            If DataGlobal(107) <> 0 And DataGlobal(107) < 4 And CurIndexTop = 5 Then cmbDisplayTop.SelectedIndex = 4 Else If CurIndexTop < 0 Or CurIndexTop >= cmbDisplayTop.Items.Count Then cmbDisplayTop.SelectedIndex = 0 Else cmbDisplayTop.SelectedIndex = CurIndexTop
        End If

        cmbDisplayBottom.Items.Clear()
        cmbDisplayBottom.Items.Add("MFC Patch Name")
        cmbDisplayBottom.Items.Add("MIDI Program Number")
        cmbDisplayBottom.Items.Add("MIDI Banks & Program Number")
        If DataGlobal(107) <> 0 Then
            cmbDisplayBottom.Items.Add("Axe-FX Preset Name")
            cmbDisplayBottom.Items.Add("Axe-FX Preset Number & Name")
        End If
        If DataGlobal(107) >= 4 Then
            cmbDisplayBottom.Items.Add("Axe-FX Scene Name")
            cmbDisplayBottom.Items.Add("Axe-FX Scene Number & Name")
        ElseIf DataGlobal(107) <> 0 Then
            cmbDisplayBottom.Items.Add("Axe-FX II Scene Number")
        End If
        If bSetIndex Then
            ' Bottom index 6 maps to 5 in the same way. An index that no longer exists, such as
            ' one from a level-0 list, falls back to "MFC Patch Name".
            If DataGlobal(107) <> 0 And DataGlobal(107) < 4 And CurIndexBot = 6 Then cmbDisplayBottom.SelectedIndex = 5 Else If CurIndexBot < 0 Or CurIndexBot >= cmbDisplayBottom.Items.Count Then cmbDisplayBottom.SelectedIndex = 0 Else cmbDisplayBottom.SelectedIndex = CurIndexBot
        End If
    End Sub

    Private Sub chkDisplayPageNumber_CheckedChanged(sender As Object, e As EventArgs) Handles chkDisplayPageNumber.CheckedChanged
        SetDataBit(SettingsType.Globals, &H57, &H1, chkDisplayPageNumber.Checked)
        ShowLcd()
    End Sub

    Private Sub ChkDisplayBankID_CheckedChanged(sender As Object, e As EventArgs) Handles chkDisplayBankID.CheckedChanged
        SetDataBit(SettingsType.Globals, &H57, &H2, chkDisplayBankID.Checked)
        ShowLcd()
    End Sub

    Private Sub CmbDisplayTop_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbDisplayTop.SelectedIndexChanged
        ' The combo index is stored in the low nibble of &H59, and ShowLcd reads it back with the
        ' same mask.
        SetDataMask(SettingsType.Globals, &H59, &HF, CByte(cmbDisplayTop.SelectedIndex))
        ShowLcd()
        ' The tab is re-shown only for user choices, so a refresh that sets the index does not
        ' loop back here.
        If bSetData Then ShowGlobalDisplayTab()
    End Sub

    Private Sub ChkDisplayPatchID_CheckedChanged(sender As Object, e As EventArgs) Handles chkDisplayPatchID.CheckedChanged
        SetDataBit(SettingsType.Globals, &H57, &H10, chkDisplayPatchID.Checked)
        ShowLcd()
    End Sub

    Private Sub CmbDisplayBottom_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbDisplayBottom.SelectedIndexChanged
        SetDataMask(SettingsType.Globals, &H5A, &HF, CByte(cmbDisplayBottom.SelectedIndex))
        ShowLcd()
        If bSetData Then ShowGlobalDisplayTab()
    End Sub

    ''' <summary>
    ''' Builds a 16-character preview of each display line from the global bytes: optional page and
    ''' bank prefixes, the selected mode's sample text, and footswitch note markers.
    ''' </summary>
    Private Sub ShowLcd()
        Dim OutStr As String = ""
        ' SET TOP LINE
        If (DataGlobal(&H57) And &H1) <> 0 Then
            labLcdPage.Visible = True
            OutStr = " "
            If (DataGlobal(&H57) And &H2) <> 0 Then OutStr &= "B"
            OutStr &= " "
        Else
            labLcdPage.Visible = False
            If (DataGlobal(&H57) And &H2) <> 0 Then OutStr = "B "
        End If
        ' Cases follow the top combo's item order: 0 bank, 1 page, 2 and 3 preset, 4 and 5 scene.
        Select Case DataGlobal(&H59) And &HF
            Case 1 : OutStr &= "Page 1 Name     "                                       ' SHOW PAGE NAME (BASE ON FSW LAYOUT)
            Case 0 : OutStr &= "Bank B Name     "                                       ' SHOW BANK NAME (BASE ON CURRENT BANK #)
            Case 2 : OutStr &= "Preset Axe-Fx   "
            Case 3 : OutStr &= "007 Preset Axe-Fx   "
            Case 4 : OutStr &= "Scene Axe-Fx    "
            Case 5 : OutStr &= "s7 Scene Axe-Fx    "
        End Select
        labAbbrevLegend.Visible = False
        Dim fFirst As Boolean = False                                                       ' SHOW NOTES FOR FSW ASSIGNMENTS
        For x As Byte = 0 To 7
            ' Bytes &H5B..&H62 hold eight top-line footswitch slots, with 255 meaning empty. Each
            ' set slot puts a bullet at position 9 + x via StringMid, the first one also puts a
            ' space at 8 + x, and any set slot shows the legend.
            If DataGlobal(&H5B + x) <> 255 Then
                If fFirst = False Then
                    OutStr = StringMid(OutStr, 8 + x, 1, " ")
                    fFirst = True
                    labAbbrevLegend.Visible = True
                End If
                OutStr = StringMid(OutStr, 9 + x, 1, "•")
            End If
        Next
        ' Only the first 16 characters are shown, so the longer sample texts are cut.
        labLcdTop.Text = OutStr.Substring(0, 16)
        ' SHOW BOTTOM LINE
        OutStr = ""
        ' The patch ID prefix comes from bit &H10 of &H57, the same bit the patch ID checkbox
        ' sets.
        If (DataGlobal(&H57) And &H10) <> 0 Then OutStr = "C9 "
        Select Case DataGlobal(&H5A) And &HF
            Case 0 : OutStr &= "Patch C9        "
            ' Bit &H20 is the 1-based numbering flag set from the PC number combo, so the sample
            ' number 123 reads as 124 in that mode.
            Case 1 : OutStr &= "MIDI " & IIf((DataGlobal(&H57) And &H20) <> 0, "124", "123").ToString & "        "
            Case 2 : OutStr &= "MIDI 003-000-" & IIf((DataGlobal(&H57) And &H20) <> 0, "124", "123").ToString
            Case 3 : OutStr &= "Preset Axe-Fx   "
            Case 4 : OutStr &= "007 Preset Axe-Fx   "
            Case 5 : OutStr &= "Scene Axe-Fx    "
            Case 6 : OutStr &= "s7 Scene Axe-Fx    "
        End Select
        fFirst = False
        For x As Byte = 0 To 7
            If DataGlobal(&H63 + x) <> 255 Then
                If fFirst = False Then
                    OutStr = StringMid(OutStr, 8 + x, 1, " ")
                    fFirst = True
                    labAbbrevLegend.Visible = True
                End If
                OutStr = StringMid(OutStr, 9 + x, 1, "•")
            End If
        Next
        labLcdBottom.Text = OutStr.Substring(0, 16)
    End Sub

    Private Sub butDisplayTopFallback_Click(sender As Object, e As EventArgs) Handles butDisplayTopFallback.Click
        ' Tells the fallback dialog which line it edits before it opens; the tab is re-shown
        ' afterwards to reflect any change.
        frmFallback_bFallbackIsTopRow = True
        frmFallback.ShowDialog(Me)
        frmFallback = Nothing
        ShowGlobalDisplayTab()
    End Sub

    Private Sub butDisplayBottomFallback_Click(sender As Object, e As EventArgs) Handles butDisplayBottomFallback.Click
        frmFallback_bFallbackIsTopRow = False
        frmFallback.ShowDialog(Me)
        frmFallback = Nothing
        ShowGlobalDisplayTab()
    End Sub

    Private Sub butFxAbbrev_Click(sender As Object, e As EventArgs) Handles butFxAbbrev.Click
        ' The top-line legend refers to these abbreviations, so the preview is redrawn after the
        ' dialog closes.
        frmAbbrev.ShowDialog(Me)
        frmAbbrev = Nothing
        ShowLcd()
    End Sub

#End Region

End Class
