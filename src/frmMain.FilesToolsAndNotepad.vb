' Handles the form's file commands, the toolbar and menu extras, and the per-file notepad.
' FileRead loads a settings file into RawData, rejects files saved by a newer program version, and
' then hands the bytes to ParseRawData and the display routines. FileSave writes RawData through
' LoadRawData and saves the notes beside it; SaveIfDirty offers that save before work is lost. The
' notes file's path is always derived from strFileNameNow, so SetFileNow must run before LoadNotes
' or SaveNotes. DirtyFlags drives both the save prompts and the "* " marker in the title bar.
Option Strict On
Option Explicit On
Imports System.IO

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form
    Implements IMessageFilter

    ''' <summary>
    ''' Win32 message code for a key press (0x0100), as used by the IMessageFilter the class
    ''' implements.
    ''' </summary>
    Private Const WM_KEYDOWN As Integer = 256

#Region "FileHandlers"
    'Saves data to disk. Return True if successful.
    Private Function SaveIfDirty() As Boolean
        ' The prompt appears only when settings or notes have unsaved changes; with nothing dirty
        ' the caller may go ahead at once.
        If (DirtyFlags.Settings Or DirtyFlags.Notepad) Then
            ' Yes returns whatever FileSave returns, so a failed or cancelled save also stops the
            ' caller. Cancel returns False. No discards the changes and returns True.
            Select Case MsgBoxYesNoCancel("Save current settings?", "", Nothing)
                Case System.Windows.Forms.DialogResult.Yes : Return FileSave(False)
                Case System.Windows.Forms.DialogResult.Cancel : Return False
                Case Else : Return True
            End Select
        End If
        Return True
    End Function

    'Opens a file from disk.
    Private Sub FileRead(ByVal sFileName As String)
        If (File.Exists(sFileName)) Then
            Dim fiFile As New FileInfo(sFileName)
            ' Limiting the file to 64 KB ensures the padding below never cuts off real data.
            If (fiFile.Length <= 65536) Then
                ' Stays set while the data is being parsed and shown. Each exit path after this
                ' point clears it again.
                bOpeningFile = True
                Try
                    'Get the data from the file
                    RawData = File.ReadAllBytes(sFileName)
                    ' Pads the buffer to 65536 bytes, and the new bytes are zero. Reads at fixed
                    ' offsets therefore stay in range even for a short file, such as the version
                    ' bytes at 264 to 266.
                    ReDim Preserve RawData(65535)
                    'Check if this file is from a newer version of MFC Edit
                    Dim Ofst As Integer = 256
                    ' The saved version packs three bytes at offsets 264, 265 and 266 as major,
                    ' minor and build. For bytes 2, 5 and 3 the value is 2*16777216 + 5*65536 +
                    ' 3*256 = 33882880.
                    Dim SaveV As Integer = CInt(RawData(Ofst + 8) * 16777216.0)
                    SaveV += CInt(RawData(Ofst + 9) * 65536.0)
                    SaveV += CInt(RawData(Ofst + 10) * 256.0)
                    ' The running program's Major, Minor and Build are packed the same way, so the
                    ' two integers compare version parts in order of importance.
                    Dim ProgV As Integer = CInt(My.Application.Info.Version.Major * 16777216.0)
                    ProgV += CInt(My.Application.Info.Version.Minor * 65536.0)
                    ProgV += CInt(My.Application.Info.Version.Build * 256.0)
                    If (SaveV > ProgV) Then
                        Dim sMsg As String = "This file was saved in a newer version of MFC Edit."
                        sMsg &= vbLf & "Please install the latest version of MFC Edit," & vbLf & "then you can open this settings file."
                        sMsg &= vbLf & vbLf & NameAndVersion(SaveV)
                        MsgBoxError(sMsg, "", Nothing)
                        bOpeningFile = False
                        Exit Sub
                    End If
                    'Store the data in program arrays
                    ParseRawData()
                Catch ex As Exception
                    ' Any failure while reading or parsing lands here and leaves the current file
                    ' name and dirty state as they were.
                    MsgBoxError("Cannot read file:" & vbLf & sFileName & vbLf & vbLf & ex.Message, "", Nothing)
                    bOpeningFile = False
                    Exit Sub
                End Try
                'Success! Assume that any correctable errors have been corrected.
                ListObjects(False)
                ' Must come before LoadNotes, because GetNotesFilename builds the notes path from
                ' strFileNameNow.
                SetFileNow(sFileName)
                MRU.ItemNow = sFileName
                ' Setting the notes text raises TextChanged, which marks the state dirty. The
                ' SetDirtyState call straight after clears that again.
                LoadNotes()
                SetDirtyState(False, False)
                labFileMsg.Text = "Opened file: " & strFileNameNow
                ' bFormIsShown stays False while the model and settings are pushed into the
                ' controls, and becomes True only after the first tab is selected.
                bFormIsShown = False
                ' A stored model index outside the combo's item range is ignored, and the combo
                ' keeps its current selection.
                If (DataGlobal(12) < cmbModel.Items.Count) Then cmbModel.SelectedIndex = DataGlobal(12)
                ' Cleared before ShowAllSettings, so the display routines run as they would after
                ' a normal edit.
                bOpeningFile = False
                ShowAllSettings()
                SetMinCustomStepper()
                tabFswPages.SelectedIndex = 0
                bFormIsShown = True
            Else
                MsgBoxError("File is too big:" & vbLf & sFileName, "", Nothing)
                Exit Sub
            End If
        Else
            MsgBoxError("Cannot find file:" & vbLf & sFileName, "", Nothing)
            Exit Sub
        End If
    End Sub

    'Saves data to disk. Return True if successful.
    Private Function FileSave(ByVal bSaveAs As Boolean) As Boolean
        Dim sFileName As String = strFileNameNow
        ' With no current name, or on Save As, the user picks a name. A cancelled dialog returns
        ' False and nothing is written.
        If (sFileName = "") Or bSaveAs Then
            sFileName = GetFileSaveAsName()
            If (sFileName = "") Then Return False
            bSaveAs = True
        ElseIf (Not File.Exists(sFileName)) Then
            bSaveAs = True
        End If
        ' Returns the number of bytes of RawData to write. The file is written from offset 0 up to
        ' that size.
        Dim iSize As Integer = LoadRawData()
        WarnEmptyStartPage(False)   'remove blank message here, not in LoadRawData (so it's not warning about every Custom effect)
        'Write the file to disk
        Dim bSaveSettings As Boolean
        Dim bSaveNotes As Boolean
        If bSaveAs Then
            bSaveSettings = True
            bSaveNotes = True
        Else
            bSaveSettings = DirtyFlags.Settings
            bSaveNotes = DirtyFlags.Notepad
            ' A plain Save with nothing dirty still writes both parts.
            If (Not DirtyFlags.Settings And Not DirtyFlags.Notepad) Then
                'This is not dirty! Save anyway just in case.
                bSaveSettings = True
                bSaveNotes = True
            End If
        End If
        Try
            If bSaveSettings Then
                ' FileMode.Create truncates any existing file, so a shorter save leaves no stale
                ' tail. FileShare.Read lets other readers open the file while it is being written.
                Using fs As New FileStream(sFileName, FileMode.Create, FileAccess.Write, FileShare.Read)
                    fs.Write(RawData, 0, iSize)
                End Using
            End If
            'Assume that any correctable errors have been corrected.
            'Simulate opening the file we have just saved.
            SetFileNow(sFileName)
            MRU.ItemNow = sFileName
            ' SaveNotes catches its own errors, so a notes failure only warns and the function
            ' still returns True.
            If bSaveNotes Then SaveNotes()
            SetDirtyState(False, False)
            labFileMsg.Text = "Saved file: " & strFileNameNow
            Return True
        Catch ex As Exception
            MsgBoxError("Cannot save file!" & vbLf & ex.Message, "", Nothing)
            Return False
        End Try
    End Function

    Private Function GetFileSaveAsName() As String
        'Get filename
        Dim iBackslash As Integer = InStrRev(strFileNameNow, "\")
        SaveFileDialog1.Filter = "TB2 Files (*.tb2)|*.tb2"
        ' With no backslash, or one in the first two characters, the whole current name goes into
        ' the dialog.
        If (iBackslash <= 2) Then
            SaveFileDialog1.FileName = strFileNameNow
        Else
            ' For "C:\Data\a.tb2" the backslash is at 8, so the folder is "C:\Data" (7 characters)
            ' and Mid from 9 gives "a.tb2".
            SaveFileDialog1.InitialDirectory = strFileNameNow.Substring(0, iBackslash - 1)
            SaveFileDialog1.FileName = Mid(strFileNameNow, iBackslash + 1)
        End If
        If (SaveFileDialog1.ShowDialog = System.Windows.Forms.DialogResult.OK) Then
            Return SaveFileDialog1.FileName
        Else
            Return ""
        End If
    End Function

    'Sets the title bar according to filename and change status.
    Private Sub SetFileNow(ByVal sFileName As String)
        ' Always stores the name, even when it is empty, so GetNotesFilename and the next plain
        ' Save both see it.
        strFileNameNow = sFileName
        If (sFileName = "") Then
            ' The title is "* " plus the product name while anything is dirty. When a file is set,
            ' " - " and the bare file name are added.
            Text = (IIf(DirtyFlags.Settings Or DirtyFlags.Notepad, "* ", "").ToString & My.Application.Info.ProductName)
        Else
            Text = IIf(DirtyFlags.Settings Or DirtyFlags.Notepad, "* ", "").ToString & My.Application.Info.ProductName & " - " & FileFromPath(strFileNameNow)
        End If
    End Sub
#End Region

#Region "Toolbar"
    ''' <summary>
    ''' Shared hover handler for the toolbar buttons. A button is drawn Standard while the pointer
    ''' is over it and Flat otherwise.
    ''' </summary>
    Private Sub Button_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles butEffectRemove.MouseEnter, butEffectNew.MouseEnter, butEffectRename.MouseEnter, butStepperRemove.MouseEnter, butStepperNew.MouseEnter, butStepperRename.MouseEnter,
        butCtrlRemove.MouseEnter, butCtrlNew.MouseEnter, butCtrlRename.MouseEnter, butBankAdd.MouseEnter, butBankRemove.MouseEnter, butBankRename.MouseEnter,
        butOverrideNew.MouseEnter, butOverrideNext.MouseEnter, butOverrideFindPatch.MouseEnter, butOverridePrev.MouseEnter, butOverrideRemove.MouseEnter, butOverrideChange.MouseEnter,
        butFxAbbrev.MouseEnter, butLayoutClear.MouseEnter, butLayoutCopy.MouseEnter, butAbbrevFx.MouseEnter, butDisplayBottomFallback.MouseEnter, butDisplayTopFallback.MouseEnter,
        butLimitPatchUpDown.MouseEnter, butBacktracking.MouseEnter
        Dim bButton As Button = DirectCast(sender, Button)
        bButton.FlatStyle = System.Windows.Forms.FlatStyle.Standard
    End Sub
    Private Sub Button_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles butEffectRemove.MouseLeave, butEffectNew.MouseLeave, butEffectRename.MouseLeave, butStepperRemove.MouseLeave, butStepperNew.MouseLeave, butStepperRename.MouseLeave,
        butCtrlRemove.MouseLeave, butCtrlNew.MouseLeave, butCtrlRename.MouseLeave, butBankAdd.MouseLeave, butBankRemove.MouseLeave, butBankRename.MouseLeave,
        butOverrideNew.MouseLeave, butOverrideNext.MouseLeave, butOverrideFindPatch.MouseLeave, butOverridePrev.MouseLeave, butOverrideRemove.MouseLeave, butOverrideChange.MouseLeave,
        butFxAbbrev.MouseLeave, butLayoutClear.MouseLeave, butLayoutCopy.MouseLeave, butAbbrevFx.MouseLeave, butDisplayBottomFallback.MouseLeave, butDisplayTopFallback.MouseLeave,
        butLimitPatchUpDown.MouseLeave, butBacktracking.MouseLeave
        Dim bButton As Button = DirectCast(sender, Button)
        bButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    End Sub

    Private Sub labMemory_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles labMemory.Click
        ' Only a Ctrl+click shows the size report. A plain click does nothing.
        If My.Computer.Keyboard.CtrlKeyDown Then
            'Debug functions
            Dim i As Integer
            ' Fixed block sizes for the header, global and layout sections come first. After that,
            ' each section counts one count byte plus a fixed size per item.
            Dim iTotal As Integer = 36
            Dim sMsg As String = "Memory Map: " & (36).ToString & " bytes" & vbLf
            sMsg &= "Global: " & (135).ToString & " bytes" & vbLf
            iTotal += 135
            sMsg &= "Layout: " & (1828).ToString & " bytes" & vbLf
            iTotal += 1828
            i = 1 + DataBank(0) * 17
            sMsg &= "Banks: " & i.ToString & " bytes" & vbLf
            iTotal += i
            ' Each bank accounts for 10 patches of 28 bytes plus 5 bytes. For 25 banks that is 5 +
            ' 250*28 = 7005 bytes.
            i = 5 + CByte(DataBank(0) * 10) * 28
            sMsg &= "Patches: " & i.ToString & " bytes" & vbLf
            iTotal += i
            i = 1 + DataEffect(0) * 32
            sMsg &= "Effects: " & i.ToString & " bytes" & vbLf
            iTotal += i
            i = 1 + DataStepper(0) * 70
            sMsg &= "Steppers: " & i.ToString & " bytes" & vbLf
            iTotal += i
            i = 1 + DataCtrl(0) * 24
            sMsg &= "Controllers: " & i.ToString & " bytes" & vbLf
            iTotal += i
            ' One length byte per override entry, plus 5 bytes for each item that entry's count
            ' gives.
            i = 1 + DataOverride(0)
            For c As Integer = 1 To DataOverride(0)
                i += DataOverride(c) * 5
            Next
            sMsg &= "Overrides: " & Plural(i, " byte", "s") & vbLf
            iTotal += i
            'Messages
            Dim iNo As Integer = 0
            ' Messages start with 2 bytes. Each non-empty message then adds its text size plus 3
            ' bytes.
            Dim iSize As Integer = 2
            If MsgStartupSize > 0 Then
                iNo += 1
                iSize += MsgStartupSize
            End If
            If MsgPatchDefaultSize > 0 Then
                iNo += 1
                iSize += MsgPatchDefaultSize
            End If
            ' Goes through 250 patch messages, 2 x 100 effect messages, 25 default step messages
            ' and 15 x 25 custom step messages. Empty ones are skipped.
            For i2 As Byte = 0 To 249
                If MsgPatchCustomSize(i2) > 0 Then
                    iNo += 1
                    iSize += MsgPatchCustomSize(i2)
                End If
            Next
            For i3 As Byte = 0 To 1
                For i4 As Byte = 0 To 99
                    If MsgEffectSize(i3, i4) > 0 Then
                        iNo += 1
                        iSize += MsgEffectSize(i3, i4)
                    End If
                Next
            Next
            For i5 As Byte = 0 To 24
                If MsgStepDefaultSize(i5) > 0 Then
                    iNo += 1
                    iSize += MsgStepDefaultSize(i5)
                End If
            Next
            For i6 As Byte = 0 To 14
                For i7 As Byte = 0 To 24
                    If MsgStepCustomSize(i6, i7) > 0 Then
                        iNo += 1
                        iSize += MsgStepCustomSize(i6, i7)
                    End If
                Next
            Next
            ' Example: two messages of 10 and 20 bytes give iNo = 2 and iSize = 2 + 30 = 32, so
            ' 2*3 + 32 = 38 bytes.
            i = iNo * 3 + iSize
            sMsg &= "Messages: " & i.ToString & " bytes" & vbLf
            iTotal += i
            sMsg &= vbLf & "TOTAL: " & iTotal.ToString & " bytes" & vbLf & "(excluding padding)"
            MsgBoxInfo(sMsg, "Settings Data Sizes", Nothing)
        End If
    End Sub

    Private Sub labMemory_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles labMemory.DoubleClick
        ' Toggles debug mode, then redraws the effects, stepper and pedals tabs so the debug-only
        ' sections appear or disappear.
        bShowDebug = Not bShowDebug
        MsgBoxInfo("Debug mode is " & IIf(bShowDebug, "ON", "OFF").ToString, "", Nothing)
        'Force lists and details to update with these extra sections.
        ShowEffectsTab()
        ShowStepperTab()
        ShowPedalsTab()
    End Sub
#End Region

#Region "Tool Menu & Modes"
    Private Sub mnuToolsBrowser_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuToolsBrowser.Click
        ' Sets group index 255 before the browser opens on the Messages tab.
        frmBrowse_GroupIndex = 255
        ShowBrowser(frmBrowse_TabEnum.Messages)
    End Sub

    Private Sub ShowBrowser(ByVal StartTab As frmBrowse_TabEnum)
        ' Sets the browser's shared state before showing it: the return tab starts as NoChange,
        ' along with the start tab and permission to return to the main form.
        frmBrowse_ReturnTab = frmMain_MainTabs.NoChange
        frmBrowse_Tab = StartTab
        frmBrowse_AllowMainReturn = True
        ' The call is modal, so BrowseToMain runs only after the browser has closed.
        frmBrowse.ShowDialog(Me)
        ' Setting the My.Forms default instance to Nothing drops the closed form, so the next
        ' ShowBrowser builds a fresh one.
        My.Forms.frmBrowse = Nothing
        BrowseToMain()
    End Sub

    Private Sub butOverride_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles butOverrideNext.Paint, butOverridePrev.Paint
        Dim bButton As Button = DirectCast(sender, Button)
        Dim bText As Brush
        ' Draws the arrow in black when the button is enabled and in BackColorDarker when it is
        ' disabled.
        If bButton.Enabled Then bText = New SolidBrush(Color.Black) Else bText = New SolidBrush(BackColorDarker)
        Dim strFormat As New StringFormat
        strFormat.Alignment = StringAlignment.Center
        strFormat.LineAlignment = StringAlignment.Center
        ' A Tag of "0" draws a left arrow. Any other tag draws a right arrow, centred in the area
        ' being painted.
        e.Graphics.DrawString(IIf(bButton.Tag.ToString = "0", "←", "→").ToString, _
                            bButton.Font, _
                            bText, _
                            e.ClipRectangle, _
                            strFormat)
        ' Brush and format are created on every paint, so they are disposed here to avoid leaking
        ' GDI objects.
        bText.Dispose()
        strFormat.Dispose()
    End Sub

    Private Sub mnuMainGlobal_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuMainGlobal.Click
        'Tick the menu item for whichever tab is showing
        mnuGlobalDefaults.Checked = (tabGlobalOptions.SelectedIndex = 0)
        mnuGlobalPedalsPages.Checked = (tabGlobalOptions.SelectedIndex = 1)
        mnuGlobalDisplayAxeFX.Checked = (tabGlobalOptions.SelectedIndex = 2)
    End Sub

    Private Sub mnuGlobalDefaults_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuGlobalDefaults.Click
        tabGlobalOptions.SelectedIndex = 0
    End Sub

    Private Sub mnuGlobalPedalsPages_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuGlobalPedalsPages.Click
        tabGlobalOptions.SelectedIndex = 1
    End Sub

    Private Sub mnuGlobalDisplayAxeFX_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuGlobalDisplayAxeFX.Click
        tabGlobalOptions.SelectedIndex = 2
    End Sub

    Private Sub labPcRange_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles labPcRange.Click
        ' Switches to main tab index 5 and the first global options page, then puts focus on the
        ' program change numbers combo.
        tabMain.SelectedIndex = 5
        tabGlobalOptions.SelectedIndex = 0
        cmbPcNumbers.Focus()
    End Sub

    Private Sub mnuEffectGroupBrowser_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEffectGroupBrowser.Click
        ShowFxGroupInfo(255, True)
    End Sub

    Private Sub mnuEffectAbbrevBrowser_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuEffectAbbrevBrowser.Click
        ShowBrowser(frmBrowse_TabEnum.FxAbbrevs)
    End Sub
#End Region

#Region "Notepad"
    Private Sub LoadNotes()
        ' Cleared first, so a settings file with no notes file never shows the previous file's
        ' notes.
        txtNotes.Text = ""
        Dim strFileName As String = GetNotesFilename()
        ' With no current name, GetNotesFilename warns and returns "". File.Exists of "" is False,
        ' so the box stays empty.
        If (File.Exists(strFileName)) Then
            Try
                Using sr As New StreamReader(strFileName)
                    txtNotes.Text = sr.ReadToEnd
                End Using
            Catch ex As Exception
                MsgBoxWarning("Cannot load notes file." & vbLf & ex.Message, "", Nothing)
            End Try
        End If
    End Sub

    Private Sub SaveNotes()
        ' Trailing spaces, CR, LF and tabs are trimmed, then exactly one newline is written.
        ' Repeated saves therefore don't add blank lines.
        Dim sWhiteSpace() As Char = {" "c, Convert.ToChar(vbCr), Convert.ToChar(vbLf), Convert.ToChar(vbTab)}
        Dim strMsg As String = txtNotes.Text.TrimEnd(sWhiteSpace)
        Dim strFileName As String = GetNotesFilename()
        If (strFileName <> "") Then
            Try
                ' Notes that are empty after trimming remove the file. It goes to the recycle bin
                ' rather than being left as an empty file.
                If (strMsg = "") Then
                    'Delete notes if empty.
                    If File.Exists(strFileName) Then My.Computer.FileSystem.DeleteFile(strFileName, FileIO.UIOption.OnlyErrorDialogs, FileIO.RecycleOption.SendToRecycleBin, FileIO.UICancelOption.DoNothing)
                Else
                    ' Append is False, so the file is overwritten with the current notes.
                    Using sw As New StreamWriter(strFileName, False)
                        sw.Write(strMsg & Environment.NewLine)
                    End Using
                End If
            Catch ex As Exception
                MsgBoxWarning("Cannot save notes file." & vbLf & ex.Message, "", Nothing)
            End Try
        End If
    End Sub

    Private Function GetNotesFilename() As String
        If (strFileNameNow = "") Then
            MsgBoxWarning("Cannot save notes - no filename is set", "", Nothing)
            Return ""
        End If
        ' Swaps a case-insensitive ".tb2" ending for ".txt", so "song.TB2" becomes "song.txt". Any
        ' other name gets ".txt" added, so "song.bin" becomes "song.bin.txt".
        If (strFileNameNow.Length > 4) Then
            If (Strings.Right(strFileNameNow, 4).ToLower = ".tb2") Then Return Strings.Left(strFileNameNow, strFileNameNow.Length - 3) & "txt"
        End If
        Return strFileNameNow & ".txt"
    End Function

    ''' <summary>
    ''' Refreshes the main Edit menu as it drops down, using the same rules as the notes context
    ''' menu below.
    ''' </summary>
    Private Sub EditToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuMainEdit.DropDownOpening
        mnuEditUndo.Enabled = txtNotes.CanUndo
        Dim bHasSelection As Boolean = txtNotes.SelectionLength > 0
        mnuEditCut.Enabled = bHasSelection
        mnuEditCopy.Enabled = bHasSelection
        mnuEditPaste.Enabled = (Clipboard.GetText <> "")
        mnuEditDelete.Enabled = bHasSelection
        ' Select All is enabled unless everything is already selected. This disables it for empty
        ' notes, where both lengths are 0.
        mnuEditSelectAll.Enabled = (txtNotes.SelectionLength <> txtNotes.TextLength)
    End Sub

    Private Sub mnuNotesEdit_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles mnuNotesEdit.Opening
        mnuNotesUndo.Enabled = txtNotes.CanUndo
        Dim bHasSelection As Boolean = txtNotes.SelectionLength > 0
        mnuNotesCut.Enabled = bHasSelection
        mnuNotesCopy.Enabled = bHasSelection
        ' Paste is enabled only when the clipboard holds non-empty text.
        mnuNotesPaste.Enabled = (Clipboard.GetText <> "")
        mnuNotesDelete.Enabled = bHasSelection
        mnuNotesSelectAll.Enabled = (txtNotes.SelectionLength <> txtNotes.TextLength)
    End Sub

    Private Sub mnuNotesUndo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuNotesUndo.Click, mnuEditUndo.Click
        txtNotes.Undo()
    End Sub

    Private Sub mnuNotesCut_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuNotesCut.Click, mnuEditCut.Click
        txtNotes.Cut()
    End Sub

    Private Sub mnuNotesCopy_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuNotesCopy.Click, mnuEditCopy.Click
        txtNotes.Copy()
    End Sub

    Private Sub mnuNotesPaste_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuNotesPaste.Click, mnuEditPaste.Click
        txtNotes.Paste()
    End Sub

    Private Sub mnuNotesDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuNotesDelete.Click, mnuEditDelete.Click
        ' Replacing the selection with "" deletes it like the Delete key, and the text box can
        ' undo it.
        txtNotes.SelectedText = ""
    End Sub

    Private Sub mnuNotesSelectAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuNotesSelectAll.Click, mnuEditSelectAll.Click
        txtNotes.SelectAll()
    End Sub

    Private Sub txtNotes_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNotes.TextChanged
        ' Any edit, including text loaded by LoadNotes, marks the state dirty. The label is shown
        ' only while the notes are empty.
        SetDirtyState(True, True)
        labNotes.Visible = (txtNotes.TextLength = 0)
    End Sub

    Private Sub pnlNotes_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs)
        Dim p As Panel = DirectCast(sender, Panel)
        Dim g As Graphics = e.Graphics
        ' The gradient runs from the left edge to the right edge of the whole panel. Only the clip
        ' area is filled, so partial repaints still line up.
        Dim p1 As Point = p.ClientRectangle.Location
        Dim p2 As New Point(p.ClientRectangle.Right, p.ClientRectangle.Top)
        Using lgBrush As New Drawing2D.LinearGradientBrush(p1, p2, BackColorSkin, BackColorGradient)
            g.FillRectangle(lgBrush, e.ClipRectangle)
        End Using
    End Sub
#End Region

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Only managed designer components are released, and only when called from Dispose
            ' rather than from a finalizer.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Placed in Finally so the base form is disposed even if disposing the components
            ' throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
