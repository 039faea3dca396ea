''' <summary>The message editor (frmMessages) and the message clipboard, on a patch's custom messages.</summary>
Public Class MessageTests

    ''' <summary>
    ''' Gives each test a main form with a new file open, the Patches tab selected and the
    ''' custom-message option checked, so that lstPatchMessages and the Add and Edit buttons work on
    ''' patch custom messages.
    ''' </summary>
    Private Shared Function PatchMessages() As frmMain
        Dim f = MainForm()
        ' NewFile is private, so the test reaches it by reflection through CallPrivate.
        CallPrivate(f, "NewFile")
        f.tabMain.SelectedIndex = frmMain_MainTabs.Patches
        f.optPatchMsgCustom.Checked = True
        Return f
    End Function

    ''' <summary>
    ''' Writes a patch's list straight into the global arrays: the length byte first, then the bytes
    ''' from index 0. CByte throws an OverflowException for a list longer than 255 bytes.
    ''' </summary>
    Private Shared Sub SetMsgs(p As Integer, ParamArray b() As Byte)
        MsgPatchCustomSize(p) = CByte(b.Length)
        For i = 0 To b.Length - 1 : MsgPatchCustomData(p, i) = b(i) : Next
    End Sub

    ''' <summary>
    ''' Reads back only the first MsgPatchCustomSize(p) bytes, so any stale bytes beyond the stored
    ''' size never reach an assertion.
    ''' </summary>
    Private Shared Function Msgs(p As Integer) As Byte()
        Return Enumerable.Range(0, MsgPatchCustomSize(p)).Select(Function(k) MsgPatchCustomData(p, k)).ToArray
    End Function

    Private Shared Function Listed(f As frmMain) As String()
        Return f.lstPatchMessages.Items.Cast(Of Object).Select(Function(o) o.ToString).ToArray
    End Function

    ''' <summary>
    ''' The handler is registered before the click so that it runs when the click opens the editor.
    ''' There it fills in the fields and presses Add, which appends the message to the current
    ''' patch.
    ''' </summary>
    Private Shared Sub AddMsg(f As frmMain, fill As Action(Of frmMessages))
        WhenShown(Of frmMessages)(Sub(m)
                                      fill(m)
                                      ClickButton(m, "Add")
                                  End Sub)
        f.butPatchMsgAdd.PerformClick()
    End Sub

    Private Shared Sub ClipMenu(f As frmMain, item As ToolStripMenuItem)
        ' Calls the list's private right-button mouse-up handler to open the clipboard menu. It
        ' then clicks the item and closes the menu, so the menu is not left open for the next
        ' ClipMenu call.
        CallPrivate(f, "lstPatchMessages_MouseUp", f.lstPatchMessages, New MouseEventArgs(MouseButtons.Right, 1, 5, 5, 0))
        item.PerformClick()
        f.mnuMsgClipboard.Close()
    End Sub

    ' CC, PC with bank MSB/LSB, NRPN with data LSB and null, SysEx with checksum, note on, device command.
    <Fact>
    Public Sub Editor_AddsEachKindOfMessage()
        OnUi(Sub()
                 Dim f = PatchMessages()
                 ' Set before any editor opens. The note name C#0 that is read from labKeyDesc is
                 ' asserted under this setting.
                 DataGlobal(107) = 1
                 AddMsg(f, Sub(m)
                               ' Standard MIDI encoding applies: channel 2 gives status B1, which
                               ' is B0 plus the channel minus 1.
                               m.tabMsg.SelectedIndex = 0 : m.tabMsgMIDI.SelectedIndex = 0
                               m.spnCcChannel.Value = 2 : m.spnCcNumber.Value = 7 : m.spnCcValue.Value = 100
                           End Sub)
                 AddMsg(f, Sub(m)
                               m.tabMsgMIDI.SelectedIndex = 1
                               m.spnPcChannel.Value = 3 : m.spnPcNumber.Value = 42
                               ' With both bank boxes checked, the program change follows CC 0 and
                               ' CC 32 bank selects. That makes 8 bytes: B2 0 1, B2 32 2, C2 42.
                               m.chkPcMSB.Checked = True : m.spnPcMSB.Value = 1 : m.chkPcLSB.Checked = True : m.spnPcLSB.Value = 2
                           End Sub)
                 AddMsg(f, Sub(m)
                               m.tabMsgMIDI.SelectedIndex = 2
                               m.spnRpnChannel.Value = 1 : m.optNRPN.Checked = True : m.spnRpnMsb.Value = 1 : m.spnRpnLsb.Value = 2 : m.spnRpnMsbData.Value = 3
                               ' The NRPN expands to CC 99, 98, 6 and 38. The null option appends
                               ' CC 101 and 100 with value 127, for 18 bytes in all.
                               m.chkRpnLsbData.Checked = True : m.spnRpnLsbData.Value = 4 : m.chkNullRPN.Checked = True
                           End Sub)
                 AddMsg(f, Sub(m)
                               m.tabMsgMIDI.SelectedIndex = 3
                               m.txtSysEx.Text = "F0 00 01 74 03 0F 01 F7"
                               ' Position 20 is the space just before F7. The checksum button
                               ' inserts its byte there, giving F0 00 01 74 03 0F 01 08 F7, which
                               ' the list reports as 9 bytes.
                               m.txtSysEx.Select(20, 0)
                               m.butChecksum.PerformClick()
                           End Sub)
                 ' The key description is copied out inside the handler because the editor is
                 ' closed once Add returns.
                 Dim Key As String = ""
                 AddMsg(f, Sub(m)
                               m.tabMsgMIDI.SelectedIndex = 4
                               m.optMidiOtherNoteOn.Checked = True : m.spnOther1.Value = 1 : m.spnOther2.Value = 61 : m.spnOther3.Value = 90
                               Key = m.labKeyDesc.Text
                           End Sub)
                 AddMsg(f, Sub(m)
                               m.tabMsg.SelectedIndex = 1 : m.tabMsgMFC.SelectedIndex = 0
                               m.optMfcBankUp.Checked = True
                           End Sub)

                 Assert.Equal("C#0", Key)
                 Assert.Equal(New Byte() {&HB1, 7, 100,
                                          &HB2, 0, 1, &HB2, 32, 2, &HC2, 42,
                                          &HB0, 99, 1, &HB0, 98, 2, &HB0, 6, 3, &HB0, 38, 4, &HB0, 101, 127, &HB0, 100, 127,
                                          &HF0, 0, 1, &H74, 3, &HF, 1, 8, &HF7,
                                          &H90, 61, 90,
                                          &HF9, 10, 33}, Msgs(0))
                 Assert.Equal(New String() {"CONTROL CHANGE  Channel:2  Number:7  Value:100",
                                            "BANKS & PC  Channel:3  MSB:1  LSB:2  Program:42",
                                            "NRPN  Channel:1  MSB:1  LSB:2  DataMSB:3  DataLSB:4  & Null",
                                            "SYSTEM EXCLUSIVE  (9 bytes)",
                                            "NOTE ON  Channel:1  Note:61  Velocity:90",
                                            "MFC: Bank Up"}, Listed(f))
             End Sub)
    End Sub

    ''' <summary>
    ''' For each kind, the test loads one message into patch 0, opens it with Edit and saves it
    ''' untouched. The stored bytes must come back identical, so the editor's parsing and rebuilding
    ''' agree for every kind.
    ''' </summary>
    <Fact>
    Public Sub Editor_SavingAnOpenedMessageUnchangedKeepsItsBytes()
        Dim Kinds As Byte()() = {
            New Byte() {&HB2, 0, 1, &HB2, 32, 2, &HC2, 5},
            New Byte() {&HB0, 99, 1, &HB0, 98, 2, &HB0, 6, 3, &HB0, 38, 4, &HB0, 101, 127, &HB0, 100, 127},
            New Byte() {&HB0, 6, 3, &HB0, 101, 127, &HB0, 100, 127},
            New Byte() {&H91, 61, 90},
            New Byte() {&HE0, 0, &H40},
            New Byte() {&HF2, 1, 2},
            New Byte() {&HF9, 4, 250},
            New Byte() {&HF9, 0, 0},
            New Byte() {&HF9, 12, 224},
            New Byte() {&HF9, 10, 35}}
        OnUi(Sub()
                 Dim f = PatchMessages()
                 Dim Shown As New List(Of String)
                 For Each Kind In Kinds
                     SetMsgs(0, Kind)
                     ' The list is rebuilt after each SetMsgs so that item 0, which Edit opens, is
                     ' the message just stored.
                     ShowMsgList(f.lstPatchMessages, SettingsType.Patches, 0, 0)
                     Shown.Add(f.lstPatchMessages.Items(0).ToString)
                     WhenShown(Of frmMessages)(Sub(m) ClickButton(m, "Save"))
                     f.butPatchMsgEdit.PerformClick()
                     Assert.Equal(Kind, Msgs(0))
                 Next
                 ' The song position value is LSB first, so 1 + 2 × 128 = 257.
                 Assert.Equal("SONG POSITION POINTER  Value:257", Shown(5))
                 Assert.Equal("MFC: Pause 1000 milliseconds", Shown(6))
                 Assert.Equal("MFC: Previous Bank", Shown(9))

                 ' The F9 entry lacks its last byte, so the list shows it as incomplete with its
                 ' one data byte in hex (12 is 0C) and keeps it in its own list line.
                 SetMsgs(0, &HB0, 7, 100, &HF9, 12)
                 ShowMsgList(f.lstPatchMessages, SettingsType.Patches, 0, 0)
                 Assert.Equal(New String() {"CONTROL CHANGE  Channel:1  Number:7  Value:100", "Incomplete MFC Command Data: 0C "}, Listed(f))
             End Sub)
    End Sub

    ' A list of 253 bytes has room for a 2-byte program change but not a 3-byte control change.
    <Fact>
    Public Sub Editor_RefusesBadSysExAndMessagesThatDoNotFit()
        OnUi(Sub()
                 Dim f = PatchMessages()
                 DataGlobal(107) = 1
                 Dim Warning As String = "", ChecksumError As String = "", StillOpen As Boolean
                 WhenShown(Of frmMessages)(Sub(m)
                                               m.tabMsg.SelectedIndex = 0 : m.tabMsgMIDI.SelectedIndex = 3
                                               m.txtSysEx.Text = "F0 01 02 F7"
                                               ' Position 11 is the end of the text, after F7, so
                                               ' the checksum is refused with the F7 error.
                                               m.txtSysEx.Select(11, 0)
                                               WhenShown(Of frmMsgBox)(Sub(b) ClickButton(b, "OK"))
                                               m.butChecksum.PerformClick()
                                               ChecksumError = modMsgBox.CustomMsgBox.Message
                                               ' Data byte 82 has its top bit set, which is not
                                               ' allowed inside system exclusive. Add therefore
                                               ' warns instead of storing, and the editor stays
                                               ' open until Cancel.
                                               m.txtSysEx.Text = "F0 01 82 F7"
                                               WhenShown(Of frmMsgBox)(Sub(b) ClickButton(b, "OK"))
                                               ClickButton(m, "Add")
                                               Warning = modMsgBox.CustomMsgBox.Message
                                               StillOpen = m.Visible
                                               ClickButton(m, "Cancel")
                                           End Sub)
                 f.butPatchMsgAdd.PerformClick()
                 Assert.Contains("found F7 (end of system exclusive) before current text position", ChecksumError)
                 Assert.Equal("Please fix errors before saving.", Warning)
                 Assert.True(StillOpen)
                 Assert.Empty(Msgs(0))

                 ' 126 two-byte program changes plus one FA byte make 253 bytes. The last argument
                 ' of ShowMsgList, 126, is the position of that FA entry.
                 SetMsgs(0, Enumerable.Repeat(New Byte() {&HC0, 1}, 126).SelectMany(Function(b) b).Concat({&HFA}).ToArray)
                 ShowMsgList(f.lstPatchMessages, SettingsType.Patches, 0, 0, 126)
                 Dim Space As String = ""
                 WhenShown(Of frmMessages)(Sub(m)
                                               m.tabMsg.SelectedIndex = 0 : m.tabMsgMIDI.SelectedIndex = 0
                                               Space = m.labMsgSpace.Text
                                               WhenShown(Of frmMsgBox)(Sub(b) ClickButton(b, "OK"))
                                               ' A 3-byte control change would bring the list to
                                               ' 256 bytes, so Add is refused.
                                               ClickButton(m, "Add")
                                               Warning = modMsgBox.CustomMsgBox.Message
                                               m.tabMsgMIDI.SelectedIndex = 1
                                               ' With both bank boxes cleared, the program change
                                               ' is 2 bytes and fills the list to exactly 255.
                                               m.chkPcMSB.Checked = False : m.chkPcLSB.Checked = False
                                               ClickButton(m, "Add")
                                           End Sub)
                 f.butPatchMsgAdd.PerformClick()
                 Assert.Equal("Insufficient space!", Space)
                 Assert.Equal("There is not enough space available for this message.", Warning)
                 Assert.Equal(CByte(255), MsgPatchCustomSize(0))
             End Sub)
    End Sub

    <Fact>
    Public Sub Clipboard_CopySelectedCopyAllPasteAbovePasteAtEnd()
        OnUi(Sub()
                 Dim f = PatchMessages()
                 ' Patch 0 holds three messages, and the 1 passed to ShowMsgList below makes the
                 ' CC at position 1 the one copied.
                 SetMsgs(0, &HC0, 5, &HB0, 7, 100, &HC1, 9)
                 SetMsgs(1, &HB2, 1, 2, &HC3, 4)
                 ShowMsgList(f.lstPatchMessages, SettingsType.Patches, 0, 0, 1)
                 ClipMenu(f, f.mnuMsgCopySelection)
                 Assert.Equal("B0 07 64", Clipboard.GetText())

                 f.lstPatchNumber.SelectedIndex = 1
                 ' The custom option is checked again after the patch change, as PatchMessages did
                 ' for patch 0.
                 f.optPatchMsgCustom.Checked = True
                 f.lstPatchMessages.SelectedIndex = 1
                 ' Paste Above inserts the clipboard message before the selected C3 04, giving B2
                 ' 01 02, B0 07 64, C3 04.
                 ClipMenu(f, f.mnuMsgPasteAbove)
                 Assert.Equal(New Byte() {&HB2, 1, 2, &HB0, 7, 100, &HC3, 4}, Msgs(1))
                 ClipMenu(f, f.mnuMsgPasteAtEnd)
                 Assert.Equal(New Byte() {&HB2, 1, 2, &HB0, 7, 100, &HC3, 4, &HB0, 7, 100}, Msgs(1))
                 ' After both pastes, the list shows four entries for 11 bytes.
                 Assert.Equal(4, f.lstPatchMessages.Items.Count)

                 ClipMenu(f, f.mnuMsgCopyAll)
                 Assert.Equal("B2 01 02 B0 07 64 C3 04 B0 07 64", Clipboard.GetText())
                 f.lstPatchNumber.SelectedIndex = 0
                 ' Copy All put 11 bytes on the clipboard, and pasting them after patch 0's 7
                 ' bytes gives 18.
                 ClipMenu(f, f.mnuMsgPasteAtEnd)
                 Assert.Equal(New Byte() {&HC0, 5, &HB0, 7, 100, &HC1, 9, &HB2, 1, 2, &HB0, 7, 100, &HC3, 4, &HB0, 7, 100}, Msgs(0))
             End Sub)
    End Sub

    <Fact>
    Public Sub Clipboard_PasteRefusedWhenTheListWouldPass255Bytes()
        OnUi(Sub()
                 Dim f = PatchMessages()
                 SetMsgs(0, &HB0, 7, 100)
                 ShowMsgList(f.lstPatchMessages, SettingsType.Patches, 0, 0)
                 ClipMenu(f, f.mnuMsgCopySelection)
                 ' 127 program changes fill 254 bytes, so pasting 3 more would reach 257. The
                 ' paste is refused and the size stays at 254.
                 SetMsgs(0, Enumerable.Repeat(New Byte() {&HC0, 1}, 127).SelectMany(Function(b) b).ToArray)
                 ShowMsgList(f.lstPatchMessages, SettingsType.Patches, 0, 0)
                 WhenShown(Of frmMsgBox)(Sub(m) ClickButton(m, "OK"))
                 ClipMenu(f, f.mnuMsgPasteAbove)
                 Assert.Equal("Sorry, there is not enough room to paste this message.", modMsgBox.CustomMsgBox.Message)
                 Assert.Equal(CByte(254), MsgPatchCustomSize(0))
             End Sub)
    End Sub
End Class
