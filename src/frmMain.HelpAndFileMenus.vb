' Handles the main form's keyboard shortcuts, help links, File, Help, theme and about menu items,
' and the copy side of the message context menu. Key presses and menu clicks are passed to file,
' rename, add and remove routines and to guide topics. Which routine runs depends on the selected
' main tab and Global sub-tab. The theme handler stores the chosen skin index and recolours every
' panel, list and label. The message menu works in two steps: MsgCopyPaste records the list,
' message type, item and selected message in the shared MsgClip, and the copy handlers and
' ClipPasteOk later read those fields to pick the source byte array. Copied bytes stay in
' MsgClipData and are also put on the system clipboard as hex text.
Imports System.ComponentModel
Imports System.Deployment.Application
Imports System.Drawing.Printing
Imports System.IO
Imports System.Media
Imports System.Windows.Forms.BindingSource
Imports MFC_Edit.clsSettings
Imports MFC_Edit.modControl
Imports MFC_Edit.modDefaults
Imports MFC_Edit.modDisplay
Imports MFC_Edit.modEffect
Imports MFC_Edit.modEnum
Imports MFC_Edit.modFootswitches
Imports MFC_Edit.modGlobal
Imports MFC_Edit.modInterface
Imports MFC_Edit.modLayout
Imports MFC_Edit.modMain
Imports MFC_Edit.modMarkI
Imports MFC_Edit.modMessageList
Imports MFC_Edit.modMessages
Imports MFC_Edit.modMIDI
Imports MFC_Edit.modMisc
Imports MFC_Edit.modMRU
Imports MFC_Edit.modOverride
Imports MFC_Edit.modParams
Imports MFC_Edit.modPatch
Imports MFC_Edit.modSettingsData
Imports MFC_Edit.modSettingsFile
Imports MFC_Edit.modStepValue
Imports MFC_Edit.modSteppers
Imports MFC_Edit.modTest
Imports MFC_Edit.modUploadDownload
Imports MFC_Edit.modUtility
Imports MFC_Edit.modMsgBox
Imports MFC_Edit.modColours
Imports MFC_Edit.modResources
Imports MFC_Edit.modOnboardPresets
Imports System.Runtime.InteropServices

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Main tab indices used here are 0 Layout, 1 Patches, 2 Effects, 3 Steppers, 4 Pedals and 5
    ''' Global. Global sub-tab 0 is defaults, 1 is pedal options and any other index is display
    ''' options. F2, Insert and Delete act only on tabs 1 to 4; on Layout and Global they do
    ''' nothing.
    ''' </summary>
    Private Sub Me_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.F1 : ShowGuide(GuideTopic.Index)
            ' PageDown steps forward one tab and treats each of the three Global sub-tabs as a
            ' separate stop. From the display sub-tab it wraps back to Layout. Entering Global
            ' from Pedals always lands on the defaults sub-tab.
            Case Keys.PageDown
                Select Case tabMain.SelectedIndex
                    Case 0 : tabMain.SelectedTab = tabPatches
                    Case 1 : tabMain.SelectedTab = tabEffects
                    Case 2 : tabMain.SelectedTab = tabSteppers
                    Case 3 : tabMain.SelectedTab = tabPedals
                    Case 4 : tabMain.SelectedTab = tabGlobal : tabGlobalOptions.SelectedTab = tabDefaultOptions
                    Case 5
                        If tabGlobalOptions.SelectedIndex = 0 Then
                            tabGlobalOptions.SelectedTab = tabPedalOptions
                        ElseIf tabGlobalOptions.SelectedIndex = 1 Then
                            tabGlobalOptions.SelectedTab = tabDisplayOptions
                        Else
                            tabMain.SelectedTab = tabLayout
                        End If
                End Select
            ' PageUp walks the same cycle backwards: from Layout it wraps to the Global display
            ' sub-tab, and from the Global defaults sub-tab it leaves Global for Pedals.
            Case Keys.PageUp
                Select Case tabMain.SelectedIndex
                    Case 0 : tabMain.SelectedTab = tabGlobal : tabGlobalOptions.SelectedTab = tabDisplayOptions
                    Case 1 : tabMain.SelectedTab = tabLayout
                    Case 2 : tabMain.SelectedTab = tabPatches
                    Case 3 : tabMain.SelectedTab = tabEffects
                    Case 4 : tabMain.SelectedTab = tabSteppers
                    Case 5
                        If tabGlobalOptions.SelectedIndex = 0 Then
                            tabMain.SelectedTab = tabPedals
                        ElseIf tabGlobalOptions.SelectedIndex = 1 Then
                            tabGlobalOptions.SelectedTab = tabDefaultOptions
                        Else
                            tabGlobalOptions.SelectedTab = tabPedalOptions
                        End If
                End Select
            Case Keys.F2
                Select Case tabMain.SelectedIndex
                    Case 1 : BankRename()
                    Case 2 : EffectRename()
                    Case 3 : StepperRename()
                    Case 4 : PedalRename()
                End Select
            ' Insert adds an entry only while element 0 of the tab's data array is below its
            ' limit: 25 for banks, steppers and pedals, and 100 for effects. Bank adding is also
            ' skipped while the patch name box has focus, so Insert typed there does not add a
            ' bank.
            Case Keys.Insert
                Select Case tabMain.SelectedIndex
                    Case 1 : If DataBank(0) < 25 And Not txtPatchName.Focused Then BankAdd()
                    Case 2 : If DataEffect(0) < 100 Then EffectAdd()
                    Case 3 : If DataStepper(0) < 25 Then StepperAdd()
                    Case 4 : If DataCtrl(0) < 25 Then PedalAdd()
                End Select
            ' Delete keeps at least one bank, stepper and pedal by requiring element 0 to be above
            ' 1. It removes an effect only when GetNameIndex gives the selected effect an index
            ' above 0. As with Insert, bank removal is skipped while the patch name box has focus,
            ' so Delete there edits the text instead.
            Case Keys.Delete
                Select Case tabMain.SelectedIndex
                    Case 1 : If DataBank(0) > 1 And Not txtPatchName.Focused Then BankRemove()
                    Case 2 : If GetNameIndex(SettingsType.Effects, lstEffects.SelectedItem.ToString) > 0 Then EffectRemove()
                    Case 3 : If DataStepper(0) > 1 Then StepperRemove()
                    Case 4 : If DataCtrl(0) > 1 Then PedalRemove()
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Each label click handler below opens the guide at a fixed topic; the topic is the only thing
    ''' that differs between them.
    ''' </summary>
    Private Sub labQuickStart_Click(ByVal sender As Object, ByVal e As EventArgs) Handles labQuickStart.Click
        ShowGuide(GuideTopic.QuickStart)
    End Sub

    Private Sub labPatchAbout_Click(ByVal sender As Object, ByVal e As EventArgs) Handles labPatchAbout.Click
        ShowGuide(GuideTopic.MfcPatchMessages)
    End Sub

    Private Sub labEffectAbout_Click(ByVal sender As Object, ByVal e As EventArgs) Handles labEffectAbout.Click
        ShowGuide(GuideTopic.EffectTypes)
    End Sub

    Private Sub labEffectAfterPc_Click(ByVal sender As Object, ByVal e As EventArgs) Handles labEffectAfterPc.Click
        ShowGuide(GuideTopic.EffectsWithPC)
    End Sub

    Private Sub labStepperAbout_Click(ByVal sender As Object, ByVal e As EventArgs) Handles labStepperAbout.Click
        ShowGuide(GuideTopic.UsingSteppers)
    End Sub

    Private Sub labConrtrolAbout_Click(ByVal sender As Object, ByVal e As EventArgs) Handles labConrtrolAbout.Click
        ShowGuide(GuideTopic.ControlPedals)
    End Sub

    Private Sub labOvrAbout_Click(ByVal sender As Object, ByVal e As EventArgs) Handles labOvrAbout.Click
        ShowGuide(GuideTopic.AboutOverrides)
    End Sub

    Private Sub labHelpGlobal_Click(ByVal sender As Object, ByVal e As EventArgs) Handles labHelpGlobal.Click
        ShowGuide(GuideTopic.GlobalDefaults)
    End Sub


    Private Sub lanHelpPedalGlobal_Click(ByVal sender As Object, ByVal e As EventArgs) Handles labHelpPedalGlobal.Click
        ShowGuide(GuideTopic.PedlaPageSetup)
    End Sub

    Private Sub labHelpDisplay_Click(ByVal sender As Object, ByVal e As EventArgs) Handles labHelpDisplay.Click
        ShowGuide(GuideTopic.DisplayAndAxeFx)
    End Sub

    ''' <summary>
    ''' Returns the footswitch page selected at startup, or 0 when none is found. The scan runs only
    ''' when bit &amp;H20 of DataGlobal(41) is set. It looks through the startup message bytes for
    ''' &amp;HF9 followed by 9 and takes the next byte if it is below 8. The loop stops at
    ''' MsgStartupSize - 3 so B + 2 stays inside the used data, and a later match overwrites an
    ''' earlier one. Example: bytes F9 09 03 give 3, while F9 09 0A is ignored and leaves 0.
    ''' </summary>
    Private Function GetStartPageIndex() As Byte
        Dim ByteStart As Byte = 0
        If (DataGlobal(41) And &H20) <> 0 Then
            For B As Integer = 0 To MsgStartupSize - 3
                If MsgStartupData(B) = CByte(&HF9) Then
                    If MsgStartupData(B + 1) = 9 Then
                        If MsgStartupData(B + 2) < 8 Then ByteStart = MsgStartupData(B + 2)
                    End If
                End If
            Next
        End If
        Return ByteStart
    End Function

    ' Check that the user doens't have footswitches on the startup page.  Either prompt user to cancel export/write
    ' or just inform user after export/write and switch active page to startup page
    Private Function WarnEmptyStartPage(ByVal bAllowCancel As Boolean) As DialogResult
        ' Callers get None when the startup page has footswitches. Otherwise they get the OK or
        ' Cancel the user picks when bAllowCancel is True, or OK after the warning when it is
        ' False. The page number in the message is one-based, so index 2 is reported as page 3.
        Dim ByteStart As Byte = GetStartPageIndex()
        If FswExistOnPage(ModelIndexNow, ByteStart) = 0 Then
            Dim msg As String = "There are no footswitches assigned on startup page " & (ByteStart + 1).ToString & " ." & vbLf _
                & "Footswitches can be assigned on the Layout tab."
            If bAllowCancel Then
                Return MsgBoxOkCancel(msg, "", Nothing)
            Else
                ' Without a cancel option the warning is shown and the view then jumps to the
                ' empty startup page, so the user can assign switches there straight away.
                MsgBoxWarning(msg, "", Nothing)
                tabMain.SelectedIndex = 0 ' Layout tab
                tabFswPages.SelectedIndex = ByteStart ' Startup page
                Return Windows.Forms.DialogResult.OK
            End If
        Else
            Return Windows.Forms.DialogResult.None
        End If
    End Function

#Region "File Menu"
    Private Sub mnuMainFile_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuMainFile.Click
        ' The Show in Explorer item is re-enabled each time the File menu opens, and only when a
        ' current file name is set.
        mnuMainFileExplorer.Enabled = strFileNameNow <> ""
    End Sub

    Private Sub mnuMainFileExplorer_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuMainFileExplorer.Click
        ShowInFileExplorer(strFileNameNow)
    End Sub

    Private Sub MnuMainFileNew_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuMainFileNew.Click
        File_New()
    End Sub

    Private Sub MnuMainFileOpen_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuMainFileOpen.Click
        File_Open()
    End Sub

    ''' <summary>
    ''' Save and Save As both go through FileSave, passing False and True respectively.
    ''' </summary>
    Private Sub MnuMainFileSave_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuMainFileSave.Click
        FileSave(False)
    End Sub

    Private Sub MnuMainFileSaveAs_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuMainFileSaveAs.Click
        FileSave(True)
    End Sub

    Private Sub MnuMainFileMidiDump_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuMainFileMidiDump.Click
        File_MidiDump()
    End Sub

    Private Sub mnuMainFileSaveMarkI_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuMainFileSaveMarkI.Click
        ' Only Cancel stops the export; OK from the prompt and None (the start page already has
        ' switches) both go ahead.
        If WarnEmptyStartPage(True) <> DialogResult.Cancel Then
            ' The flag is cleared before the dialog so the status message appears only when this
            ' run of the dialog sets it.
            frmMarkI_bExportOK = False
            frmMarkI.ShowDialog(Me)
            frmMarkI = Nothing
            If frmMarkI_bExportOK Then labFileMsg.Text = "Exported settings file for original " & TbModelName(ModelIndexNow)
        End If
    End Sub

    Private Sub MnuMainFileMru_Click(ByVal sender As Object, ByVal e As EventArgs) _
        Handles MruFile0.Click, MruFile1.Click, MruFile2.Click, MruFile3.Click, MruFile4.Click
        Dim mnuThis As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
        ' Pending changes go through SaveIfDirty first; if it returns False the chosen recent file
        ' is not loaded. An empty name from MRU.GetFilename is also ignored.
        If SaveIfDirty() Then
            Dim strFilename As String = MRU.GetFilename(mnuThis)
            If strFilename <> "" Then FileRead(strFilename)
        End If
    End Sub

    Private Sub MnuMainFileExit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuMainFileExit.Click
        Close()
    End Sub
#End Region

#Region "Help Menu"
    Private Sub mnuMainHelpGuide_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuMainHelpGuide.Click
        ShowGuide(GuideTopic.Index)
    End Sub

    Private Sub MnuMainHelpManual_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuMainHelpManual.Click
        OpenWebPage(Me, "http://www.editorhome.example/tb2/mfc_edit_guide_v5.pdf")
    End Sub
#End Region

#Region "Theme Menu"
    Private Sub mnuToolSkin_Click(ByVal sender As Object, ByVal e As EventArgs) _
        Handles mnuToolsSkin0.Click, mnuToolsSkin1.Click, mnuToolsSkin2.Click, mnuToolsSkin3.Click, mnuToolsSkin4.Click, mnuToolsSkin5.Click, mnuToolsSkin6.Click
        Dim mnuThis As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
        ' Each skin menu item carries its skin index in Tag, converted to Byte here.
        SetEditorSkin(CByte(mnuThis.Tag))
    End Sub

    ''' <summary>
    ''' Stores the skin index both in BackColorBaseNow and in the persisted SkinIndex setting, ticks
    ''' only the matching menu item, and recolours the form. GetBackColors runs after the new index
    ''' is stored and before the colours below are read. Tab pages take the brighter colour, and
    ''' their panels, groups, buttons and lists take the skin colour. The exception is tabGlobal
    ''' itself, which takes the skin colour while its sub-tabs are bright.
    ''' </summary>
    Private Sub SetEditorSkin(ByVal ind As Byte)
        BackColorBaseNow = ind
        My.Settings.SkinIndex = BackColorBaseNow
        mnuToolsSkin0.Checked = ind = 0
        mnuToolsSkin1.Checked = ind = 1
        mnuToolsSkin2.Checked = ind = 2
        mnuToolsSkin3.Checked = ind = 3
        mnuToolsSkin4.Checked = ind = 4
        mnuToolsSkin5.Checked = ind = 5
        mnuToolsSkin6.Checked = ind = 6
        GetBackColors()
        BackColor = BackColorSkin
        grpLayout.BackColor = BackColorSkin
        tbrMain.BackColor = BackColorSkin
        mnuMain.BackColor = BackColorSkin
        tabLayout.BackColor = BackColorBright
        pnlLayout.BackColor = BackColorSkin
        pnlDefault.BackColor = BackColorSkin
        butLayoutClear.BackColor = BackColorSkin
        butLayoutCopy.BackColor = BackColorSkin
        pnlOverrides.BackColor = BackColorSkin
        butOverridePrev.BackColor = BackColorSkin
        butOverrideNext.BackColor = BackColorSkin
        butOverrideNew.BackColor = BackColorSkin
        butOverrideChange.BackColor = BackColorSkin
        butOverrideFindPatch.BackColor = BackColorSkin
        butOverrideRemove.BackColor = BackColorSkin
        lstOverridePatches.BackColor = BackColorSkin
        tabPatches.BackColor = BackColorBright
        pnlPatches.BackColor = BackColorSkin
        lstPatchBank.BackColor = BackColorSkin
        lstPatchNumber.BackColor = BackColorSkin
        butBankAdd.BackColor = BackColorSkin
        butBankRename.BackColor = BackColorSkin
        butBankRemove.BackColor = BackColorSkin
        grpMidiPc.BackColor = BackColorSkin
        grpPatchReselect.BackColor = BackColorSkin
        lstPatchMessages.BackColor = BackColorSkin
        tabEffects.BackColor = BackColorBright
        pnlEffects.BackColor = BackColorSkin
        lstEffects.BackColor = BackColorSkin
        butEffectNew.BackColor = BackColorSkin
        butEffectRename.BackColor = BackColorSkin
        butEffectRemove.BackColor = BackColorSkin
        grpEffectType.BackColor = BackColorSkin
        grpEffectPatch.BackColor = BackColorSkin
        grpEffectOther.BackColor = BackColorSkin
        butAbbrevFx.BackColor = BackColorSkin
        lstEffectOn.BackColor = BackColorSkin
        lstEffectOff.BackColor = BackColorSkin
        tabSteppers.BackColor = BackColorBright
        pnlSteppers.BackColor = BackColorSkin
        lstSteppers.BackColor = BackColorSkin
        butStepperNew.BackColor = BackColorSkin
        butStepperRename.BackColor = BackColorSkin
        butStepperRemove.BackColor = BackColorSkin
        grpStepperType.BackColor = BackColorSkin
        lstStepperMsgIndex.BackColor = BackColorBright
        lstStepperMessages.BackColor = BackColorSkin
        grpStepperAfterPc.BackColor = BackColorSkin
        tabPedals.BackColor = BackColorBright
        pnlPedals.BackColor = BackColorSkin
        lstPedals.BackColor = BackColorSkin
        butCtrlNew.BackColor = BackColorSkin
        butCtrlRename.BackColor = BackColorSkin
        butCtrlRemove.BackColor = BackColorSkin
        grpPedalPatch.BackColor = BackColorSkin
        grpPedalAuto.BackColor = BackColorSkin
        tabGlobal.BackColor = BackColorSkin
        tabDefaultOptions.BackColor = BackColorBright
        grpDefaultMidi.BackColor = BackColorSkin
        grpDefaultOptions.BackColor = BackColorSkin
        grpDefaultBacktacking.BackColor = BackColorSkin
        lstStartupMessages.BackColor = BackColorSkin
        butLimitPatchUpDown.BackColor = BackColorSkin
        butBacktracking.BackColor = BackColorSkin
        tabPedalOptions.BackColor = BackColorBright
        grpPedal1Global.BackColor = BackColorSkin
        pnlPedal1.BackColor = BackColorSkin
        grpPedal2Global.BackColor = BackColorSkin
        pnlPedal2.BackColor = BackColorSkin
        grpPedalOnboardGlobal.BackColor = BackColorSkin
        grpGlobalPages.BackColor = BackColorSkin
        tabDisplayOptions.BackColor = BackColorBright
        grpDisplayMfc.BackColor = BackColorSkin
        butDisplayTopFallback.BackColor = BackColorSkin
        butDisplayBottomFallback.BackColor = BackColorSkin
        butFxAbbrev.BackColor = BackColorSkin
        grpGloablAxeFx.BackColor = BackColorSkin
        grpDisplayGroupLeds.BackColor = BackColorSkin
        grpDisplayHoldLeds.BackColor = BackColorSkin
        ' Status and warning labels, the page name labels and the fallback buttons take
        ' ForeColorDark text.
        labFileMsg.ForeColor = ForeColorDark
        labMemory.ForeColor = ForeColorDark
        labOvrInfo.ForeColor = ForeColorDark
        labPageWarning.ForeColor = ForeColorDark
        labAndHold.ForeColor = ForeColorDark
        labOrHold.ForeColor = ForeColorDark
        labBankChange.ForeColor = ForeColorDark
        labPedalDual.ForeColor = ForeColorDark
        labWarnNoPcMsg.ForeColor = ForeColorDark
        labTapInfo.ForeColor = ForeColorDark
        labFswMainOnly.ForeColor = ForeColorDark
        labOffMessage.ForeColor = ForeColorDark
        labNoCcForOnMsg.ForeColor = ForeColorDark
        labWarrNoFxMsg.ForeColor = ForeColorDark
        labWarnMissingStepMsg.ForeColor = ForeColorDark
        labWarnMinCcZero.ForeColor = ForeColorDark
        labPageName1.ForeColor = ForeColorDark
        labPageName2.ForeColor = ForeColorDark
        labPageName3.ForeColor = ForeColorDark
        labPageName4.ForeColor = ForeColorDark
        labPageName5.ForeColor = ForeColorDark
        labPageName6.ForeColor = ForeColorDark
        labPageName7.ForeColor = ForeColorDark
        labPageName8.ForeColor = ForeColorDark
        butDisplayTopFallback.ForeColor = ForeColorDark
        butDisplayBottomFallback.ForeColor = ForeColorDark
        labAbbrevLegend.ForeColor = ForeColorDark
        ' The notes label colour comes from the system window and window-text colours through
        ' ColourBlend, so it does not follow the skin.
        labNotes.ForeColor = ColourBlend(SystemColors.Window, SystemColors.WindowText, 67)
        ' One renderer instance is shared by the toolbar and the main menu, with the skin colour
        ' on the left and the gradient colour on the right.
        Dim ts As New clsColorToolstripRenderer With {.ColorLeft = BackColorSkin, .ColorRight = BackColorGradient}
        tbrMain.Renderer = ts
        mnuMain.Renderer = ts
    End Sub
#End Region

#Region "About Menu"
    Private Sub MnuMainHelpUpdates_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuMainHelpUpdates.Click
        ' GetVersionDesc formats the running assembly's four version parts, and the result is sent
        ' as a query value with the update page request.
        OpenWebPage(Me, "http://www.editorhome.example/tb2/index.php?myver=" & GetVersionDesc(My.Application.Info.Version.Major, My.Application.Info.Version.Minor,
                                                                                       My.Application.Info.Version.Build, My.Application.Info.Version.Revision, False))
    End Sub

    Private Sub MnuMainHelpReport_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuMainHelpReport.Click
        ' Opens a new e-mail to the support address with a fixed subject line.
        OpenEmail(Me, "info@editorhome.example", "MFC Edit Problem Report")
    End Sub

    Private Sub mnuMainHelpWebsite_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuMainHelpWebsite.Click
        OpenWebPage(Me, "http://www.editorhome.example/tb2/index.php")
    End Sub

    ''' <summary>
    ''' The about box can also be opened from the labAbout label, and its text ends with
    ''' NameAndVersion(0).
    ''' </summary>
    Private Sub MnuMainHelpAbout_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuMainHelpAbout.Click, labAbout.Click
        MsgBoxInfo("Editor for BJ Devices MIDI Foot Controllers with Brightline firmware version 5" & vbLf _
            & vbLf & NameAndVersion(0), "", Nothing)
    End Sub

#End Region

#Region "Firmware Messages"

    ' Show context menu
    Private Sub MsgCopyPaste(ByVal mlt As MsgListType, ByVal MsgType As Byte, ByVal ItemIndex As Byte, ByVal lst As ListBox)
        ' The menu appears only when the list has messages to copy or MsgClip already holds bytes
        ' to paste. The click's context is saved into MsgClip so the later copy handlers and
        ' ClipPasteOk know which list, message type, item and selected message to use. Copy all is
        ' offered only for two or more messages, since with one it would copy the same bytes as
        ' the selection.
        If lst.Items.Count > 0 Or MsgClip.Size > 0 Then
            MsgClip.ListType = mlt
            MsgClip.MsgType = MsgType
            MsgClip.ItemIndex = ItemIndex
            MsgClip.MsgIndex = lst.SelectedIndex
            mnuMsgCopySelection.Enabled = lst.Items.Count > 0
            mnuMsgCopyAll.Enabled = lst.Items.Count > 1
            mnuMsgPasteAbove.Enabled = MsgClip.Size > 0
            mnuMsgPasteAtEnd.Enabled = MsgClip.Size > 0
            mnuMsgClipboard.Show(Cursor.Position)
        End If
    End Sub

    ' Copy one message to clipboard
    Private Sub MnuMsgCopySelection_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuMsgCopySelection.Click
        ' For the saved list and message index, MsgShowing gives the byte count in column 1 and
        ' the start offset in column 0. The count becomes MsgClip.Size, and that many bytes are
        ' copied from that offset.
        MsgClip.Size = MsgShowing(MsgClip.ListType, MsgClip.MsgIndex, 1)
        ' The source array depends on the list type. MsgType &HFE picks the default patch or
        ' stepper data, and effect on and off use first index 1 and 0 of MsgEffectData. Custom
        ' stepper data is indexed by MsgType, and any other list reads the startup data.
        Select Case MsgClip.ListType
            Case MsgListType.Patch
                If MsgClip.MsgType = &HFE Then
                    Array.Copy(MsgPatchDefaultData, MsgShowing(MsgClip.ListType, MsgClip.MsgIndex, 0), MsgClipData, 0, MsgClip.Size)
                Else
                    For B As Integer = 0 To MsgClip.Size - 1
                        MsgClipData(B) = MsgPatchCustomData(MsgClip.ItemIndex, MsgShowing(MsgClip.ListType, MsgClip.MsgIndex, 0) + B)
                    Next
                End If
            Case MsgListType.EffectOn
                For B As Integer = 0 To MsgClip.Size - 1
                    MsgClipData(B) = MsgEffectData(1, MsgClip.ItemIndex, MsgShowing(MsgClip.ListType, MsgClip.MsgIndex, 0) + B)
                Next
            Case MsgListType.EffectOff
                For B As Integer = 0 To MsgClip.Size - 1
                    MsgClipData(B) = MsgEffectData(0, MsgClip.ItemIndex, MsgShowing(MsgClip.ListType, MsgClip.MsgIndex, 0) + B)
                Next
            Case MsgListType.Stepper
                If MsgClip.MsgType = &HFE Then
                    For J As Integer = 0 To MsgClip.Size - 1
                        MsgClipData(J) = MsgStepDefaultData(MsgClip.ItemIndex, MsgShowing(MsgClip.ListType, MsgClip.MsgIndex, 0) + J)
                    Next
                Else
                    For L As Integer = 0 To MsgClip.Size - 1
                        MsgClipData(L) = MsgStepCustomData(MsgClip.MsgType, MsgClip.ItemIndex, MsgShowing(MsgClip.ListType, MsgClip.MsgIndex, 0) + L)
                    Next
                End If
            Case Else
                Array.Copy(MsgStartupData, MsgShowing(MsgClip.ListType, MsgClip.MsgIndex, 0), MsgClipData, 0, MsgClip.Size)
        End Select
        ' The copied bytes stay in MsgClipData for pasting inside the editor and are also written
        ' as a hex string to the system clipboard. Clipboard.SetText does not accept an empty
        ' string, so nothing is set when no bytes were copied.
        Dim strHex As String = ""
        For B As Integer = 0 To MsgClip.Size - 1
            strHex = strHex & HexPair(MsgClipData(B))
        Next
        strHex = strHex.Trim
        If strHex <> "" Then Clipboard.SetText(strHex)
    End Sub

    ' Copy all message for current group to the clipboard
    Private Sub MnuMsgCopyAll_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuMsgCopyAll.Click
        ' Copies the whole message buffer of the saved list and item from offset 0. Its length
        ' comes from the matching size array rather than from MsgShowing, and the source array is
        ' chosen as for a single-message copy.
        Select Case MsgClip.ListType
            Case MsgListType.Patch
                If MsgClip.MsgType = &HFE Then
                    MsgClip.Size = MsgPatchDefaultSize
                    Array.Copy(MsgPatchDefaultData, 0, MsgClipData, 0, MsgClip.Size)
                Else
                    MsgClip.Size = MsgPatchCustomSize(MsgClip.ItemIndex)
                    For B As Integer = 0 To MsgClip.Size - 1
                        MsgClipData(B) = MsgPatchCustomData(MsgClip.ItemIndex, B)
                    Next
                End If
            Case MsgListType.EffectOn
                MsgClip.Size = MsgEffectSize(1, MsgClip.ItemIndex)
                For B As Integer = 0 To MsgClip.Size - 1
                    MsgClipData(B) = MsgEffectData(1, MsgClip.ItemIndex, B)
                Next
            Case MsgListType.EffectOff
                MsgClip.Size = MsgEffectSize(0, MsgClip.ItemIndex)
                For B As Integer = 0 To MsgClip.Size - 1
                    MsgClipData(B) = MsgEffectData(0, MsgClip.ItemIndex, B)
                Next
            Case MsgListType.Stepper
                If MsgClip.MsgType = &HFE Then
                    MsgClip.Size = MsgStepDefaultSize(MsgClip.ItemIndex)
                    For B As Integer = 0 To MsgClip.Size - 1
                        MsgClipData(B) = MsgStepDefaultData(MsgClip.ItemIndex, B)
                    Next
                Else
                    MsgClip.Size = MsgStepCustomSize(MsgClip.MsgType, MsgClip.ItemIndex)
                    For B As Integer = 0 To MsgClip.Size - 1
                        MsgClipData(B) = MsgStepCustomData(MsgClip.MsgType, MsgClip.ItemIndex, B)
                    Next
                End If
            Case Else
                MsgClip.Size = MsgStartupSize
                Array.Copy(MsgStartupData, 0, MsgClipData, 0, MsgClip.Size)
        End Select
        ' The hex text is built and placed on the clipboard the same way as for a single message.
        Dim strHex As String = ""
        For B As Integer = 0 To MsgClip.Size - 1
            strHex = strHex & HexPair(MsgClipData(B))
        Next
        strHex = strHex.Trim
        If strHex <> "" Then Clipboard.SetText(strHex)
    End Sub

    ' Check that there is enough memory to paste message
    Private Function ClipPasteOk() As Boolean
        ' Checks whether MsgClip.Size more bytes fit in the target message buffer. The room is
        ' 65536 minus the LoadMemoryMap result, capped at 255, minus what the target buffer
        ' already holds. Example: a result of 65400 leaves 136. With 20 bytes already in the
        ' buffer, 116 remain, so a 120-byte clip is refused and a 100-byte clip is allowed.
        Dim FlashRemain As Integer
        Dim SizeNow As Byte
        ' The target buffer size is chosen with the same list-type and &HFE rules used when
        ' copying.
        Select Case MsgClip.ListType
            Case MsgListType.Patch
                If MsgClip.MsgType = &HFE Then
                    SizeNow = MsgPatchDefaultSize
                Else
                    SizeNow = MsgPatchCustomSize(MsgClip.ItemIndex)
                End If
            Case MsgListType.EffectOn : SizeNow = MsgEffectSize(1, MsgClip.ItemIndex)
            Case MsgListType.EffectOff : SizeNow = MsgEffectSize(0, MsgClip.ItemIndex)
            Case MsgListType.Stepper : If MsgClip.MsgType = &HFE Then SizeNow = MsgStepDefaultSize(MsgClip.ItemIndex) Else SizeNow = MsgStepCustomSize(MsgClip.MsgType, MsgClip.ItemIndex)
            Case Else : SizeNow = MsgStartupSize
        End Select
        FlashRemain = ((65536 - LoadMemoryMap()))
        ' Because the current size is subtracted after this cap, a buffer can reach at most 255
        ' bytes in total even when more flash is free.
        If FlashRemain > 255 Then FlashRemain = 255
        FlashRemain -= SizeNow
        ' A clip exactly equal to the remaining room still passes. On refusal the user is warned,
        ' and False tells the caller not to paste.
        If MsgClip.Size > FlashRemain Then
            MsgBoxWarning("Sorry, there is not enough room to paste this message.", "", Nothing)
            Return False
        Else
            Return True
        End If
    End Function
#End Region

End Class
