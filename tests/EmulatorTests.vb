''' <summary>
''' The emulator (frmEmulator), started from the main window's Tools>Emulator as a user starts it,
''' with its output read back from the stand-in device's log (stubs/winmm.c, MIDI_OUT_LOG).
''' </summary>
Public Class EmulatorTests

    ''' <summary>
    ''' Points MIDI_OUT_LOG at midi-out.log in TempDir() and returns that path for Sent. The
    ''' variable is set for the whole process, and before Emulate opens the emulator.
    ''' </summary>
    Private Shared Function NewDeviceLog() As String
        Dim sLog = Path.Combine(TempDir(), "midi-out.log")
        Environment.SetEnvironmentVariable("MIDI_OUT_LOG", sLog)
        Return sLog
    End Function

    ''' <summary>The messages that reached the device, as hex lines ("C0 01").</summary>
    Private Shared Function Sent(sLog As String) As String()
        ' A missing log means nothing was sent since the last delete, so an empty array is
        ' returned rather than an error.
        If Not File.Exists(sLog) Then Return New String() {}
        Return File.ReadAllLines(sLog)
    End Function

    ''' <summary>A new file for a TB12, editing page 1 of the default layout.</summary>
    Private Shared Function NewTb12() As frmMain
        Dim f = MainForm()
        CallPrivate(f, "NewFile")
        ' The model is chosen before any assignment. Page index 0 keeps the assignments on page 1,
        ' the page the emulator starts on.
        f.cmbModel.SelectedIndex = TbModel.TB12
        f.tabFswPages.SelectedIndex = 0
        Return f
    End Function

    ''' <summary>Assigns a switch's main (bIsA) or hold function through its popup menu.</summary>
    Private Shared Sub AssignMenu(f As frmMain, lab As Label, item As ToolStripMenuItem, bIsA As Boolean)
        ' The label's click handler opens the switch's popup menu, and PerformClick chooses the
        ' item. Hiding the owner then closes the menu so it is not left open for the next
        ' assignment.
        CallPrivate(f, If(bIsA, "labFswA_Click", "labFswB_Click"), lab, EventArgs.Empty)
        item.PerformClick()
        item.Owner.Hide()
    End Sub

    ''' <summary>
    ''' Runs the emulator from Tools>Emulator (F5), sending to the stand-in device with an empty
    ''' log, and hands it to act; rethrows what act threw once the emulator is closed.
    ''' </summary>
    Private Shared Sub Emulate(f As frmMain, sLog As String, act As Action(Of frmEmulator))
        ' act runs while the emulator is shown, so any exception it throws is caught and kept.
        ' Finally always closes the emulator, letting the menu click below return. The kept
        ' exception is then rethrown with its message and as the inner exception.
        Dim err As Exception = Nothing
        WhenShown(Of frmEmulator)(Sub(emu)
                                      Try
                                          ' Index 1 picks the second listed output device.
                                          ' Deleting the log after that choice leaves act to see
                                          ' only what it sends itself.
                                          emu.cmbMidiOutDevices.SelectedIndex = 1
                                          File.Delete(sLog)
                                          act(emu)
                                      Catch ex As Exception
                                          err = ex
                                      Finally
                                          emu.Close()
                                      End Try
                                  End Sub)
        f.mnuToolsEmulator.PerformClick()
        If err IsNot Nothing Then Throw New Exception(err.Message, err)
    End Sub

    ''' <summary>Presses and releases a switch label, held past the hold time if bHold.</summary>
    Private Shared Sub Press(emu As frmEmulator, lab As Label, bHold As Boolean)
        ' Left button, one click, at 5,5 inside the label; the same args serve for both down and
        ' up.
        Dim e As New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0)
        ' Labels named labFsw... go to the footswitch handlers. Any other label, such as a BS2 up
        ' or down button, goes to the BS2 handlers.
        CallPrivate(emu, If(lab.Name.StartsWith("labFsw"), "LabFsw_MouseDown", "BS2_MouseDown"), lab, e)
        ' Calling the hold timer's tick directly, between down and up, acts as a hold past the
        ' hold time without any waiting.
        If bHold Then CallPrivate(emu, "timHold_Tick", Nothing, EventArgs.Empty)
        CallPrivate(emu, If(lab.Name.StartsWith("labFsw"), "LabFsw_MouseUp", "BS2_MouseUp"), lab, e)
    End Sub

    ''' <summary>Picks sName in the next picker, then presses item on the switch's popup menu.</summary>
    Private Shared Sub AssignPicked(f As frmMain, lab As Label, item As ToolStripMenuItem, bIsA As Boolean, sName As String)
        ' The picker handler goes in first, because choosing the menu item opens the picker.
        WhenShown(Of frmPicker)(Sub(p)
                                    p.lstPicker.SelectedItem = sName
                                    ClickButton(p, "OK")
                                End Sub)
        AssignMenu(f, lab, item, bIsA)
    End Sub

    ''' <summary>A tap sends the main function; a hold shows and then sends only the or-hold function.</summary>
    <Fact>
    Public Sub Switch_TapSendsMainFunctionHoldSendsOrHoldFunctionOnly()
        Dim sLog = NewDeviceLog()
        Dim tapped(), held() As String, sLcd As String = "", sHeldLcd As String = ""
        OnUi(Sub()
                 Dim f = NewTb12()
                 ' Patch 1 goes on the switch's main function and Patch A2 on its hold function.
                 AssignMenu(f, f.labFsw01a, f.mnuFswPatch1, True)
                 AssignMenu(f, f.labFsw01b, f.mnuFswPatch2nd2, False)
                 Emulate(f, sLog, Sub(emu)
                                      Press(emu, emu.labFsw01a, False)
                                      ' A tap gives C0 01, program change 1 on channel 1, and the
                                      ' second LCD line then names Patch A1.
                                      tapped = Sent(sLog)
                                      sLcd = emu.labLcd2.Text
                                      ' The log is cleared so that held gets only what the hold
                                      ' sends.
                                      File.Delete(sLog)
                                      Dim e As New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0)
                                      CallPrivate(emu, "LabFsw_MouseDown", emu.labFsw01a, e)
                                      CallPrivate(emu, "timHold_Tick", Nothing, EventArgs.Empty)
                                      ' Read after the hold tick but before release, because the
                                      ' first LCD line already shows the hold function while the
                                      ' switch is down.
                                      sHeldLcd = emu.labLcd1.Text
                                      CallPrivate(emu, "LabFsw_MouseUp", emu.labFsw01a, e)
                                      held = Sent(sLog)
                                  End Sub)
             End Sub)
        Assert.Equal(New String() {"C0 01"}, tapped)
        Assert.StartsWith("Patch A1", sLcd)
        ' Only C0 02 is sent: the hold function replaces the main one rather than following it.
        Assert.Equal(New String() {"C0 02"}, held)
        Assert.StartsWith("Patch A2", sHeldLcd.Trim())
    End Sub

    ''' <summary>
    ''' With a bank change selecting the patch, a bank switch pressed before any patch selects the
    ''' bank's patch 0 as a plain patch change, not as a reselect running its reselect code.
    ''' </summary>
    <Fact>
    Public Sub BankSwitch_BeforeAnyPatchSelectsPatchZeroOfTheBank()
        Dim sLog = NewDeviceLog()
        Dim pressed() As String
        OnUi(Sub()
                 Dim f = NewTb12()
                 ' With this box ticked, a bank switch also selects a patch in that bank.
                 f.chkGeneralBankPatch.Checked = True
                 DataPatch(31) = 253 : DataPatch(32) = 1
                 AssignMenu(f, f.labFsw01a, f.mnuFswBankA, True)
                 Emulate(f, sLog, Sub(emu)
                                      Press(emu, emu.labFsw01a, False)
                                      pressed = Sent(sLog)
                                  End Sub)
             End Sub)
        ' C0 00 is program change 0 on channel 1, patch 0 of the bank. B0 2F 7F, controller 47 at
        ' 127, must not be sent.
        Assert.Contains("C0 00", pressed)
        Assert.DoesNotContain("B0 2F 7F", pressed)
    End Sub

    ''' <summary>An and-hold switch sends its main function at the press and adds the hold function.</summary>
    <Fact>
    Public Sub Switch_AndHoldSendsMainFunctionAtPressAndHoldFunctionOnRelease()
        Dim sLog = NewDeviceLog()
        Dim tapped(), held() As String
        OnUi(Sub()
                 Dim f = NewTb12()
                 AssignPicked(f, f.labFsw01a, f.mnuFswEffect, True, "Delay")
                 ' Registered before the hold assignment, which opens this dialog as well as the
                 ' picker. And-hold is chosen in it.
                 WhenShown(Of frmFsw2)(Sub(d) d.optAndHold.PerformClick())
                 AssignPicked(f, f.labFsw01b, f.mnuFswEffect2nd, False, "Overdrive")
                 Emulate(f, sLog, Sub(emu)
                                      Press(emu, emu.labFsw01a, False)
                                      tapped = Sent(sLog)
                                      File.Delete(sLog)
                                      Press(emu, emu.labFsw01a, True)
                                      held = Sent(sLog)
                                  End Sub)
             End Sub)
        ' The tap sends only the main function: Delay on, controller 47 at 127.
        Assert.Equal(New String() {"B0 2F 7F"}, tapped)
        ' The second press, held, first turns Delay off (47 at 0) and then adds Overdrive on
        ' (controller 49 at 127).
        Assert.Equal(New String() {"B0 2F 00", "B0 31 7F"}, held)
    End Sub

    ''' <summary>A momentary effect is switched on at the press and off at the release.</summary>
    <Fact>
    Public Sub Switch_MomentaryEffectIsOnOnlyWhileHeld()
        Dim sLog = NewDeviceLog()
        Dim leds As New List(Of Integer)
        OnUi(Sub()
                 Dim f = NewTb12()
                 AssignPicked(f, f.labFsw01a, f.mnuFswEffect, True, "Tap")
                 Emulate(f, sLog, Sub(emu)
                                      Dim e As New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0)
                                      CallPrivate(emu, "LabFsw_MouseDown", emu.labFsw01a, e)
                                      ' The flash timer's tick is what updates the LEDs, so it
                                      ' runs after each mouse event and before each LED read.
                                      CallPrivate(emu, "timFlash_Tick", Nothing, EventArgs.Empty)
                                      leds.Add(emu.labLed01.ImageIndex)
                                      CallPrivate(emu, "LabFsw_MouseUp", emu.labFsw01a, e)
                                      CallPrivate(emu, "timFlash_Tick", Nothing, EventArgs.Empty)
                                      leds.Add(emu.labLed01.ImageIndex)
                                  End Sub)
             End Sub)
        ' Only Tap's controller 14 at 127 reaches the log. The LED is green while the switch is
        ' down and black after release.
        Assert.Equal(New String() {"B0 0E 7F"}, Sent(sLog))
        Assert.Equal(New Integer() {LedColour.Green, LedColour.Black}, leds.ToArray)
    End Sub

    ''' <summary>A patch's device command sends a controller's heel value and logs that controller's name.</summary>
    <Fact>
    Public Sub Switch_PatchMessageCommandSendsAndNamesTheController()
        Dim sLog = NewDeviceLog()
        Dim sText As String = ""
        OnUi(Sub()
                 Dim f = NewTb12()
                 AssignMenu(f, f.labFsw01a, f.mnuFswPatch1, True)
                 ' A three-byte default patch message beginning F9. With it, every patch change
                 ' also sends a controller value.
                 MsgPatchDefaultSize = 3
                 MsgPatchDefaultData(0) = &HF9
                 MsgPatchDefaultData(1) = 15
                 MsgPatchDefaultData(2) = 64 + 1
                 Emulate(f, sLog, Sub(emu)
                                      Press(emu, emu.labFsw01a, False)
                                      sText = emu.rtbMidi.Text
                                  End Sub)
             End Sub)
        ' C0 01 comes first, then B0 04 00: controller 4, Wah's number in the CC list, at 0, its
        ' heel-down value.
        Assert.Equal(New String() {"C0 01", "B0 04 00"}, Sent(sLog))
        Assert.Contains("Send Wah heel-down value", sText)
    End Sub

    ''' <summary>Page up and down skip pages without switches and wrap round.</summary>
    <Fact>
    Public Sub PageUpDown_SkipEmptyPagesAndWrap()
        Dim sLog = NewDeviceLog()
        Dim pages As New List(Of String)
        OnUi(Sub()
                 Dim f = NewTb12()
                 AssignMenu(f, f.labFsw01a, f.mnuFswPatch1, True)
                 ' Page 2 is left empty; Patch 1 sits on page 1 and Patch 2 on page 3.
                 f.tabFswPages.SelectedIndex = 2
                 AssignMenu(f, f.labFsw01a, f.mnuFswPatch2, True)
                 Emulate(f, sLog, Sub(emu)
                                      Dim e As New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0)
                                      ' From page 1, page up skips empty page 2 and lands on page
                                      ' 3. The next page up wraps to page 1, and page down wraps
                                      ' back to page 3. Each move is read from both the page label
                                      ' and the LCD.
                                      CallPrivate(emu, "labPageUp_MouseDown", emu.labPageUp, e)
                                      pages.Add(emu.labPage.Text & "/" & emu.labLcdPage.Text)
                                      Press(emu, emu.labFsw01a, False)
                                      CallPrivate(emu, "labPageUp_MouseDown", emu.labPageUp, e)
                                      pages.Add(emu.labPage.Text & "/" & emu.labLcdPage.Text)
                                      CallPrivate(emu, "labPageDown_Click", emu.labPageDown, e)
                                      pages.Add(emu.labPage.Text & "/" & emu.labLcdPage.Text)
                                  End Sub)
             End Sub)
        Assert.Equal(New String() {"Page 3/3", "Page 1/1", "Page 3/3"}, pages.ToArray)
        ' Page moves add nothing to the log. Only the press on page 3 sends anything: Patch 2 as
        ' C0 02.
        Assert.Equal(New String() {"C0 02"}, Sent(sLog))
    End Sub

    ''' <summary>A BS2 pedal's up and down buttons send their own functions.</summary>
    <Fact>
    Public Sub BS2Buttons_SendTheirPedalFunctions()
        Dim sLog = NewDeviceLog()
        Dim bShown As Boolean
        OnUi(Sub()
                 Dim f = NewTb12()
                 AssignMenu(f, f.labFsw01a, f.mnuFswPatch1, True)
                 ' With pedal 1 set as a BS2, its two layout labels each open the switch popup
                 ' menu, giving Patch 5 to one and Patch 6 to the other.
                 f.optPedal1BS2.Checked = True
                 CallPrivate(f, "labLayoutPedal_Click", f.labPedal1a, EventArgs.Empty)
                 f.mnuFswPatch5.PerformClick()
                 f.mnuFswPatch5.Owner.Hide()
                 CallPrivate(f, "labLayoutPedal_Click", f.labPedal1b, EventArgs.Empty)
                 f.mnuFswPatch6.PerformClick()
                 f.mnuFswPatch6.Owner.Hide()
                 Emulate(f, sLog, Sub(emu)
                                      ' Uses And, not AndAlso, so all three visibilities are read.
                                      ' The two buttons must show and the pedal's scroll bar must
                                      ' not.
                                      bShown = emu.labUp1.Visible And emu.labDown1.Visible And Not emu.scrPedal1.Visible
                                      Press(emu, emu.labUp1, False)
                                      Press(emu, emu.labDown1, False)
                                  End Sub)
             End Sub)
        Assert.True(bShown)
        Assert.Equal(New String() {"C0 05", "C0 06"}, Sent(sLog))
    End Sub

    ''' <summary>A pedal with one controller sends its CC, and its reset value when its box is unticked.</summary>
    <Fact>
    Public Sub ExpressionPedal_WithOneControllerSendsItsCcAndItsResetWhenSwitchedOff()
        Dim sLog = NewDeviceLog()
        Dim moved(), off() As String
        OnUi(Sub()
                 Dim f = NewTb12()
                 AssignMenu(f, f.labFsw01a, f.mnuFswPatch1, True)
                 ' The pedal label's click opens a picker for the pedal's controller, so the
                 ' handler is registered first.
                 WhenShown(Of frmPicker)(Sub(p)
                                             p.lstPicker.SelectedItem = "Volume"
                                             ClickButton(p, "OK")
                                         End Sub)
                 CallPrivate(f, "labLayoutPedal_Click", f.labPedal1a, EventArgs.Empty)
                 Emulate(f, sLog, Sub(emu)
                                      ' The bar runs reversed, with 255 at the heel, so 255 - 200
                                      ' puts the pedal 200 steps from the heel. The log shows
                                      ' controller 7 at hex 63, which is 99.
                                      emu.scrPedal1.Value = 255 - 200
                                      moved = Sent(sLog)
                                      File.Delete(sLog)
                                      ' Unticking the box sends the controller's reset value,
                                      ' which is 127 for Volume here.
                                      emu.chkPedal1.Checked = False
                                      off = Sent(sLog)
                                  End Sub)
             End Sub)
        Assert.Equal(New String() {"B0 07 63"}, moved)
        Assert.Equal(New String() {"B0 07 7F"}, off)
    End Sub

    ''' <summary>A controller's auto effect goes on off the heel and off at the heel, whatever the controller's number.</summary>
    <Fact>
    Public Sub ExpressionPedal_SwitchesItsAutoEffectOnAwayFromHeelAndOffAtHeelForAnyController()
        Dim sLog = NewDeviceLog()
        OnUi(Sub()
                 Dim f = NewTb12()
                 AssignMenu(f, f.labFsw01a, f.mnuFswPatch1, True)
                 ' Two controllers are added, each named through frmName, so the controller used
                 ' has index 3 rather than one of the first two.
                 For Each sName In {"Pedal 3", "Pedal 4"}
                     WhenShown(Of frmName)(Sub(d)
                                               d.txtName.Text = sName
                                               ClickButton(d, "OK")
                                           End Sub)
                     CallPrivate(f, "PedalAdd")
                 Next
                 ' Index 3 is Pedal 4. The picker below gives it Overdrive as its auto effect.
                 SetPrivate(f, "CtrlIndexNow", 3)
                 WhenShown(Of frmPicker)(Sub(p)
                                             p.lstPicker.SelectedItem = "Overdrive"
                                             ClickButton(p, "OK")
                                         End Sub)
                 CallPrivate(f, "labPedalAutoEffect_Click", Nothing, EventArgs.Empty)
                 WhenShown(Of frmPicker)(Sub(p)
                                             p.lstPicker.SelectedItem = "Pedal 4"
                                             ClickButton(p, "OK")
                                         End Sub)
                 ' Pedal 1 is then assigned Pedal 4 through the picker registered just before.
                 CallPrivate(f, "labLayoutPedal_Click", f.labPedal1a, EventArgs.Empty)
                 Emulate(f, sLog, Sub(emu)
                                      emu.scrPedal1.Value = 255 - 200
                                      emu.scrPedal1.Value = 255
                                  End Sub)
             End Sub)
        ' Moving off the heel sends Overdrive on before the controller's value. Back at 255, the
        ' value 0 goes first, then Overdrive off.
        Assert.Equal(New String() {"B0 31 7F", "B0 07 63", "B0 07 00", "B0 31 00"}, Sent(sLog))
    End Sub

    ''' <summary>The LEDs show an effect's group colour, a stepper's position and the page LED's colour.</summary>
    <Fact>
    Public Sub Leds_ShowEffectGroupColourStepperPositionAndPageColour()
        Dim sLog = NewDeviceLog()
        Dim leds As New List(Of Integer)
        OnUi(Sub()
                 Dim f = NewTb12()
                 f.lstEffects.SelectedItem = "Overdrive"
                 ' Overdrive goes into group 1, shown red. Switch 1 toggles Overdrive, switch 2
                 ' steps the Volume stepper down, and switch 3 is a red page LED.
                 f.cmbEffectGroup.SelectedIndex = 1
                 f.cmbGroupLEDs.SelectedIndex = 0
                 f.optGroupRed.Checked = True
                 AssignPicked(f, f.labFsw01a, f.mnuFswEffect, True, "Overdrive")
                 AssignPicked(f, f.labFsw02a, f.mnuFswStepperDown, True, "Volume")
                 AssignMenu(f, f.labFsw03a, f.mnuFswPageLedRed, True)
                 Emulate(f, sLog, Sub(emu)
                                      ' Three rounds of three LED reads: before any press, after
                                      ' one press of switches 1 and 2, and after a second press.
                                      ' The tick refreshes the LEDs before each read.
                                      For Each bPress In {False, True, True}
                                          If bPress Then
                                              Press(emu, emu.labFsw01a, False)
                                              Press(emu, emu.labFsw02a, False)
                                          End If
                                          CallPrivate(emu, "timFlash_Tick", Nothing, EventArgs.Empty)
                                          leds.Add(emu.labLed01.ImageIndex)
                                          leds.Add(emu.labLed02.ImageIndex)
                                          leds.Add(emu.labLed03.ImageIndex)
                                      Next
                                  End Sub)
             End Sub)
        ' Round one has only the page LED red. In round two, Overdrive on shows its group's red
        ' and the stepper shows blue. In round three, Overdrive off is black and the stepper stays
        ' blue.
        Assert.Equal(New Integer() {LedColour.Black, LedColour.Black, LedColour.Red,
                                    LedColour.Red, LedColour.Blue, LedColour.Red,
                                    LedColour.Black, LedColour.Blue, LedColour.Red}, leds.ToArray)
    End Sub

    ''' <summary>The MIDI log copies the selection, copies all keeping the selection, and clears.</summary>
    <Fact>
    Public Sub MidiLog_CopyCopyAllAndClear()
        Dim sLog = NewDeviceLog()
        Dim sCopied As String = "", sAll As String = "", sText As String = "", iSel As Integer, sCleared As String = Nothing
        OnUi(Sub()
                 Dim f = NewTb12()
                 AssignMenu(f, f.labFsw01a, f.mnuFswPatch1, True)
                 Emulate(f, sLog, Sub(emu)
                                      Press(emu, emu.labFsw01a, False)
                                      sText = emu.rtbMidi.Text
                                      ' Selects five characters from index 3. Copy must put
                                      ' exactly those on the clipboard.
                                      emu.rtbMidi.Select(3, 5)
                                      emu.mnuRtbCopy.PerformClick()
                                      sCopied = Clipboard.GetText()
                                      ' Copy All copies the whole text yet leaves the selection
                                      ' starting at 3, as iSel confirms.
                                      emu.mnuRtbCopyAll.PerformClick()
                                      sAll = Clipboard.GetText()
                                      iSel = emu.rtbMidi.SelectionStart
                                      emu.mnuRtbClear.PerformClick()
                                      sCleared = emu.rtbMidi.Text
                                  End Sub)
             End Sub)
        Assert.Contains("C0 01", sText)
        Assert.Equal(sText.Substring(3, 5), sCopied)
        ' Line ends are dropped on both sides, because the box holds LF while the clipboard text
        ' may carry CR LF.
        Assert.Equal(sText.Replace(vbLf, ""), sAll.Replace(vbLf, "").Replace(vbCr, ""))
        Assert.Equal(3, iSel)
        Assert.Equal("", sCleared)
    End Sub

    ''' <summary>Refreshing the device list reselects a device, and output still reaches it.</summary>
    <Fact>
    Public Sub MidiOut_RefreshListKeepsSendingToTheChosenDevice()
        Dim sLog = NewDeviceLog()
        Dim items() As String = Nothing, iChosen As Integer
        OnUi(Sub()
                 Dim f = NewTb12()
                 AssignMenu(f, f.labFsw01a, f.mnuFswPatch1, True)
                 Emulate(f, sLog, Sub(emu)
                                      ' The last entry is <Refresh List>. Choosing it rebuilds the
                                      ' list (two devices plus that entry) and selects a real
                                      ' device again, index 0 or 1.
                                      emu.cmbMidiOutDevices.SelectedIndex = emu.cmbMidiOutDevices.Items.Count - 1
                                      items = emu.cmbMidiOutDevices.Items.Cast(Of Object).Select(Function(o) o.ToString).ToArray
                                      iChosen = emu.cmbMidiOutDevices.SelectedIndex
                                      Press(emu, emu.labFsw01a, False)
                                  End Sub)
             End Sub)
        Assert.Equal(3, items.Length)
        Assert.Equal("<Refresh List>", items.Last)
        Assert.InRange(iChosen, 0, 1)
        ' The press after the refresh must still reach the log.
        Assert.Equal(New String() {"C0 01"}, Sent(sLog))
    End Sub
End Class
