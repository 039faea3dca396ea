' Startup side of the main editor form: the constructor registers the form as an application-wide
' message filter, and the Load handler sets the skin and menus, fills the fixed pick lists and
' builds a default document in the shared data arrays. If a file was named on the command line,
' Load then reads it over those defaults. NewFile writes fixed records into the global,
' footswitch, bank, patch, effect, stepper, controller and override arrays and their message
' tables, then refreshes every tab through ShowAllSettings. The bOpeningFile and bSetData flags
' are held False or True around these steps, so any change to the call order in Load or NewFile
' must keep them paired.
Imports MFC_Edit.modSettingsData
Imports MFC_Edit.modUtility
Imports MFC_Edit.modFootswitches
Imports MFC_Edit.modWarnings
Imports MFC_Edit.modMessages
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form
    Implements System.Windows.Forms.IMessageFilter

    Dim sStartFile As String = ""
    Dim MRU As New clsMRU
    ''' <summary>
    ''' Current selection in the effect, stepper and pedal lists; -1 means none, and ListObjects
    ''' resets a field to -1 when its list comes out empty.
    ''' </summary>
    Dim EffectIndexNow As Integer = -1
    Dim StepperIndexNow As Integer = -1
    Dim CtrlIndexNow As Integer = -1

    Dim LastClickedFswIndex As Integer = 0
    Dim LastClickedPedalIndex As Integer = 0
    Dim LastClickedPedalA As Boolean = True
    Dim LastClickedWasFsw As Boolean = True

    ''' <summary>
    ''' Stays False while NewFile runs inside Load, so the ShowAllSettings call made from NewFile
    ''' runs before the form counts as loaded; Load then sets it and calls ShowAllSettings again.
    ''' </summary>
    Public bFormIsLoaded As Boolean = False
    Dim bFormIsShown As Boolean = False

    ''' <summary>
    ''' One-shot flag: a mouse-down on a menu title item sets it, and the next Closing of the
    ''' footswitch menus is cancelled and clears it.
    ''' </summary>
    Private bNoMenuClose As Boolean = False

    Dim bConfirmDeleteAlwaysAsk As Boolean = True

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        System.Windows.Forms.Application.AddMessageFilter(Me)

    End Sub

    ''' <summary>
    ''' Pairs with the AddMessageFilter call in the constructor so the closed form is no longer
    ''' called for every queued message.
    ''' </summary>
    Protected Overrides Sub OnFormClosed(e As System.Windows.Forms.FormClosedEventArgs)
        System.Windows.Forms.Application.RemoveMessageFilter(Me)
    End Sub

    ''' <summary>
    ''' Runs for every message the application's loop dispatches, not only those for this form, so
    ''' any left or right button press or key press anywhere restores the status label to
    ''' PRODUCT_DESC. Returning False lets each message go on to its target unchanged.
    ''' </summary>
    Public Function PreFilterMessage(ByRef m As System.Windows.Forms.Message) As Boolean Implements System.Windows.Forms.IMessageFilter.PreFilterMessage

        If (m.Msg = WM_LBUTTONDOWN Or m.Msg = WM_RBUTTONDOWN Or m.Msg = WM_KEYDOWN) Then
            labFileMsg.Text = PRODUCT_DESC
        End If

        Return False

    End Function


    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim sCmdLine() As String

        ' Title and icon come from the executable's own assembly info and file, so nothing is
        ' hard-coded for the window.
        Me.Text = My.Application.Info.ProductName
        Me.Icon = System.Drawing.Icon.ExtractAssociatedIcon(System.Windows.Forms.Application.ExecutablePath)

        ' The five MRU menu items are registered in order, then the separator, before ShowMruList
        ' fills them.
        MRU.ItemDefine(MruFile0)
        MRU.ItemDefine(MruFile1)
        MRU.ItemDefine(MruFile2)
        MRU.ItemDefine(MruFile3)
        MRU.ItemDefine(MruFile4)
        MRU.SeparatorDefine(mnuFileMruSep)
        MRU.ShowMruList()

        ' A stored skin index outside 0 to BackColorMax falls back to skin 0.
        If My.Settings.SkinIndex >= 0 And My.Settings.SkinIndex <= modColours.BackColorMax Then
            SetEditorSkin(My.Settings.SkinIndex)
        Else
            SetEditorSkin(0)
        End If

        butOverridePrev.Text = ""
        butOverrideNext.Text = ""

        ' The updates item is enabled only when the build number leaves remainder 2 when divided
        ' by 3: build 5 gives 5 Mod 3 = 2 and enables it, build 6 gives 0 and disables it.
        mnuMainHelpUpdates.Enabled = ((My.Application.Info.Version.Build Mod 3) = 2)

        ' Element 0 is the program path, so only the first real argument is used as a start file.
        ' It is dropped unless it exists, is at least five characters long and ends in ".tb2" in
        ' any case; "a.tb2" is exactly five and passes.
        sCmdLine = System.Environment.GetCommandLineArgs
        If sCmdLine.Count > 1 Then
            sStartFile = NoQuotes(sCmdLine(1))
            If Not System.IO.File.Exists(sStartFile) Then sStartFile = ""
            If Len(sStartFile) < 5 Then
                sStartFile = ""
            ElseIf Strings.Right(sStartFile, 4).ToLower <> ".tb2" Then
                sStartFile = ""
            End If
        End If

        labPedalLED.Text = ""
        labFileMsg.Text = PRODUCT_DESC
        ' bSetData stays False for the rest of Load while controls are filled and a file is read,
        ' and becomes True only as the last step.
        bSetData = False

        InitBankPatch()
        InitMessageSizes()

        ' Each footnote label sits 8 pixels above the bottom of its group box and is centred with
        ' integer division: a 200-wide box and a 60-wide label give Left = 70.
        labPedal1BS2.Top = grpPedal1Global.Height - labPedal1BS2.Height - 8
        labPedal1BS2.Left = (grpPedal1Global.Width - labPedal1BS2.Width) \ 2
        labPedal2BS2.Top = grpPedal2Global.Height - labPedal2BS2.Height - 8
        labPedal2BS2.Left = (grpPedal2Global.Width - labPedal2BS2.Width) \ 2

        ' These controls are moved onto the location of another control so each pair occupies the
        ' same place on the form.
        labOffMessage.Location = pnlOffMessages.Location
        pnlDefault.Location = pnlOverrides.Location
        labOvrAbout.Location = labQuickStart.Location

        SetMenuTitles()

        ' The set-lists page is removed, so tab indices used elsewhere (such as in
        ' MainTab_SelectedIndexChanged) count the pages that remain.
        tabMain.TabPages.Remove(tabSetLists)

        LoadComboBoxes()
        LoadAfx3BlockDesc()
        txtPatchName.MaxLength = 12

        ' A fresh default document is always built first, so a file named on the command line is
        ' read over a complete set of defaults.
        NewFile()
        If sStartFile <> "" Then
            FileRead(sStartFile)
        End If

        bFormIsLoaded = True
        ShowAllSettings()

        SetDirtyState(False, False)
        bSetData = True

    End Sub

    ''' <summary>
    ''' Enter and Escape are swallowed in the page and patch name boxes; SuppressKeyPress also stops
    ''' the key from reaching the single-line box as a character.
    ''' </summary>
    Private Sub textbox_KeyDown(sender As Object, e As KeyEventArgs) Handles txtPageName.KeyDown, txtPatchName.KeyDown
        Select Case e.KeyCode
            Case Windows.Forms.Keys.Enter, Windows.Forms.Keys.Escape
                e.Handled = True
                e.SuppressKeyPress = True
        End Select
    End Sub

    Private Sub SetMenuTitles()
        mnuTitleA.ForeColor = Color.White
        mnuTitleB.ForeColor = Color.White

        ' Both title items get the "{TITLE}" tag and white text, and the four menus get a
        ' MyRenderer instance.
        mnuTitleA.Tag = "{TITLE}"
        mnuTitleB.Tag = "{TITLE}"

        mnuFswA.Renderer = New MyRenderer
        mnuFswB.Renderer = New MyRenderer

        mnuNotesEdit.Renderer = New MyRenderer
        mnuTbModels.Renderer = New MyRenderer

    End Sub

    ''' <summary>
    ''' Marks that the press landed on a title item, so the closing that follows it is cancelled by
    ''' mnuFsw_Closing.
    ''' </summary>
    Private Sub Title_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles mnuTitleB.MouseDown, mnuTitleA.MouseDown
        bNoMenuClose = True
    End Sub

    ''' <summary>
    ''' Cancels a single close when bNoMenuClose is set and clears it at once, so a second close
    ''' request goes through.
    ''' </summary>
    Private Sub mnuFsw_Closing(sender As Object, e As System.Windows.Forms.ToolStripDropDownClosingEventArgs) Handles mnuFswB.Closing, mnuFswA.Closing
        e.Cancel = bNoMenuClose
        bNoMenuClose = False
    End Sub

    Private Sub frmMain_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        bFormIsShown = True
    End Sub

    Private Sub frmMain_Closing(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        ' Saves the model selection so LoadComboBoxes and NewFile can restore it on the next
        ' start.
        My.Settings.LastUsedModelIndex = cmbModel.SelectedIndex
    End Sub

    Private Sub LoadComboBoxes()
        Dim i As Integer

        LoadRelayList(lstRelay1)
        LoadRelayList(lstRelay2)
        LoadRelayList(lstRelay3)
        LoadRelayList(lstRelay4)

        lstPatchNumber.Items.Clear()
        cmbGroupLEDs.Items.Clear()
        cmbEffectGroup.Items.Clear()

        ' "No Group" takes index 0 here, so group n sits at index n in cmbEffectGroup but at index
        ' n - 1 in cmbGroupLEDs.
        cmbEffectGroup.Items.Add("No Group")

        lstStepperMsgIndex.Items.Clear()

        ' One loop fills three lists: groups for i = 1 to 25 become "Group A" to "Group Y" via
        ' Chr(i + 64); stepper message numbers 1 to 15 are padded with three spaces below 10 and
        ' two from 10, so the digits line up; patch numbers 0 to 9 get two leading spaces.
        For i = 0 To 25
            If i >= 1 And i <= 25 Then
                cmbEffectGroup.Items.Add("Group " + Chr(i + 64))
                cmbGroupLEDs.Items.Add("Group " + Chr(i + 64))
            End If
            If i > 0 And i <= 15 Then
                lstStepperMsgIndex.Items.Add(IIf(i <= 9, "   ", "  ").ToString & i.ToString)
            End If
            If i <= 9 Then
                lstPatchNumber.Items.Add("  " + i.ToString)
            End If
        Next

        cmbEffectPedalAB.Items.Clear()
        cmbEffectPedalAB.Items.Add("No Pedal")
        cmbEffectPedalAB.Items.Add("Pedal #1")
        cmbEffectPedalAB.Items.Add("Pedal #2")
        cmbEffectPedalAB.Items.Add("Onboard Pedal")
        cmbEffectPedalAB.SelectedIndex = 0


        cmbModel.Items.Clear()
        For i = 0 To 4
            cmbModel.Items.Add(TbModelName(i))
        Next
        ' A saved model index at or past the item count (five) falls back to index 4.
        If My.Settings.LastUsedModelIndex < cmbModel.Items.Count Then
            cmbModel.SelectedIndex = My.Settings.LastUsedModelIndex
        Else
            cmbModel.SelectedIndex = 4
        End If


        lstSteppers.Items.Clear()

        cmbAxeFxModel.Items.Clear()
        cmbAxeFxModel.Items.Add("None")
        cmbAxeFxModel.Items.Add("Axe-FX II")
        cmbAxeFxModel.Items.Add("Axe-FX II XL")
        cmbAxeFxModel.Items.Add("Axe-FX II XL+")
        cmbAxeFxModel.Items.Add("Axe-FX III")
        cmbAxeFxModel.Items.Add("FM3")
        cmbAxeFxModel.Items.Add("FM9")
        cmbAxeFxModel.SelectedIndex = 0

        cmbAxeFxEffectOff.Items.Clear()
        cmbAxeFxEffectOff.Items.Add("Off")
        cmbAxeFxEffectOff.Items.Add("Red")
        cmbAxeFxEffectOff.Items.Add("Green")
        cmbAxeFxEffectOff.Items.Add("Yellow")
        cmbAxeFxEffectOff.SelectedIndex = 0

        optGroupGreen.Checked = True
        cmbGroupLEDs.SelectedIndex = 0
        cmbEffectGroup.SelectedIndex = 0
        lstStepperMsgIndex.SelectedIndex = 0
        cmbPcNumbers.SelectedIndex = 0

        lstEffectOn.Items.Clear()
        lstEffectOff.Items.Clear()
        lstPedals.Items.Clear()

    End Sub

    ''' <summary>
    ''' Selects the first stepper message number, or no selection if the list is empty.
    ''' </summary>
    Private Sub SetMinCustomStepper()
        If lstStepperMsgIndex.Items.Count > 0 Then
            lstStepperMsgIndex.SelectedIndex = 0
        Else
            lstStepperMsgIndex.SelectedIndex = -1
        End If

    End Sub

    Private Sub NewFile()
        Dim r As Integer
        Dim t As Integer
        Dim f As Integer
        Dim p As Integer

        ' bOpeningFile stays True while every default below is written and is cleared only before
        ' the tabs are redrawn.
        bOpeningFile = True

        SetFileNow("")

        optFswDefault.Checked = True

        ClearMessageSizes()
        SetMinCustomStepper()

        DataGlobal(0) = 71
        DataGlobal(1) = 77
        DataGlobal(2) = 32
        DataGlobal(3) = 65
        DataGlobal(4) = 114
        DataGlobal(5) = 116
        DataGlobal(6) = 115

        DataGlobal(8) = My.Application.Info.Version.Major
        DataGlobal(9) = My.Application.Info.Version.Minor
        DataGlobal(10) = My.Application.Info.Version.Build
        DataGlobal(11) = My.Application.Info.Version.Revision

        DataGlobal(16) = 0
        DataGlobal(17) = 255
        DataGlobal(18) = 255
        DataGlobal(19) = 0
        DataGlobal(20) = 127
        DataGlobal(21) = 0

        DataGlobal(32) = 0
        DataGlobal(40) = 5
        DataGlobal(41) = 22
        DataGlobal(43) = 31

        SetDataBit(SettingsType.Globals, 41, 32, False)

        ' Each of five models owns six global bytes from 48: slots at 48, 50 and 52 plus r*6 hold
        ' values, and the bytes after them hold &H33. For r = 1 that is 54, 56, 58 and 55, 57, 59.
        ' Slots 0 and 2 take opposite pedal types, so exactly one of them is Controller for each
        ' model, depending on HasOnboardPedal.
        For r = 0 To 4
            For t = 0 To 2
                Select Case t
                    Case 0
                        DataGlobal(48 + r * 6) = IIf(HasOnboardPedal(r), PedalTypeEnum.Controller, PedalTypeEnum.None)
                    Case 1
                        DataGlobal(50 + r * 6) = 2
                    Case 2
                        DataGlobal(52 + r * 6) = IIf(HasOnboardPedal(r), PedalTypeEnum.None, PedalTypeEnum.Controller)
                End Select

                DataGlobal(49 + t * 2 + r * 6) = &H33
            Next

            ' Bytes 78 to 82, one per model, start at 255.
            DataGlobal(78 + r) = 255

        Next

        DataGlobal(87) = 1

        DataGlobal(89) = 64
        DataGlobal(90) = 128

        For f = 0 To 15
            DataGlobal(91 + f) = 255
        Next
        DataGlobal(107) = 0

        DataGlobal(108) = 19
        ' Bytes 110 to 134 (25 entries) are set to 2, with f - 1 making the first write land on
        ' 110.
        For f = 1 To 25
            DataGlobal(f - 1 + 110) = 2
        Next

        ' Each of the five models gets eight footswitch pages named "Page 1" to "Page 8".
        For p = 0 To 7
            SetNameForModel(SettingsType.Footswitches, TbModel.TB5, p, "Page " & (p + 1).ToString, True)
            SetNameForModel(SettingsType.Footswitches, TbModel.TB6P, p, "Page " & (p + 1).ToString, True)
            SetNameForModel(SettingsType.Footswitches, TbModel.TB8, p, "Page " & (p + 1).ToString, True)
            SetNameForModel(SettingsType.Footswitches, TbModel.TB11P, p, "Page " & (p + 1).ToString, True)
            SetNameForModel(SettingsType.Footswitches, TbModel.TB12, p, "Page " & (p + 1).ToString, True)
        Next

        ' Clears footswitch bytes 640 to 1647, 1008 bytes in all.
        For f = 640 To 1647
            DataFsw(f) = 0
        Next

        ' Five 12-byte records from 1648, of which the first nine bytes are written as three
        ' triples of 0, 255, 255; the last triple for p = 4 ends at 1704.
        For p = 0 To 4
            For f = 0 To 2
                DataFsw(1648 + f * 3 + p * 12) = 0
                DataFsw(1649 + f * 3 + p * 12) = 255
                DataFsw(1650 + f * 3 + p * 12) = 255
            Next
        Next

        ' Five 8-byte runs from 1708 to 1747 are set to 255.
        For f = 0 To 7
            DataFsw(1708 + f) = 255
            DataFsw(1716 + f) = 255
            DataFsw(1724 + f) = 255
            DataFsw(1732 + f) = 255
            DataFsw(1740 + f) = 255
        Next

        ' Five 16-byte blocks from 1748 to 1827 are zeroed two bytes at a time; the last write is
        ' 1812 + 2*7 + 1 = 1827.
        For f = 0 To 7
            DataFsw(1748 + 2 * f) = 0
            DataFsw(1748 + 2 * f + 1) = 0
            DataFsw(1764 + 2 * f) = 0
            DataFsw(1764 + 2 * f + 1) = 0
            DataFsw(1780 + 2 * f) = 0
            DataFsw(1780 + 2 * f + 1) = 0
            DataFsw(1796 + 2 * f) = 0
            DataFsw(1796 + 2 * f + 1) = 0
            DataFsw(1812 + 2 * f) = 0
            DataFsw(1812 + 2 * f + 1) = 0
        Next

        ' A saved model index of 5 or more falls back to 3 here, not the 4 used by LoadComboBoxes.
        If My.Settings.LastUsedModelIndex < 5 Then
            ModelIndexNow = My.Settings.LastUsedModelIndex
        Else
            ModelIndexNow = 3
        End If

        'Banks
        DataBank(0) = 3
        ' DataBank(0) is the bank count, and bank r stores its own index at 17 + r*17: bank 2 at
        ' byte 51.
        For r = 0 To DataBank(0) - 1
            SetName(SettingsType.Banks, r, "Bank " & Chr(Asc("A") + r), True)
            DataBank(17 + r * 17) = r
        Next

        SetWord(SettingsType.Patches, 1, 0, True)
        SetWord(SettingsType.Patches, 3, 0, True)

        ' Ten patches per bank are named from the bank letter and digit, "Patch A0" to "Patch C9",
        ' at index r*10 + t.
        For r = 0 To DataBank(0) - 1
            For t = 0 To 9
                SetName(SettingsType.Patches, (r * 10) + t, "Patch " & Chr(Asc("A") + r) & Chr(Asc("0") + t), True)
            Next
        Next

        ' Patch records are 28 bytes apart from byte 21, one for each of the 30 patches; byte 24
        ' of each gets the patch number Mod 128, so patch 29 writes 29 to byte 836.
        For f = 0 To CByte(DataBank(0) * 10) - 1
            DataPatch(21 + f * 28) = 254
            DataPatch(22 + f * 28) = &HFF
            DataPatch(23 + f * 28) = &HFF
            DataPatch(24 + f * 28) = f Mod 128
            DataPatch(25 + f * 28) = 2
            SetWord(SettingsType.Patches, 26 + f * 28, 0, True)

            SetWord(SettingsType.Patches, 28 + f * 28, 0, True)
            DataPatch(30 + f * 28) = &HFF
            DataPatch(31 + f * 28) = &HFF
            DataPatch(32 + f * 28) = &HFF
        Next

        'Effects
        DataEffect(0) = 3 'number of effects

        ' Effect records are 32 bytes apart, starting at byte 17. Byte 24 holds a character code,
        ' and the words at 27 and 29 are 1 for Tap, 2 and 3 for Delay, and 4 and 5 for Overdrive.
        SetName(SettingsType.Effects, 0, "Tap", True)
        DataEffect(17 + 0 * 32) = 2
        DataEffect(19 + 0 * 32) = 0
        DataEffect(20 + 0 * 32) = 2
        DataEffect(21 + 0 * 32) = 255
        DataEffect(22 + 0 * 32) = 0
        DataEffect(23 + 0 * 32) = 0
        DataEffect(24 + 0 * 32) = AscW("*")

        SetWord(SettingsType.Effects, 25 + 0 * 32, 1024, True)
        SetWord(SettingsType.Effects, 27 + 0 * 32, 1, True)
        SetWord(SettingsType.Effects, 29 + 0 * 32, 0, True)
        SetData(SettingsType.Effects, 31 + 0 * 32, &H0)

        ' MsgEffectSize and MsgEffectData are indexed by a first index of 0 or 1, then the effect,
        ' then the byte. Tap fills only first index 1, while Delay and Overdrive fill both with
        ' messages that differ only in the last byte, 127 or 0.
        MsgEffectSize(1, 0) = 3
        MsgEffectData(1, 0, 0) = &HB0
        MsgEffectData(1, 0, 1) = 14
        MsgEffectData(1, 0, 2) = 127

        SetName(SettingsType.Effects, 1, "Delay", True)
        DataEffect(17 + 1 * 32) = 1
        DataEffect(18 + 1 * 32) = 3
        DataEffect(19 + 1 * 32) = 0
        DataEffect(20 + 1 * 32) = 2
        DataEffect(21 + 1 * 32) = 255
        DataEffect(22 + 1 * 32) = 0
        DataEffect(23 + 1 * 32) = 0
        DataEffect(24 + 1 * 32) = AscW("D")

        SetWord(SettingsType.Effects, 25 + 1 * 32, 1024, True)
        SetWord(SettingsType.Effects, 27 + 1 * 32, 2, True)
        SetWord(SettingsType.Effects, 29 + 1 * 32, 3, True)
        SetData(SettingsType.Effects, 31 + 1 * 32, &H0)

        MsgEffectSize(1, 1) = 3
        MsgEffectData(1, 1, 0) = &HB0
        MsgEffectData(1, 1, 1) = 47
        MsgEffectData(1, 1, 2) = 127
        MsgEffectSize(0, 1) = 3
        MsgEffectData(0, 1, 0) = &HB0
        MsgEffectData(0, 1, 1) = 47
        MsgEffectData(0, 1, 2) = 0

        SetName(SettingsType.Effects, 2, "Overdrive", True)
        DataEffect(17 + 2 * 32) = 1
        DataEffect(18 + 2 * 32) = 3
        DataEffect(19 + 2 * 32) = 0
        DataEffect(20 + 2 * 32) = 2
        DataEffect(21 + 2 * 32) = 255
        DataEffect(22 + 2 * 32) = 0
        DataEffect(23 + 2 * 32) = 0
        DataEffect(24 + 2 * 32) = AscW("O")

        SetWord(SettingsType.Effects, 25 + 2 * 32, 1024, True)
        SetWord(SettingsType.Effects, 27 + 2 * 32, 4, True)
        SetWord(SettingsType.Effects, 29 + 2 * 32, 5, True)
        SetData(SettingsType.Effects, 31 + 2 * 32, &H0)

        MsgEffectSize(1, 2) = 3
        MsgEffectData(1, 2, 0) = &HB0
        MsgEffectData(1, 2, 1) = 49
        MsgEffectData(1, 2, 2) = 127
        MsgEffectSize(0, 2) = 3
        MsgEffectData(0, 2, 0) = &HB0
        MsgEffectData(0, 2, 1) = 49
        MsgEffectData(0, 2, 2) = 0

        'Stepper
        DataStepper(0) = 2

        ' Stepper records are 70 bytes apart, starting at byte 17; two are defined.
        SetName(SettingsType.Steppers, 0, "Volume", True)

        DataStepper(17 + 70 * 0) = 2
        DataStepper(18 + 70 * 0) = 0
        DataStepper(19 + 70 * 0) = 0
        DataStepper(20 + 70 * 0) = 7
        DataStepper(21 + 70 * 0) = 0
        DataStepper(22 + 70 * 0) = 127
        DataStepper(23 + 70 * 0) = 16
        DataStepper(24 + 70 * 0) = 127

        ' Stepper 0 has no default message, while stepper 1 gets the three-byte one set below.
        MsgStepDefaultSize(0) = 0
        SetWord(SettingsType.Steppers, 25 + 70 * 0, 0, True)

        DataStepper(29 + 70 * 0) = 0
        DataStepper(31 + 70 * 0) = 15
        DataStepper(33 + 70 * 0) = 8
        ' Clears all 15 custom-message sizes for stepper 0 and the 15 words at bytes 37 to 65.
        For f = 0 To 14
            MsgStepCustomSize(f, 0) = 0
            SetWord(SettingsType.Steppers, 37 + 2 * f, 0, True)
        Next

        SetName(SettingsType.Steppers, 1, "Scene", True)

        DataStepper(17 + 70 * 1) = 2
        DataStepper(18 + 70 * 1) = 6
        DataStepper(19 + 70 * 1) = 0
        DataStepper(20 + 70 * 1) = 34
        DataStepper(21 + 70 * 1) = 0
        DataStepper(22 + 70 * 1) = 7
        DataStepper(23 + 70 * 1) = 1
        DataStepper(24 + 70 * 1) = 0

        SetWord(SettingsType.Steppers, 25 + 70 * 1, 6, True)
        MsgStepDefaultSize(1) = 3
        MsgStepDefaultData(1, 0) = &HF9
        MsgStepDefaultData(1, 1) = &H10
        MsgStepDefaultData(1, 2) = 3

        ' Bytes 97, 99, 101 and 103 are offsets 27, 29, 31 and 33 of stepper 1, that is 70 bytes
        ' past stepper 0's.
        SetWord(SettingsType.Steppers, 97, 0, True)
        DataStepper(99) = 0

        DataStepper(101) = 8
        DataStepper(103) = 1
        ' Same 15 custom words for stepper 1, shifted by 70 to bytes 107 to 135.
        For f = 0 To 14
            MsgStepCustomSize(f, 1) = 0
            SetWord(SettingsType.Steppers, 37 + 2 * f + 70, 0, True)
        Next

        'Pedals
        DataCtrl(0) = 2

        ' Controller records are 24 bytes apart from byte 17; two are defined, "Volume" and "Wah".
        SetName(SettingsType.Controller, 0, "Volume", True)
        DataCtrl(17 + 24 * 0) = 0
        DataCtrl(18 + 24 * 0) = 7
        DataCtrl(19 + 24 * 0) = 127
        DataCtrl(20 + 24 * 0) = 0
        DataCtrl(21 + 24 * 0) = 127
        DataCtrl(22 + 24 * 0) = 6
        DataCtrl(23 + 24 * 0) = 255

        SetName(SettingsType.Controller, 1, "Wah", True)
        DataCtrl(17 + 24 * 1) = 0
        DataCtrl(18 + 24 * 1) = 4
        DataCtrl(19 + 24 * 1) = 127
        DataCtrl(20 + 24 * 1) = 0
        DataCtrl(21 + 24 * 1) = 0
        DataCtrl(22 + 24 * 1) = 4
        DataCtrl(23 + 24 * 1) = 255

        ' The document starts with an override count of zero and no override selected.
        DataOverride(0) = 0

        modFootswitches.OvrIndexNow = -1

        lstPatchNumber.SelectedIndex = 0
        ' Lists are rebuilt from the new counts before the tabs are redrawn, so each list shows
        ' the three banks, three effects, two steppers and two pedals just written.
        ListObjects()

        SetDefaultBacktracking()

        tabFswPages.SelectedIndex = 0
        txtNotes.Text = ""

        bOpeningFile = False

        ShowAllSettings()
        ' A new document starts clean; SetDirtyState is called only after all defaults are in
        ' place.
        SetDirtyState(False, False)
        ShowMemoryUsed()

    End Sub

    Public Sub ShowMemoryUsed()
        Dim p As Integer

        ' LoadMemoryMap returns the byte total, shown as a rounded percent of 65536: 32768 bytes
        ' show "50%". The label turns red above 58982.4 bytes, so from 58983 up.
        p = LoadMemoryMap()
        labMemory.Text = Math.Round((p * 100) / 65536) & "%"
        ToolTip.SetToolTip(labMemory, p & " bytes")

        If p > (65536 * 0.9) Then
            labMemory.ForeColor = Color.Red
        Else
            labMemory.ForeColor = Color.Gray
        End If

    End Sub

    ''' <summary>
    ''' The bank list is always rebuilt and its first item selected; bBankOnly stops there. For
    ''' effects, steppers and pedals an empty list sets the matching index field to -1, while a
    ''' non-empty one just selects item 0.
    ''' </summary>
    Private Sub ListObjects(Optional ByVal bBankOnly As Boolean = False)
        Dim i As Integer

        lstPatchBank.Items.Clear()
        For i = 0 To DataBank(0) - 1
            lstPatchBank.Items.Add(GetName(SettingsType.Banks, i))
        Next
        If lstPatchBank.Items.Count > 0 Then
            lstPatchBank.SelectedIndex = 0
        End If

        If bBankOnly Then Exit Sub

        lstEffects.Items.Clear()
        For i = 0 To DataEffect(0) - 1
            lstEffects.Items.Add(GetName(SettingsType.Effects, i))
        Next
        If lstEffects.Items.Count > 0 Then
            lstEffects.SelectedIndex = 0
        Else
            EffectIndexNow = -1
        End If

        lstSteppers.Items.Clear()
        For i = 0 To DataStepper(0) - 1
            lstSteppers.Items.Add(GetName(SettingsType.Steppers, i))
        Next
        If lstSteppers.Items.Count > 0 Then
            lstSteppers.SelectedIndex = 0
        Else
            StepperIndexNow = -1
        End If

        lstPedals.Items.Clear()
        For i = 0 To DataCtrl(0) - 1
            lstPedals.Items.Add(GetName(SettingsType.Controller, i))
        Next
        If lstPedals.Items.Count > 0 Then
            lstPedals.SelectedIndex = 0
        Else
            CtrlIndexNow = -1
        End If

    End Sub
    ''' <summary>
    ''' Tab 0 shows either the layout or the overrides menu, depending on which footswitch option is
    ''' checked; tabs 1 to 6 each show one menu, and tab 6 also moves focus to the notes box.
    ''' </summary>
    Private Sub MainTab_SelectedIndexChanged(sender As Object, e As EventArgs) Handles tabMain.SelectedIndexChanged
        Dim cTab As TabControl = CType(sender, TabControl)

        mnuMainLayout.Visible = (((cTab.SelectedIndex = 0) And optFswDefault.Checked))
        mnuMainOverrides.Visible = (((cTab.SelectedIndex = 0) And optFswOverrides.Checked))
        mnuMainBanks.Visible = (cTab.SelectedIndex = 1)
        mnuMainEffects.Visible = (cTab.SelectedIndex = 2)
        mnuMainSteppers.Visible = (cTab.SelectedIndex = 3)
        mnuMainPedals.Visible = (cTab.SelectedIndex = 4)
        mnuMainGlobal.Visible = (cTab.SelectedIndex = 5)
        mnuMainEdit.Visible = (cTab.SelectedIndex = 6)

        If cTab.SelectedIndex = 6 Then txtNotes.Focus()

    End Sub


    ''' <summary>
    ''' Redraws every tab from the data arrays; NewFile and Load both call it, Load only after
    ''' bFormIsLoaded is set.
    ''' </summary>
    Private Sub ShowAllSettings()
        ShowLayoutTab()
        ShowPatchTab()
        ShowEffectsTab()
        ShowStepperTab()
        ShowPedalsTab()
        ShowGlobalDefaultsTab()
        ShowGlobalPedalTab()
        ShowGlobalDisplayTab()
    End Sub


End Class
