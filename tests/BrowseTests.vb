''' <summary>
''' The settings browser (frmBrowse), opened through the main window's own handlers: the rows a tab
''' builds from the settings, and where choosing a row takes the main window.
''' </summary>
Public Class BrowseTests

    ''' <summary>
    ''' Flattens each row into its column texts joined by " | ". A row with an empty middle column
    ''' therefore reads "Bottom row, char 9 |  | (empty)", with two spaces between the bars.
    ''' </summary>
    Private Shared Function Rows(lvw As ListView) As String()
        Return lvw.Items.Cast(Of ListViewItem).Select(Function(it) String.Join(" | ", it.SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(s) s.Text))).ToArray
    End Function

    ''' <summary>Selects the row whose first column is sFirst and presses Go To.</summary>
    Private Shared Sub PickRow(b As frmBrowse, lvw As ListView, sFirst As String)
        ' The tab holding lvw is brought forward before its row is chosen. The cast needs lvw to
        ' sit directly on its TabPage, and First throws if no row's first column equals sFirst.
        b.tabBrowse.SelectedTab = CType(lvw.Parent, TabPage)
        lvw.Items.Cast(Of ListViewItem).First(Function(it) it.Text = sFirst).Selected = True
        ClickButton(b, "Go To")
    End Sub

    <Fact>
    Sub Messages_ListsEachSetAndGoesToTheStepperStep()
        ' Listed and StepRow are filled inside OnUi and asserted only after it returns.
        Dim Listed As String() = Nothing, StepRow As Integer
        OnUi(Sub()
                 Dim f = MainForm()
                 CallPrivate(f, "NewFile")
                 InitMessageSizes()
                 ' Patch A3 (index 3) gets C0 05: a program change on channel 1 with value 5,
                 ' which is the first expected row. Delay's On message B1 50 7F is a control
                 ' change on channel 2, number 80, value 127, which is the second row.
                 MsgPatchCustomSize(3) = 2 : MsgPatchCustomData(3, 0) = &HC0 : MsgPatchCustomData(3, 1) = 5
                 MsgEffectSize(1, 1) = 3 : MsgEffectData(1, 1, 0) = &HB1 : MsgEffectData(1, 1, 1) = 80 : MsgEffectData(1, 1, 2) = 127
                 ' Stepper 0 (Volume) sends custom messages over 4 steps; step 2 has one.
                 DataStepper(17) = DataStepper(17) Or dsStepFlagIsMsg
                 DataStepper(31) = 4
                 ' C2 10 is a program change on channel 3 with value 16. It sits at step index 1,
                 ' which the browser names "Volume Step 2", and StepRow later reads the same index
                 ' 1 from the stepper message list.
                 MsgStepCustomSize(1, 0) = 2 : MsgStepCustomData(1, 0, 0) = &HC2 : MsgStepCustomData(1, 0, 1) = 16
                 MsgShowing(MsgListType.Patch, 0, 1) = 77
                 ' The handler is registered before the menu click below, because that click opens
                 ' the browser. It reads the rows first, then presses Go To, which sets the return
                 ' values asserted after OnUi.
                 WhenShown(Of frmBrowse)(Sub(b)
                                             Listed = Rows(b.lvwMessages)
                                             PickRow(b, b.lvwMessages, "Volume Step 2")
                                         End Sub)
                 f.mnuToolsBrowser.PerformClick()
                 ' Read after PerformClick returns, once the main window has acted on the
                 ' browser's Go To.
                 StepRow = f.lstStepperMsgIndex.SelectedIndex
             End Sub)
        Assert.Equal(New String() {"A3 Patch A3 | PROGRAM CHANGE  Channel:1  Value:5",
                                   "Delay On | CONTROL CHANGE  Channel:2  Number:80  Value:127",
                                   "Volume Step 2 | PROGRAM CHANGE  Channel:3  Value:16"}, Listed)
        ' The main window's table of shown message rows is left as it was.
        Assert.Equal(CByte(77), MsgShowing(MsgListType.Patch, 0, 1))
        ' Stepper 0 gives return index 0. The step index 1 is passed on through
        ' frmBrowse_MsgGoToStepCustom, and it matches the row the main window selects.
        Assert.Equal(frmMain_MainTabs.Steppers, frmBrowse_ReturnTab)
        Assert.Equal(0, frmBrowse_ReturnIndex)
        Assert.Equal(CByte(1), frmBrowse_MsgGoToStepCustom)
        Assert.Equal(1, StepRow)
    End Sub

    <Fact>
    Sub Overrides_ShowsThePatchsSetAndGoesToItsLayoutPage()
        Dim Listed As String() = Nothing
        OnUi(Sub()
                 Dim f = MainForm()
                 CallPrivate(f, "NewFile")
                 ' Set 1: one switch block; set 2: a switch with A and B, and pedal 1 (page nibble 8).
                 DataOverride = New Byte() {2, 1, 2,
                     &H40, 3 Or &H40, 6, 1, 255,
                     &H42, 5 Or &H40 Or &H80, &H71, 3, 1,
                     &H48, 0 Or &H40, &HF, 0, 255}
                 ' Patch records are 28 bytes apart, starting at offset 30. All DataBank(0) * 10
                 ' records get 255 there and only patch 12 gets 1, so only patch 12 appears in the
                 ' rows, where its 1 shows as "Set 2".
                 For p As Integer = 0 To DataBank(0) * 10 - 1 : DataPatch(30 + p * 28) = 255 : Next
                 DataPatch(30 + 12 * 28) = 1
                 ' Patch 12 is bank index 1, patch 2 within that bank, which the rows name "Patch
                 ' B2". The info label's click handler at the end opens the browser for this
                 ' patch.
                 PatchIndexNow = 12
                 WhenShown(Of frmBrowse)(Sub(b)
                                             Listed = Rows(b.lvwOverrideFsw)
                                             ' The third row, the pedal, is chosen and Go To is
                                             ' pressed. That leads to the Layout tab and leaves
                                             ' OvrIndexNow at 1, the zero-based index of Set 2.
                                             b.tabBrowse.SelectedTab = b.tabOverrideFsw
                                             b.lvwOverrideFsw.Items(2).Selected = True
                                             ClickButton(b, "Go To")
                                         End Sub)
                 CallPrivate(f, "labOvrInfo_Click", f.labHasOverrides, EventArgs.Empty)
             End Sub)
        Assert.Equal(New String() {"Set 2 | Patch B2 | Patch B2",
                                   "Set 2 | TB-12 Page 3 Switch 5 | A: Patch 3    B: Scene Down",
                                   "Set 2 | TB-12 Pedal 1 | A: Volume"}, Listed)
        Assert.Equal(frmMain_MainTabs.Layout, frmBrowse_ReturnTab)
        Assert.Equal(&H148, frmBrowse_ReturnIndex)
        Assert.Equal(1, OvrIndexNow)
    End Sub

    <Fact>
    Sub FxAbbrevs_GroupSlotGoesNowhereEffectSlotGoesToTheEffect()
        Dim Listed As String() = Nothing, GroupGoTo As Boolean
        OnUi(Sub()
                 Dim f = MainForm()
                 CallPrivate(f, "NewFile")
                 ' Slots 91 to 106 are the 16 character slots listed ahead of the effects, which
                 ' is why the effect rows start at Listed(16). Slot 97 appears as row 6 and slot
                 ' 98 as row 7.
                 For k As Integer = 91 To 106 : DataGlobal(k) = 255 : Next
                 DataGlobal(97) = 129 : DataGlobal(98) = 1
                 WhenShown(Of frmBrowse)(Sub(b)
                                             Listed = Rows(b.lvwFxAbbrevs)
                                             ' Row 6 holds a group. Selecting it first checks that
                                             ' Go To is disabled for a group, before the Delay row
                                             ' in row 7 is picked and Go To pressed.
                                             b.lvwFxAbbrevs.Items(6).Selected = True
                                             GroupGoTo = b.butGoTo.Enabled
                                             PickRow(b, b.lvwFxAbbrevs, "Top row, char 16")
                                         End Sub)
                 f.mnuEffectAbbrevBrowser.PerformClick()
             End Sub)
        Assert.Equal("Top row, char 15 | A | Group A", Listed(6))
        Assert.Equal("Top row, char 16 | D | Delay", Listed(7))
        Assert.Equal("Bottom row, char 9 |  | (empty)", Listed(8))
        ' After the 16 slots comes one row per effect, each with its abbreviation.
        Assert.Equal(New String() {"Effect | * | Tap", "Effect | D | Delay", "Effect | O | Overdrive"}, Listed.Skip(16).ToArray)
        Assert.False(GroupGoTo)
        Assert.Equal(frmMain_MainTabs.Effects, frmBrowse_ReturnTab)
        ' Delay is effect 1, so it is the return index.
        Assert.Equal(1, frmBrowse_ReturnIndex)
    End Sub

    <Fact>
    Sub FxGroups_OneGroupFromFrmAbbrevIsBrowseOnly()
        Dim Listed As String() = Nothing, GoToShown As Boolean, StillOpen As Boolean
        OnUi(Sub()
                 Dim f = MainForm()
                 CallPrivate(f, "NewFile")
                 ' Effect records are 32 bytes apart, with this field at offset 22. Effects 0 and
                 ' 2 get 1 and effect 1 gets 2, so group 1 lists Tap and Overdrive.
                 DataEffect(22) = 1 : DataEffect(22 + 32) = 2 : DataEffect(22 + 64) = 1
                 DataGlobal(110) = 3
                 ' Set to NoChange beforehand, so the last assertion shows that choosing a row
                 ' here never touches the return tab.
                 frmBrowse_ReturnTab = frmMain_MainTabs.NoChange
                 WhenShown(Of frmBrowse)(Sub(b)
                                             Listed = Rows(b.lvwFxGroups)
                                             GoToShown = b.butGoTo.Visible
                                             ' ChooseRow leaves the browser open. Close must then
                                             ' be pressed so that ShowFxGroupInfo returns.
                                             b.ChooseRow(b.lvwFxGroups.Items(0))
                                             StillOpen = b.Visible
                                             ClickButton(b, "Close")
                                         End Sub)
                 ' Opens the browser on group 1 alone, with the Go To button hidden.
                 ShowFxGroupInfo(1, False)
             End Sub)
        Assert.Equal(New String() {"Group A | Yellow | Tap", "Group A | Yellow | Overdrive"}, Listed)
        Assert.False(GoToShown)
        Assert.True(StillOpen)
        Assert.Equal(frmMain_MainTabs.NoChange, frmBrowse_ReturnTab)
    End Sub

    <Fact>
    Sub MidiCc_ListsUsesInNumberOrderAndStepperReturnHasNoStep()
        Dim Listed As String() = Nothing
        OnUi(Sub()
                 Dim f = MainForm()
                 CallPrivate(f, "NewFile")
                 ' Delay's On message is a bank select (CC 0), which is not listed.
                 MsgEffectSize(1, 1) = 3 : MsgEffectData(1, 1, 0) = &HB0 : MsgEffectData(1, 1, 1) = 0 : MsgEffectData(1, 1, 2) = 5
                 ' Pre-set to 5, so the last assertion shows that Go To on a stepper row resets it
                 ' to 255, meaning no step.
                 frmBrowse_MsgGoToStepCustom = 5
                 WhenShown(Of frmBrowse)(Sub(b)
                                             Listed = Rows(b.lvwMidiCc)
                                             b.tabBrowse.SelectedTab = b.tabMidiCc
                                             ' Items(1) is "7 | 1 | Stepper | Volume", stepper 0,
                                             ' hence the Steppers tab and return index 0.
                                             b.lvwMidiCc.Items(1).Selected = True
                                             ClickButton(b, "Go To")
                                         End Sub)
                 f.mnuToolsBrowser.PerformClick()
             End Sub)
        ' Rows come in controller-number order. Delay is missing because its On message was
        ' changed to controller 0.
        Assert.Equal(New String() {"4 | 1 | Pedal Controller | Wah",
                                   "7 | 1 | Stepper | Volume",
                                   "7 | 1 | Pedal Controller | Volume",
                                   "14 | 1 | Effect | Tap",
                                   "34 | 1 | Stepper | Scene",
                                   "49 | 1 | Effect | Overdrive"}, Listed)
        Assert.Equal(frmMain_MainTabs.Steppers, frmBrowse_ReturnTab)
        Assert.Equal(0, frmBrowse_ReturnIndex)
        Assert.Equal(CByte(255), frmBrowse_MsgGoToStepCustom)
    End Sub

End Class
