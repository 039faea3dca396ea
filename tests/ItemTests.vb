''' <summary>
''' The item tabs: effects, steppers and controllers added, renamed, removed and ordered, their
''' options and messages, each through the main window's own handlers and dialogs.
''' </summary>
Public Class ItemTests

    ''' <summary>
    ''' These are indexes into tabMain.
    ''' </summary>
    Private Const TabEffects As Integer = 2
    Private Const TabSteppers As Integer = 3
    Private Const TabPedals As Integer = 4

    ''' <summary>
    ''' Starts a new file and selects the given main tab, because the item buttons act on the tab
    ''' that is showing.
    ''' </summary>
    Private Shared Function NewOnTab(iTab As Integer) As frmMain
        Dim f = MainForm()
        CallPrivate(f, "NewFile")
        f.tabMain.SelectedIndex = iTab
        Return f
    End Function

    ''' <summary>
    ''' Answers the next frmName dialog, the one used when adding an item, with the given name.
    ''' </summary>
    Private Shared Sub AnswerName(sName As String)
        WhenShown(Of frmName)(Sub(d)
                                  d.txtName.Text = sName
                                  ClickButton(d, "OK")
                              End Sub)
    End Sub

    ''' <summary>
    ''' Answers the next input box, as used by Rename, with the given text.
    ''' </summary>
    Private Shared Sub AnswerInput(sText As String)
        WhenShown(Of frmMsgBox)(Sub(m)
                                    m.txtInput.Text = sText
                                    ClickButton(m, "OK")
                                End Sub)
    End Sub

    ''' <summary>
    ''' Presses OK on the next message box, as used for confirmations such as Remove.
    ''' </summary>
    Private Shared Sub AnswerOk()
        WhenShown(Of frmMsgBox)(Sub(m) ClickButton(m, "OK"))
    End Sub

    ''' <summary>
    ''' Returns each list entry's text, so list contents can be compared as a string array.
    ''' </summary>
    Private Shared Function Items(lst As ListBox) As String()
        Return lst.Items.Cast(Of Object).Select(Function(o) o.ToString).ToArray
    End Function

    ''' <summary>A new PC message (program number iProgram) from the message editor.</summary>
    Private Shared Sub AnswerPcMessage(iProgram As Integer)
        WhenShown(Of frmMessages)(Sub(m)
                                      ' Main tab 0 and sub-tab 1 are where the program-change
                                      ' number is entered before OK adds the message.
                                      m.tabMsg.SelectedIndex = 0
                                      m.tabMsgMIDI.SelectedIndex = 1
                                      m.spnPcNumber.Value = iProgram
                                      m.butOk.PerformClick()
                                  End Sub)
    End Sub

    <Fact>
    Sub Effects_AddRenameRemove()
        OnUi(Sub()
                 Dim f = NewOnTab(TabEffects)
                 ' Byte 16 holds the default channel stored one less than shown, so 2 means the
                 ' third channel. The new effect's CC message then has status &HB0 + 2 = &HB2.
                 DataGlobal(16) = 2
                 WhenShown(Of frmName)(Sub(d)
                                           d.txtName.Text = "Chorus"
                                           d.spnCcNumber.Value = 20
                                           d.chkEffectOff.Checked = False
                                           ClickButton(d, "OK")
                                       End Sub)
                 f.butEffectNew.PerformClick()
                 ' The effect count goes from 3 to 4, and the new effect takes index 3. Its record
                 ' is 32 bytes from 3 × 32, and byte 24, the abbreviation letter, defaults to the
                 ' name's first letter.
                 Assert.Equal(CByte(4), DataEffect(0))
                 Assert.Equal("Chorus", GetName(SettingsType.Effects, 3))
                 Assert.Equal(CByte(AscW("C")), DataEffect(24 + 3 * 32))
                 ' The first message index selects the on list (1) or the off list (0). Effect 3
                 ' turns on with CC 20 at 127; with chkEffectOff unchecked its off list is empty.
                 Assert.Equal(New Byte() {&HB2, 20, 127}, {MsgEffectData(1, 3, 0), MsgEffectData(1, 3, 1), MsgEffectData(1, 3, 2)})
                 Assert.Equal(CByte(0), MsgEffectSize(0, 3))
                 Assert.Equal("Chorus", f.lstEffects.SelectedItem)

                 AnswerInput("Flanger")
                 f.butEffectRename.PerformClick()
                 Assert.Equal("Flanger", GetName(SettingsType.Effects, 3))
                 Assert.Equal("Flanger", f.lstEffects.SelectedItem)

                 AnswerOk()
                 f.butEffectRemove.PerformClick()
                 Assert.Equal(CByte(3), DataEffect(0))
                 ' After the removal, the list holds the three default effects again.
                 Assert.Equal(New String() {"Delay", "Overdrive", "Tap"}, Items(f.lstEffects))
             End Sub)
    End Sub

    <Fact>
    Sub EffectAdd_DuplicateAndReservedNamesAreRefused()
        Dim Errors As New List(Of String)
        OnUi(Sub()
                 Dim f = NewOnTab(TabEffects)
                 WhenShown(Of frmName)(Sub(d)
                                           ' A single frmName stays open through the loop. Each
                                           ' refused name shows an error box, answered by a
                                           ' handler registered just before its OK, and the dialog
                                           ' stays for the next try. "Chorus" is accepted and
                                           ' closes the dialog, so no handler is registered for
                                           ' it.
                                           For Each sName In {UnassignName, "Delay", "Chorus"}
                                               If sName <> "Chorus" Then WhenShown(Of frmMsgBox)(Sub(m)
                                                                                                   Errors.Add(modMsgBox.CustomMsgBox.Message)
                                                                                                   ClickButton(m, "OK")
                                                                                               End Sub)
                                               d.txtName.Text = sName
                                               ClickButton(d, "OK")
                                           Next
                                       End Sub)
                 f.butEffectNew.PerformClick()
                 Assert.Equal(CByte(4), DataEffect(0))
                 Assert.Equal("Chorus", GetName(SettingsType.Effects, 3))
             End Sub)
        ' The errors are listed in the order they were raised.
        Assert.Equal(New String() {"Sorry, " & UnassignName & " is a reserved name.", "Sorry, there is already an item named Delay."}, Errors.ToArray)
    End Sub

    <Fact>
    Sub EffectRemove_RenumbersReferencesAndTapCannotBeRemoved()
        OnUi(Sub()
                 Dim f = NewOnTab(TabEffects)
                 ' Every reference below names effect 1 (Delay, which is removed) or effect 2
                 ' (Overdrive, which moves down). Afterwards references to 1 become 255 and
                 ' references to 2 become 1.
                 DataEffect(21) = 1
                 DataCtrl(23) = 2
                 DataGlobal(91) = 1 : DataGlobal(92) = 2
                 DataPatch(31) = 253 : DataPatch(32) = 2
                 Dim fsw = GetFswBaseAddress(TbModel.TB5, 0, 1)
                 DataFsw(fsw) = FswAction.Effect : DataFsw(fsw + 1) = 2
                 ' Six bytes: a three-byte CC message, then a three-byte &HF9 message naming
                 ' effect 1. Removing Delay drops the second message and leaves 3 bytes.
                 Dim OnDelay As Byte() = {&HB0, 7, 100, &HF9, MfcMsg.EffectOn, 1}
                 MsgStartupSize = 6 : MsgEffectSize(1, 2) = 6
                 ' The same bytes go into the startup list and into effect 2's on list, so both
                 ' lists must be cleaned.
                 For i = 0 To 5 : MsgStartupData(i) = OnDelay(i) : MsgEffectData(1, 2, i) = OnDelay(i) : Next

                 ' Tap cannot be removed, so selecting it disables both Remove controls.
                 f.lstEffects.SelectedItem = "Tap"
                 Assert.False(f.butEffectRemove.Enabled)
                 Assert.False(f.mnuEffectRemove.Enabled)

                 f.lstEffects.SelectedItem = "Delay"
                 AnswerOk()
                 f.butEffectRemove.PerformClick()
                 Assert.Equal("Overdrive", GetName(SettingsType.Effects, 1))
                 Assert.Equal(CByte(255), DataEffect(21))
                 Assert.Equal(CByte(1), DataCtrl(23))
                 Assert.Equal(New Byte() {255, 1}, {DataGlobal(91), DataGlobal(92)})
                 Assert.Equal(CByte(1), DataFsw(fsw + 1))
                 Assert.Equal(CByte(1), DataPatch(32))
                 Assert.Equal(New Byte() {3, &HB0, 7, 100}, {MsgStartupSize, MsgStartupData(0), MsgStartupData(1), MsgStartupData(2)})
                 ' Effect 2's on messages are now stored as effect 1's, with the Delay message
                 ' dropped.
                 Assert.Equal(New Byte() {3, &HB0, 7, 100}, {MsgEffectSize(1, 1), MsgEffectData(1, 1, 0), MsgEffectData(1, 1, 1), MsgEffectData(1, 1, 2)})
             End Sub)
    End Sub

    <Fact>
    Sub EffectOrder_MovesRecordsAndRenumbersReferences()
        OnUi(Sub()
                 Dim f = NewOnTab(TabEffects)
                 ' Overdrive's byte 21 names effect 1, Delay. After the move Delay is effect 2, so
                 ' the reference must become 2 while the record moves to index 1.
                 DataEffect(21 + 2 * 32) = 1
                 DataCtrl(23) = 2
                 Dim fsw = GetFswBaseAddress(TbModel.TB12, 0, 1)
                 DataFsw(fsw) = FswAction.Effect : DataFsw(fsw + 1) = 1
                 ' Pedal n's type byte is 48 + 2n + 6 × model; for pedal 1 that is the 50 + 6 ×
                 ' model used on the Global page.
                 DataGlobal(48 + 2 * 1 + 6 * TbModel.TB5) = PedalTypeEnum.BS2
                 Dim ped = GetPedalBaseAddress(TbModel.TB5, 1)
                 DataFsw(ped) = FswAction.Effect : DataFsw(ped + 1) = 2 : DataFsw(ped + 2) = 255
                 Dim Listed As String() = Nothing
                 WhenShown(Of frmItemOrder)(Sub(d)
                                                Listed = Items(d.lstItems)
                                                ' Selecting Overdrive, index 2, and pressing Up
                                                ' gives Tap, Overdrive, Delay.
                                                d.lstItems.SelectedIndex = 2
                                                d.butUp.PerformClick()
                                                ClickButton(d, "OK")
                                            End Sub)
                 f.mnuEffectOrder.PerformClick()
                 Assert.Equal(New String() {"Tap", "Delay", "Overdrive"}, Listed)
                 Assert.Equal("Overdrive", GetName(SettingsType.Effects, 1))
                 Assert.Equal(CByte(AscW("O")), DataEffect(24 + 1 * 32))
                 ' 49 is not Delay's CC number, 47, as the on-message test shows, so the on
                 ' messages moved along with their records.
                 Assert.Equal(CByte(49), MsgEffectData(1, 1, 1))
                 Assert.Equal(CByte(2), DataEffect(21 + 1 * 32))
                 ' The slot Delay now occupies has byte 21 at 255, because Delay itself referenced
                 ' nothing.
                 Assert.Equal(CByte(255), DataEffect(21 + 2 * 32))
                 Assert.Equal(CByte(1), DataCtrl(23))
                 Assert.Equal(CByte(2), DataFsw(fsw + 1))
                 Assert.Equal(CByte(1), DataFsw(ped + 1))
             End Sub)
    End Sub

    <Fact>
    Sub EffectOptions_WriteTheEffectsRecord()
        OnUi(Sub()
                 Dim f = NewOnTab(TabEffects)
                 ' Delay is effect 1, so every field below is at its byte offset plus 32.
                 f.lstEffects.SelectedItem = "Delay"
                 f.optEffectSelect.Checked = True
                 f.cmbEffectGroup.SelectedIndex = 2
                 f.optEffectStartOn.Checked = True
                 f.chkEffectSendAfterPC.Checked = False
                 f.cmbEffectPedalAB.SelectedIndex = 1
                 Assert.Equal(CByte(0), DataEffect(17 + 32))
                 Assert.Equal(CByte(2), DataEffect(22 + 32))
                 Assert.Equal(CByte(1), DataEffect(19 + 32))
                 ' With send-after-PC unchecked, byte 18 reads 2. Choosing Persistent then checks
                 ' that box again and sets the value-1 bit, giving 3.
                 Assert.Equal(CByte(2), DataEffect(18 + 32))
                 Assert.Equal(CByte(1), DataEffect(23 + 32))

                 f.optEffectStartPersistent.Checked = True
                 Assert.Equal(CByte(2), DataEffect(19 + 32))
                 Assert.True(f.chkEffectSendAfterPC.Checked)
                 Assert.Equal(CByte(3), DataEffect(18 + 32))

                 WhenShown(Of frmAbbrevFx)(Sub(d)
                                               Dim lab = d.Controls.OfType(Of Label).First(Function(l) l.Text = "Y")
                                               ' Control.OnClick is protected, so it is called by
                                               ' reflection to click the "Y" label.
                                               CallPrivate(lab, "OnClick", EventArgs.Empty)
                                           End Sub)
                 f.butAbbrevFx.PerformClick()
                 Assert.Equal(CByte(AscW("Y")), DataEffect(24 + 32))
                 Assert.Equal("Y", f.butAbbrevFx.Text)
                 ' Cancel keeps the earlier "Y".
                 WhenShown(Of frmAbbrevFx)(Sub(d) ClickButton(d, "Cancel"))
                 f.butAbbrevFx.PerformClick()
                 Assert.Equal(CByte(AscW("Y")), DataEffect(24 + 32))
             End Sub)
    End Sub

    <Fact>
    Sub EffectMomentary_NoKeepsTheTypeYesClearsPatchHoldAndSecondEffect()
        OnUi(Sub()
                 Dim f = NewOnTab(TabEffects)
                 Dim fsw = GetFswBaseAddress(TbModel.TB12, 0, 1)
                 ' The action byte holds Effect in the low nibble and PatchNumber in the high
                 ' nibble, with parameters 1 and 3. Overdrive's byte 21 names Delay as its second
                 ' effect.
                 DataFsw(fsw) = FswAction.Effect Or (FswAction.PatchNumber << 4) : DataFsw(fsw + 1) = 1 : DataFsw(fsw + 2) = 3
                 DataEffect(21 + 2 * 32) = 1
                 f.lstEffects.SelectedItem = "Delay"
                 ' No keeps Toggle and leaves byte 17 at 1, so the switch's hold part is
                 ' untouched.
                 WhenShown(Of frmMsgBox)(Sub(m) ClickButton(m, "No"))
                 f.optEffectMomentary.Checked = True
                 Assert.Equal(CByte(1), DataEffect(17 + 32))
                 Assert.True(f.optEffectToggle.Checked)
                 Assert.Equal(CByte(3), DataFsw(fsw + 2))

                 WhenShown(Of frmMsgBox)(Sub(m) ClickButton(m, "Yes"))
                 f.optEffectMomentary.Checked = True
                 Assert.Equal(CByte(2), DataEffect(17 + 32))
                 ' Yes sets the type to 2, strips the hold nibble and its parameter from the
                 ' switch (255), and clears Overdrive's link to Delay.
                 Assert.Equal(New Byte() {FswAction.Effect, 1, 255}, {DataFsw(fsw), DataFsw(fsw + 1), DataFsw(fsw + 2)})
                 Assert.Equal(CByte(255), DataEffect(21 + 2 * 32))
             End Sub)
    End Sub

    <Fact>
    Sub EffectPedalB_RefusedForAControllersAutoEffect()
        OnUi(Sub()
                 Dim f = NewOnTab(TabEffects)
                 ' Controller records are 24 bytes, so this is controller 1's byte 23, naming
                 ' effect 2, Overdrive.
                 DataCtrl(23 + 24) = 2
                 f.lstEffects.SelectedItem = "Overdrive"
                 AnswerOk()
                 f.cmbEffectPedalAB.SelectedIndex = 1
                 Assert.StartsWith("A controller uses this effect as an auto-effect", modMsgBox.CustomMsgBox.Message)
                 ' The refusal puts the combo back to 0 and leaves Overdrive's byte 23 (23 + 64)
                 ' at 0.
                 Assert.Equal(0, f.cmbEffectPedalAB.SelectedIndex)
                 Assert.Equal(CByte(0), DataEffect(23 + 64))
             End Sub)
    End Sub

    <Fact>
    Sub EffectAxeFxState_StoresBlockStateAndAFixedStartClearsIt()
        OnUi(Sub()
                 Dim f = NewOnTab(TabEffects)
                 f.cmbAxeFxModel.SelectedIndex = AxeFxModel.AxeFx3
                 f.lstEffects.SelectedItem = "Delay"
                 WhenShown(Of frmAxeFxState)(Sub(d)
                                                 d.optState.Checked = True
                                                 ' Block ID 37 is stored as a word at byte 25 of
                                                 ' effect 1, read back with GetWord.
                                                 d.cmbAxeFxBlockID.SelectedIndex = 37
                                                 d.optDefaultOn.Checked = True
                                                 ClickButton(d, "OK")
                                             End Sub)
                 ' PerformClick is used rather than setting Checked, because the click opens
                 ' frmAxeFxState.
                 f.optEffectStartAxeFx.PerformClick()
                 Assert.Equal(CByte(AxeFxInfoTypeEnum.BlockState), DataEffect(31 + 32))
                 Assert.Equal(37, CInt(GetWord(SettingsType.Effects, 25 + 32)))
                 Assert.Equal(CByte(EffectStatePC.AfterPcOn), DataEffect(19 + 32))
                 Assert.Equal(CByte(2), DataEffect(18 + 32))

                 ' A fixed start clears both the info type and the start byte.
                 f.optEffectStartOff.Checked = True
                 Assert.Equal(CByte(0), DataEffect(31 + 32))
                 Assert.Equal(CByte(0), DataEffect(19 + 32))
             End Sub)
    End Sub

    <Fact>
    Sub EffectOnMessages_AddMoveUpAndRemove()
        OnUi(Sub()
                 Dim f = NewOnTab(TabEffects)
                 f.lstEffects.SelectedItem = "Delay"
                 f.lstEffectOn.SelectedIndex = 0
                 AnswerPcMessage(9)
                 f.butFxMsgOnAdd.PerformClick()
                 ' Delay's on list starts with the CC message &HB0 47 127 (3 bytes). PC 9 adds
                 ' &HC0 9 after it, making 5 bytes.
                 Assert.Equal(CByte(5), MsgEffectSize(1, 1))
                 Assert.Equal(New Byte() {&HB0, 47, 127, &HC0, 9}, Enumerable.Range(0, 5).Select(Function(i) MsgEffectData(1, 1, i)).ToArray)

                 f.lstEffectOn.SelectedIndex = 1
                 f.butFxMsgOnUp.PerformClick()
                 ' Moving up swaps messages of different lengths, so the 2-byte PC now comes
                 ' before the 3-byte CC.
                 Assert.Equal(New Byte() {&HC0, 9, &HB0, 47, 127}, Enumerable.Range(0, 5).Select(Function(i) MsgEffectData(1, 1, i)).ToArray)
                 Assert.Equal(0, f.lstEffectOn.SelectedIndex)

                 WhenShown(Of frmMsgBox)(Sub(m) ClickButton(m, "Yes"))
                 f.butFxMsgOnRemove.PerformClick()
                 Assert.Equal(CByte(3), MsgEffectSize(1, 1))
                 ' Removing the selected PC leaves only the CC message.
                 Assert.Equal(New Byte() {&HB0, 47, 127}, Enumerable.Range(0, 3).Select(Function(i) MsgEffectData(1, 1, i)).ToArray)
                 Assert.Equal(1, f.lstEffectOn.Items.Count)
             End Sub)
    End Sub

    <Fact>
    Sub Steppers_AddRenameRemove()
        OnUi(Sub()
                 Dim f = NewOnTab(TabSteppers)
                 AnswerName("Gain")
                 f.butStepperNew.PerformClick()
                 ' The stepper count goes from 2 to 3 and the new stepper is index 2. Records are
                 ' 70 bytes apart, and byte 22, the upper limit in the options test, starts at
                 ' 127.
                 Assert.Equal(CByte(3), DataStepper(0))
                 Assert.Equal("Gain", GetName(SettingsType.Steppers, 2))
                 Assert.Equal(CByte(127), DataStepper(22 + 2 * 70))
                 Assert.Equal("Gain", f.lstSteppers.SelectedItem)

                 AnswerInput("Drive")
                 f.butStepperRename.PerformClick()
                 Assert.Equal("Drive", GetName(SettingsType.Steppers, 2))

                 AnswerOk()
                 f.butStepperRemove.PerformClick()
                 Assert.Equal(CByte(2), DataStepper(0))
                 Assert.Equal(New String() {"Scene", "Volume"}, Items(f.lstSteppers))
             End Sub)
    End Sub

    <Fact>
    Sub StepperRemove_RenumbersSwitchesAndTheLastCannotBeRemoved()
        OnUi(Sub()
                 Dim f = NewOnTab(TabSteppers)
                 Dim fsw = GetFswBaseAddress(TbModel.TB8, 2, 3)
                 ' The switch holds StepperUp for stepper 1 (Volume) in the low nibble and
                 ' StepperDown for stepper 0 with flag &H80 in the high nibble.
                 DataFsw(fsw) = FswAction.StepperUp Or (FswAction.StepperDown << 4) : DataFsw(fsw + 1) = 1 : DataFsw(fsw + 2) = 0 Or &H80
                 f.lstSteppers.SelectedItem = "Volume"
                 AnswerOk()
                 f.butStepperRemove.PerformClick()
                 Assert.Equal("Scene", GetName(SettingsType.Steppers, 0))
                 ' Byte 20 is the CC number, so Scene's 34 now sits in record 0.
                 Assert.Equal(CByte(34), DataStepper(20))
                 ' Afterwards one action and one parameter remain, and the second parameter is
                 ' cleared to 255.
                 Assert.Equal(New Byte() {FswAction.StepperUp, 0, 255}, {DataFsw(fsw), DataFsw(fsw + 1), DataFsw(fsw + 2)})
                 ' Only one stepper is left, so both Remove controls are disabled.
                 Assert.False(f.butStepperRemove.Enabled)
                 Assert.False(f.mnuStepperRemove.Enabled)
             End Sub)
    End Sub

    <Fact>
    Sub StepperOrder_MovesRecordsAndRenumbersSwitchesAndPedals()
        OnUi(Sub()
                 Dim f = NewOnTab(TabSteppers)
                 Dim fsw = GetFswBaseAddress(TbModel.TB12, 1, 2)
                 DataFsw(fsw) = FswAction.StepperUp : DataFsw(fsw + 1) = 0
                 ' Pedal 2 on the TB6P is made a BS2, with a StepperDown hold action on stepper 1
                 ' (flag &H80) and no first parameter (255).
                 DataGlobal(48 + 2 * 2 + 6 * TbModel.TB6P) = PedalTypeEnum.BS2
                 Dim ped = GetPedalBaseAddress(TbModel.TB6P, 2)
                 DataFsw(ped) = FswAction.StepperDown << 4 : DataFsw(ped + 1) = 255 : DataFsw(ped + 2) = 1 Or &H80
                 WhenShown(Of frmItemOrder)(Sub(d)
                                                ' Moving stepper 0 down swaps the two steppers.
                                                d.lstItems.SelectedIndex = 0
                                                d.butDown.PerformClick()
                                                ClickButton(d, "OK")
                                            End Sub)
                 f.mnuStepperOrder.PerformClick()
                 Assert.Equal("Scene", GetName(SettingsType.Steppers, 0))
                 Assert.Equal(CByte(34), DataStepper(20))
                 ' Scene's default message size moved to record 0 along with its name and CC.
                 Assert.Equal(CByte(3), MsgStepDefaultSize(0))
                 Assert.Equal(CByte(1), DataFsw(fsw + 1))
                 ' Only the low bits are renumbered, 1 becoming 0; flag &H80 survives.
                 Assert.Equal(CByte(0 Or &H80), DataFsw(ped + 2))
             End Sub)
    End Sub

    <Fact>
    Sub StepperOptions_CcThenMessagesWriteTheirFields()
        OnUi(Sub()
                 Dim f = NewOnTab(TabSteppers)
                 f.lstSteppers.SelectedItem = "Volume"
                 f.spnStepperChannel.Value = 3
                 f.spnStepCcNumber.Value = 11
                 f.spnStepLimitUp.Value = 100
                 f.spnStepLimitDown.Value = 10
                 f.spnStepAmount.Value = 5
                 f.spnStepStart.Value = 50
                 f.optStepperPcCurrent.Checked = True
                 f.chkStepWrap.Checked = True
                 f.chkStepPcSendStart.Checked = True
                 ' Bytes 19 to 24 are channel (3 stored as 2), CC, lower limit, upper limit, step
                 ' amount and start value.
                 Assert.Equal(New Byte() {2, 11, 10, 100, 5, 50}, Enumerable.Range(19, 6).Select(Function(i) DataStepper(i)).ToArray)
                 ' Byte 18 is compared whole, so the three checked options give exactly 8 Or 2 Or
                 ' 1 = 11.
                 Assert.Equal(CByte(8 Or 2 Or 1), DataStepper(18))

                 f.optStepTypeMsg.Checked = True
                 Assert.Equal(CByte(1), DataStepper(17) And dsStepFlagIsMsg)
                 f.spnStepLimitUp.Value = 4
                 f.spnStepStart.Value = 3
                 f.chkStepWrap.Checked = True
                 ' Message mode has its own upper limit, start and wrap fields at 31, 33 and 29.
                 ' An upper limit of 4 gives 4 entries in the step list, and the CC-mode limit at
                 ' byte 22 keeps its 100.
                 Assert.Equal(CByte(4), DataStepper(31))
                 Assert.Equal(CByte(3), DataStepper(33))
                 Assert.Equal(CByte(2), DataStepper(29) And 2)
                 Assert.Equal(4, f.lstStepperMsgIndex.Items.Count)
                 Assert.Equal(CByte(100), DataStepper(22))
             End Sub)
    End Sub

    <Fact>
    Sub StepperAxeFxState_StoresSceneAndPersistence()
        OnUi(Sub()
                 Dim f = NewOnTab(TabSteppers)
                 f.cmbAxeFxModel.SelectedIndex = AxeFxModel.AxeFx2
                 f.lstSteppers.SelectedItem = "Scene"
                 WhenShown(Of frmAxeFxState)(Sub(d)
                                                 d.optScene.Checked = True
                                                 d.optDefaultPersistent.Checked = True
                                                 ClickButton(d, "OK")
                                             End Sub)
                 f.optStepperAxeFX.PerformClick()
                 ' Scene is stepper 1, so its fields are at their offset plus 70.
                 Assert.Equal(CByte(AxeFxInfoTypeEnum.SceneNumber), DataStepper(34 + 70))
                 Assert.Equal(CByte(8), DataStepper(18 + 70) And 8)
                 ' Persistent sets bit 8 of byte 18 and clears bit 1.
                 Assert.Equal(CByte(0), DataStepper(18 + 70) And 1)

                 ' Cancel in the dialog keeps the stored state.
                 WhenShown(Of frmAxeFxState)(Sub(d) ClickButton(d, "Cancel"))
                 f.optStepperAxeFX.PerformClick()
                 Assert.Equal(CByte(AxeFxInfoTypeEnum.SceneNumber), DataStepper(34 + 70))
             End Sub)
    End Sub

    <Fact>
    Sub StepperStepMessages_AddMoveDownAndRemoveInTheChosenStep()
        OnUi(Sub()
                 Dim f = NewOnTab(TabSteppers)
                 f.lstSteppers.SelectedItem = "Volume"
                 f.optStepTypeMsg.Checked = True
                 f.lstStepperMsgIndex.SelectedIndex = 2
                 AnswerPcMessage(4)
                 f.butStepperMsgAdd.PerformClick()
                 AnswerPcMessage(6)
                 f.butStepperMsgAdd.PerformClick()
                 ' The first message index is the step chosen in lstStepperMsgIndex. Two PCs fill
                 ' step 2 with 4 bytes, and step 1 stays empty.
                 Assert.Equal(CByte(4), MsgStepCustomSize(2, 0))
                 Assert.Equal(CByte(0), MsgStepCustomSize(1, 0))
                 Assert.Equal(New Byte() {&HC0, 4, &HC0, 6}, Enumerable.Range(0, 4).Select(Function(i) MsgStepCustomData(2, 0, i)).ToArray)

                 f.lstStepperMessages.SelectedIndex = 0
                 f.butStepperMsgDown.PerformClick()
                 ' Moving the first message down puts PC 6 before PC 4.
                 Assert.Equal(New Byte() {&HC0, 6, &HC0, 4}, Enumerable.Range(0, 4).Select(Function(i) MsgStepCustomData(2, 0, i)).ToArray)

                 f.lstStepperMessages.SelectedIndex = 0
                 WhenShown(Of frmMsgBox)(Sub(m) ClickButton(m, "Yes"))
                 f.butStepperMsgRemove.PerformClick()
                 Assert.Equal(CByte(2), MsgStepCustomSize(2, 0))
                 ' With PC 6 removed, only &HC0 4 remains, so byte 1 is 4.
                 Assert.Equal(CByte(4), MsgStepCustomData(2, 0, 1))
             End Sub)
    End Sub

    <Fact>
    Sub Controllers_AddRenameRemove()
        OnUi(Sub()
                 Dim f = NewOnTab(TabPedals)
                 WhenShown(Of frmName)(Sub(d)
                                           d.txtName.Text = "Pitch"
                                           d.spnCcNumber.Value = 40
                                           ClickButton(d, "OK")
                                       End Sub)
                 f.butCtrlNew.PerformClick()
                 ' The controller count goes from 2 to 3, and the new controller is index 2 with a
                 ' 24-byte record. Byte 18 is its CC number, and byte 23 starts at 255.
                 Assert.Equal(CByte(3), DataCtrl(0))
                 Assert.Equal("Pitch", GetName(SettingsType.Controller, 2))
                 Assert.Equal(CByte(40), DataCtrl(18 + 2 * 24))
                 Assert.Equal(CByte(255), DataCtrl(23 + 2 * 24))

                 AnswerInput("Whammy")
                 f.butCtrlRename.PerformClick()
                 Assert.Equal("Whammy", GetName(SettingsType.Controller, 2))

                 AnswerOk()
                 f.butCtrlRemove.PerformClick()
                 Assert.Equal(CByte(2), DataCtrl(0))
                 Assert.Equal(New String() {"Volume", "Wah"}, Items(f.lstPedals))
             End Sub)
    End Sub

    <Fact>
    Sub ControllerRemove_ClearsItsPedalsOnEveryModelAndTheLastCannotBeRemoved()
        OnUi(Sub()
                 Dim f = NewOnTab(TabPedals)
                 ' Pedal 1 on the TB5 uses controller 1, Wah, in both parameters, while pedal 0 on
                 ' the TB12 uses controller 0. The removal must clear the first on every model and
                 ' leave the second.
                 DataGlobal(48 + 2 * 1 + 6 * TbModel.TB5) = PedalTypeEnum.Controller
                 Dim ped = GetPedalBaseAddress(TbModel.TB5, 1)
                 DataFsw(ped + 1) = 1 : DataFsw(ped + 2) = 1 Or &H80
                 DataGlobal(48 + 6 * TbModel.TB12) = PedalTypeEnum.Controller
                 Dim ped12 = GetPedalBaseAddress(TbModel.TB12, 0)
                 DataFsw(ped12 + 1) = 0 : DataFsw(ped12 + 2) = 0
                 f.lstPedals.SelectedItem = "Wah"
                 AnswerOk()
                 f.butCtrlRemove.PerformClick()
                 Assert.Equal(New Byte() {255, 255}, {DataFsw(ped + 1), DataFsw(ped + 2)})
                 Assert.Equal(New Byte() {0, 0}, {DataFsw(ped12 + 1), DataFsw(ped12 + 2)})
                 ' One controller remains, so both Remove controls are disabled.
                 Assert.False(f.butCtrlRemove.Enabled)
                 Assert.False(f.mnuPedalRemove.Enabled)
             End Sub)
    End Sub

    <Fact>
    Sub ControllerOrder_MovesRecordsAndRenumbersPedals()
        OnUi(Sub()
                 Dim f = NewOnTab(TabPedals)
                 DataGlobal(48 + 6 * TbModel.TB11P) = PedalTypeEnum.Controller
                 Dim ped = GetPedalBaseAddress(TbModel.TB11P, 0)
                 ' Both parameters name a controller: 0 plain and 1 with flag &H80. Swapping the
                 ' controllers swaps the numbers and keeps the flag.
                 DataFsw(ped + 1) = 0 : DataFsw(ped + 2) = 1 Or &H80
                 WhenShown(Of frmItemOrder)(Sub(d)
                                                d.lstItems.SelectedIndex = 0
                                                d.butDown.PerformClick()
                                                ClickButton(d, "OK")
                                            End Sub)
                 f.mnuPedalOrder.PerformClick()
                 Assert.Equal("Wah", GetName(SettingsType.Controller, 0))
                 ' Wah's CC number 4 now sits in record 0.
                 Assert.Equal(CByte(4), DataCtrl(18))
                 Assert.Equal(New Byte() {1, 0 Or &H80}, {DataFsw(ped + 1), DataFsw(ped + 2)})
             End Sub)
    End Sub

    <Fact>
    Sub ControllerOptions_WriteTheControllersRecord()
        OnUi(Sub()
                 Dim f = NewOnTab(TabPedals)
                 f.lstPedals.SelectedItem = "Wah"
                 f.spnPedalChannel.Value = 5
                 f.spnPedalCcNumber.Value = 31
                 f.spnPedalCcNumber.Value = 32
                 f.spnPedalValueToe.Value = 100
                 f.spnPedalValueHeel.Value = 20
                 f.spnPedalResetValue.Value = 64
                 f.optCtrlPcReset.Checked = True
                 f.chkCtrlDisableReset.Checked = False
                 f.chkCtrlResetSwitch.Checked = True
                 ' Wah is controller 1, so these are bytes 17 to 21 of its record at offset 24:
                 ' the channel stored one less (5 as 4), then the toe, heel and reset values.
                 Assert.Equal(New Byte() {4, 33, 100, 20, 64}, Enumerable.Range(17 + 24, 5).Select(Function(i) DataCtrl(i)).ToArray)
                 Assert.Equal(CByte(8 Or 1), DataCtrl(22 + 24) And &HF)
                 f.optCtrlPcNone.Checked = True
                 ' Choosing no PC action clears bit 1 of byte 22's low nibble and leaves bit 8, so
                 ' the PC-reset option owns bit 1.
                 Assert.Equal(CByte(8), DataCtrl(22 + 24) And &HF)
             End Sub)
    End Sub
End Class
