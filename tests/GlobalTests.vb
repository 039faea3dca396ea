Imports System.Reflection
Imports System.Threading

''' <summary>
''' File-menu jobs around the settings file (recent files, notes, file manager, exit), the Global
''' tab, the notepad, skins, the memory readout, the Help menu and the message boxes.
''' </summary>
Public Class GlobalTests

    ''' <summary>Saves the settings to sFile the way File>Save does, answering the empty start page warning.</summary>
    ''' <summary>Shows the Global tab's page, so its buttons can be pressed.</summary>
    Private Shared Sub ShowGlobalPage(f As frmMain, page As Integer)
        ' Both tab levels are set because a control on an unselected tab page is not visible, and
        ' Button.PerformClick does nothing on a control that cannot be selected. page is a
        ' zero-based index into tabGlobalOptions.
        f.tabMain.SelectedTab = f.tabGlobal
        f.tabGlobalOptions.SelectedIndex = page
    End Sub

    Private Shared Sub SaveAs(f As frmMain, sFile As String)
        ' Save writes to whatever name strFileNameNow holds, so the name must be set before the
        ' click. Later assertions also read this shared variable to see which file is current.
        strFileNameNow = sFile
        ' The answer is registered before the click, so it is waiting when the click shows the
        ' box; the click returns only after the box is answered.
        WhenShown(Of frmMsgBox)(Sub(m) ClickButton(m, "OK"))
        f.mnuMainFileSave.PerformClick()
    End Sub

    ''' <summary>Puts stubs/ first on PATH and gives the stand-ins a new log file.</summary>
    Private Shared Function StubsOnPath() As String
        ' The search starts in the folder holding the test assembly and climbs one parent at a
        ' time until a folder has stubs/xdg-open. That finds the stubs folder wherever the build
        ' output sits below it.
        Dim d = New FileInfo(GetType(GlobalTests).Assembly.Location).Directory
        ' If no ancestor has the script, d becomes Nothing above the root and d.FullName throws,
        ' so the test fails during setup rather than later.
        Do Until File.Exists(Path.Combine(d.FullName, "stubs", "xdg-open"))
            d = d.Parent
        Loop
        ' The stubs folder is prepended with ':' as the separator, the Unix PATH form, so a
        ' program the editor starts by bare name is found there before the system copy. The change
        ' is process-wide and is never undone, so later tests inherit it.
        Environment.SetEnvironmentVariable("PATH", Path.Combine(d.FullName, "stubs") & ":" & Environment.GetEnvironmentVariable("PATH"))
        ' The launched scripts learn where to write through HOST_OPEN_LOG. The returned path is
        ' the file that LogLines polls.
        Dim sLog = Path.Combine(TempDir(), "host-open.log")
        Environment.SetEnvironmentVariable("HOST_OPEN_LOG", sLog)
        Return sLog
    End Function

    ''' <summary>The log's lines once it holds at least n of them (or after 10 s).</summary>
    Private Shared Function LogLines(sLog As String, n As Integer) As String()
        ' The log is written by another process after the click returns, so it is polled: at most
        ' 100 tries 100 ms apart, which gives the 10 s limit.
        For i = 1 To 100
            If File.Exists(sLog) AndAlso File.ReadAllLines(sLog).Length >= n Then Exit For
            Thread.Sleep(100)
        Next
        ' A timeout does not throw. The lines found so far are returned, possibly fewer than n, or
        ' an empty array if the log never appeared, so the caller's assertions report the
        ' shortfall.
        Return If(File.Exists(sLog), File.ReadAllLines(sLog), New String() {})
    End Function

    ''' <summary>Holds the Ctrl key down (or lets it go) in Mono's keyboard state.</summary>
    Private Shared Sub HoldCtrl(down As Boolean)
        ' The keyboard state lives in Mono's private X11 backend and is reached by reflection. On
        ' a runtime without XplatUIX11, x11 is Nothing and the next line throws.
        Dim x11 = GetType(Control).Assembly.GetType("System.Windows.Forms.XplatUIX11")
        Dim kb = x11.GetField("Keyboard", BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing)
        ' The cast returns the very array the keyboard object holds, because arrays are reference
        ' types, so writing into it changes the live key state.
        Dim table = CType(kb.GetType().GetField("key_state_table", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(kb), Byte())
        ' &H11 is the Win32 virtual-key code for Ctrl and &H80 is the high "down" bit of a
        ' key-state byte; writing 0 releases the key.
        table(&H11) = If(down, CByte(&H80), CByte(0))
    End Sub

    ''' <summary>The program's user settings (My.Settings).</summary>
    Private Shared Function Setting(sName As String) As Object
        ' Indexing ApplicationSettingsBase by name returns the current in-memory value boxed as
        ' Object, so callers convert it with CByte or CInt. An unknown name throws.
        Return AppSettings()(sName)
    End Function

    Private Shared Function AppSettings() As Configuration.ApplicationSettingsBase
        ' The settings class is looked up by its full name in the editor's assembly, because the
        ' My.Settings class of another project is declared Friend and cannot be referenced from
        ' here.
        Dim t = GetType(frmMain).Assembly.GetType("MFC_Edit.My.MySettings")
        ' Default is the shared instance the program itself reads and writes, so values read or
        ' set here are the ones the form sees.
        Return CType(t.GetProperty("Default", BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing), Configuration.ApplicationSettingsBase)
    End Function

    ''' <summary>Recent file entry opens its file; a missing one is offered for removal and dropped.</summary>
    <Fact>
    Public Sub RecentFile_OpensAndAMissingOneIsDropped()
        OnUi(Sub()
                 Dim f = MainForm()
                 ' Each test starts with the form's private NewFile because the main form and the
                 ' module-level data arrays carry over from earlier tests.
                 CallPrivate(f, "NewFile")
                 Dim sFile = Path.Combine(TempDir(), "recent.tb2")
                 ' Bank 0 gets a name the defaults do not have, so reading it back later shows
                 ' that the saved file was really loaded.
                 SetName(SettingsType.Banks, 0, "Chorus", True)
                 SaveAs(f, sFile)
                 ' The second NewFile wipes the name again, so the "Chorus" asserted after the
                 ' recent-file click can only come from the file.
                 CallPrivate(f, "NewFile")
                 ' Saving put the file at the top of the recent list, so it is the first entry.
                 Assert.EndsWith("recent.tb2", f.MruFile0.Text)
                 f.MruFile0.PerformClick()
                 Assert.Equal(sFile, strFileNameNow)
                 Assert.Equal("Chorus", GetName(SettingsType.Banks, 0))

                 ' With the file deleted, the same first entry now points at a missing file.
                 ' sSecond records the next entry, which must move up into slot 0 once the missing
                 ' one is dropped.
                 File.Delete(sFile)
                 Dim sSecond = Setting("MruFile1")
                 ' Yes accepts the offer to remove the missing entry from the list.
                 WhenShown(Of frmMsgBox)(Sub(m) ClickButton(m, "Yes"))
                 f.MruFile0.PerformClick()
                 Assert.StartsWith("Cannot find file:", CustomMsgBox.Message)
                 Assert.Equal(sSecond, Setting("MruFile0"))
                 ' strFileNameNow still names the deleted file, showing that the failed open did
                 ' not change the current file.
                 Assert.Equal(sFile, strFileNameNow)
             End Sub)
    End Sub

    ''' <summary>Save writes the notes to name.txt; blank notes delete that file.</summary>
    <Fact>
    Public Sub Notes_SavedBesideTheFileAndEmptyNotesRemoveIt()
        OnUi(Sub()
                 Dim f = MainForm()
                 CallPrivate(f, "NewFile")
                 Dim sDir = TempDir()
                 ' The notes end in two blank lines. The saved file holds "Gig list" plus a single
                 ' line break, so trailing line breaks are trimmed to one.
                 f.txtNotes.Text = "Gig list" & vbCrLf & vbCrLf
                 SaveAs(f, Path.Combine(sDir, "live.tb2"))
                 ' The notes file sits beside the settings file and shares its name, with the
                 ' extension .txt in place of .tb2.
                 Assert.Equal("Gig list" & Environment.NewLine, File.ReadAllText(Path.Combine(sDir, "live.txt")))

                 ' A lone space counts as blank notes.
                 f.txtNotes.Text = " "
                 ' This save goes through the menu directly; strFileNameNow still holds live.tb2
                 ' from the SaveAs above, so the same pair of files is checked.
                 WhenShown(Of frmMsgBox)(Sub(m) ClickButton(m, "OK"))
                 f.mnuMainFileSave.PerformClick()
                 Assert.False(File.Exists(Path.Combine(sDir, "live.txt")))
                 Assert.True(File.Exists(Path.Combine(sDir, "live.tb2")))
             End Sub)
    End Sub

    ''' <summary>File>Show in file manager is offered once saved and opens the folder with the file selected.</summary>
    <Fact>
    Public Sub ShowInFileManager_SelectsTheSavedFile()
        ' The PATH and the log are set up before OnUi, so the program the menu starts is found in
        ' stubs and writes to this test's log.
        Dim sLog = StubsOnPath()
        Dim sDir = TempDir()
        Dim EnabledBefore As Boolean
        OnUi(Sub()
                 Dim f = MainForm()
                 CallPrivate(f, "NewFile")
                 ' Running the File menu's opening handler refreshes the items' Enabled state, as
                 ' opening the menu would.
                 CallPrivate(f, "mnuMainFile_Click", Nothing, EventArgs.Empty)
                 ' This is read before any save, while the file has no name, and the later
                 ' assertion expects the item to be disabled then.
                 EnabledBefore = f.mnuMainFileExplorer.Enabled
                 ' The space in "my set.tb2" checks that the folder and file name reach the
                 ' launched program intact.
                 SaveAs(f, Path.Combine(sDir, "my set.tb2"))
                 CallPrivate(f, "mnuMainFile_Click", Nothing, EventArgs.Empty)
                 f.mnuMainFileExplorer.PerformClick()
             End Sub)
        ' The wait runs outside OnUi, so the UI thread is free while the launched program writes
        ' its two lines.
        Dim lines = LogLines(sLog, 2)
        Assert.False(EnabledBefore)
        Assert.Equal("explorer.exe folder: " & sDir & " selected: my set.tb2", lines(0))
        ' The line holding "> my set.tb2" may be any line of the log, so only its presence is
        ' checked.
        Assert.Contains("> my set.tb2", lines)
    End Sub

    ''' <summary>Exit with unsaved changes asks to save; Cancel or closing the box keeps the window.</summary>
    <Fact>
    Public Sub Exit_AsksToSaveAndCancelKeepsTheWindow()
        OnUi(Sub()
                 Dim f = MainForm()
                 CallPrivate(f, "NewFile")
                 ' The model setting is kept so it can be restored at the end of the test, since
                 ' changing the model combo writes the setting at once.
                 Dim ModelWas = Setting("LastUsedModelIndex")
                 f.cmbModel.SelectedIndex = 2
                 ' Marking the settings unsaved is what makes Exit ask before closing.
                 SetDirtyState(True)
                 WhenShown(Of frmMsgBox)(Sub(m) ClickButton(m, "Cancel"))
                 f.mnuMainFileExit.PerformClick()
                 Assert.Equal("Save current settings?", CustomMsgBox.Message)
                 ' Cancel leaves the window shown and the dirty flag set. The model setting is
                 ' already 2, because it was written when the combo changed and not at exit.
                 Assert.True(f.Visible)
                 Assert.True(DirtyFlags.Settings)
                 Assert.Equal(CByte(2), CByte(Setting("LastUsedModelIndex")))

                 ' Closing the box with neither button must also keep the window, just as Cancel
                 ' does.
                 WhenShown(Of frmMsgBox)(Sub(m) m.Close())
                 f.mnuMainFileExit.PerformClick()
                 Assert.True(f.Visible)
                 ' Both the setting and the combo are put back so later tests see the original
                 ' model.
                 AppSettings()("LastUsedModelIndex") = ModelWas
                 f.cmbModel.SelectedIndex = CInt(ModelWas)
             End Sub)
    End Sub

    ''' <summary>Closing shuts the guide window; Yes to the save prompt saves before closing.</summary>
    <Fact>
    Public Sub Close_ClosesTheGuideAndYesSaves()
        OnUi(Sub()
                 Dim f = MainForm()
                 CallPrivate(f, "NewFile")
                 ' The guide is opened first so the test can see that closing the form shuts it.
                 ShowGuide(GuideTopic.Index)
                 Dim sFile = Path.Combine(TempDir(), "closing.tb2")
                 ' A file name is set directly, so a Yes answer has a file to save to.
                 strFileNameNow = sFile
                 SetDirtyState(True)
                 ' UserClosing with Cancel False is what the form receives when the user closes
                 ' the window. Calling the handler directly runs the close logic without closing
                 ' the shared main form.
                 Dim e As New FormClosingEventArgs(CloseReason.UserClosing, False)
                 ' The outer handler answers the save prompt with Yes. Before pressing Yes it
                 ' registers an inner handler, because Yes starts the save and that save shows the
                 ' next box, which gets OK.
                 WhenShown(Of frmMsgBox)(Sub(m)
                                             WhenShown(Of frmMsgBox)(Sub(w) ClickButton(w, "OK"))
                                             ClickButton(m, "Yes")
                                         End Sub)
                 CallPrivate(f, "frmMain_FormClosing", f, e)
                 ' The close was not cancelled, the file was written, the dirty flag was cleared
                 ' and the guide is no longer loaded.
                 Assert.False(e.Cancel)
                 Assert.True(File.Exists(sFile))
                 Assert.False(DirtyFlags.Settings)
                 Assert.False(frmGuide_Loaded)
             End Sub)
    End Sub

    ''' <summary>The Defaults page writes channel, MSB, PC range, relays, CC on, hold time and options.</summary>
    <Fact>
    Public Sub GlobalDefaults_ControlsWriteTheGlobalBytes()
        OnUi(Sub()
                 Dim f = MainForm()
                 CallPrivate(f, "NewFile")
                 f.spnDefaultChannel.Value = 5
                 f.chkDefaultMSB.Checked = True
                 f.spnDefaultMSB.Value = 3
                 f.cmbPcNumbers.SelectedIndex = 1
                 f.lstRelay2.SelectedIndex = 2
                 f.spnDefaultCcOn.Value = 100
                 f.spnHoldSecs.Value = 2
                 f.chkGeneralBankPatch.Checked = True
                 f.chkBacktrackPedals.Checked = True
                 ' The shown channel 5 is stored as 4, one less, while the MSB value 3 is stored
                 ' unchanged.
                 Assert.Equal(CByte(4), DataGlobal(16))
                 Assert.Equal(CByte(3), DataGlobal(17))
                 ' Only bit &H20 of byte 87 is checked, so the other flags in that byte are left
                 ' unasserted.
                 Assert.Equal(CByte(&H20), DataGlobal(87) And &H20)
                 ' PC-number choice 1 makes the range label read "1 to 128".
                 Assert.Equal("1 to 128", f.labPcRange.Text)
                 Assert.Equal(CByte(&H22), DataGlobal(21))
                 Assert.Equal(CByte(100), DataGlobal(20))
                 Assert.Equal(CByte(62), DataGlobal(43))
                 ' Bytes 41 and 40 are compared whole, so the expected 22 Or 1 = 23 and 5 Or 2 = 7
                 ' also fix the bits that NewFile's defaults leave set.
                 Assert.Equal(CByte(22 Or 1), DataGlobal(41))
                 Assert.Equal(CByte(5 Or 2), DataGlobal(40))
             End Sub)
    End Sub

    ''' <summary>A digit typed into a box that still shows its first 0 is stored when the box is left.</summary>
    <Fact>
    Public Sub GlobalDefaults_DigitTypedIntoANewBoxIsStoredOnLeaving()
        OnUi(Sub()
                 Dim f = MainForm()
                 CallPrivate(f, "NewFile")
                 ShowGlobalPage(f, 0)
                 f.chkDefaultLSB.Checked = True
                 f.spnDefaultLSB.EndInit() ' as the form's designer code leaves a new box
                 f.spnDefaultLSB.Focus()
                 ' The handler is given the key press directly. The typed digit is then put into
                 ' the box's edit field by hand, because setting the field's text raises no key
                 ' event.
                 CallPrivate(f, "spn_KeyDown", f.spnDefaultLSB, New KeyEventArgs(Keys.D7))
                 ' The first TextBox child of a NumericUpDown is its edit field. Writing to it
                 ' changes the shown text but not Value, which is the state a freshly typed digit
                 ' is in.
                 f.spnDefaultLSB.Controls.OfType(Of TextBox)().First().Text = "7"
                 ' Leaving the box makes the NumericUpDown parse its text into Value, and that
                 ' change is what stores 7 in byte 18.
                 f.chkDefaultLSB.Focus()
                 Assert.Equal(CByte(7), DataGlobal(18))
             End Sub)
    End Sub

    ''' <summary>Custom backtracking opens frmBacktrack: OK writes its checks, Cancel keeps them.</summary>
    <Fact>
    Public Sub Backtracking_CustomOpensTheDialogAndOkWritesItsChecks()
        OnUi(Sub()
                 Dim f = MainForm()
                 CallPrivate(f, "NewFile")
                 ' The dialog handler is registered before the box is checked, because checking
                 ' chkBacktrackCustom is what opens frmBacktrack.
                 WhenShown(Of frmBacktrack)(Sub(d)
                                                d.lvwEffects.Items(1).Checked = True
                                                d.lvwRelays.Items(2).Checked = True
                                                d.chkInLayout.Checked = False
                                                ClickButton(d, "OK")
                                            End Sub)
                 f.chkBacktrackCustom.Checked = True
                 ' Effect records are 32 bytes apart, so 18 + 32 is byte 18 of effect 1, the item
                 ' checked in lvwEffects above.
                 Assert.Equal(CByte(2), DataEffect(18 + 32) And 2)
                 Assert.Equal(&H48, DataGlobal(40) And &H48)
                 Assert.False(f.chkResetInLayout.Checked)
                 ' Unchecking chkInLayout in the dialog is mirrored on the main form and clears
                 ' bit 2 of byte 41.
                 Assert.Equal(CByte(0), DataGlobal(41) And 2)

                 ' Set None clears every check, but Cancel discards it, so the bit set by the
                 ' earlier OK must survive.
                 WhenShown(Of frmBacktrack)(Sub(d)
                                                ClickButton(d, "Set None")
                                                ClickButton(d, "Cancel")
                                            End Sub)
                 ' This time the dialog is reopened with its button; the box is already checked,
                 ' so checking it again would open nothing.
                 ShowGlobalPage(f, 0)
                 f.butBacktracking.PerformClick()
                 Assert.Equal(CByte(2), DataEffect(18 + 32) And 2)
             End Sub)
    End Sub

    ''' <summary>Limit patch up/down selects patches in frmBankPatch, even after Find left patches unavailable.</summary>
    <Fact>
    Public Sub LimitPatchUpDown_SelectsPatchesEvenAfterAFindThatMarkedOthersUnavailable()
        OnUi(Sub()
                 Dim f = MainForm()
                 CallPrivate(f, "NewFile")
                 ' Cancel closes the Find dialog without picking a patch. Only the marks that Find
                 ' leaves on patches matter here.
                 WhenShown(Of frmBankPatch)(Sub(d) ClickButton(d, "Cancel"))
                 CallPrivate(f, "butOverrideFindPatch_Click", Nothing, EventArgs.Empty)

                 Dim Title As String = ""
                 WhenShown(Of frmBankPatch)(Sub(d)
                                                Title = d.Text
                                                ' None clears every selection first, so at most A3
                                                ' ends up chosen.
                                                ClickButton(d, "None")
                                                Dim lab = d.Controls.OfType(Of Label).First(Function(l) "A3".Equals(l.Text))
                                                ' The click is made only when A3 shows a FixedSingle
                                                ' border. If A3 were still unavailable nothing would
                                                ' be chosen, and the loop below would find no patch
                                                ' marked.
                                                If lab.BorderStyle = BorderStyle.FixedSingle Then CallPrivate(d, "MyLabel_MouseClick", lab, EventArgs.Empty)
                                                ClickButton(d, "OK")
                                            End Sub)
                 ' Checking the limit box is what opens frmBankPatch with the handler above.
                 f.chkGlobalLimitPatches.Checked = True
                 Assert.Equal("Patch Up/Down Selections", Title)
                 Assert.Equal(CByte(8), DataGlobal(41) And 8)
                 ' Patch records are 28 bytes apart, so for A3, index 3, the flag sits at byte 25
                 ' + 3 × 28 = 109. The loop requires bit 2 there and in no other of the first 30
                 ' records.
                 For p = 0 To 29
                     Assert.Equal(p = 3, (DataPatch(25 + p * 28) And 2) <> 0)
                 Next
                 ' The button caption reports how many patches are selected.
                 Assert.Equal("1 Selected Patch ...", f.butLimitPatchUpDown.Text)
             End Sub)
    End Sub

    ''' <summary>A startup page set by the startup messages is the empty page warned about; the message can be removed.</summary>
    <Fact>
    Public Sub StartupPage_FromTheStartupMessagesIsTheOneWarnedAbout()
        OnUi(Sub()
                 Dim f = MainForm()
                 CallPrivate(f, "NewFile")
                 ' Bit &H20 of byte 41 is set before the startup messages are read.
                 DataGlobal(41) = DataGlobal(41) Or &H20
                 ' Three bytes of startup message are written straight into the arrays. The
                 ' assertions below show that this message makes page 3, tab index 2, the startup
                 ' page.
                 MsgStartupSize = 3 : MsgStartupData(0) = &HF9 : MsgStartupData(1) = 9 : MsgStartupData(2) = 2
                 ' The Defaults tab is refreshed so the form picks up the arrays changed above.
                 CallPrivate(f, "ShowGlobalDefaultsTab")
                 WhenShown(Of frmMsgBox)(Sub(m) ClickButton(m, "Cancel"))
                 ' The toolbar action checks for the empty startup page first. Cancel on that
                 ' warning stops it, so no dump window opens.
                 f.tbrMidi.PerformClick()
                 Assert.StartsWith("There are no footswitches assigned on startup page 3 .", CustomMsgBox.Message)
                 Assert.Equal(0, Application.OpenForms.OfType(Of frmMidiDump).Count)

                 ' Page 0 is selected first so that a later jump to page 2 can be seen.
                 f.tabFswPages.SelectedIndex = 0
                 SaveAs(f, Path.Combine(TempDir(), "start.tb2"))
                 ' Saving goes through the same warning: after it, the main tab is the first one
                 ' and the footswitch pages show the warned page, index 2.
                 Assert.Equal(2, f.tabFswPages.SelectedIndex)
                 Assert.Equal(0, f.tabMain.SelectedIndex)

                 ShowGlobalPage(f, 0)
                 f.lstStartupMessages.SelectedIndex = 0
                 WhenShown(Of frmMsgBox)(Sub(m) ClickButton(m, "Yes"))
                 f.butStartupMsgRemove.PerformClick()
                 ' Removing the only startup message leaves a size of 0 and an empty list.
                 Assert.Equal(0, CInt(MsgStartupSize))
                 Assert.Equal(0, f.lstStartupMessages.Items.Count)
             End Sub)
    End Sub

    ''' <summary>Pedal type change clears the pedal assignments only on Yes; pads and page up/down bits.</summary>
    <Fact>
    Public Sub PedalsAndPages_TypeChangeClearsAssignmentsOnlyWhenConfirmed()
        OnUi(Sub()
                 Dim f = MainForm()
                 CallPrivate(f, "NewFile")
                 ShowGlobalPage(f, 1)
                 ' Global pedal bytes come in blocks of 6 per model, so the current model index
                 ' selects the block.
                 Dim m = ModelIndexNow
                 Dim Addr = GetPedalBaseAddress(CType(m, TbModel), 1)
                 ' Byte Addr + 1 is set to 0 here so that the later 255 can only come from the Yes
                 ' answer clearing it.
                 DataFsw(Addr + 1) = 0
                 WhenShown(Of frmMsgBox)(Sub(b) ClickButton(b, "No"))
                 f.optPedal1None.Checked = True
                 Assert.StartsWith("This will remove all pedal assignments for Pedal #1.", CustomMsgBox.Message)
                 Assert.True(f.optPedal1Control.Checked)
                 ' Pedal 1's type byte is at 50 + 6 × model; for model 2 that is byte 62. After No
                 ' it still holds 2 and the Control button is checked again.
                 Assert.Equal(CByte(2), DataGlobal(50 + m * 6))
                 Assert.Equal(CByte(0), DataFsw(Addr + 1))

                 WhenShown(Of frmMsgBox)(Sub(b) ClickButton(b, "Yes"))
                 f.optPedal1BS2.Checked = True
                 Assert.Equal(CByte(1), DataGlobal(50 + m * 6))
                 ' Yes writes the new type 1 and clears the pedal's assignment byte to 255.
                 Assert.Equal(CByte(255), DataFsw(Addr + 1))
                 Assert.True(f.labPedal1BS2.Visible)

                 f.spnPedal2ToePad.Value = 9
                 f.spnPedal2HeelPad.Value = 1
                 ' Toe and heel share one byte, toe in the high nibble and heel in the low one: 9
                 ' × 16 + 1 = &H91.
                 Assert.Equal(CByte(&H91), DataGlobal(53 + m * 6))
                 f.chkPageUpDown3.Checked = False
                 ' Each model has one page up/down byte at 78 + model. Unchecking box 3 clears bit
                 ' &H04, so &HFF becomes &HFB and every other bit stays set.
                 Assert.Equal(CByte(&HFB), DataGlobal(78 + m))
             End Sub)
    End Sub

    ''' <summary>Display page: LCD top row, group LED colour, hold LEDs, amp-modeller model and options.</summary>
    <Fact>
    Public Sub Display_LcdRowsLedsAndAmpModeller()
        OnUi(Sub()
                 Dim f = MainForm()
                 CallPrivate(f, "NewFile")
                 f.cmbDisplayTop.SelectedIndex = 1
                 Assert.Equal(CByte(&H41), DataGlobal(89))
                 ' The LCD preview is 16 characters: "Page 1 Name" (11) padded with 2 spaces
                 ' before and 3 after.
                 Assert.Equal("  Page 1 Name   ", f.labLcdTop.Text)
                 f.cmbGroupLEDs.SelectedIndex = 2
                 f.optGroupRed.Checked = True
                 Assert.Equal(CByte(1), DataGlobal(112))
                 Assert.Equal(CByte(2), DataGlobal(110))
                 f.optHoldLedNone.Checked = True
                 ' Hold LEDs off clears bit 16 of byte 41.
                 Assert.Equal(CByte(0), DataGlobal(41) And 16)

                 f.cmbAxeFxModel.SelectedIndex = 4
                 ' Model choice 4 offers 7 bottom-row entries and model 1 offers 6, so a choice at
                 ' index 6 cannot survive the switch back.
                 Assert.Equal(7, f.cmbDisplayBottom.Items.Count)
                 f.chkAxeFxAutoSync.Checked = False
                 f.cmbAxeFxEffectOff.SelectedIndex = 3
                 Assert.Equal(CByte(&HC3), DataGlobal(108))
                 ' Byte 31 of effect 1 is set so that the model switch can be seen to clear it.
                 DataEffect(31 + 32) = 5
                 ' Both rows are set to entries the other model lacks, so the switch must replace
                 ' them.
                 f.cmbDisplayTop.SelectedIndex = 5
                 f.cmbDisplayBottom.SelectedIndex = 6
                 ' The model switch shows a box, which is answered with OK.
                 WhenShown(Of frmMsgBox)(Sub(b) ClickButton(b, "OK"))
                 f.cmbAxeFxModel.SelectedIndex = 1
                 Assert.Equal(CByte(0), DataEffect(31 + 32))
                 Assert.Equal(6, f.cmbDisplayBottom.Items.Count)
                 ' Both rows fall back to the same scene-number entry.
                 Assert.Equal("Axe-FX II Scene Number", f.cmbDisplayTop.Text)
                 Assert.Equal("Axe-FX II Scene Number", f.cmbDisplayBottom.Text)
             End Sub)
    End Sub

    ''' <summary>frmAbbrev: the bin clears the abbreviations, written on OK.</summary>
    <Fact>
    Public Sub Abbreviations_BinClearsThemOnOk()
        OnUi(Sub()
                 Dim f = MainForm()
                 CallPrivate(f, "NewFile")
                 ' With byte 98 not 255, ShowLcd ends the top row with a bullet. After the bin
                 ' clears it, byte 98 is 255 and the bullet is gone.
                 DataGlobal(98) = 1
                 CallPrivate(f, "ShowLcd")
                 Assert.EndsWith("•", f.labLcdTop.Text)
                 ' The inner handler is registered before the bin click, because that click asks
                 ' for confirmation while frmAbbrev is still open; OK then stores the cleared
                 ' state.
                 WhenShown(Of frmAbbrev)(Sub(d)
                                             WhenShown(Of frmMsgBox)(Sub(b) ClickButton(b, "Yes"))
                                             ' The bin is a label, so its private click handler is
                                             ' called directly.
                                             CallPrivate(d, "LabBin_Click", d.labBin, EventArgs.Empty)
                                             ClickButton(d, "OK")
                                         End Sub)
                 ShowGlobalPage(f, 2)
                 f.butFxAbbrev.PerformClick()
                 Assert.Equal("Clear all abbreviations?", CustomMsgBox.Message)
                 Assert.Equal(CByte(255), DataGlobal(98))
                 Assert.DoesNotContain("•", f.labLcdTop.Text)
             End Sub)
    End Sub

    ''' <summary>Notepad edit and right-click menus act on the notes box.</summary>
    <Fact>
    Public Sub Notepad_EditMenuUndoCutCopyPasteDeleteSelectAll()
        OnUi(Sub()
                 Dim f = MainForm()
                 CallPrivate(f, "NewFile")
                 ' Edit first runs the Edit menu's opening handler, which sets each item's Enabled
                 ' state, and then clicks the item. ToolStripItem.PerformClick does nothing on a
                 ' disabled item, so the order matters.
                 Dim Edit = Sub(item As ToolStripMenuItem)
                                CallPrivate(f, "EditToolStripMenuItem_Click", Nothing, EventArgs.Empty)
                                item.PerformClick()
                            End Sub
                 f.txtNotes.Text = "intro solo"
                 ' An empty selection makes Copy disabled.
                 f.txtNotes.Select(0, 0)
                 Edit(f.mnuEditCopy)
                 Assert.False(f.mnuEditCopy.Enabled)
                 Edit(f.mnuEditSelectAll)
                 ' "intro solo" has 10 characters, so Select All selects all 10.
                 Assert.Equal(10, f.txtNotes.SelectionLength)
                 Edit(f.mnuEditCopy)
                 Assert.Equal("intro solo", Clipboard.GetText)
                 ' This selects the first 6 characters, "intro ", for the right-click Cut.
                 f.txtNotes.Select(0, 6)
                 ' The context menu's opening handler sets its items' state, just as Edit does for
                 ' the main menu.
                 CallPrivate(f, "mnuNotesEdit_Opening", Nothing, New ComponentModel.CancelEventArgs)
                 f.mnuNotesCut.PerformClick()
                 Assert.Equal("solo", f.txtNotes.Text)
                 Assert.Equal("intro ", Clipboard.GetText)
                 ' The caret goes after "solo", so the paste appends: "solo" + "intro " =
                 ' "solointro ".
                 f.txtNotes.Select(4, 0)
                 Edit(f.mnuEditPaste)
                 Assert.Equal("solointro ", f.txtNotes.Text)
                 ' Undo reverses only the last change, the paste, leaving "solo".
                 Edit(f.mnuEditUndo)
                 Assert.Equal("solo", f.txtNotes.Text)
                 f.txtNotes.Select(0, 2)
                 ' Deleting the 2-character selection turns "solo" into "lo".
                 Edit(f.mnuEditDelete)
                 Assert.Equal("lo", f.txtNotes.Text)
                 ' Editing the notes marks the notepad as changed.
                 Assert.True(DirtyFlags.Notepad)
             End Sub)
    End Sub

    ''' <summary>A skin from the Tools menu colours the window and is kept in the settings.</summary>
    <Fact>
    Public Sub Skin_ColoursTheWindowAndIsKeptInSettings()
        OnUi(Sub()
                 Dim f = MainForm()
                 ' The skin setting is kept so the test can put the user's skin back at the end.
                 Dim Was = Setting("SkinIndex")
                 f.mnuToolsSkin3.PerformClick()
                 Dim Skin3 = f.BackColor
                 ' The setting holds the skin's index as a number.
                 Assert.Equal(CByte(3), CByte(Setting("SkinIndex")))
                 Assert.True(f.mnuToolsSkin3.Checked)
                 f.mnuToolsSkin0.PerformClick()
                 Assert.False(f.mnuToolsSkin3.Checked)
                 ' Switching to skin 0 unchecks the skin 3 item and changes the window colour, and
                 ' the Global tab takes BackColorSkin.
                 Assert.NotEqual(Skin3, f.BackColor)
                 Assert.Equal(BackColorSkin, f.tabGlobal.BackColor)
                 ' The original skin is restored through the form's own skin routine, not by
                 ' clicking a menu item.
                 CallPrivate(f, "SetEditorSkin", Was)
             End Sub)
    End Sub

    ''' <summary>Memory readout: Ctrl+click lists the section sizes of the memory map; double-click toggles debug mode.</summary>
    <Fact>
    Public Sub MemoryReadout_CtrlClickListsTheSectionSizesDoubleClickTogglesDebug()
        ' Plain starts as "x", so an empty result proves that the plain click really ran and left
        ' no message.
        Dim Sizes As String = "", Plain As String = "x"
        OnUi(Sub()
                 Dim f = MainForm()
                 CallPrivate(f, "NewFile")
                 DataCtrl(0) = 1
                 ' The map is rebuilt after the change, so ShowMemoryUsed works from current
                 ' sizes.
                 LoadMemoryMap()
                 CallPrivate(f, "ShowMemoryUsed")
                 ' The readout is the map's total as a rounded percentage of 65536 bytes. For
                 ' example, 13107 bytes gives 1310700 / 65536 ≈ 20.0, shown as "20%".
                 Assert.Equal(Math.Round(LoadMemoryMap() * 100 / 65536) & "%", f.labMemory.Text)
                 ' The message is cleared so that a click which shows no box leaves it empty.
                 CustomMsgBox.Message = ""
                 CallPrivate(f, "labMemory_Click", f.labMemory, EventArgs.Empty)
                 Plain = CustomMsgBox.Message
                 HoldCtrl(True)
                 ' Finally releases Ctrl even if the click throws, since a held Ctrl would leak
                 ' into every later test in the process.
                 Try
                     WhenShown(Of frmMsgBox)(Sub(b) ClickButton(b, "OK"))
                     CallPrivate(f, "labMemory_Click", f.labMemory, EventArgs.Empty)
                 Finally
                     HoldCtrl(False)
                 End Try
                 Sizes = CustomMsgBox.Message

                 WhenShown(Of frmMsgBox)(Sub(b) ClickButton(b, "OK"))
                 ' Each double-click toggles debug mode, so two of them leave it where it started.
                 CallPrivate(f, "labMemory_DoubleClick", f.labMemory, EventArgs.Empty)
                 Assert.Equal("Debug mode is ON", CustomMsgBox.Message)
                 WhenShown(Of frmMsgBox)(Sub(b) ClickButton(b, "OK"))
                 CallPrivate(f, "labMemory_DoubleClick", f.labMemory, EventArgs.Empty)
                 Assert.Equal("Debug mode is OFF", CustomMsgBox.Message)
             End Sub)
        Assert.Equal("", Plain)
        Dim Total = MAP_BYTES
        ' The expected total is MAP_BYTES plus the nine odd slots 1, 3, … 17 of MemoryMap.
        For s = 1 To 17 Step 2 : Total += MemoryMap(s) : Next
        Assert.Contains("Steppers: " & MemoryMap(mmStepperBytes) & " bytes", Sizes)
        Assert.Contains("Controllers: " & MemoryMap(mmCtrlBytes) & " bytes", Sizes)
        Assert.Contains("Messages: " & MemoryMap(mmMessageBytes) & " bytes", Sizes)
        Assert.Contains("TOTAL: " & Total & " bytes", Sizes)
    End Sub

    ''' <summary>Help menu links open the web pages and the mail program.</summary>
    <Fact>
    Public Sub HelpLinks_OpenTheWebPagesAndTheMailProgram()
        Dim sLog = StubsOnPath()
        OnUi(Sub()
                 Dim f = MainForm()
                 f.mnuMainHelpWebsite.PerformClick()
             End Sub)
        ' Each click waits for one more log line before the next click, so the lines arrive in
        ' click order and the fixed indices below hold.
        LogLines(sLog, 1)
        OnUi(Sub() MainForm().mnuMainHelpReport.PerformClick())
        LogLines(sLog, 2)
        ' The updates item's handler is private, so it is called directly.
        OnUi(Sub() CallPrivate(MainForm(), "MnuMainHelpUpdates_Click", Nothing, EventArgs.Empty))
        LogLines(sLog, 3)
        OnUi(Sub() MainForm().mnuMainHelpManual.PerformClick())
        Dim lines = LogLines(sLog, 4)
        ' Exactly four lines: one per click, and nothing more.
        Assert.Equal(4, lines.Length)
        Assert.Equal("xdg-open url: http://www.editorhome.example/tb2/index.php", lines(0))
        Assert.Equal("xdg-open mail: to=info@editorhome.example subject=MFC Edit Problem Report", lines(1))
        ' The update link must carry the editor's version: one or more digits, a dot, then exactly
        ' two digits.
        Assert.Matches("^xdg-open url: http://www.editorhome.example/tb2/index.php\?myver=\d+\.\d\d", lines(2))
        Assert.Equal("xdg-open url: http://www.editorhome.example/tb2/mfc_edit_guide_v5.pdf", lines(3))
    End Sub

    ''' <summary>Help>About shows the editor and settings file versions.</summary>
    <Fact>
    Public Sub About_ShowsTheEditorAndFileVersions()
        OnUi(Sub()
                 Dim f = MainForm()
                 CallPrivate(f, "NewFile")
                 WhenShown(Of frmMsgBox)(Sub(b) ClickButton(b, "OK"))
                 f.mnuMainHelpAbout.PerformClick()
             End Sub)
        Dim lines = CustomMsgBox.Message.Split(CChar(vbLf))
        Assert.Equal("Editor for BJ Devices MIDI Foot Controllers with Brightline firmware version 5", lines(0))
        Assert.StartsWith("Editor version ", lines(2))
        ' The settings file line must equal the editor line with only its label changed, so the
        ' two version numbers match.
        Assert.Equal(lines(2).Replace("Editor version ", "Settings file version "), lines(4))
    End Sub

    ''' <summary>The message box's Select All and Copy leave its text on the clipboard.</summary>
    <Fact>
    Public Sub MessageBox_CopyPutsTheMessageOnTheClipboard()
        ' sCopied holds either the clipboard text or an exception message. A failure then shows up
        ' in the final assertion instead of escaping from the handler while the box is open.
        Dim sCopied As String = ""
        OnUi(Sub()
                 ' The clipboard is emptied first so that text left by an earlier test cannot make
                 ' this one pass.
                 Clipboard.Clear()
                 WhenShown(Of frmMsgBox)(Sub(b)
                                             Try
                                                 CallPrivate(b, "mnuHtmlSelectAll_Click", Nothing, EventArgs.Empty)
                                                 CallPrivate(b, "mnuCopy_Click", Nothing, EventArgs.Empty)
                                                 sCopied = Clipboard.GetText()
                                             Catch ex As Exception
                                                 sCopied = ex.Message
                                             End Try
                                             ' OK is pressed whatever happened, so the About box
                                             ' always closes and the menu click returns.
                                             ClickButton(b, "OK")
                                         End Sub)
                 MainForm().mnuMainHelpAbout.PerformClick()
             End Sub)
        Assert.Contains("Editor version ", sCopied)
    End Sub
End Class
