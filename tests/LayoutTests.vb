''' <summary>
''' The Layout tab: pages, footswitch and pedal menus, the controller model, clearing, copying and
''' ordering pages, and override sets, each through the main window's own handlers.
''' </summary>
Public Class LayoutTests

    ''' <summary>A new file shown on the TB-12 (switches 1-12 under labels 01-12), page 1.</summary>
    Private Shared Function NewTb12() As frmMain
        Dim f = MainForm()
        CallPrivate(f, "NewFile")
        f.tabMain.SelectedIndex = 0
        f.cmbModel.SelectedIndex = TbModel.TB12
        f.tabFswPages.SelectedIndex = 0
        Return f
    End Function

    ''' <summary>Clicks the patch cell (bank * 10 + patch) in frmBankPatch.</summary>
    Private Shared Sub ClickPatch(b As frmBankPatch, ind As Integer)
        ' Cells are matched by their Tag text, so index 12 finds the label tagged "12", which is
        ' bank B, patch 2 by bank * 10 + patch. First throws if no cell carries that tag, so the
        ' test fails at once.
        Dim lab = b.Controls.OfType(Of Label).First(Function(l) CStr(l.Tag) = ind.ToString)
        CallPrivate(b, "MyLabel_MouseClick", lab, EventArgs.Empty)
    End Sub

    ''' <summary>Opens a switch's main menu as a click on its label does, picks an item, closes the menu.</summary>
    Private Shared Sub MenuA(f As frmMain, lab As Label, item As ToolStripMenuItem)
        ' The label's click handler runs first, so the form knows which switch the menu belongs to
        ' before the item's handler assigns anything. The menu is closed afterwards so the next
        ' call opens it afresh.
        CallPrivate(f, "labFswA_Click", lab, EventArgs.Empty)
        item.PerformClick()
        f.mnuFswA.Close()
    End Sub

    ''' <summary>
    ''' Reads the three bytes of one switch's slot in DataFsw for the TB-12. The page is zero-based:
    ''' Fsw(3, 1) is switch 3 on the second page tab.
    ''' </summary>
    Private Shared Function Fsw(sw As Byte, Optional page As Byte = 0) As Byte()
        Dim a = GetFswBaseAddress(TbModel.TB12, page, sw)
        Return New Byte() {DataFsw(a), DataFsw(a + 1), DataFsw(a + 2)}
    End Function

    ''' <summary>The override bytes in use: counts, then the 5-byte blocks of each set.</summary>
    Private Shared Function Ovr() As Byte()
        ' Worked example: {1, 3, ...} gives n = 1 + 1 = 2 for the set count and the one per-set
        ' count, then 2 + 3 * 5 = 17, the whole table used in the Clear test. Bytes past n are
        ' never compared.
        Dim n = 1 + DataOverride(0)
        ' Each set g from 1 to the set count adds its block count times 5. With a set count of 0
        ' the loop does not run, and only the single count byte is returned.
        For g = 1 To DataOverride(0) : n += DataOverride(g) * 5 : Next
        Return DataOverride.Take(n).ToArray
    End Function

    ''' <summary>Page tabs, page name and page bank are stored per page and shown again.</summary>
    <Fact>
    Public Sub Page_NameAndBankFollowThePageChosen()
        OnUi(Sub()
                 Dim f = NewTb12()
                 ' Index 2 is the third page tab. Its name and bank are edited while it is current
                 ' and checked again after leaving and returning, so the values must come from
                 ' per-page storage.
                 f.tabFswPages.SelectedIndex = 2
                 f.txtPageName.Text = "Lead"
                 f.cmbPageBank.SelectedIndex = 2
                 f.tabFswPages.SelectedIndex = 0
                 ' Page 1 was never edited, so it still shows its default name and bank index 0.
                 Assert.Equal("Page 1", f.txtPageName.Text)
                 Assert.Equal(0, f.cmbPageBank.SelectedIndex)
                 f.tabFswPages.SelectedIndex = 2

                 Assert.Equal(CByte(2), PageIndexNow)
                 Assert.Equal("Lead", f.txtPageName.Text)
                 Assert.Equal(2, f.cmbPageBank.SelectedIndex)
                 Assert.Equal("Lead", GetName(SettingsType.Footswitches, 2))
                 ' Bank index 2 is stored as 1, one less than the combo index. Index 0 is stored
                 ' as 255, as the next assert checks.
                 Assert.Equal(CByte(1), DataFsw(dfPageBankTB12 + 2))
                 f.cmbPageBank.SelectedIndex = 0
                 Assert.Equal(CByte(255), DataFsw(dfPageBankTB12 + 2))
             End Sub)
    End Sub

    ''' <summary>A switch gets patch 4, then bank/patch B2 with bank change, then Show settings opens that patch.</summary>
    <Fact>
    Public Sub FswMain_PatchThenBankPatchThenShowSettings()
        OnUi(Sub()
                 Dim f = NewTb12()
                 ' Choosing Patch 4 writes {1, 4, 255}, with the patch number in the second byte
                 ' and 255 left in the third.
                 MenuA(f, f.labFsw03a, f.mnuFswPatch4)
                 Assert.Equal(New Byte() {1, 4, 255}, Fsw(3))
                 Assert.Equal("Patch 4", f.labFsw03a.Text)
                 ' Reopening the menu checks that the current assignment is shown as a check mark.
                 ' The menu is then closed without choosing anything.
                 CallPrivate(f, "labFswA_Click", f.labFsw03a, EventArgs.Empty)
                 Assert.True(f.mnuFswPatch4.Checked)
                 f.mnuFswA.Close()

                 Dim Title As String = ""
                 ' The callback is registered before the menu click below because the dialog is
                 ' shown from inside that click. It ticks the bank-change box and then clicks cell
                 ' 12.
                 WhenShown(Of frmBankPatch)(Sub(b)
                                                Title = b.Text
                                                b.chkSetBank.Checked = True
                                                ClickPatch(b, 12)
                                            End Sub)
                 MenuA(f, f.labFsw03a, f.mnuFswPatchBankPatch)
                 Assert.Equal("Click MFC patch", Title)
                 ' Cell 12 is stored directly as the data byte. With the bank-change box ticked,
                 ' the action becomes PatchBankChange and the label gains a trailing asterisk.
                 Assert.Equal(New Byte() {FswAction.PatchBankChange, 12, 255}, Fsw(3))
                 Assert.Equal("Patch B2*", f.labFsw03a.Text)

                 ' Show settings jumps to the Patches tab and selects the stored patch: 12 = 1 *
                 ' 10 + 2 gives bank list index 1 and patch list index 2.
                 MenuA(f, f.labFsw03a, f.mnuFswView)
                 Assert.Same(f.tabPatches, f.tabMain.SelectedTab)
                 Assert.Equal(1, f.lstPatchBank.SelectedIndex)
                 Assert.Equal(2, f.lstPatchNumber.SelectedIndex)
             End Sub)
    End Sub

    ''' <summary>The page LED is offered only on a page-type switch and goes when the switch becomes a direct bank; None clears main and hold.</summary>
    <Fact>
    Public Sub FswMain_PageLedNeedsAPageSwitchAndNoneClearsBothHalves()
        OnUi(Sub()
                 Dim f = NewTb12()
                 ' These are page 1's LED bytes. The first holds the number of the switch that
                 ' owns the LED, as switch 5 does below, and the second holds its colour.
                 Dim led = GetPageLedBaseAddress(TbModel.TB12, 0)
                 ' Bank A is a direct bank, so reopening the menu must show the page LED item
                 ' disabled.
                 MenuA(f, f.labFsw05a, f.mnuFswBankA)
                 CallPrivate(f, "labFswA_Click", f.labFsw05a, EventArgs.Empty)
                 Assert.False(f.mnuFswPageLed.Enabled)
                 f.mnuFswA.Close()

                 MenuA(f, f.labFsw05a, f.mnuFswPageUp)
                 MenuA(f, f.labFsw05a, f.mnuFswPageLedGreen)
                 MenuA(f, f.labFsw05a, f.mnuFswPageLedFlash)
                 ' Flash adds &H80 to the colour byte on top of Green, and the first byte records
                 ' switch 5.
                 Assert.Equal(New Byte() {5, LedColour.Green Or &H80}, New Byte() {DataFsw(led), DataFsw(led + 1)})
                 CallPrivate(f, "labFswA_Click", f.labFsw05a, EventArgs.Empty)
                 Assert.True(f.mnuFswPageLed.Enabled)
                 Assert.True(f.mnuFswPageLedGreen.Checked)
                 Assert.False(f.mnuFswPageLedBlue.Visible)
                 f.mnuFswA.Close()

                 ' Turning the switch into a direct bank drops its page LED, so the owner byte
                 ' becomes 0.
                 MenuA(f, f.labFsw05a, f.mnuFswBankB)
                 Assert.Equal(CByte(0), DataFsw(led))
                 ' A hold is set first so that None can be seen resetting both halves, giving {0,
                 ' 255, 255}.
                 AssignHold(f, 5, FswAction.BankFunction, 26)
                 MenuA(f, f.labFsw05a, f.mnuFswNone)
                 Assert.Equal(New Byte() {0, 255, 255}, Fsw(5))
             End Sub)
    End Sub

    ''' <summary>Taking the page LED off marks the settings as changed.</summary>
    <Fact>
    Public Sub PageLedNone_IsAnEditToSave()
        OnUi(Sub()
                 Dim f = NewTb12()
                 MenuA(f, f.labFsw05a, f.mnuFswPageUp)
                 MenuA(f, f.labFsw05a, f.mnuFswPageLedRed)
                 ' A file name in the temp folder gives FileSave a target. The save must succeed
                 ' and clear the dirty flag, so the flag seen after the LED is removed can only
                 ' come from that edit.
                 strFileNameNow = Path.Combine(TempDir(), "led.tb2")
                 Assert.True(CBool(CallPrivate(f, "FileSave", False)))
                 Assert.False(DirtyFlags.Settings)
                 MenuA(f, f.labFsw05a, f.mnuFswPageLedNone)
                 Assert.Equal(CByte(0), DataFsw(GetPageLedBaseAddress(TbModel.TB12, 0)))
                 Assert.True(DirtyFlags.Settings)
             End Sub)
    End Sub

    ''' <summary>
    ''' Sets the switch the form treats as last clicked, then assigns directly. It differs from
    ''' AssignHold only in the fourth argument, True here and False there.
    ''' </summary>
    Private Shared Sub AssignMain(f As frmMain, sw As Byte, a As FswAction, d As Byte)
        SetPrivate(f, "LastClickedFswIndex", sw)
        CallPrivate(f, "AssignFsw", sw, CByte(a), d, True, True)
    End Sub

    ''' <summary>
    ''' Same as AssignMain, except that False in the fourth argument writes the hold half.
    ''' </summary>
    Private Shared Sub AssignHold(f As frmMain, sw As Byte, a As FswAction, d As Byte)
        SetPrivate(f, "LastClickedFswIndex", sw)
        CallPrivate(f, "AssignFsw", sw, CByte(a), d, False, True)
    End Sub

    ''' <summary>A bank as hold of a patch switch asks or/and hold; "and" sets bit 7 and the B label.</summary>
    <Fact>
    Public Sub FswHold_BankAsksAndHoldThenLabelSaysAnd()
        OnUi(Sub()
                 Dim f = NewTb12()
                 MenuA(f, f.labFsw03a, f.mnuFswPatch1)
                 ' Set 1 overrides the hold with this very Bank B, set 2 the main function.
                 DataOverride = New Byte() {2, 1, 1, &H40, 3 Or &H80, &H50, 0, 1 Or &H80, &H40, 3 Or &H40, 1, 2, 0}
                 ' The frmFsw2 callback reads the info line and picks and-hold. Per Ovr's layout,
                 ' the table above holds 2 sets of 1 block each: 1 + 2 + 10 = 13 bytes.
                 Dim Info As String = ""
                 WhenShown(Of frmFsw2)(Sub(d)
                                           Info = d.labInfo1.Text
                                           d.optAndHold.PerformClick()
                                       End Sub)
                 CallPrivate(f, "labFswB_Click", f.labFsw03b, EventArgs.Empty)
                 f.mnuBank2ndB.PerformClick()
                 f.mnuFswB.Close()

                 ' The info line names both the current main function and the hold being chosen.
                 Assert.Equal("Main function is Patch 1,  hold function is Bank B", Info)
                 ' And-hold sets bit 7 on the third byte (1 Or &H80), and the label shows the
                 ' "and" prefix.
                 Assert.Equal(New Byte() {&H51, 1, 1 Or &H80}, Fsw(3))
                 Assert.Equal("and Bank B", f.labFsw03b.Text)
                 Assert.True(f.labAndHold.Visible)
                 ' Set 1 now has 0 blocks and set 2 keeps its 1, so Ovr returns 1 + 2 + 5 = 8
                 ' bytes. Set 1's hold override, now equal to the default, was dropped, while set
                 ' 2's main override stays.
                 Assert.Equal(New Byte() {2, 0, 1, &H40, 3 Or &H40, 1, 2, 0}, Ovr())
             End Sub)
    End Sub

    ''' <summary>The hold stepper-up and hold effect pickers open on the current hold item.</summary>
    <Fact>
    Public Sub FswHold_PickersPreselectTheCurrentHold()
        OnUi(Sub()
                 Dim f = NewTb12()
                 Dim Shown As New List(Of Object)
                 ' Main and hold are both stepper-up, with data 0 and 1, so the hold picker must
                 ' open on the hold's data and not on the main's.
                 AssignMain(f, 3, FswAction.StepperUp, 0)
                 AssignHold(f, 3, FswAction.StepperUp, 1)
                 WhenShown(Of frmPicker)(Sub(p)
                                             Shown.Add(p.lstPicker.SelectedItem)
                                             ' Cancel is clicked so the picker changes nothing;
                                             ' the last assert checks that the bytes are
                                             ' unchanged.
                                             ClickButton(p, "Cancel")
                                         End Sub)
                 ' The hold stepper-up item opens frmPicker, and the callback records which item
                 ' is preselected.
                 f.mnuFswStepper2ndUp.PerformClick()
                 AssignMain(f, 3, FswAction.Effect, 1)
                 AssignHold(f, 3, FswAction.Effect, 2)
                 WhenShown(Of frmPicker)(Sub(p)
                                             Shown.Add(p.lstPicker.SelectedItem)
                                             ClickButton(p, "Cancel")
                                         End Sub)
                 f.mnuFswEffect2nd.PerformClick()

                 ' There is one entry per picker, in the order they opened. Both come from the
                 ' hold data (1 and 2), not from the main data.
                 Assert.Equal(New Object() {"Scene", "Overdrive"}, Shown.ToArray)
                 ' Both pickers were cancelled, so the switch keeps main data 1 and hold data 2 as
                 ' set by AssignMain and AssignHold.
                 Assert.Equal(New Byte() {&H66, 1, 2}, Fsw(3))
             End Sub)
    End Sub

    ''' <summary>A bank hold on a bank switch is or-hold without asking; hold None keeps the main function.</summary>
    <Fact>
    Public Sub FswHold_ForcedOrHoldAsksNothingAndNoneClearsOnlyHold()
        OnUi(Sub()
                 Dim f = NewTb12()
                 ' No frmFsw2 callback is registered here. With a bank-type main function, the
                 ' Bank A hold is stored as or-hold without any dialog.
                 MenuA(f, f.labFsw03a, f.mnuFswBankUp)
                 CallPrivate(f, "labFswB_Click", f.labFsw03b, EventArgs.Empty)
                 f.mnuBank2ndA.PerformClick()
                 f.mnuFswB.Close()
                 Assert.Equal(New Byte() {&H55, 26, 0}, Fsw(3))
                 Assert.Equal("or Bank A", f.labFsw03b.Text)

                 ' Reopening the hold menu shows Bank A checked, so the hold is read back from the
                 ' stored bytes.
                 CallPrivate(f, "labFswB_Click", f.labFsw03b, EventArgs.Empty)
                 Assert.True(f.mnuBank2ndA.Checked)
                 f.mnuFswNone2nd.PerformClick()
                 f.mnuFswB.Close()
                 ' Hold None puts 255 in the third byte and changes the first from &H55 to 5. The
                 ' main function's 26 stays in the second byte.
                 Assert.Equal(New Byte() {5, 26, 255}, Fsw(3))
             End Sub)
    End Sub

    ''' <summary>Controller pedal A and B through the picker, B as dual pedal; a BS-2 up switch gets a page.</summary>
    <Fact>
    Public Sub Pedals_ControllerDualPedalAndBs2Switch()
        OnUi(Sub()
                 Dim f = NewTb12()
                 ' This is pedal 1's base address. The byte after it holds side A and the next
                 ' byte side B, as the later asserts read p1 + 1 and p1 + 2.
                 Dim p1 = GetPedalBaseAddress(TbModel.TB12, 1)
                 ' The first picker callback gives pedal A Volume and is used up by the first
                 ' pedal click below.
                 WhenShown(Of frmPicker)(Sub(p)
                                             p.lstPicker.SelectedItem = "Volume"
                                             ClickButton(p, "OK")
                                         End Sub)
                 CallPrivate(f, "labLayoutPedal_Click", f.labPedal1a, EventArgs.Empty)
                 Dim Info As String = ""
                 ' Both callbacks are registered before pedal B is clicked. The picker appears
                 ' first, then frmPedal2 asks how to combine it with pedal A.
                 WhenShown(Of frmPicker)(Sub(p)
                                             p.lstPicker.SelectedItem = "Wah"
                                             ClickButton(p, "OK")
                                         End Sub)
                 WhenShown(Of frmPedal2)(Sub(d)
                                             Info = d.labInfo1.Text
                                             d.optPedalDual.PerformClick()
                                         End Sub)
                 CallPrivate(f, "labLayoutPedal_Click", f.labPedal1b, EventArgs.Empty)

                 Assert.Equal("Pedal A is Volume,  Pedal B is Wah", Info)
                 ' Volume is stored as 0, and Wah as 1 with bit 7 set by the dual option.
                 Assert.Equal(New Byte() {0, 1 Or &H80}, New Byte() {DataFsw(p1 + 1), DataFsw(p1 + 2)})
                 Assert.Equal("+ Wah", f.labPedal1b.Text)
                 Assert.True(f.labPedalDual.Visible)

                 ' A model's pedal type lives in DataGlobal at 52 + model * 6. ShowLayoutTab then
                 ' rebuilds the tab, so pedal 2's label opens the switch menu as a BS-2 up switch.
                 DataGlobal(52 + TbModel.TB12 * 6) = PedalTypeEnum.BS2
                 CallPrivate(f, "ShowLayoutTab")
                 CallPrivate(f, "labLayoutPedal_Click", f.labPedal2a, EventArgs.Empty)
                 Dim Title = f.mnuTitleA.Text
                 f.mnuFswPage3.PerformClick()
                 f.mnuFswA.Close()
                 Dim p2 = GetPedalBaseAddress(TbModel.TB12, 2)
                 Assert.Equal("BS-2 UP FOOTSWITCH", Title)
                 ' Page 3 is stored zero-based as 2, in the same three-byte form as a switch's
                 ' page action with first byte 9.
                 Assert.Equal(New Byte() {9, 2, 255}, New Byte() {DataFsw(p2), DataFsw(p2 + 1), DataFsw(p2 + 2)})
             End Sub)
    End Sub

    ''' <summary>Setting a pedal default equal to an override removes that override.</summary>
    <Fact>
    Public Sub Pedals_DefaultEqualToAnOverrideDropsTheOverride()
        OnUi(Sub()
                 Dim f = NewTb12()
                 ' FirstSet opens the overrides view on a set for A5. The loop picks Wah first as
                 ' an override and then as the default, so the default arrives while the override
                 ' still exists.
                 FirstSet(f)
                 For Each bDefault In {False, True}
                     f.optFswDefault.Checked = bDefault
                     WhenShown(Of frmPicker)(Sub(p)
                                                 p.lstPicker.SelectedItem = "Wah"
                                                 ClickButton(p, "OK")
                                             End Sub)
                     CallPrivate(f, "labLayoutPedal_Click", f.labPedal1a, EventArgs.Empty)
                     ' After the override pass, the set holds one pedal block: 1 + 1 + 5 = 7
                     ' bytes.
                     If Not bDefault Then Assert.Equal(New Byte() {1, 1, &H48, 1 Or &H40, &HF, 1, 255}, Ovr())
                 Next
                 ' The default pass stores Wah as 1 on side A. The matching override is removed,
                 ' but the set itself stays, leaving counts {1, 0}.
                 Assert.Equal(CByte(1), DataFsw(GetPedalBaseAddress(TbModel.TB12, 1) + 1))
                 Assert.Equal(New Byte() {1, 0}, Ovr())
             End Sub)
    End Sub

    ''' <summary>The Tools menu and the model picture popup switch the model, menus and switches shown.</summary>
    <Fact>
    Public Sub Model_ToolsMenuAndPopupSwitchTheLayout()
        OnUi(Sub()
                 Dim f = NewTb12()
                 f.tabFswPages.SelectedIndex = 3
                 f.mnuToolsModelTB8.PerformClick()
                 Assert.Equal(CByte(TbModel.TB8), ModelIndexNow)
                 Assert.Equal(2, f.cmbModel.SelectedIndex)
                 ' Changing the model returns to page tab 0 even though the fourth page was
                 ' selected. The combo (index 2 for TB-8), the popup check and the model label all
                 ' follow.
                 Assert.Equal(0, f.tabFswPages.SelectedIndex)
                 Assert.True(f.mnuPopupModelTB8.Checked)
                 Assert.Equal("TB-8", f.labTbModel.Text)
                 ' On TB-8 the switch 1 label is hidden; it shows again once TB-11P is chosen from
                 ' the popup.
                 Assert.False(f.labFsw01a.Visible)

                 ' The model label's click opens the popup model menu. Its items change the model
                 ' and keep the Tools check marks in step.
                 CallPrivate(f, "LabTbModel_Click", f.labTbModel, EventArgs.Empty)
                 Assert.True(f.mnuTbModels.Visible)
                 f.mnuPopupModelTB11P.PerformClick()
                 f.mnuTbModels.Close()
                 Assert.Equal(CByte(TbModel.TB11P), ModelIndexNow)
                 Assert.True(f.mnuToolsModelTB11P.Checked)
                 Assert.False(f.mnuToolsModelTB8.Checked)
                 Assert.True(f.labFsw01a.Visible)
             End Sub)
    End Sub

    ''' <summary>Clear page: No keeps all; Yes clears switches, page LED and only this page's overrides.</summary>
    <Fact>
    Public Sub Clear_NoKeepsYesClearsSwitchesLedAndThisPagesOverrides()
        OnUi(Sub()
                 Dim f = NewTb12()
                 MenuA(f, f.labFsw02a, f.mnuFswPageDown)
                 MenuA(f, f.labFsw02a, f.mnuFswPageLedRed)
                 ' One set with three blocks: 1 + 1 + 15 = 17 bytes. Two blocks start with &H40
                 ' and one with &H41.
                 DataOverride = New Byte() {1, 3, &H40, 2 Or &H40, 5, 3, 0, &H41, 4 Or &H40, 5, 1, 0, &H40, 12 Or &H40, 5, 2, 0}
                 ' EnableFswClear is called so the Clear button reflects the switches and
                 ' overrides now in place.
                 CallPrivate(f, "EnableFswClear")
                 Assert.True(f.butLayoutClear.Enabled)
                 ' Answering No must leave the switch's page-down action untouched.
                 WhenShown(Of frmMsgBox)(Sub(m) ClickButton(m, "No"))
                 f.butLayoutClear.PerformClick()
                 Assert.Equal(New Byte() {9, 8, 255}, Fsw(2))

                 WhenShown(Of frmMsgBox)(Sub(m) ClickButton(m, "Yes"))
                 ' The Clear menu item leads to the same confirmation as the button, and its text
                 ' names the model.
                 f.mnuLayoutClear.PerformClick()
                 Assert.StartsWith("Clear all TB-12 default", modMsgBox.CustomMsgBox.Message)
                 Assert.Equal(New Byte() {0, 0, 255}, Fsw(2))
                 Assert.Equal(CByte(0), DataFsw(GetPageLedBaseAddress(TbModel.TB12, 0)))
                 ' Only the block starting &H41 survives, so the block count drops from 3 to 1.
                 Assert.Equal(New Byte() {1, 1, &H41, 4 Or &H40, 5, 1, 0}, Ovr())
                 ' With nothing left to clear on the page, the button is disabled again.
                 Assert.False(f.butLayoutClear.Enabled)
             End Sub)
    End Sub

    ''' <summary>Copy page: the ticked switches come with the page LED and their overrides; others stay.</summary>
    <Fact>
    Public Sub Copy_ChosenSwitchesWithLedAndOverridesFromAnotherPage()
        OnUi(Sub()
                 Dim f = NewTb12()
                 ' Naming page 3 lets the test check how the copy dialog lists page names.
                 f.tabFswPages.SelectedIndex = 2
                 f.txtPageName.Text = "Lead"
                 f.tabFswPages.SelectedIndex = 0
                 MenuA(f, f.labFsw03a, f.mnuFswPatch4)
                 MenuA(f, f.labFsw04a, f.mnuFswPageUp)
                 MenuA(f, f.labFsw04a, f.mnuFswPageLedYellow)
                 MenuA(f, f.labFsw05a, f.mnuFswPatch5)
                 DataOverride = New Byte() {1, 1, &H40, 4 Or &H40, 5, 2, 0}
                 ' The copy goes into the second page tab; the dialog offers the other pages as
                 ' sources.
                 f.tabFswPages.SelectedIndex = 1
                 Dim Pages As String() = Nothing
                 WhenShown(Of frmLayoutCopy)(Sub(c)
                                                 ' The callback records the source list, copies from
                                                 ' its first entry (page 1) and ticks only switches 3
                                                 ' and 4.
                                                 Pages = c.cmbPageName.Items.Cast(Of String).ToArray
                                                 c.cmbPageName.SelectedIndex = 0
                                                 c.chkFsw03.Checked = True
                                                 c.chkFsw04.Checked = True
                                                 ClickButton(c, "Copy")
                                             End Sub)
                 f.butLayoutCopy.PerformClick()

                 ' Seven entries with page 3 at index 1 show that the list leaves out the target
                 ' page and appends names as "Page N - name".
                 Assert.Equal("Page 3 - Lead", Pages(1))
                 Assert.Equal(7, Pages.Length)
                 Assert.Equal(New Byte() {1, 4, 255}, Fsw(3, 1))
                 ' Switch 4 keeps its page-up action. Switch 5 was not ticked, so it keeps the
                 ' all-zero bytes of an untouched page rather than Patch 5.
                 Assert.Equal(New Byte() {9, 9, 255}, Fsw(4, 1))
                 Assert.Equal(New Byte() {0, 0, 0}, Fsw(5, 1))
                 Dim led = GetPageLedBaseAddress(TbModel.TB12, 1)
                 ' The LED comes along because its owner, switch 4, was ticked; its colour has no
                 ' flash bit.
                 Assert.Equal(New Byte() {4, LedColour.Yellow}, New Byte() {DataFsw(led), DataFsw(led + 1)})
                 ' The copy adds a second block starting &H41 beside the original, so the block
                 ' count is 2 and Ovr returns 12 bytes.
                 Assert.Equal(New Byte() {1, 2, &H40, 4 Or &H40, 5, 2, 0, &H41, 4 Or &H40, 5, 2, 0}, Ovr())
                 ' The window is still on the target page, so switch 3's label already shows the
                 ' copied patch.
                 Assert.Equal("Patch 4", f.labFsw03a.Text)
             End Sub)
    End Sub

    ''' <summary>Moving page 1 down moves its switches and name and renumbers page references.</summary>
    <Fact>
    Public Sub PageOrder_MovesPagesNamesAndPageReferences()
        OnUi(Sub()
                 Dim f = NewTb12()
                 f.txtPageName.Text = "Intro"
                 MenuA(f, f.labFsw03a, f.mnuFswPatch4)
                 ' This switch refers to the first page, stored as 0, which the reorder must
                 ' renumber.
                 MenuA(f, f.labFsw04a, f.mnuFswPage1)
                 WhenShown(Of frmItemOrder)(Sub(o)
                                                ' One click of Down moves page 1 one place down
                                                ' before OK applies the new order.
                                                o.butDown.PerformClick()
                                                ClickButton(o, "OK")
                                            End Sub)
                 f.mnuLayoutPageOrder.PerformClick()

                 ' The names move with the pages, so the default name takes the first slot and
                 ' "Intro" the second.
                 Assert.Equal("Page 1", GetName(SettingsType.Footswitches, 0))
                 Assert.Equal("Intro", GetName(SettingsType.Footswitches, 1))
                 Assert.Equal(New Byte() {0, 0, 0}, Fsw(3, 0))
                 Assert.Equal(New Byte() {1, 4, 255}, Fsw(3, 1))
                 ' The switches move with their page, and the reference to the moved page now
                 ' reads 1.
                 Assert.Equal(New Byte() {9, 1, 255}, Fsw(4, 1))
             End Sub)
    End Sub

    ''' <summary>Page order renumbers a BS-2 switch's page and writes nothing into page names.</summary>
    <Fact>
    Public Sub PageOrder_RenumbersBs2PedalPagesAndLeavesPageNamesOfOtherModels()
        OnUi(Sub()
                 Dim f = NewTb12()
                 DataGlobal(52 + TbModel.TB12 * 6) = PedalTypeEnum.BS2
                 CallPrivate(f, "ShowLayoutTab")
                 CallPrivate(f, "labLayoutPedal_Click", f.labPedal2a, EventArgs.Empty)
                 ' Page 2 is stored as 1 on the BS-2 switch. Moving page 1 down swaps it with page
                 ' 2, so the reference must become 0.
                 f.mnuFswPage2.PerformClick()
                 f.mnuFswA.Close()
                 ' Takes a snapshot of the first 16 bytes of DataFsw, which the reorder must leave
                 ' unchanged.
                 Dim NameBytes = DataFsw.Take(16).ToArray
                 WhenShown(Of frmItemOrder)(Sub(o)
                                                o.butDown.PerformClick()
                                                ClickButton(o, "OK")
                                            End Sub)
                 f.mnuLayoutPageOrder.PerformClick()

                 Assert.Equal(CByte(0), DataFsw(GetPedalBaseAddress(TbModel.TB12, 2) + 1))
                 Assert.Equal(NameBytes, DataFsw.Take(16).ToArray)
             End Sub)
    End Sub

    ''' <summary>
    ''' Override sets: new for patches, a switch override, prev/next, find, change patches, remove;
    ''' the next set keeps its override.
    ''' </summary>
    <Fact>
    Public Sub Overrides_NewAssignPrevNextFindChangeRemove()
        OnUi(Sub()
                 Dim f = NewTb12()
                 WhenShown(Of frmBankPatch)(Sub(b)
                                                ' The first set is created for cell 5 (bank A, patch
                                                ' 5) when the overrides option is ticked.
                                                ClickPatch(b, 5)
                                                ClickButton(b, "OK")
                                            End Sub)
                 f.optFswOverrides.Checked = True
                 Assert.Equal(0, OvrIndexNow)
                 ' DataPatch(30 + patch * 28) holds the patch's set index, and 255 means no set.
                 ' Patch 5 reads DataPatch(170) and patch 17 reads DataPatch(506).
                 Assert.Equal(CByte(0), DataPatch(30 + 5 * 28))
                 Assert.Equal(New Object() {"A5"}, f.lstOverridePatches.Items.Cast(Of Object).ToArray)

                 MenuA(f, f.labFsw03a, f.mnuFswBankB)
                 ' In the overrides view the menu writes a block into set 0 rather than the
                 ' default bytes, which stay {0, 0, 0}.
                 Assert.Equal(New Byte() {1, 1, &H40, 3 Or &H40, 5, 1, 0}, Ovr())
                 Assert.Equal(New Byte() {0, 0, 0}, Fsw(3))
                 Assert.Equal("1 override", f.labOvrInfo.Text)

                 WhenShown(Of frmBankPatch)(Sub(b)
                                                ClickPatch(b, 17)
                                                ClickButton(b, "OK")
                                            End Sub)
                 ' The new set is for cell 17 (bank B, patch 7). It becomes current with index 1
                 ' and starts empty, so switch 3 shows as unassigned.
                 f.butOverrideNew.PerformClick()
                 Assert.Equal(1, OvrIndexNow)
                 Assert.Equal(CByte(1), DataPatch(30 + 17 * 28))
                 Assert.Equal(UnassignName, f.labFsw03a.Text)
                 ' Switch 4 gets Bank A in set 1. Prev and Next then switch the labels between the
                 ' two sets.
                 MenuA(f, f.labFsw04a, f.mnuFswBankA)
                 f.butOverridePrev.PerformClick()
                 Assert.Equal(0, OvrIndexNow)
                 Assert.Equal("Bank B", f.labFsw03a.Text)
                 f.butOverrideNext.PerformClick()
                 Assert.Equal(1, OvrIndexNow)

                 ' Find needs only the cell click, with no OK, and jumps to the set that holds
                 ' patch 5.
                 WhenShown(Of frmBankPatch)(Sub(b) ClickPatch(b, 5))
                 f.butOverrideFindPatch.PerformClick()
                 Assert.Equal(0, OvrIndexNow)

                 ' Clicking cell 5 again takes patch 5 out of the set and clicking 6 adds it.
                 ' After OK, patch 5 reads 255 and patch 6 reads 0.
                 WhenShown(Of frmBankPatch)(Sub(b)
                                                ClickPatch(b, 5)
                                                ClickPatch(b, 6)
                                                ClickButton(b, "OK")
                                            End Sub)
                 f.butOverrideChange.PerformClick()
                 Assert.Equal(CByte(255), DataPatch(30 + 5 * 28))
                 Assert.Equal(CByte(0), DataPatch(30 + 6 * 28))

                 WhenShown(Of frmMsgBox)(Sub(m) ClickButton(m, "OK"))
                 ' Removing the current set 0 leaves only the former set 1 with its Bank A block
                 ' on switch 4. That set is renumbered to 0, so patch 17 now reads 0 and patch 6
                 ' reads 255.
                 f.butOverrideRemove.PerformClick()
                 Assert.Equal(New Byte() {1, 1, &H40, 4 Or &H40, 5, 0, 0}, Ovr())
                 Assert.Equal("Bank A", f.labFsw04a.Text)
                 Assert.Equal(CByte(255), DataPatch(30 + 6 * 28))
                 Assert.Equal(CByte(0), DataPatch(30 + 17 * 28))
                 Assert.Equal(0, OvrIndexNow)
                 Assert.True(f.optFswOverrides.Checked)
             End Sub)
    End Sub

    ''' <summary>Opens the overrides view with a first set for patch A5.</summary>
    Private Shared Sub FirstSet(f As frmMain)
        ' Registered before optFswOverrides is ticked, since ticking it with no sets asks for the
        ' first set's patches.
        WhenShown(Of frmBankPatch)(Sub(b)
                                       ClickPatch(b, 5)
                                       ClickButton(b, "OK")
                                   End Sub)
        f.optFswOverrides.Checked = True
    End Sub

    ''' <summary>Pedal overrides keep the action in their own half; a controller back at its default drops the block.</summary>
    <Fact>
    Public Sub Overrides_PedalsKeepTheirHalfAndDefaultAgainDropsTheBlock()
        OnUi(Sub()
                 Dim f = NewTb12()
                 ' Pedal type BS2 turns pedal 2 into a switch, so its B label opens the switch
                 ' menu with page items.
                 DataGlobal(52 + TbModel.TB12 * 6) = PedalTypeEnum.BS2
                 FirstSet(f)
                 CallPrivate(f, "labLayoutPedal_Click", f.labPedal2b, EventArgs.Empty)
                 f.mnuFswPage3.PerformClick()
                 f.mnuFswA.Close()
                 ' One block for pedal 2's B side holds page 3 as 2 in its last byte; the default
                 ' side keeps its own bytes.
                 Assert.Equal(New Byte() {1, 1, &H48, 2 Or &H80, &H90, 255, 2}, Ovr())
                 Assert.Equal("Page 3", f.labPedal2b.Text)

                 WhenShown(Of frmPicker)(Sub(p)
                                             p.lstPicker.SelectedItem = "Wah"
                                             ClickButton(p, "OK")
                                         End Sub)
                 CallPrivate(f, "labLayoutPedal_Click", f.labPedal1b, EventArgs.Empty)
                 ' Skip(7) passes the two count bytes and the first block, so the second block
                 ' (pedal 1's B side) is read. The default at pedal 1 + 2 stays 255.
                 Assert.Equal(New Byte() {&H48, 1 Or &H80, &HF0, 255, 1}, Ovr().Skip(7).ToArray)
                 Assert.Equal("Wah", f.labPedal1b.Text)
                 Assert.Equal(CByte(255), DataFsw(GetPedalBaseAddress(TbModel.TB12, 1) + 2))

                 WhenShown(Of frmPicker)(Sub(p)
                                             ' Entry 0 puts the controller back at its default, so
                                             ' its block goes and Ovr returns to 2 + 5 = 7 bytes.
                                             p.lstPicker.SelectedIndex = 0
                                             ClickButton(p, "OK")
                                         End Sub)
                 CallPrivate(f, "labLayoutPedal_Click", f.labPedal1b, EventArgs.Empty)
                 Assert.Equal(7, Ovr().Length)
             End Sub)
    End Sub

    ''' <summary>Removing a switch override in the menu keeps the hold override of that switch.</summary>
    <Fact>
    Public Sub Overrides_RemovingASwitchOverrideKeepsItsHold()
        OnUi(Sub()
                 Dim f = NewTb12()
                 ' The default main is Bank Up. The set then overrides it with Bank B and, through
                 ' the or-hold dialog, adds a Page 2 hold.
                 MenuA(f, f.labFsw03a, f.mnuFswBankUp)
                 FirstSet(f)
                 MenuA(f, f.labFsw03a, f.mnuFswBankB)
                 WhenShown(Of frmFsw2)(Sub(d) d.optOrHold.PerformClick())
                 CallPrivate(f, "labFswB_Click", f.labFsw03b, EventArgs.Empty)
                 f.mnuPage2nd2.PerformClick()
                 f.mnuFswB.Close()
                 ' Main and hold overrides share this one block for switch 3.
                 Assert.Equal(New Byte() {1, 1, &H40, 3 Or &HC0, &H95, 1, 1}, Ovr())

                 CallPrivate(f, "labFswA_Click", f.labFsw03a, EventArgs.Empty)
                 ' In the overrides view the menu offers Remove override and hides the patch item.
                 Assert.True(f.mnuFswRemoveOverride.Enabled)
                 Assert.False(f.mnuFswPatch.Visible)
                 f.mnuFswRemoveOverride.PerformClick()
                 f.mnuFswA.Close()
                 ' The block survives because it still carries the Page 2 hold (1 in its last
                 ' byte). The main part is gone, so the label falls back to the default Bank Up.
                 Assert.Equal(New Byte() {1, 1, &H40, 3 Or &H80, &H90, 0, 1}, Ovr())
                 Assert.Equal("Bank Up", f.labFsw03a.Text)
                 Assert.Equal("or Page 2", f.labFsw03b.Text)
             End Sub)
    End Sub

    ''' <summary>Cancelling the first set returns to the defaults view with no sets.</summary>
    <Fact>
    Public Sub Overrides_CancelledFirstSetFallsBackToDefaults()
        OnUi(Sub()
                 Dim f = NewTb12()
                 ' Cancelling the first-set dialog undoes the view change: the defaults option is
                 ' checked again, the table has no sets, and OvrIndexNow is -1.
                 WhenShown(Of frmBankPatch)(Sub(b) ClickButton(b, "Cancel"))
                 f.optFswOverrides.Checked = True
                 Assert.True(f.optFswDefault.Checked)
                 Assert.Equal(CByte(0), DataOverride(0))
                 Assert.Equal(-1, OvrIndexNow)
             End Sub)
    End Sub
End Class
