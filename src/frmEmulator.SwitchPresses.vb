' Emulates foot-switch and pedal handling by reading settings bytes and sending MIDI patch, bank,
' effect, stepper and controller messages. A switch press goes through InitFswPress, which copies
' the switch's three layout bytes into _PressedFsw. MouseDown, timHold_Tick and MouseUp then share
' the bits of _FswHoldNow, plus bActivateOnRelease and bFswReleasedBeforeHold, to decide whether
' SendFsw runs the press (A) action, the hold (B) action or a deactivation, and when.
' GetPedalDefaults and NewPagePatch derive pedal and page state from the settings image. The
' Backtrack routines resend effect, stepper, relay and controller states from either the patch
' defaults or the custom or current values.
Imports System.IO.Ports
Partial Public Class frmEmulator
    Inherits System.Windows.Forms.Form

    'all variables are now grouped by type

    Private Sub GetPedalDefaults(ByVal bInit As Boolean)
        ' Builds each pedal's PedalFlags bits as the code below tests them: &H1 assigned, &H2 uses
        ' controllers, &H4 has an effect, &H8 and &H10 first and second controller valid, &H20
        ' both valid with bit 7 set in layout column 2. When bInit is set, the pedal types are
        ' first read from global settings.
        Dim bf As Byte
        Dim m As Integer
        If bInit Then
            ' Pedal 0 is set up only when PEDAL_FIRST is 0. Otherwise its flags are zero and the
            ' loop below skips it.
            If PEDAL_FIRST = 0 Then
                PedalFlags(0) = &H3
            Else
                PedalFlags(0) = 0
            End If
            ' Each model has a 6-byte group of global bytes, so model 2 reads offset 62 here and
            ' offset 64 for pedal 2. The type value 2 gives &H3 (assigned plus controllers), 1
            ' gives &H5 (assigned plus effect), and any other value leaves the pedal unassigned.
            Select Case ReadByte(_StartGlobal + 50 + CInt(_ModelID) * 6)
                Case 2 'smart control
                    PedalFlags(1) = &H3
                Case 1 'pedal/effect
                    PedalFlags(1) = &H5
                Case Else 'controller
                    PedalFlags(1) = 0
            End Select
            Select Case ReadByte(_StartGlobal + 52 + CInt(_ModelID) * 6)
                Case 2 'smart control
                    PedalFlags(2) = &H3
                Case 1 'pedal/effect
                    PedalFlags(2) = &H5
                Case Else 'controller
                    PedalFlags(2) = 0
            End Select
        End If
        ' Layout column 1 holds the first controller index and column 2 the second. Bit 7 of
        ' column 2 is a flag, so that column is masked with &H7F before it is used as an index.
        For bf = PEDAL_FIRST To 2
            'auto effect indices and Up/Down from layout
            If _PedLayoutNow(bf, 1) < _CtrlCount Then
                ' The controller record supplies the auto effect index at byte 23 and the arrow
                ' bit at bit 4 of byte 22. An out-of-range controller sets the index to &HFF and
                ' leaves _PedalAutoToeDown at its previous value.
                _PedalAutoFxIndex(bf, 0) = ReadByteType(SettingsType.Controller, _PedLayoutNow(bf, 1), 23)
                _PedalAutoToeDown(bf, 0) = ((ReadByteType(SettingsType.Controller, _PedLayoutNow(bf, 1), 22) And &H10) <> 0) 'Auto effect arrow bit
            Else
                _PedalAutoFxIndex(bf, 0) = &HFF
            End If
            If (_PedLayoutNow(bf, 2) And &H7F) < _CtrlCount Then
                _PedalAutoFxIndex(bf, 1) = ReadByteType(SettingsType.Controller, (_PedLayoutNow(bf, 2) And &H7F), 23)
                _PedalAutoToeDown(bf, 1) = ((ReadByteType(SettingsType.Controller, (_PedLayoutNow(bf, 2) And &H7F), 22) And &H10) <> 0)
            Else
                _PedalAutoFxIndex(bf, 1) = &HFF
            End If


            ' Any nonzero flag value forces mode A for this pedal.
            If PedalFlags(bf) > 0 Then
                bPedalModeisA(bf) = True 'disable YZ if unassigned 
            End If
            ' Masking with &H7 clears the &H8, &H10 and &H20 bits from a previous call before they
            ' are rebuilt from the current layout.
            If PedalFlags(bf) And &H2 Then
                bAutoEffectReverseAB(bf, 0) = False
                bAutoEffectReverseAB(bf, 1) = False
                PedalFlags(bf) = PedalFlags(bf) And &H7 'clear controller flags
                ' A layout value of &HFF, or an index at or above _CtrlCount, leaves
                ' _PedalCtrlIndex at &HFF, and the valid bit for that controller is then not set.
                If _PedLayoutNow(bf, 1) <> &HFF Then
                    _PedalCtrlIndex(bf, 0) = _PedLayoutNow(bf, 1)
                    'check for valid CtrlrIndex
                    If _PedalCtrlIndex(bf, 0) < _CtrlCount Then
                        PedalFlags(bf) = PedalFlags(bf) Or &H8
                        m = GetAddress(SettingsType.Controller, _PedalCtrlIndex(bf, 0))
                        ' The status byte is a MIDI control change on the controller's channel,
                        ' for example channel byte 3 gives &HB3. The maximum is read from byte 19
                        ' and the minimum from byte 20.
                        _PedalCcStatus(bf, 0) = &HB0 Or ReadByte(17 + m)
                        _PedalCcNumber(bf, 0) = ReadByte(18 + m)
                        _PedalCcMin(bf, 0) = ReadByte(20 + m)
                        _PedalCcMax(bf, 0) = ReadByte(19 + m)

                        ' Reverse A/B is set only when all four tests pass: the auto effect index
                        ' is valid, bit 0 of effect byte 17 is set, effect byte 22 is zero, and
                        ' bit 2 of effect byte 18 is set.
                        If _PedalAutoFxIndex(bf, 0) < _EffectCount Then
                            If (ReadByteType(SettingsType.Effects, _PedalAutoFxIndex(bf, 0), 17) And &H1) <> 0 Then
                                If ReadByteType(SettingsType.Effects, _PedalAutoFxIndex(bf, 0), 22) = 0 Then
                                    If ReadByteType(SettingsType.Effects, _PedalAutoFxIndex(bf, 0), 18) And &H4 Then
                                        bAutoEffectReverseAB(bf, 0) = True
                                    End If
                                End If
                            End If
                        End If
                    Else
                        _PedalCtrlIndex(bf, 0) = &HFF
                    End If
                Else
                    _PedalCtrlIndex(bf, 0) = &HFF
                End If
                If _PedLayoutNow(bf, 2) <> &HFF Then
                    _PedalCtrlIndex(bf, 1) = (_PedLayoutNow(bf, 2) And &H7F)
                    If _PedalCtrlIndex(bf, 1) < _CtrlCount Then
                        PedalFlags(bf) = PedalFlags(bf) Or &H10
                        ' &H20 needs both the first controller to be valid and bit 7 of the raw
                        ' column-2 layout byte to be set.
                        If (PedalFlags(bf) And &H8) <> 0 And (_PedLayoutNow(bf, 2) And &H80) <> 0 Then
                            PedalFlags(bf) = PedalFlags(bf) Or &H20
                        End If
                        m = GetAddress(SettingsType.Controller, _PedalCtrlIndex(bf, 1))
                        _PedalCcStatus(bf, 1) = &HB0 Or ReadByte(17 + m)
                        _PedalCcNumber(bf, 1) = ReadByte(18 + m)
                        _PedalCcMin(bf, 1) = ReadByte(20 + m)
                        _PedalCcMax(bf, 1) = ReadByte(19 + m)

                        If _PedalAutoFxIndex(bf, 1) < _EffectCount Then
                            If (ReadByteType(SettingsType.Effects, _PedalAutoFxIndex(bf, 1), 17) And &H1) <> 0 Then
                                If ReadByteType(SettingsType.Effects, _PedalAutoFxIndex(bf, 1), 22) = 0 Then
                                    If ReadByteType(SettingsType.Effects, _PedalAutoFxIndex(bf, 1), 18) And &H4 Then
                                        bAutoEffectReverseAB(bf, 1) = True
                                    End If
                                End If
                            End If
                        End If
                    Else
                        _PedalCtrlIndex(bf, 1) = &HFF
                    End If
                Else
                    _PedalCtrlIndex(bf, 1) = &HFF
                End If
            End If
            ' For example, flags &H5 make the pedal active through the effect bit. Flags &H3 with
            ' neither controller valid give &H3 And &H18 = 0, so the pedal is inactive. Flags of
            ' &H1 alone are also inactive.
            If (PedalFlags(bf) And &H1) = 0 Then
                '0 is unassigned
                _PedalIsActive(bf) = False
            ElseIf (PedalFlags(bf) And &H4) <> 0 Then
                'has effect
                _PedalIsActive(bf) = True
            ElseIf (PedalFlags(bf) And &H2) = 0 Then
                'vol/expr and always active
                _PedalIsActive(bf) = False
            Else
                'pedals or auto AB have at least 1 CC
                _PedalIsActive(bf) = ((PedalFlags(bf) And &H18) <> 0)
            End If
        Next
        ' On init, all three pedals, including one the loop skipped, get the full 0 to &HFF range
        ' and zeroed current and previous ADC values. AdcToCc is then called with each pedal's two
        ' controller indices.
        If bInit Then
            For bf = 0 To 2
                PedalActiveMin(bf) = 0
                PedalActiveMax(bf) = &HFF
                _PedalAdcValNow(bf) = 0
                _PedalAdcValPrev(bf) = _PedalAdcValNow(bf)
                AdcToCc(bf, _PedalCtrlIndex(bf, 0), _PedalCtrlIndex(bf, 1))
            Next
        End If
    End Sub
    ''' <summary>
    ''' The page entry is two bytes at _StartLayout + 1748 + model*16 + page*2. For example, model 1
    ''' on page 3 reads offset 1770 and 1771. The first byte is the page footswitch, which becomes 0
    ''' when it exceeds _FswCount. The second byte is the LED colour, with bit 7 as the flash flag.
    ''' </summary>
    Private Sub NewPagePatch(ByVal bGetLayoutInfo As Boolean)
        If bGetLayoutInfo Then GetLayoutInfo(False) 'no messages
        Dim c As Integer
        c = _StartLayout + 1748 + CInt(_ModelID) * 16 + CInt(_PageIndexNow) * 2
        _PageFswIndex = ReadByte(c)
        If _PageFswIndex > _FswCount Then
            _PageFswIndex = 0
        End If
        _PageLedColour = ReadByte(c + 1)
        _PageLedFlash = ((_PageLedColour And &H80) <> 0)
        ' With PEDAL_FIRST nonzero, only two colour bits are kept. Otherwise, when the raw switch
        ' byte is 11 on TB11P or 6 on other models, three colour bits are kept and copied to the
        ' pedal position colour. Any other switch byte fixes the pedal position colour at 4. These
        ' are the same switch numbers that show labUnderPedal in InitFswPress.
        If PEDAL_FIRST Then
            _PageLedColour = _PageLedColour And &H3
        Else
            If ReadByte(c) = CByte(IIf(_ModelID = TbModel.TB11P, 11, 6)) Then
                _PageLedColour = _PageLedColour And &H7
                _PedalPosnColour = _PageLedColour
            Else
                _PedalPosnColour = &H4
                _PageLedColour = _PageLedColour And &H3
            End If
        End If
        ' The LEDs and display are refreshed only after all page fields are updated, so they show
        ' the new page.
        ShowLEDs()
        DisplayNewPagePatch()
    End Sub
    ''' <summary>
    ''' Passes 8 with True to SetPage; the page-up handler passes 9. Both then redraw both LCD rows.
    ''' </summary>
    Private Sub labPageDown_Click(sender As Object, e As MouseEventArgs) Handles labPageDown.MouseDown
        SetPage(8, True)
        ShowLCD(_LCD_Row.Both, True)
    End Sub
    Private Sub labPageUp_MouseDown(sender As Object, e As MouseEventArgs) Handles labPageUp.MouseDown
        SetPage(9, True)
        ShowLCD(_LCD_Row.Both, True)
    End Sub

    ''' <summary>
    ''' All twelve switch labels share this handler, and each label's Tag carries the switch index
    ''' as a byte. A tag that is not a byte ends the press before any state changes.
    ''' </summary>
    Private Sub LabFsw_MouseDown(sender As Object, e As MouseEventArgs) Handles labFsw12a.MouseDown, labFsw11a.MouseDown, labFsw10a.MouseDown, labFsw09a.MouseDown, labFsw08a.MouseDown, labFsw07a.MouseDown, labFsw06a.MouseDown, labFsw05a.MouseDown, labFsw04a.MouseDown, labFsw03a.MouseDown, labFsw02a.MouseDown, labFsw01a.MouseDown
        Dim lab As Label
        lab = CType(sender, Label)
        Dim FswIndex As Byte
        If Not ObjIsByte(lab.Tag, FswIndex) Then Exit Sub
        InitFswPress(FswIndex)
        ' This flag stays True until timHold fires. The short-press counter in SendFsw's
        ' deactivate path counts only presses released before that happens.
        bFswReleasedBeforeHold = True
        If rtbMidi.Text.Length > 0 Then
            If _PressedFsw(0) <> 0 Then TextAppend("-----------------")
        End If
        If bShowDebug Then
            TextAppend("Fsw #" & FswIndex.ToString & ": 0x" & Trim(HexPair(_PressedFsw(0))) & ", " & _PressedFsw(1).ToString & ", " & _PressedFsw(2).ToString)
        End If
        ' The high nibble of layout byte 0 is the hold (B) action and the low nibble is the press
        ' (A) action. Hold types 1 to 4 set &H1, which defers A until release, and &H40, which
        ' sends B on release after a hold. Types 6, 7 and 8 set &H40 as shown below, with type 6
        ' excluding effects of type 2. Type 5 sets &H40 only when the global wraparound bit is on.
        Select Case CByte(_PressedFsw(0) >> 4)
            Case 0
            Case 1, 2, 3, 4
                _FswHoldNow = _FswHoldNow Or &H1 Or &H40
            Case Else
                ' Bit 7 of layout byte 2 chooses between the AndHoldB and OrHoldB flags.
                _FswHoldNow = _FswHoldNow Or CByte(IIf(_PressedFsw(2) And &H80, _FswHoldFlags.AndHoldB, _FswHoldFlags.OrHoldB))
                Select Case CByte(_PressedFsw(0) >> 4)
                    Case 6
                        'momentary ctrlr with effect (bit7=1)
                        If ReadByteType(SettingsType.Effects, _PressedFsw(2) And &H7F, 17) <> 2 Then _FswHoldNow = (_FswHoldNow Or &H40)
                    Case 7, 8
                        _FswHoldNow = (_FswHoldNow Or &H40)
                    Case 5
                        If ReadByte(_StartGlobal + 41) And &H1 Then
                            'checkbox: page scroll wraparound
                            _FswHoldNow = (_FswHoldNow Or &H40)
                        End If
                End Select
        End Select
        ' For an auto or metronome effect press, a deferred A (&H1) is swapped to &H2. A is then
        ' sent immediately below, while the hold timer can still send B.
        If (_PressedFsw(0) And &HF) = 6 Then
            'check pressed fsw is autoeffectR
            Select Case ReadByteType(SettingsType.Effects, _PressedFsw(1), 17)
                Case 2, 3 'is autoeffect or metronome R/R
                    If _FswHoldNow And &H1 Then
                        _FswHoldNow = (_FswHoldNow And &HFE) Or &H2
                    End If
            End Select 'fx type
        End If  'check pressed fsw is Auto effectR
        ' The LCD first describes the press action, as the low nibble and parameter.
        LcdFswDesc(0) = CByte(_PressedFsw(0) And &HF)
        LcdFswDesc(1) = _PressedFsw(1)
        If (_FswHoldNow And &H1) Then
            ShowLCD(_LCD_Row.Row1, True)
        Else
            SendFsw(_FswEvent.ActivateA)
        End If
        TextEnd()
        ' Whether the timer fires before MouseUp decides whether the press counts as a hold or a
        ' short press.
        timHold.Enabled = True
        timHold.Start()
    End Sub
    ''' <summary>
    ''' Clears all press state. It is the first step for both switch kinds, so the flags left by the
    ''' previous press never carry over.
    ''' </summary>
    Private Sub InitFswPress(ByVal FswIndex As Byte)
        _FswWasPressed = True
        bFswIsPressed = True
        _FswHoldNow = 0
        bActivateOnRelease = False


        ' Indexes below 64 are regular switches and copy their three layout bytes. Indexes 64 to
        ' 67 are pedal page and patch switches: the even ones take the high nibble and column 2,
        ' the odd ones take the low nibble and column 1. Indexes 64 and 65 use pedal 1, and 66 and
        ' 67 use pedal 2.
        If FswIndex < 64 Then
            'regular FSW pressed
            If scrPedal0.Value > 0 Then
                'adc has value
                If _ModelID = TbModel.TB6P And FswIndex = 6 Then
                    labUnderPedal.Visible = True
                ElseIf _ModelID = TbModel.TB11P And FswIndex = 11 Then
                    labUnderPedal.Visible = True
                End If
            End If
            For m As Byte = 0 To 2 'selected layout
                _PressedFsw(m) = CByte(_FswLayoutNow(FswIndex, m))
            Next
        Else
            'pedal pages/patches
            Select Case FswIndex
                Case 64
                    _PressedFsw(0) = CByte(_PedLayoutNow(1, 0) >> 4)
                    _PressedFsw(1) = CByte(_PedLayoutNow(1, 2))
                Case 65
                    _PressedFsw(0) = CByte(_PedLayoutNow(1, 0) And &HF)
                    _PressedFsw(1) = CByte(_PedLayoutNow(1, 1))
                Case 66
                    _PressedFsw(0) = CByte(_PedLayoutNow(2, 0) >> 4)
                    _PressedFsw(1) = CByte(_PedLayoutNow(2, 2))
                Case 67
                    _PressedFsw(0) = CByte(_PedLayoutNow(2, 0) And &HF)
                    _PressedFsw(1) = CByte(_PedLayoutNow(2, 1))
            End Select
            ' The pedal switches have no B parameter, so byte 2 is set to &HFF.
            _PressedFsw(2) = &HFF
        End If
        ' &H4 marks that a metronome effect of type 3 was off at press time. The hold timer turns
        ' this into &H8, which SendFsw checks before deactivating.
        If (_PressedFsw(0) And &HF) = 6 Then
            'effect
            If ReadByteType(SettingsType.Effects, _PressedFsw(1), 17) = 3 Then
                'is metronomeR/R
                If Not GetEffectState(_PressedFsw(1)) Then
                    'and metronome is off
                    _FswHoldNow = (_FswHoldNow Or &H4)
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' The timer is one-shot, so it disables itself on the first tick. Clearing
    ''' bFswReleasedBeforeHold excludes this press from the short-press counter.
    ''' </summary>
    Private Sub timHold_Tick(sender As Object, e As EventArgs) Handles timHold.Tick
        timHold.Enabled = False
        bFswReleasedBeforeHold = False
        If (_FswHoldNow And &H4) Then
            _FswHoldNow = _FswHoldNow Or &H8
            ShowLCD(_LCD_Row.Row1, True)
        End If
        ' With &H40 set, B is only armed here, through bActivateOnRelease, and the LCD shows the
        ' hold action. The B action itself is sent at release.
        If (_FswHoldNow And &H40) Then
            bActivateOnRelease = True
            LcdFswDesc(0) = CByte(_PressedFsw(0) >> 4)
            LcdFswDesc(1) = CByte(_PressedFsw(2) And &H7F)
            ShowLCD(_LCD_Row.Row1, False)
        Else
            ' With &H1 or &H2 set, B is sent at the moment of the hold, and bit 32 (&H20) makes
            ' the release send Deactivate. Bit 16 (&H10) marks an effect hold, which SendFsw's
            ' trailing block uses to deactivate an auto effect.
            If (_FswHoldNow And &H3) Then
                If CByte(_PressedFsw(0) >> 4) = 6 Then
                    _SetBit(_FswHoldNow, 16, True)
                End If
                LcdFswDesc(0) = CByte(_PressedFsw(0) >> 4)
                LcdFswDesc(1) = CByte(_PressedFsw(2) And &H7F)
                _SetBit(_FswHoldNow, 32, True) 'true = deactivate on release
                SendFsw(_FswEvent.ActivateB)
            End If 'long hold
        End If 'HasActionB
    End Sub
    ''' <summary>
    ''' The checks run in priority order: a hold with deactivate-on-release, then B armed by the
    ''' timer, then a deferred A, and finally a plain Deactivate. _FswHoldNow is cleared afterwards,
    ''' but bActivateOnRelease is reset only by the next InitFswPress.
    ''' </summary>
    Private Sub LabFsw_MouseUp(sender As Object, e As MouseEventArgs) Handles labFsw12a.MouseUp, labFsw11a.MouseUp, labFsw10a.MouseUp, labFsw09a.MouseUp, labFsw08a.MouseUp, labFsw07a.MouseUp, labFsw06a.MouseUp, labFsw05a.MouseUp, labFsw04a.MouseUp, labFsw03a.MouseUp, labFsw02a.MouseUp, labFsw01a.MouseUp
        bFswIsPressed = False
        timHold.Enabled = False
        labUnderPedal.Visible = False
        If (_FswHoldNow And &H20) Then
            'hold pressed, release momentary
            SendFsw(_FswEvent.Deactivate)
        ElseIf bActivateOnRelease Then
            'release value by button release
            SendFsw(_FswEvent.ActivateB)
        ElseIf (_FswHoldNow And &H1) Then
            SendFsw(_FswEvent.ActivateA)
        Else
            SendFsw(_FswEvent.Deactivate)
        End If
        _FswHoldNow = 0
    End Sub
    ''' <summary>
    ''' The up/down buttons compute no hold flags. They always send A immediately, and the LCD shows
    ''' the full byte 0 rather than its low nibble.
    ''' </summary>
    Private Sub BS2_MouseDown(sender As Object, e As MouseEventArgs) Handles labUp1.MouseDown, labDown1.MouseDown, labUp2.MouseDown, labDown2.MouseDown
        If rtbMidi.Text.Length > 0 Then
            TextAppend("-----------------")

        End If
        Dim lab As Label
        lab = CType(sender, Label)
        Dim FswIndex As Byte
        If Not ObjIsByte(lab.Tag, FswIndex) Then Exit Sub
        InitFswPress(FswIndex)
        LcdFswDesc(0) = _PressedFsw(0)
        LcdFswDesc(1) = _PressedFsw(1)
        SendFsw(_FswEvent.ActivateA)
        TextEnd()
        bFswReleasedBeforeHold = True
        timHold.Enabled = True
        timHold.Start()

    End Sub
    ''' <summary>
    ''' Releasing an up/down button always ends with Deactivate, whether the press was short or
    ''' held.
    ''' </summary>
    Private Sub BS2_MouseUp(sender As Object, e As MouseEventArgs) Handles labUp1.MouseUp, labDown1.MouseUp, labUp2.MouseUp, labDown2.MouseUp
        timHold.Enabled = False
        bFswIsPressed = False
        SendFsw(_FswEvent.Deactivate)
    End Sub
    ''' <summary>
    ''' Dispatches one switch event. Deactivate only acts for effect presses. ActivateA uses the low
    ''' nibble and byte 1, while ActivateB uses the high nibble and byte 2. Any Axe-Fx requests
    ''' collected on the way are sent at the end.
    ''' </summary>
    Private Sub SendFsw(ByVal FswEvent As _FswEvent)
        Dim FswEventNow As Byte
        Dim FswParamNow As Byte
        Dim FswActionNow As Byte
        Dim bPedVolUsed As Boolean = False
        ClearMsgHistory()
        '=================================================================
        Select Case FswEvent
            Case _FswEvent.Deactivate
                '2 Scenarios: 1)autoonR 2)other on momentary hold
                'deactivate based on holdflags
                If ((_PressedFsw(0) And &HF) = 6) Then
                    'autoR
                    Dim bSendFsw1 As Boolean = False
                    ' Only a press action of type 6 (effect) has anything to undo, so other action
                    ' types do nothing on Deactivate.
                    FswParamNow = _PressedFsw(1)
                    SetAxeFxAutoRequest(SettingsType.Effects, FswParamNow)
                    Select Case ReadByteType(SettingsType.Effects, FswParamNow, 17)
                        Case 2 'autoeffectR
                            SendEffect(FswParamNow, SendAction.EffectDeactivate)
                            bPedVolUsed = True
                            ' Releasing effect 0 also sets request bit &H1 when bit 2 of global
                            ' byte 108 is set.
                            If (FswParamNow = 0) Then
                                'bypass tuner if on
                                If (ReadByte(_StartGlobal + 108) And &H4) Then
                                    _AxeFxRequests = _AxeFxRequests Or &H1
                                End If
                            End If
                            bSendFsw1 = True

                        Case 3
                            ' A type 3 effect is deactivated only if it was off when pressed and
                            ' then held (&H8).
                            If (_FswHoldNow And &H8) Then
                                'was initially in fr mode 
                                SendEffect(FswParamNow, SendAction.EffectDeactivate)
                                bPedVolUsed = True
                            End If
                        Case 0
                            bSendFsw1 = True
                    End Select

                    ' Counts consecutive short presses on the same effect. Byte 20 is the count l
                    ' and byte 21 the effect to switch on. For example, with l = 3 the presses
                    ' give counts 1, 2 and 3. The third press switches effect m on, and the count
                    ' becomes 4 so later presses no longer trigger. With l = 0 it never triggers.
                    If bSendFsw1 Then
                        Dim m As Byte = ReadByteType(SettingsType.Effects, FswParamNow, 21)
                        If m < _EffectCount Then
                            If bFswReleasedBeforeHold Then
                                Dim l As Byte = ReadByteType(SettingsType.Effects, FswParamNow, 20)
                                If FswParamNow = _EffectOnIndex_SM Then
                                    'trying to press same key again
                                    If _EffectOnCount_SM < l Then
                                        _EffectOnCount_SM += 1
                                    End If
                                Else
                                    _EffectOnIndex_SM = FswParamNow
                                    _EffectOnCount_SM = 1
                                End If
                                If _EffectOnCount_SM = l Then
                                    SetAxeFxAutoRequest(SettingsType.Effects, m)
                                    EffectOffOn(m, True, True, False)
                                    _EffectOnCount_SM += 1
                                End If 'on count reached
                            End If 'short presses only
                        End If 'valid index
                    End If 'sendfsw1
                End If 'autoR
            Case Else
                ' A non-effect action of type above 4, or any A action while _PatchSelect1 is set,
                ' resets the short-press counter.
                If FswEvent = _FswEvent.ActivateA Then
                    FswEventNow = CByte(_PressedFsw(0) And &HF)
                    FswParamNow = _PressedFsw(1)
                    FswActionNow = FswParamNow
                    If FswEventNow <> 6 Then
                        If FswEventNow > 4 Or _PatchSelect1 Then
                            _EffectOnIndex_SM = &HFF
                            _EffectOnCount_SM = 0
                        End If
                    End If
                Else
                    ' When B is sent on release through bActivateOnRelease, the switch is already
                    ' up. A held auto effect is then switched off before the B action runs.
                    If Not bFswIsPressed Then
                        'not tapped 2nd time
                        If (_PressedFsw(0) And &HF) = 6 Then
                            'check pressed fsw is autoeffectR
                            FswParamNow = _PressedFsw(1)
                            Select Case ReadByteType(SettingsType.Effects, FswParamNow, 17)
                                Case 2 'is autoeffect R/R
                                    SendEffect(FswParamNow, SendAction.EffectDeactivate)
                                Case 3
                                    If _FswHoldNow And &H8 Then 'was initially in fr mode
                                        SendEffect(FswParamNow, SendAction.EffectDeactivate)
                                    End If 'was initially in FR mode

                            End Select 'fx type
                        End If  'check pressed fsw is autoeffectR
                    End If
                    FswEventNow = CByte(_PressedFsw(0) >> 4)
                    FswParamNow = _PressedFsw(2)
                    ' For B, the full byte 2 is the parameter of patch actions 1 to 4, while
                    ' actions 5 to 9 use it with bit 7 removed.
                    FswActionNow = CByte(_PressedFsw(2) And &H7F)
                End If
                ' An effect action on a different effect restarts the short-press sequence.
                If (FswEventNow = 6) Then
                    If (FswParamNow <> _EffectOnIndex_SM) Then
                        _EffectOnIndex_SM = &HFF
                        _EffectOnCount_SM = 0
                    End If
                End If
                Select Case FswEventNow
                    Case 1
                        ' Patch numbers are bank*10 + parameter, so bank 3 with parameter 4
                        ' selects patch 34. A result above 255 makes CByte raise an
                        ' OverflowException.
                        SendPatch(CByte((_BankIndexNow * 10) + FswParamNow), SendAction.PatchKeepsBank, True, True)
                    Case 2
                        SendPatch(FswParamNow, SendAction.PatchKeepsBank, True, True)
                    Case 3
                        SendPatch(FswParamNow, SendAction.PatchSetsBank, True, True)
                    Case 4
                        SendPatchFunction(CType(FswParamNow, PatchFunction), True)
                    Case 5
                        SetBank(FswActionNow, True)
                    Case 6
                        SetAxeFxAutoRequest(SettingsType.Effects, FswActionNow)
                        SendEffect(FswActionNow, CByte(IIf(FswEvent = _FswEvent.ActivateA, SendAction.EffectActivateA, SendAction.EffectActivateB)))
                    Case 7, 8
                        SetAxeFxAutoRequest(SettingsType.Steppers, FswActionNow)
                        StepUpDown(FswActionNow, CType(FswEventNow, FswAction))
                        SendStepValue(FswActionNow, True)
                    Case 9
                        SetPage(FswActionNow, False)
                End Select 'fswevent
                ' Every activate path marks that requests may be pending, so SendAxeFxRequests
                ' runs once after the action.
                bPedVolUsed = True
        End Select
        '=================================================================
        'effectswitchR on hold
        If CByte(_PressedFsw(0) >> 4) = 6 Then
            FswActionNow = CByte(_PressedFsw(2) And &H7F)
            If ReadByteType(SettingsType.Effects, FswActionNow, 17) = 2 Then
                If Not bFswIsPressed Then
                    If _FswHoldNow And &H10 Then
                        SetAxeFxAutoRequest(SettingsType.Effects, FswActionNow)
                        SendEffect(FswActionNow, SendAction.EffectDeactivate)
                        If FswActionNow = 0 Then
                            'bypass tuner if on
                            If ReadByte(_StartGlobal + 108) And &H4 Then
                                _AxeFxRequests = _AxeFxRequests Or &H1
                            End If
                        End If
                    End If
                End If
            End If
        End If
        If bPedVolUsed Then
            SendAxeFxRequests()
        End If
        ShowLEDs()
        ' The second argument is False only for ActivateB.
        ShowLCD(_LCD_Row.Both, (FswEvent = _FswEvent.ActivateB) = False)
    End Sub
    ''' <summary>
    ''' Adds request bits to _AxeFxRequests only when bit 4 of global byte 108 is set. The type is
    ''' the upper nibble of effect byte 31 (indices up to 99) or stepper byte 34 (up to 24). Types
    ''' &amp;H20 and &amp;H40 set &amp;H2. Type &amp;H10 sets &amp;H8, and also &amp;H2 when bit 1
    ''' of global byte 109 is set. Type &amp;H80 sets &amp;H10. Any other type, including the
    ''' &amp;HFF default, changes nothing.
    ''' </summary>
    Private Sub SetAxeFxAutoRequest(ByVal SetType As SettingsType, ByVal ind As Byte)
        If (ReadByte(_StartGlobal + 108) And &H10) Then
            'auto inits
            Dim InitrequesType As Byte = &HFF
            If SetType = SettingsType.Effects And ind <= 99 Then
                InitrequesType = ReadByteType(SettingsType.Effects, ind, 31) And &HF0
            ElseIf SetType = SettingsType.Steppers And ind <= 24 Then
                InitrequesType = ReadByteType(SettingsType.Steppers, ind, 34) And &HF0
            End If
            Select Case InitrequesType
                Case &H20, &H40
                    _AxeFxRequests = _AxeFxRequests Or &H2
                Case &H10
                    _AxeFxRequests = _AxeFxRequests Or &H8
                    If (ReadByte(_StartGlobal + 109) And &H2) Then
                        _AxeFxRequests = _AxeFxRequests Or &H2
                    End If
                Case &H80
                    _AxeFxRequests = _AxeFxRequests Or &H10
            End Select
        End If
    End Sub
    Private Sub SendPatchAndPause()
        Dim cc As Byte
        ' Byte 21 of the current patch selects how the patch is sent. A value of 254 uses the
        ' global channel at byte 16 with global bank bytes 17 and 18. Values below 16 use that
        ' channel with the patch's own bank bytes 22 and 23. Other values send nothing.
        Dim bMidiChan As Byte = ReadByteType(SettingsType.Patches, _PatchIndexNow, 21)
        Select Case bMidiChan
            Case 254 'axefx present
                cc = ReadByte(_StartGlobal + 17)
                ' Bank-select values of &H80 and above are outside the 7-bit MIDI data range and
                ' are skipped. The program change is always sent.
                If cc < &H80 Then
                    SendMidi3(&HB0 Or ReadByte(_StartGlobal + 16), 0, cc, "MSB = " & cc.ToString)
                End If
                cc = ReadByte(_StartGlobal + 18)
                If cc < &H80 Then
                    SendMidi3(&HB0 Or ReadByte(_StartGlobal + 16), 32, cc, "LSB = " & cc.ToString)
                End If
                cc = ReadByteType(SettingsType.Patches, _PatchIndexNow, 24)
                SendMidi2(&HC0 Or ReadByte(_StartGlobal + 16), cc, "PC = " & cc.ToString)
            Case Is < &H10
                cc = ReadByteType(SettingsType.Patches, _PatchIndexNow, 22)
                If cc < &H80 Then
                    SendMidi3(&HB0 Or bMidiChan, 0, cc, "MSB = " & cc.ToString)
                End If
                cc = ReadByteType(SettingsType.Patches, _PatchIndexNow, 23)
                If cc < &H80 Then
                    SendMidi3(&HB0 Or bMidiChan, 32, cc, "LSB = " & cc.ToString)
                End If
                cc = ReadByteType(SettingsType.Patches, _PatchIndexNow, 24)
                SendMidi2(&HC0 Or bMidiChan, cc, "PC = " & cc.ToString)
            Case Else
                'patch is disabled (255=disabled) -do nothing
        End Select
        ' Global byte 32 is a pause in milliseconds, and 0 means no pause. The sleep blocks the
        ' calling thread.
        If ReadByte(_StartGlobal + 32) Then
            TextAppend("Pause " & ReadByte(_StartGlobal + 32).ToString & " msec")
            Threading.Thread.Sleep(ReadByte(_StartGlobal + 32))
        End If
    End Sub
    ''' <summary>
    ''' Resends on/off messages for each effect active in the patch: bit 1 of byte 18 when custom,
    ''' otherwise bit 0. With global byte 41 bit 1 set, only effects in the current layout count.
    ''' That bitmap is indexed as byte i&gt;&gt;3 and bit i And 7, so effect 10 is byte 1 with mask
    ''' 4.
    ''' </summary>
    Private Sub BacktrackEffects(ByVal bUseCustom As Boolean, ByVal bUsePrevValue As Boolean)
        Dim ind As Integer
        Dim bActiveInPatch As Boolean
        Dim bEffectIsOn As Boolean
        Dim bCheckPatchLayout As Boolean = (ReadByte(_StartGlobal + 41) And &H2) <> 0
        For i As Integer = 0 To _EffectCount - 1
            ind = GetAddress(SettingsType.Effects, i)
            If bUseCustom Then
                bActiveInPatch = (ReadByte(ind + 18) And &H2) <> 0
            Else
                bActiveInPatch = (ReadByte(ind + 18) And &H1) <> 0
            End If
            If bActiveInPatch And bCheckPatchLayout Then
                'checkbox - only use in current layout
                If Not _GetBit(_EffectInLayout(i >> 3), CByte(1 << (i And &H7))) Then bActiveInPatch = False
            End If
            If bActiveInPatch Then
                ' Custom or previous-value mode keeps the current state. Otherwise type 2 effects
                ' are off, and byte 19 gives 0 off, 1 on, or 2 current state.
                If (bUseCustom Or bUsePrevValue) Then
                    'custom values
                    bEffectIsOn = GetEffectState(CByte(i))
                Else
                    If ReadByte(ind + 17) = 2 Then
                        bEffectIsOn = False 'autoeffectR
                    Else
                        Select Case ReadByte(ind + 19)
                            Case 0
                                bEffectIsOn = False 'def off
                            Case 1
                                bEffectIsOn = True 'def on
                            Case 2
                                bEffectIsOn = GetEffectState(CByte(i))
                        End Select
                    End If
                End If
                ' On and off messages are sent only when their word at offset 27 or 29 is nonzero.
                ' SetPedalAB runs when the state is opposite to a byte-19 default of 0 or 1.
                If bEffectIsOn Then
                    If ReadWord(ind + 27) > 0 Then
                        'append name if on-message
                        TextAppend(GetItemName(SettingsType.Effects, CByte(i)) & " effect ON")
                        SendMessage(ReadWord(ind + 27), True, True, False, SendMsgType.SendAll)
                    End If
                    If ReadByte(19 + ind) = 0 Then SetPedalAB(CByte(i), True)
                Else
                    If ReadWord(ind + 29) > 0 Then
                        'append name if off-message
                        TextAppend(GetItemName(SettingsType.Effects, CByte(i)) & " effect OFF")
                        SendMessage(ReadWord(ind + 29), True, True, False, SendMsgType.SendAll)
                    End If
                    If ReadByte(19 + ind) = 1 Then SetPedalAB(CByte(i), True)
                End If
            End If
        Next i
    End Sub
    ''' <summary>
    ''' Bit 0 of byte 17 marks an auto stepper. The active test uses byte 17 bit 1 when custom, byte
    ''' 29 bit 0 for auto steppers, and otherwise byte 18 bit 0. The value comes from
    ''' _StepperValueNow in custom or previous mode, otherwise from byte 33 for auto steppers or
    ''' byte 24 for others.
    ''' </summary>
    Private Sub BacktrackSteppers(ByVal bUseCustom As Boolean, ByVal bUsePrevValue As Boolean)
        Dim ind As Integer
        Dim bActiveInPatch As Boolean
        Dim bIsAutoR As Boolean
        Dim bCheckPatchLayout As Boolean = (ReadByte(_StartGlobal + 41) And &H2) <> 0
        Dim bStepState As Byte
        For i As Integer = 0 To _StepperCount - 1
            'get bActiveInPatch from patch or layout
            ind = GetAddress(SettingsType.Steppers, i)
            bIsAutoR = ((ReadByte(ind + 17) And &H1) <> 0)
            If bUseCustom Then
                bActiveInPatch = (ReadByte(ind + 17) And &H2) <> 0
            ElseIf bIsAutoR Then
                bActiveInPatch = ((ReadByte(ind + 29) And &H1) <> 0)
            Else
                bActiveInPatch = (ReadByte(ind + 18) And &H1) <> 0
            End If
            If bActiveInPatch And bCheckPatchLayout Then
                'checkbox - only use in current layout
                If Not _GetBit(_StepperInLayout(i >> 3), CByte(1 << (i And &H7))) Then bActiveInPatch = False
            End If
            If bActiveInPatch Then
                If (bUseCustom Or bUsePrevValue) Then
                    'custom values
                    bStepState = _StepperValueNow(i)
                ElseIf bIsAutoR Then
                    bStepState = ReadByte(ind + 33)
                Else
                    bStepState = ReadByte(ind + 24)
                End If
                ' A normal stepper sends a CC on channel byte 19 and number byte 20, followed by
                ' its message word at offset 25.
                If Not bIsAutoR Then
                    TextAppend(GetItemName(SettingsType.Steppers, CByte(i)) & " stepper")
                    SendMidi3(&HB0 Or ReadByte(ind + 19), ReadByte(ind + 20), bStepState, "")
                    SendMessage(ReadWord(25 + ind), True, True, False, SendMsgType.SendAll)
                Else
                    ' For auto steppers the state is an offset into the record. A nonzero byte n
                    ' there selects the message word at &H25 + (n-1)*2, so n = 3 reads offset
                    ' &H29.
                    Dim bNewvalue As Byte = ReadByte(ind + bStepState)
                    If bNewvalue > 0 Then
                        TextAppend(GetItemName(SettingsType.Steppers, CByte(i)) & " stepper")
                        SendMessage(ReadWord(ind + &H25 + ((bNewvalue - 1) << 1)), True, True, False, SendMsgType.SendAll)
                    End If
                End If
            End If
        Next i
    End Sub
    ''' <summary>
    ''' Four relays are handled. The active mask is bits 4 to 7 of global byte 40 when custom,
    ''' otherwise of global byte 21. The states come from bits 0 to 3 of _RelaysNow or global byte
    ''' 21. For example, active relay 1 switched on adds 2 Or &amp;H20. _SetRelays is called only if
    ''' some override bit is set.
    ''' </summary>
    Private Sub BacktrackRelays(ByVal bUseCustom As Boolean, ByVal bUsePrevValue As Boolean)
        Dim ind As Byte = 0
        Dim bActiveInPatch As Boolean
        Dim bUseRelayNow As Boolean
        For i As Integer = 0 To 3
            If bUseCustom Then
                bActiveInPatch = (ReadByte(_StartGlobal + 40) And CByte(&H10 << (i And &H7))) <> 0
            Else
                bActiveInPatch = (ReadByte(_StartGlobal + 21) And (&H10 << i)) <> 0
            End If
            If bActiveInPatch Then
                If (bUseCustom Or bUsePrevValue) Then
                    'custom values
                    bUseRelayNow = (_RelaysNow And (1 << i)) <> 0
                Else
                    bUseRelayNow = (ReadByte(_StartGlobal + 21) And (1 << i)) <> 0
                End If
                'relay state in bits 0-3, relay override in bits 4-7
                ind = ind Or CByte(IIf(bUseRelayNow, 1 << CByte(i), 0)) Or CByte(1 << (i + 4))
            End If
        Next i 'relays
        If (ind And &HF0) Then TextAppend("Set Relays: " & _SetRelays(ind))
    End Sub
    ''' <summary>
    ''' The active test uses byte 22 bit 7 when custom, otherwise bit 0 (default value) or bit 1
    ''' (previous patch's value). The value comes from _CtrlValueNow in custom or previous mode,
    ''' otherwise from byte 21 or _CtrlValuePrev.
    ''' </summary>
    Private Sub BacktrackControllers(ByVal bUseCustom As Boolean, ByVal bUsePrevValue As Boolean)
        Dim ind As Integer
        Dim bActiveInPatch As Boolean
        Dim bGetValue As Byte
        Dim bCheckPatchLayout As Boolean = (ReadByte(_StartGlobal + 41) And &H2) <> 0
        For i As Integer = 0 To _CtrlCount - 1
            'get bActiveInPatch from patch or layout
            ind = GetAddress(SettingsType.Controller, i)
            If bUseCustom Then
                bActiveInPatch = (ReadByte(ind + 22) And &H80) <> 0
            Else
                'active: bit0 = default value, bit1 = previous value
                bActiveInPatch = (ReadByte(ind + 22) And &H3) <> 0
            End If
            If bActiveInPatch And bCheckPatchLayout Then
                'checkbox - only use in current layout
                If Not _GetBit(_CtrlInLayout(i >> 3), CByte(1 << (i And &H7))) Then bActiveInPatch = False
            End If
            If bActiveInPatch Then
                If (bUseCustom Or bUsePrevValue) Then
                    'custom values
                    bGetValue = _CtrlValueNow(i)
                ElseIf (ReadByte(ind + 22) And 1) Then
                    'default value
                    bGetValue = ReadByte(ind + 21)
                ElseIf (ReadByte(ind + 22) And 2) Then
                    'this ctrlr is "as previous setting" from previous patch
                    bGetValue = _CtrlValuePrev(i)
                End If
                ' Only 7-bit values are stored and sent as a CC on channel byte 17 and number byte
                ' 18. A value of 128 or more, such as &HFF, is skipped.
                If bGetValue < 128 Then
                    _CtrlValueNow(i) = bGetValue
                    TextAppend(GetItemName(SettingsType.Controller, CByte(i)) & " pedal")
                    SendMidi3(&HB0 Or ReadByte(ind + 17), ReadByte(ind + 18), bGetValue, "")
                End If
            End If
        Next i 'controllers
    End Sub

End Class
