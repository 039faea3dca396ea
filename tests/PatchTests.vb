''' <summary>Patches tab: banks, a patch's name and program change, its reselect behaviour and its messages.</summary>
Public Class PatchTests

    ''' <summary>
    ''' Every test calls NewFile on the one shared main window first, so banks, names and patch
    ''' bytes left by an earlier test are replaced before the Patches tab is selected.
    ''' </summary>
    Private Shared Function PatchTab() As frmMain
        Dim f = MainForm()
        CallPrivate(f, "NewFile")
        f.tabMain.SelectedIndex = frmMain_MainTabs.Patches
        Return f
    End Function

    ''' <summary>
    ''' Each patch takes 28 bytes of DataPatch, so byte k of patch p sits at k + p * 28; for example
    ''' PatchBytes(12, 21, 24) returns the four bytes at 357 to 360.
    ''' </summary>
    Private Shared Function PatchBytes(p As Integer, first As Integer, last As Integer) As Byte()
        Return Enumerable.Range(first, last - first + 1).Select(Function(k) DataPatch(k + p * 28)).ToArray
    End Function

    ''' <summary>
    ''' DataBank(0) holds the bank count, so this returns one name per existing bank, in bank order,
    ''' whether the name is a default or a set one.
    ''' </summary>
    Private Shared Function BankNames() As String()
        Return Enumerable.Range(0, DataBank(0)).Select(Function(b) GetName(SettingsType.Banks, b)).ToArray
    End Function

    ''' <summary>
    ''' MsgPatchCustomSize(p) is the byte length of patch p's custom list; a size of zero gives an
    ''' empty array, which Assert.Empty checks once a list has moved away.
    ''' </summary>
    Private Shared Function CustomMsgs(p As Integer) As Byte()
        Return Enumerable.Range(0, MsgPatchCustomSize(p)).Select(Function(k) MsgPatchCustomData(p, k)).ToArray
    End Function

    Private Shared Sub ClickPatch(b As frmBankPatch, p As Integer)
        ' The chooser tags each patch label with its number. OnClick is protected on Label, so
        ' CallPrivate reaches it, and First throws if no label carries that number.
        CallPrivate(b.Controls.OfType(Of Label).First(Function(l) CStr(l.Tag) = p.ToString), "OnClick", EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' The responder is queued before the button is pressed because PerformClick does not return
    ''' while frmMessages is open; the WhenShown timer ticks during that wait, fills the dialog and
    ''' presses OK.
    ''' </summary>
    Private Shared Sub EditMsg(f As frmMain, b As Button, fill As Action(Of frmMessages))
        WhenShown(Of frmMessages)(Sub(m)
                                      fill(m)
                                      ClickButton(m, m.butOk.Text)
                                  End Sub)
        b.PerformClick()
    End Sub

    ' Default names follow a new bank order and custom messages move with their bank.
    <Fact>
    Public Sub Banks_AddRenameOrderRemove()
        OnUi(Sub()
                 Dim f = PatchTab()
                 ' A new file starts with three banks. Adding one appends Bank D, names its
                 ' patches by default, such as patch 39 as Patch D9 (bank 3, number 9, ten patches
                 ' per bank), and selects it.
                 f.butBankAdd.PerformClick()
                 Assert.Equal(New String() {"Bank A", "Bank B", "Bank C", "Bank D"}, BankNames())
                 Assert.Equal("Patch D9", GetName(SettingsType.Patches, 39))
                 Assert.Equal(3, f.lstPatchBank.SelectedIndex)

                 WhenShown(Of frmMsgBox)(Sub(m)
                                             m.txtInput.Text = "Verse"
                                             ClickButton(m, "OK")
                                         End Sub)
                 f.butBankRename.PerformClick()
                 Assert.Equal("Verse", f.lstPatchBank.Items(3).ToString)

                 ' Patch 31 (bank 3, number 1) gets a two-byte custom list so the reorder below
                 ' can be seen carrying it with its bank.
                 MsgPatchCustomSize(31) = 2 : MsgPatchCustomData(31, 0) = &HC0 : MsgPatchCustomData(31, 1) = 9
                 ' Item 3 is selected and moved up three times, so the bank at 3 ends at 0 and the
                 ' other three each move one place down the list.
                 WhenShown(Of frmItemOrder)(Sub(o)
                                                o.lstItems.SelectedIndex = 3
                                                For i = 1 To 3 : o.butUp.PerformClick() : Next
                                                ClickButton(o, "OK")
                                            End Sub)
                 f.mnuBankOrder.PerformClick()
                 ' Only the set name Verse travels as text; default-named banks take names from
                 ' their new places, so the old Bank A, now at 1, reads Bank B.
                 Assert.Equal(New String() {"Verse", "Bank B", "Bank C", "Bank D"}, BankNames())
                 Assert.Equal("Patch B1", GetName(SettingsType.Patches, 11))
                 ' Patch 31 is now patch 1 of bank 0, so its custom bytes are found at index 1 and
                 ' index 31 is empty.
                 Assert.Equal(New Byte() {&HC0, 9}, CustomMsgs(1))
                 Assert.Empty(CustomMsgs(31))

                 ' Index 3 now holds the bank that was Bank C before the reorder, whose default
                 ' name there is Bank D.
                 f.lstPatchBank.SelectedIndex = 3
                 WhenShown(Of frmMsgBox)(Sub(m) ClickButton(m, "OK"))
                 f.butBankRemove.PerformClick()
                 Assert.Equal("Remove bank: Bank D?", modMsgBox.CustomMsgBox.Message)
                 Assert.Equal(New String() {"Verse", "Bank B", "Bank C"}, f.lstPatchBank.Items.Cast(Of Object).Select(Function(o) o.ToString).ToArray)
                 ' Once the last bank is removed, the selection moves to the new last index, 2.
                 Assert.Equal(2, f.lstPatchBank.SelectedIndex)
             End Sub)
    End Sub

    ' A0 toggled to B5 (removed), A1 to C2 (becomes B2); switches to C0 and to Bank C and a
    ' startup message to Bank C follow Bank C to B, and a Bank Up message stays.
    <Fact>
    Public Sub BankRemove_MiddleBankShiftsLaterBanksAndDropsLinksToIt()
        OnUi(Sub()
                 Dim f = PatchTab()
                 ' The once-only reorder warning flag is saved here and put back after the
                 ' removal, so later tests see it as it was.
                 Dim Warned = modWarnings.OnceWarning.bReorderBanks
                 modWarnings.OnceWarning.bReorderBanks = True
                 SetName(SettingsType.Patches, 20, "Lead", True)
                 MsgPatchCustomSize(23) = 2 : MsgPatchCustomData(23, 0) = &HC1 : MsgPatchCustomData(23, 1) = 4
                 ' Byte 31 holds a patch's reselect; the toggle values used here are patch
                 ' numbers. Patch 0 toggles to 15, in the bank removed below, and patch 1 to 22,
                 ' in the bank after it.
                 DataPatch(31 + 0 * 28) = 15
                 DataPatch(31 + 1 * 28) = 22
                 Dim fsw = GetFswBaseAddress(TbModel.TB5, 0, 1)
                 ' One switch function names patch 20 (C0) and the one three bytes on names bank 2
                 ' (Bank C); both are expected to be renumbered.
                 DataFsw(fsw) = FswAction.PatchBank : DataFsw(fsw + 1) = 20
                 DataFsw(fsw + 3) = FswAction.BankFunction : DataFsw(fsw + 4) = 2
                 MsgStartupSize = 6
                 ' Two three-byte startup messages of type MfcMsg.Bank: the first names bank 2,
                 ' which must follow its bank, and the second carries 33, which the test expects
                 ' left alone.
                 For i = 0 To 5 : MsgStartupData(i) = {&HF9, MfcMsg.Bank, 2, &HF9, MfcMsg.Bank, 33}(i) : Next
                 f.lstPatchBank.SelectedIndex = 1
                 WhenShown(Of frmMsgBox)(Sub(m) ClickButton(m, "OK"))
                 ' Bank 1 is removed, so each later bank drops by one and each patch in those
                 ' banks by ten.
                 f.butBankRemove.PerformClick()
                 modWarnings.OnceWarning.bReorderBanks = Warned

                 Assert.Equal(New String() {"Bank A", "Bank B"}, BankNames())
                 ' Lead moves from patch 20 to 10 with its bank, while patch 11 keeps a default
                 ' name taken from its new place, Patch B1.
                 Assert.Equal("Lead", GetName(SettingsType.Patches, 10))
                 Assert.Equal("Patch B1", GetName(SettingsType.Patches, 11))
                 Assert.Equal(New Byte() {&HC1, 4}, CustomMsgs(13))
                 Assert.Empty(CustomMsgs(23))
                 ' With its target gone, patch 0's reselect becomes 255, the code the reset option
                 ' writes; patch 1's toggle to 22 becomes 12.
                 Assert.Equal(CByte(255), DataPatch(31 + 0 * 28))
                 Assert.Equal(CByte(12), DataPatch(31 + 1 * 28))
                 ' Traced: switch patch 20 to 10, switch bank 2 to 1, startup bank 2 to 1, and 33
                 ' unchanged.
                 Assert.Equal(New Byte() {10, 1, 1, 33}, {DataFsw(fsw + 1), DataFsw(fsw + 4), MsgStartupData(2), MsgStartupData(5)})
             End Sub)
    End Sub

    <Fact>
    Public Sub Banks_RefuseAddingPast25AndRemovingTheLast()
        OnUi(Sub()
                 Dim f = PatchTab()
                 ' Writing the count straight into DataBank(0) puts the file at the limit without
                 ' adding 22 banks through the form; the add is refused and the count stays 25.
                 DataBank(0) = 25
                 WhenShown(Of frmMsgBox)(Sub(m) ClickButton(m, "OK"))
                 f.butBankAdd.PerformClick()
                 Assert.StartsWith("There can be no more than 25 banks", modMsgBox.CustomMsgBox.Message)
                 Assert.Equal(CByte(25), DataBank(0))

                 DataBank(0) = 1
                 WhenShown(Of frmMsgBox)(Sub(m) ClickButton(m, "OK"))
                 f.butBankRemove.PerformClick()
                 Assert.Equal("There must always be at least one bank.", modMsgBox.CustomMsgBox.Message)
                 Assert.Equal(CByte(1), DataBank(0))
             End Sub)
    End Sub

    <Fact>
    Public Sub Patch_NameAndProgramChange()
        OnUi(Sub()
                 Dim f = PatchTab()
                 ' Bank 1, number 2 is patch 12, whose bytes start at 12 * 28 = 336.
                 f.lstPatchBank.SelectedIndex = 1 : f.lstPatchNumber.SelectedIndex = 2
                 f.txtPatchName.Text = "Clean"
                 f.optMidiPcCustom.Checked = True
                 f.spnPatchChannel.Value = 10
                 f.chkPatchMSB.Checked = True : f.spnPatchMSB.Value = 3
                 f.chkPatchLSB.Checked = True : f.spnPatchLSB.Value = 4
                 f.spnPatchNumber.Value = 20
                 Assert.Equal("Clean", GetName(SettingsType.Patches, 12))
                 ' Bytes 21 to 24 hold channel, MSB, LSB and program number; channel 10 is stored
                 ' as 9, while program number 20 is stored as shown in this display.
                 Assert.Equal(New Byte() {9, 3, 4, 20}, PatchBytes(12, 21, 24))

                 ' Unticking LSB writes 255 in its byte, and the next test reads 255 there back as
                 ' an unticked box.
                 f.chkPatchLSB.Checked = False
                 Assert.Equal(CByte(255), DataPatch(23 + 12 * 28))
                 ' Byte 21 doubles as the mode: None writes 255 and shows the no-PC warning,
                 ' Default writes 254, and any other value is a custom channel stored one lower.
                 f.optMidiPcNone.Checked = True
                 Assert.Equal(CByte(255), DataPatch(21 + 12 * 28))
                 Assert.True(f.labWarnNoPcMsg.Visible)
                 f.optMidiPcDefault.Checked = True
                 Assert.Equal(CByte(254), DataPatch(21 + 12 * 28))
             End Sub)
    End Sub

    ' Also: a channel change outside custom mode leaves the default code alone.
    <Fact>
    Public Sub Patch_ProgramChangeIsShownBackAndFollowsOneBasedNumbers()
        OnUi(Sub()
                 Dim f = PatchTab()
                 ' Patch 12 is written directly, then selected, so the controls must be rebuilt
                 ' from its bytes: channel byte 9 shows as 10, MSB 3 is ticked and LSB 255 is
                 ' unticked.
                 DataPatch(21 + 12 * 28) = 9 : DataPatch(22 + 12 * 28) = 3 : DataPatch(23 + 12 * 28) = 255 : DataPatch(24 + 12 * 28) = 20
                 f.lstPatchBank.SelectedIndex = 1 : f.lstPatchNumber.SelectedIndex = 2
                 Assert.True(f.optMidiPcCustom.Checked)
                 Assert.Equal(10D, f.spnPatchChannel.Value)
                 Assert.True(f.chkPatchMSB.Checked)
                 Assert.Equal(3D, f.spnPatchMSB.Value)
                 Assert.False(f.chkPatchLSB.Checked)

                 ' Index 1 of the numbering combo shows program numbers one-based, so the stored
                 ' 20 is displayed as 21 and an entered 5 is stored as 4.
                 f.cmbPcNumbers.SelectedIndex = 1
                 Assert.Equal(21D, f.spnPatchNumber.Value)
                 f.spnPatchNumber.Value = 5
                 Assert.Equal(CByte(4), DataPatch(24 + 12 * 28))
                 f.optMidiPcDefault.Checked = True
                 f.spnPatchChannel.Value = 2
                 Assert.Equal(CByte(254), DataPatch(21 + 12 * 28))
             End Sub)
    End Sub

    ' Tap (effect type 2) is left out of the reselect effects.
    <Fact>
    Public Sub Reselect_BacktrackToggleToPatchToggleEffectReset()
        OnUi(Sub()
                 Dim f = PatchTab()
                 f.lstPatchBank.SelectedIndex = 1 : f.lstPatchNumber.SelectedIndex = 2
                 ' Backtrack writes 254 in byte 31 and 255 in byte 32.
                 f.optPatchBack.Checked = True
                 Assert.Equal(New Byte() {254, 255}, PatchBytes(12, 31, 32))

                 Dim Title As String = ""
                 ' Choosing Toggle opens the bank-patch chooser; the responder records its title
                 ' and clicks patch 25, which is stored as the target and named C5 (bank 2, number
                 ' 5) in the option text.
                 WhenShown(Of frmBankPatch)(Sub(b)
                                                Title = b.Text
                                                ClickPatch(b, 25)
                                            End Sub)
                 f.optPatchToggle.Checked = True
                 Assert.Equal("Click a MFC Patch to Toggle", Title)
                 Assert.Equal(New Byte() {25, 255}, PatchBytes(12, 31, 32))
                 Assert.Equal("Toggle between this patch and patch C5", f.optPatchToggle.Text)

                 Dim Items As String() = Nothing
                 WhenShown(Of frmPicker)(Sub(p)
                                             Items = p.lstPicker.Items.Cast(Of Object).Select(Function(o) o.ToString).ToArray
                                             p.lstPicker.SelectedItem = "Overdrive"
                                             ClickButton(p, "OK")
                                         End Sub)
                 CallPrivate(f, "labPatchReselectEffect_Click", f.labPatchReselectEffect, EventArgs.Empty)
                 ' Picking Overdrive ticks the effect option and stores 253 in byte 31 with 2 in
                 ' byte 32; Reset below writes 255 in both bytes, clearing that effect.
                 Assert.Equal(New String() {UnassignName, "Delay", "Overdrive"}, Items)
                 Assert.True(f.optPatchEffect.Checked)
                 Assert.Equal(New Byte() {253, 2}, PatchBytes(12, 31, 32))
                 Assert.Equal("Overdrive", f.labPatchReselectEffect.Text)

                 f.optPatchReset.Checked = True
                 Assert.Equal(New Byte() {255, 255}, PatchBytes(12, 31, 32))
             End Sub)
    End Sub

    ' Ctrl+click (frmAllPatches): only patches of the ticked kinds, in this bank or in all, take this patch's reselect.
    <Fact>
    Public Sub Reselect_CtrlClickSetsTheChosenKindsInThisBankOrAllBanks()
        OnUi(Sub()
                 Dim f = PatchTab()
                 ' Outside bank 1, patches 3 and 23 are backtrack; inside, 13 is backtrack, 14
                 ' effect 1 and 15 toggle to 7, while 10, 11 and 16 to 19 keep the new-file value.
                 DataPatch(31 + 3 * 28) = 254
                 DataPatch(31 + 23 * 28) = 254
                 DataPatch(31 + 13 * 28) = 254
                 DataPatch(31 + 14 * 28) = 253 : DataPatch(32 + 14 * 28) = 1
                 DataPatch(31 + 15 * 28) = 7
                 f.lstPatchBank.SelectedIndex = 1 : f.lstPatchNumber.SelectedIndex = 2
                 ' Patch 12 is made to toggle to 25 first, so 25 is the reselect the dialog
                 ' copies.
                 WhenShown(Of frmBankPatch)(Sub(b) ClickPatch(b, 25))
                 f.optPatchToggle.Checked = True

                 Dim Desc As String = ""
                 WhenShown(Of frmAllPatches)(Sub(a)
                                                 Desc = a.labDesc.Text
                                                 ' Reset and backtrack are ticked and the bank scope
                                                 ' is left at its initial choice, which the result
                                                 ' shows to be this bank only.
                                                 a.chkFromReset.Checked = True
                                                 a.chkFromBacktrack.Checked = True
                                                 ClickButton(a, "OK")
                                             End Sub)
                 CallPrivate(f, "SetAllReselectPatches", "Toggle")
                 Assert.Contains("toggle between the current patch and patch C5", Desc)
                 ' In patches 10 to 19, the reset and backtrack ones become 25, while the effect
                 ' at 14 and the toggle at 15 keep theirs because those kinds were not ticked.
                 Assert.Equal(New Byte() {25, 25, 25, 25, 253, 7, 25, 25, 25, 25},
                              Enumerable.Range(10, 10).Select(Function(p) DataPatch(31 + p * 28)).ToArray)
                 ' Patch 0 and backtrack patches 3 and 23 lie outside bank 1 and are untouched.
                 Assert.Equal(New Byte() {255, 254, 254}, {DataPatch(31 + 0 * 28), DataPatch(31 + 3 * 28), DataPatch(31 + 23 * 28)})

                 Dim ResetLocked As Boolean
                 WhenShown(Of frmAllPatches)(Sub(a)
                                                 ' With reset as the target kind, the reset box comes
                                                 ' ticked and locked and OK starts disabled.
                                                 ResetLocked = a.chkFromReset.Checked And Not a.chkFromReset.Enabled And Not a.butOK.Enabled
                                                 a.chkFromToggle.Checked = True
                                                 a.optBankAll.Checked = True
                                                 ClickButton(a, "OK")
                                             End Sub)
                 ' Patch 12 is set to reset first, so 255 is copied; with toggle ticked and all
                 ' banks chosen, each toggling patch in bank 1 becomes 255.
                 f.optPatchReset.Checked = True
                 CallPrivate(f, "SetAllReselectPatches", "Reset")
                 Assert.True(ResetLocked)
                 Assert.True(Enumerable.Range(10, 10).All(Function(p) p = 14 OrElse DataPatch(31 + p * 28) = 255))
                 ' Backtrack is not ticked this time, so patches 3 and 23 keep 254 even across all
                 ' banks, and effect patch 14 keeps 253 and 1.
                 Assert.Equal(New Byte() {254, 254}, {DataPatch(31 + 3 * 28), DataPatch(31 + 23 * 28)})
                 Assert.Equal(New Byte() {253, 1}, PatchBytes(14, 31, 32))
             End Sub)
    End Sub

    ' The default list is shared and kept apart from the patch's custom list.
    <Fact>
    Public Sub PatchMessages_CustomAndDefaultAddEditUpDownRemove()
        OnUi(Sub()
                 Dim f = PatchTab()
                 f.lstPatchBank.SelectedIndex = 1 : f.lstPatchNumber.SelectedIndex = 2
                 f.optPatchMsgCustom.Checked = True
                 ' Bit 0 of byte 25 records that patch 12 uses its own list rather than the shared
                 ' default one.
                 Assert.Equal(1, DataPatch(25 + 12 * 28) And 1)
                 EditMsg(f, f.butPatchMsgAdd, Sub(m)
                                                  m.tabMsg.SelectedIndex = 0 : m.tabMsgMIDI.SelectedIndex = 0
                                                  ' MIDI tab 0 is a control change; channel 1, number
                                                  ' 7, value 100 is stored as &HB0, 7, 100, the status
                                                  ' byte carrying channel 1 as 0.
                                                  m.spnCcChannel.Value = 1 : m.spnCcNumber.Value = 7 : m.spnCcValue.Value = 100
                                              End Sub)
                 EditMsg(f, f.butPatchMsgAdd, Sub(m)
                                                  m.tabMsgMIDI.SelectedIndex = 1
                                                  ' A program change with neither bank byte ticked
                                                  ' takes two bytes, &HC0 and 5, appended after the
                                                  ' first message.
                                                  m.chkPcMSB.Checked = False : m.chkPcLSB.Checked = False : m.spnPcNumber.Value = 5
                                              End Sub)
                 Assert.Equal(New Byte() {&HB0, 7, 100, &HC0, 5}, CustomMsgs(12))
                 f.lstPatchMessages.SelectedIndex = 0
                 EditMsg(f, f.butPatchMsgEdit, Sub(m) m.spnCcValue.Value = 50)
                 Assert.Equal(New Byte() {&HB0, 7, 50, &HC0, 5}, CustomMsgs(12))

                 f.lstPatchMessages.SelectedIndex = 1
                 ' The dirty state is cleared first so that the title's leading "* " can only come
                 ' from the move.
                 SetDirtyState(False)
                 f.butPatchMsgUp.PerformClick()
                 Assert.Equal(New Byte() {&HC0, 5, &HB0, 7, 50}, CustomMsgs(12))
                 Assert.StartsWith("* ", f.Text)
                 ' The selection follows the moved message to index 0, so Down then moves the same
                 ' message back.
                 Assert.Equal(0, f.lstPatchMessages.SelectedIndex)
                 f.butPatchMsgDown.PerformClick()
                 Assert.Equal(New Byte() {&HB0, 7, 50, &HC0, 5}, CustomMsgs(12))

                 f.lstPatchMessages.SelectedIndex = 0
                 ' Forcing the always-ask flag makes removal show a confirmation, answered Yes;
                 ' the first message goes and one entry remains.
                 SetPrivate(f, "bConfirmDeleteAlwaysAsk", True)
                 WhenShown(Of frmMsgBox)(Sub(m) ClickButton(m, "Yes"))
                 f.butPatchMsgRemove.PerformClick()
                 Assert.Equal(New Byte() {&HC0, 5}, CustomMsgs(12))
                 Assert.Equal(1, f.lstPatchMessages.Items.Count)

                 Dim Warned = modWarnings.OnceWarning.bDefaultPcMessages
                 ' The once-only default-PC warning flag is saved and set before switching lists,
                 ' then put back after the add.
                 modWarnings.OnceWarning.bDefaultPcMessages = True
                 f.optPatchMsgDefault.Checked = True
                 ' With bit 0 cleared, the add goes to the shared default list as &HF9, 10, 33,
                 ' patch 12's custom bytes stay as they were, and the list box shows the default
                 ' list.
                 Assert.Equal(0, DataPatch(25 + 12 * 28) And 1)
                 EditMsg(f, f.butPatchMsgAdd, Sub(m)
                                                  m.tabMsg.SelectedIndex = 1 : m.tabMsgMFC.SelectedIndex = 0
                                                  m.optMfcBankUp.Checked = True
                                              End Sub)
                 modWarnings.OnceWarning.bDefaultPcMessages = Warned
                 Assert.Equal(New Byte() {&HF9, 10, 33}, MsgPatchDefaultData.Take(MsgPatchDefaultSize).ToArray)
                 Assert.Equal(New Byte() {&HC0, 5}, CustomMsgs(12))
                 Assert.Equal("MFC: Bank Up", f.lstPatchMessages.Items(0).ToString)
             End Sub)
    End Sub
End Class
