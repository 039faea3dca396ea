''' <summary>
''' Holds the module-level state that the application's forms share: a form's inputs and results are
''' kept in these public fields rather than passed as arguments, so a caller sets them before
''' opening a form and reads them back after it returns. The module also fills a 256-entry table of
''' block names indexed by block number, and opens the guide window and scrolls it to a topic
''' anchor. It resets the bank/patch selection arrays to a cancelled state. BrowseToMain returns the
''' main window to a saved tab and item by decoding frmBrowse_ReturnTab and frmBrowse_ReturnIndex,
''' so both must be set before it is called.
''' </summary>
Module modInterface

    ' Used in tab browse procs
    Public frmBrowse_MsgGoToStepCustom As Byte = 0

    ' Status line
    Public frmBrowse_Tab As frmBrowse_TabEnum = frmBrowse_TabEnum.Messages
    Public frmBrowse_AllowMainReturn As Boolean
    ''' <summary>
    ''' BrowseToMain switches on this value to decide which main tab to select; a value matching
    ''' none of its cases leaves the main window untouched.
    ''' </summary>
    Public frmBrowse_ReturnTab As frmMain_MainTabs
    ''' <summary>
    ''' Packed differently per tab. For Patches it is bank times ten plus patch number, with 255
    ''' meaning keep the current selection. For Effects, Steppers and Pedals it is a settings name
    ''' index. For Layout it packs the override, model and page indexes into separate bit fields.
    ''' </summary>
    Public frmBrowse_ReturnIndex As Integer
    Public frmBrowse_GroupIndex As Byte

    Public frmBrowse_OvrBrowse As frmBrowse_OvrBrowseStruct

    ' Re-select controls
    Public frmAllPatches_PatchReselectDesc As String
    ''' <summary>
    ''' Holds values of frmAllPatches_PatchReselectEnum, whose members are separate bits, so one
    ''' value can carry several reselect actions at once.
    ''' </summary>
    Public frmAllPatches_PatchReselectTo As frmAllPatches_PatchReselectEnum
    Public frmAllPatches_PatchReselectFrom As Byte
    Public frmAllPatches_bReselectInAllBanks As Boolean
    Public frmAllPatches_PatchReselectBankNow As Byte

    ' Globals set by frmFallback on return to caller
    Public frmFallback_bFallbackIsTopRow As Boolean

    ' Globals set by frmMark1 on return to caller
    Public frmMarkI_bExportOK As Boolean          ' Set to True normally, False if MarkI is selecting only and not exiting

    ' Passed to frmAxeFxState and returned
    Public frmAxeFxState_AxeFxInfo As frmAxeFxState_AxeFxInfoStruct

    ' Descriptions of blocks in frmAxeFxState
    Public Afx3BlockDesc(frmAxeFxState_Afx3BlockMax) As String
    ''' <summary>
    ''' Constants are resolved at compile time, so declaring this after the array that uses it is
    ''' fine; the array above has indexes 0 through 255, i.e. 256 entries.
    ''' </summary>
    Public Const frmAxeFxState_Afx3BlockMax As Integer = 255         ' maximum Afx3 block number in list

    ' Globals for frmAbbrevFx
    Public frmAbbrevFx_SelectedAbbrevFx As Byte
    Public frmAbbrevFx_AbbrevFxName As String

    ' Looper mode names
    Public LooperModesAFX2() As String = New String() {"Record", "Play", "Play Once", "Overdub", "Reverse", "Half Speed", "Undo"}
    ''' <summary>
    ''' The two mode lists differ in length and order, so an index is only meaningful with its own
    ''' list: "Play Once" is index 2 in the AFX2 list but index 3 in the AFX3 list.
    ''' </summary>
    Public LooperModesAFX3() As String = New String() {"Record/Dub", "Play", "Stopped", "Play Once", "Reverse", "Half Speed"}

    ''' <summary>
    ''' Assigns every slot from 0 to 255, so it must run before Afx3BlockDesc is read; until then
    ''' the entries are Nothing rather than empty strings. Numbers with no block get String.Empty,
    ''' so a caller can skip blank entries. Most named blocks come in runs of four consecutive
    ''' numbers, e.g. 58 to 61 are "Amp 1" to "Amp 4".
    ''' </summary>
    Public Sub LoadAfx3BlockDesc()

        ' Leave 0 and 1 blank for MFC
        Afx3BlockDesc(0) = String.Empty
        Afx3BlockDesc(1) = String.Empty
        ' Number 2 is the only named entry below 35.
        Afx3BlockDesc(2) = "Control"
        Afx3BlockDesc(3) = String.Empty
        Afx3BlockDesc(4) = String.Empty
        Afx3BlockDesc(5) = String.Empty
        Afx3BlockDesc(6) = String.Empty
        Afx3BlockDesc(7) = String.Empty
        Afx3BlockDesc(8) = String.Empty
        Afx3BlockDesc(9) = String.Empty
        Afx3BlockDesc(10) = String.Empty
        Afx3BlockDesc(11) = String.Empty
        Afx3BlockDesc(12) = String.Empty
        Afx3BlockDesc(13) = String.Empty
        Afx3BlockDesc(14) = String.Empty
        Afx3BlockDesc(15) = String.Empty
        Afx3BlockDesc(16) = String.Empty
        Afx3BlockDesc(17) = String.Empty
        Afx3BlockDesc(18) = String.Empty
        Afx3BlockDesc(19) = String.Empty
        Afx3BlockDesc(20) = String.Empty
        Afx3BlockDesc(21) = String.Empty
        Afx3BlockDesc(22) = String.Empty
        Afx3BlockDesc(23) = String.Empty
        Afx3BlockDesc(24) = String.Empty
        Afx3BlockDesc(25) = String.Empty
        Afx3BlockDesc(26) = String.Empty
        Afx3BlockDesc(27) = String.Empty
        Afx3BlockDesc(28) = String.Empty
        Afx3BlockDesc(29) = String.Empty
        Afx3BlockDesc(30) = String.Empty
        Afx3BlockDesc(31) = String.Empty
        Afx3BlockDesc(32) = String.Empty
        Afx3BlockDesc(33) = String.Empty
        Afx3BlockDesc(34) = String.Empty
        Afx3BlockDesc(35) = "Tuner"
        Afx3BlockDesc(36) = "IR Capture"
        Afx3BlockDesc(37) = "Input 1"
        Afx3BlockDesc(38) = "Input 2"
        Afx3BlockDesc(39) = "Input 3"
        Afx3BlockDesc(40) = "Input 4"
        Afx3BlockDesc(41) = "USB Input"
        Afx3BlockDesc(42) = "Output 1"
        Afx3BlockDesc(43) = "Output 2"
        Afx3BlockDesc(44) = "Output 3"
        Afx3BlockDesc(45) = "Output 4"
        Afx3BlockDesc(46) = "Comp 1"
        Afx3BlockDesc(47) = "Comp 2"
        Afx3BlockDesc(48) = "Comp 3"
        Afx3BlockDesc(49) = "Comp 4"
        Afx3BlockDesc(50) = "GEQ 1"
        Afx3BlockDesc(51) = "GEQ 2"
        Afx3BlockDesc(52) = "GEQ 3"
        Afx3BlockDesc(53) = "GEQ 4"
        Afx3BlockDesc(54) = "PEQ 1"
        Afx3BlockDesc(55) = "PEQ 2"
        Afx3BlockDesc(56) = "PEQ 3"
        Afx3BlockDesc(57) = "PEQ 4"
        Afx3BlockDesc(58) = "Amp 1"
        Afx3BlockDesc(59) = "Amp 2"
        Afx3BlockDesc(60) = "Amp 3"
        Afx3BlockDesc(61) = "Amp 4"
        Afx3BlockDesc(62) = "Cab 1"
        Afx3BlockDesc(63) = "Cab 2"
        Afx3BlockDesc(64) = "Cab 3"
        Afx3BlockDesc(65) = "Cab 4"
        Afx3BlockDesc(66) = "Reverb 1"
        Afx3BlockDesc(67) = "Reverb 2"
        Afx3BlockDesc(68) = "Reverb 3"
        Afx3BlockDesc(69) = "Reverb 4"
        Afx3BlockDesc(70) = "Delay 1"
        Afx3BlockDesc(71) = "Delay 2"
        Afx3BlockDesc(72) = "Delay 3"
        Afx3BlockDesc(73) = "Delay 4"
        Afx3BlockDesc(74) = "Multitap 1"
        Afx3BlockDesc(75) = "Multitap 2"
        Afx3BlockDesc(76) = "Multitap 3"
        Afx3BlockDesc(77) = "Multitap 4"
        Afx3BlockDesc(78) = "Chorus 1"
        Afx3BlockDesc(79) = "Chorus 2"
        Afx3BlockDesc(80) = "Chorus 3"
        Afx3BlockDesc(81) = "Chorus 4"
        Afx3BlockDesc(82) = "Flanger 1"
        Afx3BlockDesc(83) = "Flanger 2"
        Afx3BlockDesc(84) = "Flanger 3"
        Afx3BlockDesc(85) = "Flanger 4"
        Afx3BlockDesc(86) = "Rotary 1"
        Afx3BlockDesc(87) = "Rotary 2"
        Afx3BlockDesc(88) = "Rotary 3"
        Afx3BlockDesc(89) = "Rotary 4"
        Afx3BlockDesc(90) = "Phaser 1"
        Afx3BlockDesc(91) = "Phaser 2"
        Afx3BlockDesc(92) = "Phaser 3"
        Afx3BlockDesc(93) = "Phaser 4"
        Afx3BlockDesc(94) = "Wah 1"
        Afx3BlockDesc(95) = "Wah 2"
        Afx3BlockDesc(96) = "Wah 3"
        Afx3BlockDesc(97) = "Wah 4"
        Afx3BlockDesc(98) = "Formant 1"
        Afx3BlockDesc(99) = "Formant 2"
        Afx3BlockDesc(100) = "Formant 3"
        Afx3BlockDesc(101) = "Formant 4"
        Afx3BlockDesc(102) = "Volume 1"
        Afx3BlockDesc(103) = "Volume 2"
        Afx3BlockDesc(104) = "Volume 3"
        Afx3BlockDesc(105) = "Volume 4"
        Afx3BlockDesc(106) = "Tremolo 1"
        Afx3BlockDesc(107) = "Tremolo 2"
        Afx3BlockDesc(108) = "Tremolo 3"
        Afx3BlockDesc(109) = "Tremolo 4"
        Afx3BlockDesc(110) = "Pitch 1"
        Afx3BlockDesc(111) = "Pitch 2"
        Afx3BlockDesc(112) = "Pitch 3"
        Afx3BlockDesc(113) = "Pitch 4"
        Afx3BlockDesc(114) = "Filter 1"
        Afx3BlockDesc(115) = "Filter 2"
        Afx3BlockDesc(116) = "Filter 3"
        Afx3BlockDesc(117) = "Filter 4"
        Afx3BlockDesc(118) = "Drive 1"
        Afx3BlockDesc(119) = "Drive 2"
        Afx3BlockDesc(120) = "Drive 3"
        Afx3BlockDesc(121) = "Drive 4"
        Afx3BlockDesc(122) = "Enhancer 1"
        Afx3BlockDesc(123) = "Enhancer 2"
        Afx3BlockDesc(124) = "Enhancer 3"
        Afx3BlockDesc(125) = "Enhancer 4"
        Afx3BlockDesc(126) = "Mixer 1"
        Afx3BlockDesc(127) = "Mixer 2"
        Afx3BlockDesc(128) = "Mixer 3"
        Afx3BlockDesc(129) = "Mixer 4"
        Afx3BlockDesc(130) = "Synth 1"
        Afx3BlockDesc(131) = "Synth 2"
        Afx3BlockDesc(132) = "Synth 3"
        Afx3BlockDesc(133) = "Synth 4"
        Afx3BlockDesc(134) = "Vocoder 1"
        Afx3BlockDesc(135) = "Vocoder 2"
        Afx3BlockDesc(136) = "Vocoder 3"
        Afx3BlockDesc(137) = "Vocoder 4"
        Afx3BlockDesc(138) = "Megatap 1"
        Afx3BlockDesc(139) = "Megatap 2"
        Afx3BlockDesc(140) = "Megatap 3"
        Afx3BlockDesc(141) = "Megatap 4"
        Afx3BlockDesc(142) = "Crossover 1"
        Afx3BlockDesc(143) = "Crossover 2"
        Afx3BlockDesc(144) = "Crossover 3"
        Afx3BlockDesc(145) = "Crossover 4"
        Afx3BlockDesc(146) = "Gate 1"
        Afx3BlockDesc(147) = "Gate 2"
        Afx3BlockDesc(148) = "Gate 3"
        Afx3BlockDesc(149) = "Gate 4"
        Afx3BlockDesc(150) = "Ringmod 1"
        Afx3BlockDesc(151) = "Ringmod 2"
        Afx3BlockDesc(152) = "Ringmod 3"
        Afx3BlockDesc(153) = "Ringmod 4"
        ' A gap sits between "Preset FC" and the two Dynamic Dist entries, which, unlike the other
        ' runs, have only two instances.
        Afx3BlockDesc(154) = "Multicomp 1"
        Afx3BlockDesc(155) = "Multicomp 2"
        Afx3BlockDesc(156) = "Multicomp 3"
        ' Every number from 204 up to the table maximum of 255 is left blank.
        Afx3BlockDesc(157) = "Multicomp 4"
        Afx3BlockDesc(158) = "Tentap 1"
        Afx3BlockDesc(159) = "Tentap 2"
        Afx3BlockDesc(160) = "Tentap 3"
        Afx3BlockDesc(161) = "Tentap 4"
        Afx3BlockDesc(162) = "Resonator 1"
        Afx3BlockDesc(163) = "Resonator 2"
        Afx3BlockDesc(164) = "Resonator 3"
        Afx3BlockDesc(165) = "Resonator 4"
        Afx3BlockDesc(166) = "Looper 1"
        Afx3BlockDesc(167) = "Looper 2"
        Afx3BlockDesc(168) = "Looper 3"
        Afx3BlockDesc(169) = "Looper 4"
        Afx3BlockDesc(170) = "Tonematch 1"
        Afx3BlockDesc(171) = "Tonematch 2"
        Afx3BlockDesc(172) = "Tonematch 3"
        Afx3BlockDesc(173) = "Tonematch 4"
        Afx3BlockDesc(174) = "RTA 1"
        Afx3BlockDesc(175) = "RTA 2"
        Afx3BlockDesc(176) = "RTA 3"
        Afx3BlockDesc(177) = "RTA 4"
        Afx3BlockDesc(178) = "Plex 1"
        Afx3BlockDesc(179) = "Plex 2"
        Afx3BlockDesc(180) = "Plex 3"
        Afx3BlockDesc(181) = "Plex 4"
        Afx3BlockDesc(182) = "Send 1"
        Afx3BlockDesc(183) = "Send 2"
        Afx3BlockDesc(184) = "Send 3"
        Afx3BlockDesc(185) = "Send 4"
        Afx3BlockDesc(186) = "Return 1"
        Afx3BlockDesc(187) = "Return 2"
        Afx3BlockDesc(188) = "Return 3"
        Afx3BlockDesc(189) = "Return 4"
        Afx3BlockDesc(190) = "MIDI"
        Afx3BlockDesc(191) = "Multiplexer 1"
        Afx3BlockDesc(192) = "Multiplexer 2"
        Afx3BlockDesc(193) = "Multiplexer 3"
        Afx3BlockDesc(194) = "Multiplexer 4"
        Afx3BlockDesc(195) = "IR Player 1"
        Afx3BlockDesc(196) = "IR Player 2"
        Afx3BlockDesc(197) = "IR Player 3"
        Afx3BlockDesc(198) = "IR Player 4"
        Afx3BlockDesc(199) = "Foot Controller"
        Afx3BlockDesc(200) = "Preset FC"
        Afx3BlockDesc(201) = String.Empty
        Afx3BlockDesc(202) = "Dynamic Dist 1"
        Afx3BlockDesc(203) = "Dynamic Dist 2"
        Afx3BlockDesc(204) = String.Empty
        Afx3BlockDesc(205) = String.Empty
        Afx3BlockDesc(206) = String.Empty
        Afx3BlockDesc(207) = String.Empty
        Afx3BlockDesc(208) = String.Empty
        Afx3BlockDesc(209) = String.Empty
        Afx3BlockDesc(210) = String.Empty
        Afx3BlockDesc(211) = String.Empty
        Afx3BlockDesc(212) = String.Empty
        Afx3BlockDesc(213) = String.Empty
        Afx3BlockDesc(214) = String.Empty
        Afx3BlockDesc(215) = String.Empty
        Afx3BlockDesc(216) = String.Empty
        Afx3BlockDesc(217) = String.Empty
        Afx3BlockDesc(218) = String.Empty
        Afx3BlockDesc(219) = String.Empty
        Afx3BlockDesc(220) = String.Empty
        Afx3BlockDesc(221) = String.Empty
        Afx3BlockDesc(222) = String.Empty
        Afx3BlockDesc(223) = String.Empty
        Afx3BlockDesc(224) = String.Empty
        Afx3BlockDesc(225) = String.Empty
        Afx3BlockDesc(226) = String.Empty
        Afx3BlockDesc(227) = String.Empty
        Afx3BlockDesc(228) = String.Empty
        Afx3BlockDesc(229) = String.Empty
        Afx3BlockDesc(230) = String.Empty
        Afx3BlockDesc(231) = String.Empty
        Afx3BlockDesc(232) = String.Empty
        Afx3BlockDesc(233) = String.Empty
        Afx3BlockDesc(234) = String.Empty
        Afx3BlockDesc(235) = String.Empty
        Afx3BlockDesc(236) = String.Empty
        Afx3BlockDesc(237) = String.Empty
        Afx3BlockDesc(238) = String.Empty
        Afx3BlockDesc(239) = String.Empty
        Afx3BlockDesc(240) = String.Empty
        Afx3BlockDesc(241) = String.Empty
        Afx3BlockDesc(242) = String.Empty
        Afx3BlockDesc(243) = String.Empty
        Afx3BlockDesc(244) = String.Empty
        Afx3BlockDesc(245) = String.Empty
        Afx3BlockDesc(246) = String.Empty
        Afx3BlockDesc(247) = String.Empty
        Afx3BlockDesc(248) = String.Empty
        Afx3BlockDesc(249) = String.Empty
        Afx3BlockDesc(250) = String.Empty
        Afx3BlockDesc(251) = String.Empty
        Afx3BlockDesc(252) = String.Empty
        Afx3BlockDesc(253) = String.Empty
        Afx3BlockDesc(254) = String.Empty
        Afx3BlockDesc(255) = String.Empty

    End Sub

    ' Source for AxeFx state data
    Public Enum frmAxeFxState_AxeFxUseEnum
        AxeFxEffectState
        AxeFxStepperValue
    End Enum
    ''' <summary>
    ''' A structure is a value type, so assigning frmAxeFxState_AxeFxInfo to a local variable makes
    ''' a separate copy; changes to that copy must be assigned back to the global before the other
    ''' side can see them.
    ''' </summary>
    Public Structure frmAxeFxState_AxeFxInfoStruct
        Dim AxeFxSrc As frmAxeFxState_AxeFxUseEnum
        Dim AxeFxInfoType As modSettingsData.AxeFxInfoTypeEnum
        Dim AxeFxBlockId As UInt16
        Dim AxeFxDefault As modSettingsData.EffectStatePC
        Dim Cancelled As Boolean
    End Structure

    ' Re-select from All Patches
    Public Enum frmAllPatches_PatchReselectEnum As Byte
        ''' <summary>
        ''' The values are distinct powers of two and can be combined with Or, e.g. SetReset Or
        ''' SetToggle gives 5; NoChange (0) sets no bits.
        ''' </summary>
        NoChange = 0
        SetReset = 1
        SetBacktrack = 2
        SetToggle = 4
        SetEffect = 8
    End Enum

    Public Enum GuideTopic
        Index
        QuickStart
        MfcPatchMessages
        EffectTypes
        EffectsWithPC
        UsingSteppers
        ControlPedals
        AboutOverrides
        GlobalDefaults
        PedlaPageSetup
        DisplayAndAxeFx
        DisplayAbbreviations
    End Enum
    ''' <summary>
    ''' ShowGuide indexes this array with CInt of a GuideTopic, so the entries must stay in the same
    ''' order as the enum members; for example UsingSteppers is 5 and maps to "steppers". Both have
    ''' twelve entries.
    ''' </summary>
    Public ReadOnly GuideName() As String = New String() {"index", "quickstart", "mfcpatchmsg", "fxtypes", "fxwithpc", "steppers", "ctrlpedals", "overrides", "globaldefaults", "pedalsetup", "displayaxefx", "displayabbrev"}
    ''' <summary>
    ''' ShowGuide's wait loop exits only once this flag reads True, so it must become True when the
    ''' guide document has loaded.
    ''' </summary>
    Public frmGuide_Loaded As Boolean = False

    ''' <summary>
    ''' On the first call it shows the guide form, loads the HTML from resources and pumps messages
    ''' until loading finishes, because anchors cannot be searched before the document exists. Later
    ''' calls only restore the window and bring it forward. It then scrolls to the first anchor
    ''' whose Name matches the topic; if no anchor matches, the view does not move.
    ''' </summary>
    Public Sub ShowGuide(link As GuideTopic)

        ' Load the guide window
        '  - allw time to load before scrolling
        If Not frmGuide_Loaded Then
            frmGuide.Show()
            frmGuide.htmGuide.DocumentText = My.Resources.Resources.GuideHtml
            Do
                Application.DoEvents()
            Loop Until frmGuide_Loaded
        Else
            frmGuide.WindowState = FormWindowState.Normal
            ' Turning TopMost on and then off brings the window in front of others without leaving
            ' it always on top.
            frmGuide.TopMost = True
            Application.DoEvents()
            frmGuide.TopMost = False
        End If

        ' Jump to the requested tag
        Dim hec As System.Windows.Forms.HtmlElementCollection = frmGuide.htmGuide.Document.GetElementsByTagName("a")
        ' The search stops at the first matching anchor, so a duplicate name further down the page
        ' is never reached.
        For Each link2 As HtmlElement In hec
            If link2.GetAttribute("Name") = GuideName(CInt(link)) Then
                link2.ScrollIntoView(True)
                Return
            End If
        Next

    End Sub

    ' Globals in frmBankPatch, must init on new also
    Public Sub InitBankPatch()

        ' An upper bound of 249 gives 250 entries, indexes 0 through 249, and the loop below
        ' clears every one of them.
        ReDim frmBankPatch_BankPatch.Unavailable(249)
        ReDim frmBankPatch_BankPatch.Selected(249)
        For i = 0 To 249
            frmBankPatch_BankPatch.Unavailable(i) = False
            frmBankPatch_BankPatch.Selected(i) = False
        Next i
        ' Starts out as cancelled, so a caller that reads the structure before the form confirms a
        ' choice sees a cancelled result.
        frmBankPatch_BankPatch.Cancelled = True

    End Sub

    ' Globals in frmPagePause
    Public frmPagePause_PagePause As Byte
    ''' <summary>
    ''' frmPagePause_PagePause is a Byte, so the default of 30 and the whole 20 to 200 range fit
    ''' into it.
    ''' </summary>
    Public Const frmPagePause_UPLOAD_PAUSE_DEFAULT As Integer = 30
    Public Const frmPagePause_UPLOAD_PAUSE_MIN As Integer = 20
    Public Const frmPagePause_UPLOAD_PAUSE_MAX As Integer = 200

    Public Sub BrowseToMain()

        ' Switch to the appropriate tab
        Dim Index As Integer

        Select Case frmBrowse_ReturnTab
            Case frmMain_MainTabs.Patches
                frmMain.tabMain.SelectedTab = frmMain.tabPatches
                ' A value of 255 means no particular patch, so the bank and number lists keep
                ' their current selection.
                If frmBrowse_ReturnIndex = 255 Then
                Else
                    ' Example: a return index of 37 selects bank list entry 3 and patch number
                    ' entry 7.
                    frmMain.lstPatchBank.SelectedIndex = frmBrowse_ReturnIndex \ 10
                    frmMain.lstPatchNumber.SelectedIndex = frmBrowse_ReturnIndex Mod 10
                End If

            Case frmMain_MainTabs.Effects
                frmMain.tabMain.SelectedTab = frmMain.tabEffects
                ' The list holds names, so each name is turned back into its settings index for
                ' comparison. The first match is selected; if nothing matches, the selection stays
                ' as it was.
                For Index = 0 To frmMain.lstEffects.Items.Count - 1
                    If frmBrowse_ReturnIndex = modSettingsData.GetNameIndex(SettingsType.Effects, frmMain.lstEffects.Items(Index).ToString) Then
                        frmMain.lstEffects.SelectedIndex = Index
                        Exit For
                    End If
                Next Index

            Case frmMain_MainTabs.Steppers
                frmMain.tabMain.SelectedTab = frmMain.tabSteppers
                For Index = 0 To frmMain.lstSteppers.Items.Count - 1
                    If frmBrowse_ReturnIndex = modSettingsData.GetNameIndex(SettingsType.Steppers, frmMain.lstSteppers.Items(Index).ToString) Then
                        frmMain.lstSteppers.SelectedIndex = Index
                        ' frmBrowse_MsgGoToStepCustom chooses a step message to show; 255 means
                        ' leave the step selection unchanged. Its initial value is 0.
                        If frmBrowse_MsgGoToStepCustom <> 255 Then frmMain.lstStepperMsgIndex.SelectedIndex = frmBrowse_MsgGoToStepCustom
                        Exit For
                    End If
                Next Index

            Case frmMain_MainTabs.Globals
                frmMain.tabMain.SelectedTab = frmMain.tabGlobal
                ' Returning to Globals always opens the default options sub-tab.
                frmMain.tabGlobalOptions.SelectedTab = frmMain.tabDefaultOptions

            Case frmMain_MainTabs.Layout
                frmMain.tabMain.SelectedTab = frmMain.tabLayout
                ' Example: a return index of &H213 decodes to override index 2 from the bits above
                ' 8, model index 1 from bits 4 to 7, and page index 3 from bits 0 to 3.
                Dim OvrIndex As Integer = frmBrowse_ReturnIndex >> 8
                Dim ModelIndex As Byte = (frmBrowse_ReturnIndex And &HF0) >> 4
                Dim PageIndex As Byte = (frmBrowse_ReturnIndex And &HF)
                ' The page field holds 0 to 15. Any value with bit 3 set, 8 to 15, becomes 0.
                If PageIndex And &H8 Then PageIndex = 0

                ' if fallback change from the footswitch browse, the fallback value may be invalid (e.g., > 4)
                Try
                    ' Each check gates the next one. A model above 4 changes nothing. The override
                    ' is applied only if it is below DataOverride(0), and only then are the two
                    ' footswitch radio buttons set, in this order. Any exception is swallowed,
                    ' which keeps whatever assignments were made before it.
                    If ModelIndex <= 4 Then
                        ModelIndexNow = ModelIndex
                        If PageIndex < 8 Then
                            PageIndexNow = PageIndex
                            If OvrIndex < DataOverride(0) Then
                                OvrIndexNow = OvrIndex
                                frmMain.optFswDefault.Checked = True
                                frmMain.optFswOverrides.Checked = True
                            End If
                        End If
                    End If
                Catch ex As Exception

                End Try

            Case frmMain_MainTabs.Pedals
                frmMain.tabMain.SelectedTab = frmMain.tabPedals
                For Index = 0 To frmMain.lstPedals.Items.Count - 1
                    ' Same name-to-index matching as the Effects and Steppers cases, using the
                    ' Controller settings type.
                    If frmBrowse_ReturnIndex = modSettingsData.GetNameIndex(SettingsType.Controller, frmMain.lstPedals.Items(Index).ToString) Then
                        frmMain.lstPedals.SelectedIndex = Index
                        Exit For
                    End If
                Next Index

        End Select

    End Sub

    ' Globals for frmMessages
    Public frmMessages_MessageEditData(255) As Byte
    ''' <summary>
    ''' frmMessages_MessageEditData above has indexes 0 through 255 (256 bytes), and these size
    ''' counters are Bytes with a maximum of 255.
    ''' </summary>
    Public frmMessages_MessageEditAvail As Byte
    Public frmMessages_MessageEditSize As Byte
    Public frmMessages_MessageEffectOff As Boolean
    Public frmMessages_MessageHideEffect As Byte
    Public frmMessages_MessageDirty As Boolean
    Public frmMessages_MessageLastUsedTab As frmMessages_MsgLastTabEnum = frmMessages_MsgLastTabEnum.MsgMidiCC

    Public Enum frmMessages_MsgLastTabEnum
        MsgMidiCC
        MsgMidiPC
        MsgMidiRPN
        MsgMidiSysEx
        MsgMidiOther
        MsgMfcBase
        ''' <summary>
        ''' MsgMfcPatch shares its value with MsgMfcBase, which is 5. Members without an initializer
        ''' take the previous value plus one, so MsgMfcEffect is 6 and so on up to MsgMfcAxeFx at 9.
        ''' </summary>
        MsgMfcPatch = MsgMfcBase
        MsgMfcEffect
        MsgMfcPedal
        MsgMfcMore
        MsgMfcAxeFx
    End Enum

    ' Globals for frmEmulator
    Public frmEmulator_EmulateModelID As Byte = 4

    ' Globals for frmFsw2 and #2
    Public frmFsw2_FswInfo2 As frmFsw2_FswType2Struct
    Public frmPedal2_PedalInfo2 As frmPedal2_PedalType2Struct

    ' Globals for frmName
    Public frmName_NameEntry As frmName_NameEntryStruct

    ' Globals for labels in frmBankPatch
    Public frmBankPatch_BankPatch As frmBankPatch_BankPatchStruct

    ' Globals for frmPicker
    Public Picker As frmPicker_PickerStruct

    ''' <summary>
    ''' Starts as an empty string rather than Nothing, so string operations on it work before any
    ''' file name has been set.
    ''' </summary>
    Public strFileNameNow As String = ""

End Module
