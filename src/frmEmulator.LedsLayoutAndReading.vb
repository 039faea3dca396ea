' Simulates what a pedalboard would show and send. All values come from the RawData settings image
' through ReadByte, ReadWord, ReadByteType and GetAddress. SetLayoutNow builds the active
' footswitch and pedal layout for a page from the base layout plus any per-patch overrides for
' this model, and SetLED and ShowOnboardLEDs turn that layout into LED colours. GetSendOk clears
' the shared bitmaps (_EffectInLayout, _StepperInLayout, _CtrlInLayout and the message bitmaps)
' before calling GetLayoutInfo, then combines them into the OkAfterPC bitmaps. GetLayoutInfo
' processes all eight pages with the current page last, so _FswLayoutNow and _PedLayoutNow end up
' holding the current page.
Imports MFC_Edit.modSettingsData

Partial Public Class frmEmulator
    Inherits System.Windows.Forms.Form

#Region " Methods --------------------------------------------------------------"

    ''' <summary>
    ''' Draws the on-board pedal 0 LEDs. The top pair (01, 09) shows pedal 0's tap and hold slots
    ''' with their auto-effect states, and the six bottom pairs form a position bar from the
    ''' expression reading. Only one bottom pair is ever lit at a time.
    ''' </summary>
    Private Sub ShowOnboardLEDs()
        Dim ExprPos As Byte

        'Onboard pedal LEDs ------------------------------------
        If chkPedal0.Checked Then

            'LEDs 01 + 09 top pair
            If _PedLayoutNow(0, 1) <> 255 And _PedLayoutNow(0, 2) <> 255 And (_PedLayoutNow(0, 2) And &H80) <> 0 Then 'have Toe and Hold action
                ' Both slots are assigned and slot 2 has its top bit set, so each LED follows its
                ' own auto-effect state: green when on, blue when off.
                labPedalLed01.ImageIndex = IIf(bAutoEffectStateAB(0, 0), LedColour.Green, LedColour.Blue)
                labPedalLed09.ImageIndex = IIf(bAutoEffectStateAB(0, 1), LedColour.Green, LedColour.Blue)
            ElseIf bPedalModeisA(0) And _PedLayoutNow(0, 1) <> 255 Then
                ' Only mode A's slot is assigned, so LED 01 shows its state and LED 09 is set to
                ' image index 0.
                labPedalLed01.ImageIndex = IIf(bAutoEffectStateAB(0, 0), LedColour.Green, LedColour.Blue)
                labPedalLed09.ImageIndex = 0
            ElseIf Not bPedalModeisA(0) And _PedLayoutNow(0, 2) <> 255 Then
                ' Only mode B's slot is assigned, so it is shown on LED 09 alone.
                labPedalLed01.ImageIndex = 0
                labPedalLed09.ImageIndex = IIf(bAutoEffectStateAB(0, 1), LedColour.Green, LedColour.Blue)
            Else
                labPedalLed01.ImageIndex = 0
                labPedalLed09.ImageIndex = 0
            End If

            'bottom 6 LEDs
            If (PedalFlags(0) And 1) = 0 Then
                ' Position 0 is used when pedal flag bit 0 is clear, when the active mode's enable
                ' bit is clear (8 for mode A, 16 for mode B), or when the reading is at or below
                ' the minimum. A reading at or above the maximum gives position 5.
                ExprPos = 0
            ElseIf bPedalModeisA(0) And (PedalFlags(0) And 8) = 0 Then
                ExprPos = 0
            ElseIf Not bPedalModeisA(0) And (PedalFlags(0) And 16) = 0 Then
                ExprPos = 0
            ElseIf _PedalAdcValNow(0) <= _PedalAdcMin(0) Then
                ExprPos = 0
            ElseIf _PedalAdcValNow(0) >= _PedalAdcMax(0) Then
                ExprPos = 5
            Else
                ' Here the reading lies strictly between min and max, so the range is positive.
                ' For example, min 20 and max 220 give a range of 200, and a reading of 120 gives
                ' a position of 100.
                Dim PedRange As Byte = _PedalAdcMax(0) - _PedalAdcMin(0)
                Dim PedPosn As Byte = _PedalAdcValNow(0) - _PedalAdcMin(0)
                ' Splits the range into quarters with integer division: below 1/4 gives 1, below
                ' 1/2 gives 2, below 3/4 gives 3, otherwise 4. With range 200 and position 100,
                ' the first test fails (100 is not below 100) and 100 < 150, so ExprPos is 3.
                If PedPosn < PedRange \ 2 Then
                    If PedPosn < PedRange \ 4 Then
                        ExprPos = 1
                    Else
                        ExprPos = 2
                    End If
                Else
                    If PedPosn < PedRange * 3 \ 4 Then
                        ExprPos = 3
                    Else
                        ExprPos = 4
                    End If
                End If
            End If

            ' Every case writes all twelve bottom LEDs so that no pair lit earlier stays on. The
            ' lit pair moves from 07/15 at position 0 up to 02/10 at position 5.
            Select Case ExprPos
                Case 0
                    labPedalLed02.ImageIndex = 0
                    labPedalLed10.ImageIndex = 0
                    labPedalLed03.ImageIndex = 0
                    labPedalLed11.ImageIndex = 0
                    labPedalLed04.ImageIndex = 0
                    labPedalLed12.ImageIndex = 0
                    labPedalLed05.ImageIndex = 0
                    labPedalLed13.ImageIndex = 0
                    labPedalLed06.ImageIndex = 0
                    labPedalLed14.ImageIndex = 0
                    labPedalLed07.ImageIndex = _PedalPosnColour
                    labPedalLed15.ImageIndex = _PedalPosnColour
                Case 1
                    labPedalLed02.ImageIndex = 0
                    labPedalLed10.ImageIndex = 0
                    labPedalLed03.ImageIndex = 0
                    labPedalLed11.ImageIndex = 0
                    labPedalLed04.ImageIndex = 0
                    labPedalLed12.ImageIndex = 0
                    labPedalLed05.ImageIndex = 0
                    labPedalLed13.ImageIndex = 0
                    labPedalLed06.ImageIndex = _PedalPosnColour
                    labPedalLed14.ImageIndex = _PedalPosnColour
                    labPedalLed07.ImageIndex = 0
                    labPedalLed15.ImageIndex = 0
                Case 2
                    labPedalLed02.ImageIndex = 0
                    labPedalLed10.ImageIndex = 0
                    labPedalLed03.ImageIndex = 0
                    labPedalLed11.ImageIndex = 0
                    labPedalLed04.ImageIndex = 0
                    labPedalLed12.ImageIndex = 0
                    labPedalLed05.ImageIndex = _PedalPosnColour
                    labPedalLed13.ImageIndex = _PedalPosnColour
                    labPedalLed06.ImageIndex = 0
                    labPedalLed14.ImageIndex = 0
                    labPedalLed07.ImageIndex = 0
                    labPedalLed15.ImageIndex = 0
                Case 3
                    labPedalLed02.ImageIndex = 0
                    labPedalLed10.ImageIndex = 0
                    labPedalLed03.ImageIndex = 0
                    labPedalLed11.ImageIndex = 0
                    labPedalLed04.ImageIndex = _PedalPosnColour
                    labPedalLed12.ImageIndex = _PedalPosnColour
                    labPedalLed05.ImageIndex = 0
                    labPedalLed13.ImageIndex = 0
                    labPedalLed06.ImageIndex = 0
                    labPedalLed14.ImageIndex = 0
                    labPedalLed07.ImageIndex = 0
                    labPedalLed15.ImageIndex = 0
                Case 4
                    labPedalLed02.ImageIndex = 0
                    labPedalLed10.ImageIndex = 0
                    labPedalLed03.ImageIndex = _PedalPosnColour
                    labPedalLed11.ImageIndex = _PedalPosnColour
                    labPedalLed04.ImageIndex = 0
                    labPedalLed12.ImageIndex = 0
                    labPedalLed05.ImageIndex = 0
                    labPedalLed13.ImageIndex = 0
                    labPedalLed06.ImageIndex = 0
                    labPedalLed14.ImageIndex = 0
                    labPedalLed07.ImageIndex = 0
                    labPedalLed15.ImageIndex = 0
                Case 5
                    labPedalLed02.ImageIndex = _PedalPosnColour
                    labPedalLed10.ImageIndex = _PedalPosnColour
                    labPedalLed03.ImageIndex = 0
                    labPedalLed11.ImageIndex = 0
                    labPedalLed04.ImageIndex = 0
                    labPedalLed12.ImageIndex = 0
                    labPedalLed05.ImageIndex = 0
                    labPedalLed13.ImageIndex = 0
                    labPedalLed06.ImageIndex = 0
                    labPedalLed14.ImageIndex = 0
                    labPedalLed07.ImageIndex = 0
                    labPedalLed15.ImageIndex = 0
            End Select

        Else
            'ExprPos as far left as no EXP
            labPedalLed02.ImageIndex = 0
            ' The pedal display is off, so the bar is cleared except for the leftmost pair, which
            ' is handled below.
            labPedalLed10.ImageIndex = 0
            labPedalLed03.ImageIndex = 0
            labPedalLed11.ImageIndex = 0
            labPedalLed04.ImageIndex = 0
            labPedalLed12.ImageIndex = 0
            labPedalLed05.ImageIndex = 0
            labPedalLed13.ImageIndex = 0
            labPedalLed06.ImageIndex = 0
            labPedalLed14.ImageIndex = 0
            ' LEDs 07/15 light only when the page-select footswitch index equals the current
            ' model's footswitch count.
            If _PageFswIndex = modSettingsData.GetFswCount(modSettingsData.ModelIndexNow) Then
                labPedalLed07.ImageIndex = _PedalPosnColour
                labPedalLed15.ImageIndex = _PedalPosnColour
            Else
                labPedalLed07.ImageIndex = 0
                labPedalLed15.ImageIndex = 0
            End If

            ' The top pair is always dark while the pedal display is unchecked.
            labPedalLed01.ImageIndex = 0
            labPedalLed09.ImageIndex = 0

        End If

    End Sub

    ''' <summary>
    ''' Fills LedColours(0, FswIndex) for the tap action and LedColours(1, FswIndex) for the hold
    ''' action. Nothing is drawn here. The tap action is the low nibble of layout byte 0 with its
    ''' parameter in byte 1; the hold action is the high nibble with its parameter in byte 2.
    ''' </summary>
    Private Sub SetLED(FswIndex As Byte)   'set LED colour for footswitch
        Dim iTemp As Byte

        For iTemp = 0 To 1
            ' IIf treats iTemp 0 as tap and 1 as hold. The hold parameter drops its top bit, which
            ' is a separate flag in byte 2.
            Dim TempFswInd As Byte = IIf(iTemp, _FswLayoutNow(FswIndex, 2) And &H7F, _FswLayoutNow(FswIndex, 1))
            ' For example, layout byte 0 = &H76 gives tap action 6 and hold action 7.
            Dim ActNum As Byte = (_FswLayoutNow(FswIndex, 0) >> IIf(iTemp, 4, 0)) And &HF
            ' When global byte 41 has bit 4 (value 16) clear, every hold LED is black whatever its
            ' action.
            If iTemp = 1 And (ReadByte(_StartGlobal + 41) And 16) = 0 Then
                LedColours(iTemp, FswIndex) = LedColour.Black
                Continue For
            End If

            Select Case ActNum
                Case ActStatus.NoAction
                    LedColours(iTemp, FswIndex) = LedColour.Black

                Case ActStatus.ChangePatch
                    ' ChangePatch parameters are relative to the current bank: with bank 2 and
                    ' parameter 3, the LED is green only when patch 23 is active.
                    If _PatchIndexNow = _BankIndexNow * 10 + TempFswInd Then
                        LedColours(iTemp, FswIndex) = LedColour.Green
                    Else
                        LedColours(iTemp, FswIndex) = LedColour.Black
                    End If

                Case ActStatus.SelectPatch, ActStatus.PrevNextPatch
                    ' These actions store an absolute patch index, so it is compared directly.
                    If _PatchIndexNow = TempFswInd Then
                        LedColours(iTemp, FswIndex) = LedColour.Green
                    Else
                        LedColours(iTemp, FswIndex) = LedColour.Black
                    End If

                Case ActStatus.SelectBank
                    Select Case TempFswInd
                        ' Parameters 0 to 24 select a bank directly and 28 is the bank toggle. Any
                        ' other value leaves the LED black.
                        Case 0 To 24
                            If _BankIndexNow = TempFswInd Then
                                LedColours(iTemp, FswIndex) = LedColour.Blue
                            Else
                                LedColours(iTemp, FswIndex) = LedColour.Black
                            End If

                        Case 28 'Toggle bank
                            If bBankToggle Then
                                LedColours(iTemp, FswIndex) = LedColour.Blue
                            Else
                                LedColours(iTemp, FswIndex) = LedColour.Black
                            End If

                        Case Else
                            LedColours(iTemp, FswIndex) = LedColour.Black
                    End Select

                Case ActStatus.ToggleEffect
                    Dim EffectInd As Byte = TempFswInd
                    ' An effect whose toggle byte is TempoTime redirects to the effect named in
                    ' its efTempoFsActualNum byte. That effect's toggle byte is re-read so the LED
                    ' reflects the target.
                    Dim Toggles As Byte = ReadByteType(SettingsType.Effects, EffectInd, EffectOffsets.efToggle)
                    If Toggles = EffSettingsFlags.TempoTime Then
                        EffectInd = ReadByteType(SettingsType.Effects, EffectInd, EffectOffsets.efTempoFsActualNum)
                        Toggles = ReadByteType(SettingsType.Effects, EffectInd, EffectOffsets.efToggle)
                    End If

                    ' An index outside the effect count always gives black rather than reading
                    ' past the effect records.
                    If EffectInd < _EffectCount Then
                        Dim EffLed As Byte = ReadByteType(SettingsType.Effects, EffectInd, EffectOffsets.efLEDON_Color)
                        ' A nonzero efLEDON_Color is a 1-based index into the global colour table
                        ' at _StartGlobal+110. For example, 3 reads the byte at +112, shown while
                        ' the effect is on. Tempo effects skip this path.
                        If EffLed > 0 And Toggles <> EffSettingsFlags.TempoTime Then
                            LedColours(iTemp, FswIndex) = IIf(GetEffectState(EffectInd), ReadByte(_StartGlobal + 110 + EffLed - 1), LedColour.Black)

                        ElseIf Toggles And 1 Then
                            If ReadByteType(SettingsType.Effects, EffectInd, EffectOffsets.efLEDRed) And 4 Then
                                LedColours(iTemp, FswIndex) = IIf(GetEffectState(EffectInd), LedColour.Black, LedColour.Green)
                            Else
                                LedColours(iTemp, FswIndex) = IIf(GetEffectState(EffectInd), LedColour.Green, LedColour.Black)
                            End If

                        Else
                            LedColours(iTemp, FswIndex) = IIf(GetEffectState(EffectInd), LedColour.Green, LedColour.Black)
                        End If

                        ' When the same switch's tap action toggles effect parameter 0, its hold
                        ' LED is forced black. GetLayoutInfo records such a switch in
                        ' _TapFswOnPage.
                        If iTemp = 1 And (_FswLayoutNow(FswIndex, 0) And &HF) = ActStatus.ToggleEffect And _FswLayoutNow(FswIndex, 1) = 0 Then
                            LedColours(iTemp, FswIndex) = LedColour.Black
                        End If
                    Else
                        LedColours(iTemp, FswIndex) = LedColour.Black
                    End If

                Case ActStatus.UpDown
                    'Tap
                    Dim StepperNum As Byte = TempFswInd
                    Dim LowLimit As Byte
                    Dim HighLimit As Byte
                    ' With toggle bit 0 set, the limits come from tpFsLockToggle_on and 1;
                    ' otherwise they come from tpRange_lo and byte 21. The tests run in order and
                    ' the first match wins. For example, with LowLimit 10 and HighLimit 2: a value
                    ' of 1 is green, 5 is blue, 10 is black and 15 is red.
                    If ReadByteType(SettingsType.Steppers, StepperNum, StepOffsets.tpToggle) And 1 Then
                        LowLimit = ReadByteType(SettingsType.Steppers, StepperNum, StepOffsets.tpFsLockToggle_on)
                        HighLimit = 1 'lower limit is toggle, as high limit for RGB is top red and we can't have less than 0
                    Else
                        LowLimit = ReadByteType(SettingsType.Steppers, StepperNum, StepOffsets.tpRange_lo)
                        HighLimit = ReadByteType(SettingsType.Steppers, StepperNum, 21)
                    End If

                    If _StepperValueNow(StepperNum) <= HighLimit Then
                        LedColours(iTemp, FswIndex) = LedColour.Green
                    ElseIf _StepperValueNow(StepperNum) < LowLimit Then
                        LedColours(iTemp, FswIndex) = LedColour.Blue
                    ElseIf _StepperValueNow(StepperNum) = LowLimit Then ' at start of range
                        LedColours(iTemp, FswIndex) = LedColour.Black
                    Else
                        LedColours(iTemp, FswIndex) = LedColour.Red
                    End If

                Case ActStatus.UpDown + 1
                    'Hold
                    Dim StepperNum As Byte = TempFswInd
                    Dim LowLimit As Byte
                    Dim HighLimit As Byte
                    If ReadByteType(SettingsType.Steppers, StepperNum, StepOffsets.tpToggle) And 1 Then
                        LowLimit = ReadByteType(SettingsType.Steppers, StepperNum, StepOffsets.tpFsLockToggle_off)
                        HighLimit = 1
                    Else
                        LowLimit = ReadByteType(SettingsType.Steppers, StepperNum, StepOffsets.tpRange_up)
                        HighLimit = ReadByteType(SettingsType.Steppers, StepperNum, StepOffsets.tpRange_lo)
                    End If

                    ' This mirrors the tap case in the other direction. For example, with LowLimit
                    ' (tpRange_up) 100 and HighLimit (tpRange_lo) 10: a value of 120 is green, 50
                    ' is blue, 10 is black and 5 is red.
                    If _StepperValueNow(StepperNum) >= LowLimit Then
                        LedColours(iTemp, FswIndex) = LedColour.Green
                    ElseIf _StepperValueNow(StepperNum) > HighLimit Then
                        LedColours(iTemp, FswIndex) = LedColour.Blue
                    ElseIf _StepperValueNow(StepperNum) = HighLimit Then
                        LedColours(iTemp, FswIndex) = LedColour.Black
                    Else
                        LedColours(iTemp, FswIndex) = LedColour.Red
                    End If

                Case Else
                    LedColours(iTemp, FswIndex) = LedColour.Black
            End Select
        Next iTemp

        'Set LCD colour
        If FswIndex = _PageFswIndex Then
            ' Runs after the loop, so the page-select switch overrides both computed colours: tap
            ' shows _PageLedColour and hold is black. This applies when PEDAL_FIRST is nonzero or
            ' the index is below _FswCount.
            If PEDAL_FIRST <> 0 Or FswIndex < _FswCount Then
                LedColours(0, FswIndex) = _PageLedColour
                LedColours(1, FswIndex) = LedColour.Black
            End If
        End If
    End Sub

    ''' <summary>
    ''' Splices s into an LCD row at zero-based column c. It keeps c characters, appends s, then
    ''' resumes at the 1-based position c+2, so exactly one original character is dropped whatever
    ''' the length of s. For example, "ABCDEFG" with c=2 and s="xy" becomes "ABxyDEFG". Row 0 is the
    ''' first line and any other value is the second.
    ''' </summary>
    Private Sub PutLCD(r As Byte, c As Byte, s As String)
        If r = 0 Then
            labLcd1.Text = Strings.Left(labLcd1.Text, c) & s & Mid(labLcd1.Text, c + 2)
        Else
            labLcd2.Text = Strings.Left(labLcd2.Text, c) & s & Mid(labLcd2.Text, c + 2)
        End If
    End Sub

    ''' <summary>
    ''' Blanks a row to 16 spaces. Row 0 clears the first line and any other value clears the
    ''' second.
    ''' </summary>
    Private Sub LcdClearRow(row As Byte)
        If row = 0 Then
            labLcd1.Text = StrDup(16, " ")
        Else
            labLcd2.Text = StrDup(16, " ")
        End If
    End Sub

#Region "Emulate send messages -------------------------------------------------------------"

    ''' <summary>
    ''' Copies the 3-byte records for page PageInd into _FswLayoutNow, with footswitches indexed
    ''' from 1, and optionally pedals 0 to 2 into _PedLayoutNow. It then applies the current patch's
    ''' overrides that match this model.
    ''' </summary>
    Private Sub SetLayoutNow(PageInd As Byte, bIncludePedal As Boolean)  'find active layout now
        Dim iOffset As Integer 'index for _FswLayoutNow array to SettingsData

        'set from base layout
        For i = 1 To _FswCount
            ' Pages are stored one after another, _FswCount records each. For example, with 6
            ' switches, page 2 and switch 1, the record is at (0+12)*3 = 36 bytes past the
            ' footswitch base.
            iOffset = _StartLayout + _DefFswBaseAddress + (i - 1 + PageInd * _FswCount) * 3
            _FswLayoutNow(i, 0) = ReadByte(iOffset + 0)
            _FswLayoutNow(i, 1) = ReadByte(iOffset + 1)
            _FswLayoutNow(i, 2) = ReadByte(iOffset + 2)
        Next i

        If bIncludePedal Then
            For i = 0 To 2 'set from base layout - needs to be done after footswitch layout
                iOffset = _StartLayout + _DefPedBaseAddress + i * 3
                _PedLayoutNow(i, 0) = ReadByte(iOffset + 0)
                _PedLayoutNow(i, 1) = ReadByte(iOffset + 1)
                _PedLayoutNow(i, 2) = ReadByte(iOffset + 2)
            Next i
        End If

        ' A patch index of 255 means no patch, so the base layout is used unchanged.
        If _PatchIndexNow <> 255 Then
            'check for override for current patch
            Dim PatchOvInd As Byte = ReadByteType(SettingsType.Patches, _PatchIndexNow, 30)
            If PatchOvInd <> 255 Then
                ' Byte _StartOverride+0 holds the number of count entries, and the counts follow
                ' from _StartOverride+1. Each count is the number of 5-byte override records
                ' belonging to that slot.
                Dim ovNum As Byte = ReadByte(_StartOverride + 1 + PatchOvInd)
                If ovNum > 0 Then
                    'override exists
                    Dim OverrideStart As Integer = _StartOverride + 1 + ReadByte(_StartOverride + 0)
                    For i As Integer = 0 To PatchOvInd - 1
                        OverrideStart = OverrideStart + ReadByte(_StartOverride + 1 + i) * 5
                    Next i
                    Dim pgov As Byte
                    Dim FswInd As Byte
                    Dim ActNum As Byte
                    For OvLoop As Integer = 0 To ovNum - 1
                        ' Record bytes: 0 holds the model (high nibble) and page (low nibble); 1
                        ' holds the switch index in its low 6 bits, with bit 6 replacing tap and
                        ' bit 7 replacing hold; 2 holds the action nibbles (low for tap, high for
                        ' hold); 3 and 4 hold the tap and hold parameters. Records for other
                        ' models are skipped.
                        If (ReadByte(OverrideStart + OvLoop * 5 + 0) >> 4) = _ModelID Then  'top nibble is model
                            pgov = ReadByte(OverrideStart + OvLoop * 5 + 0) And &HF  'bottom nibble is page
                            FswInd = ReadByte(OverrideStart + OvLoop * 5 + 1)
                            ActNum = ReadByte(OverrideStart + OvLoop * 5 + 2)
                            ' Page value 8 addresses the pedals; any other page that does not
                            ' match PageInd is ignored.
                            Select Case pgov
                                Case PageInd
                                    ' Valid footswitch indexes are 1 to _FswCount. Out-of-range
                                    ' records are skipped, and a message appears only in debug
                                    ' mode.
                                    If (FswInd And &H3F) = 0 Or ((FswInd And &H3F) > _FswCount) Then
                                        If bShowDebug Then MsgBoxError("Invalid footswitch override index " & (FswInd And &H3F).ToString, "", Nothing)
                                    Else
                                        If FswInd And &H40 Then
                                            ' Masking keeps the other action's nibble, so a tap
                                            ' override leaves the hold action intact and vice
                                            ' versa.
                                            _FswLayoutNow(FswInd And &H3F, 0) = (_FswLayoutNow(FswInd And &H3F, 0) And &HF0) Or (ActNum And &HF)
                                            _FswLayoutNow(FswInd And &H3F, 1) = ReadByte(OverrideStart + OvLoop * 5 + 3)
                                        End If
                                        If FswInd And &H80 Then
                                            _FswLayoutNow(FswInd And &H3F, 0) = (_FswLayoutNow(FswInd And &H3F, 0) And &HF) Or (ActNum And &HF0)
                                            _FswLayoutNow(FswInd And &H3F, 2) = ReadByte(OverrideStart + OvLoop * 5 + 4)
                                        End If
                                    End If

                                Case 8
                                    If bIncludePedal Then
                                        ' Pedal indexes must be 0 to 2, matching the rows filled
                                        ' above.
                                        If (FswInd And &H3F) >= 3 Then
                                            If bShowDebug Then MsgBoxError("Invalid pedal override index " & (FswInd And &H3F).ToString, "", Nothing)
                                        Else
                                            If FswInd And &H40 Then
                                                _PedLayoutNow(FswInd And &H3F, 0) = (_PedLayoutNow(FswInd And &H3F, 0) And &HF0) Or (ActNum And &HF)
                                                _PedLayoutNow(FswInd And &H3F, 1) = ReadByte(OverrideStart + OvLoop * 5 + 3)
                                            End If
                                            If FswInd And &H80 Then
                                                _PedLayoutNow(FswInd And &H3F, 0) = (_PedLayoutNow(FswInd And &H3F, 0) And &HF) Or (ActNum And &HF0)
                                                _PedLayoutNow(FswInd And &H3F, 2) = ReadByte(OverrideStart + OvLoop * 5 + 4)
                                            End If
                                        End If
                                    End If

                                Case Else
                                    'nothing

                            End Select
                        End If
                    Next OvLoop

                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Sets the effect's bit in the packed bitmap, where the byte is index&gt;&gt;3 and the bit is
    ''' index And 7. For example, effect 19 sets mask 8 in byte 2. Effect byte 21 names a partner
    ''' effect, which is marked too unless it is 255.
    ''' </summary>
    Private Sub SetEffectInLayout(ItemIndex1 As Byte)  'set Effect bit in _EffectInLayout array
        'also set bit for Y for x-y
        _SetBit(_EffectInLayout(ItemIndex1 >> 3), 1 << (ItemIndex1 And &H7), True)
        Dim itemY As Byte = ReadByteType(SettingsType.Effects, ItemIndex1, 21)
        If itemY <> 255 Then _SetBit(_EffectInLayout(itemY >> 3), 1 << (itemY And &H7), True)
    End Sub

    ''' <summary>
    ''' Marks the controller bitmap the same way, but the partner named in controller byte 23 is
    ''' marked in the effect bitmap.
    ''' </summary>
    Private Sub SetCtrlInLayout(ItemIndex1 As Byte)  'set Ctrl bit in _CtrlInLayout array
        _SetBit(_CtrlInLayout(ItemIndex1 >> 3), 1 << (ItemIndex1 And &H7), True)
        Dim itemY As Byte = ReadByteType(SettingsType.Controller, ItemIndex1, 23)
        If itemY <> 255 Then _SetBit(_EffectInLayout(itemY >> 3), 1 << (itemY And &H7), True) 'set effect for Y for x-y
    End Sub

    ''' <summary>
    ''' With the same valid patch and no backtracking, this only reloads the current page's layout
    ''' when the page changed, and leaves the bitmaps, _PageNotEmpty and _TapFswOnPage as they were.
    ''' Otherwise it rebuilds everything for all eight pages.
    ''' </summary>
    Private Sub GetLayoutInfo(bIsBacktracking As Boolean)  'check if FSW assigned for each page (except same patch)
        'also determine bits for LedState() and FswUsesEffect()
        Dim FswEffect As Byte
        Dim ft As Byte

        If Not bIsBacktracking And LayoutInfoPatch = _PatchIndexNow And _PatchIndexNow <> 255 Then
            If LayoutInfoPage = _PageIndexNow Then Exit Sub 'already loaded for this patch and page
            SetLayoutNow(_PageIndexNow, True)
            LayoutInfoPage = _PageIndexNow

        Else
            LayoutInfoPatch = _PatchIndexNow
            LayoutInfoPage = _PageIndexNow
            _PageNotEmpty = 0

            'set layouts for all pages
            Dim pg As Byte
            ' Global byte 41 bit 1 decides whether effect and stepper bitmaps are collected. When
            ' it is clear, GetSendOk has already preset them to 255.
            Dim bIncludeEffects As Boolean = (ReadByte(_StartGlobal + 41) And 2)
            For PageLoop As Byte = 1 To 8
                ' The current page comes last. For example, with _PageIndexNow 3 the order is
                ' 4,5,6,7,0,1,2,3, and only the final pass loads pedals, so the layout arrays
                ' finish on the current page.
                pg = (PageLoop + _PageIndexNow) Mod 8
                SetLayoutNow(pg, PageLoop = 8)
                _TapFswOnPage(pg) = 0

                'get effects, steppers and controller used in layout for each page
                For ft = 1 To _FswCount
                    If bIncludeEffects Then
                        ' A zero action byte means the switch has no tap or hold action, so its
                        ' parameters are ignored.
                        If _FswLayoutNow(ft, 0) <> 0 Then
                            FswEffect = _FswLayoutNow(ft, 1)
                            ' Action 6 is toggle effect and 7 or 8 is a stepper. The tap nibble
                            ' uses byte 1 and the hold nibble uses byte 2 without its top bit.
                            Select Case _FswLayoutNow(ft, 0) And &HF
                                Case 6 'toggle effect
                                    SetEffectInLayout(FswEffect)

                                Case 7, 8 'stepper up/down
                                    _SetBit(_StepperInLayout(FswEffect >> 3), 1 << (FswEffect And &H7), True)
                            End Select

                            FswEffect = _FswLayoutNow(ft, 2) And &H7F
                            Select Case _FswLayoutNow(ft, 0) >> 4
                                Case 6 'toggle effect
                                    SetEffectInLayout(FswEffect)

                                Case 7, 8 'stepper up/down
                                    _SetBit(_StepperInLayout(FswEffect >> 3), 1 << (FswEffect And &H7), True)
                            End Select
                        End If
                    End If

                    ' Sets bit pg of _PageNotEmpty. _TapFswOnPage keeps the highest-numbered
                    ' switch whose tap action is 6 with parameter 0, or 0 when there is none.
                    If _FswLayoutNow(ft, 0) <> 0 Then
                        'page has footswitches assigned
                        _SetBit(_PageNotEmpty, 1 << pg, True)

                        If (_FswLayoutNow(ft, 0) And &HF) = 6 Then
                            If _FswLayoutNow(ft, 1) = 0 Then _TapFswOnPage(pg) = ft
                        End If
                    End If
                Next ft
            Next PageLoop

            If bIncludeEffects Then
                'for pedal switches
                For ft = PEDAL_FIRST To 2
                    If PedalFlags(ft) And 2 Then
                        'direct switch
                        FswEffect = _PedLayoutNow(ft, 1)
                        If FswEffect <> 255 Then SetCtrlInLayout(FswEffect)
                        FswEffect = _PedLayoutNow(ft, 2)
                        If FswEffect <> 255 Then SetCtrlInLayout(FswEffect And &H7F)

                    ElseIf PedalFlags(ft) And 4 Then
                        'expr pedal
                        FswEffect = _PedLayoutNow(ft, 1)
                        Select Case _PedLayoutNow(ft, 0) And &HF
                            Case 6 'toggle effect
                                SetEffectInLayout(FswEffect)

                            Case 7, 8 'stepper up/down
                                _SetBit(_StepperInLayout(FswEffect >> 3), 1 << (FswEffect And &H7), True)
                        End Select

                        FswEffect = _PedLayoutNow(ft, 2) And &H7F
                        Select Case _PedLayoutNow(ft, 0) >> 4
                            Case 6 'toggle effect
                                SetEffectInLayout(FswEffect)

                            Case 7, 8 'stepper up/down
                                _SetBit(_StepperInLayout(FswEffect >> 3), 1 << (FswEffect And &H7), True)
                        End Select
                    End If
                Next ft

                'set layouts for all banks using auto effects
                For BankLoop As Integer = 0 To _BankCount * 10 - 1
                    ' Patch records are &H1C (28) bytes, the same stride GetAddress uses. A value
                    ' of 253 at byte 31 marks an auto effect whose index is at byte 32, and every
                    ' patch in every bank is scanned.
                    If ReadByte(_StartPatch + 31 + BankLoop * &H1C) = 253 Then
                        FswEffect = ReadByte(_StartPatch + 32 + BankLoop * &H1C)
                        If FswEffect < _EffectCount Then SetEffectInLayout(FswEffect)
                    End If
                Next BankLoop

            End If

        End If
    End Sub

    ''' <summary>
    ''' Produces the _EffectOkAfterPC (13 bytes), _StepperOkAfterPC and _CtrlOkAfterPC (4 bytes
    ''' each) bitmaps and _RelayOkAfterPC, all from the current patch.
    ''' </summary>
    Private Sub GetSendOk(bBackTracking As Boolean)
        Dim EffCtrlNum As Byte

        'set bit based on send after desired page change
        Dim SendOverrideSet As Byte = IIf(ReadByte(_StartGlobal + 41) And 2, 0, 255) 'set to 255 for set = false

        'set flags to clear
        For bc = 0 To 12
            _EffectInLayout(bc) = SendOverrideSet
            _EffectInMessage(bc) = 0
        Next bc
        For bc = 0 To 3
            _StepperInLayout(bc) = SendOverrideSet
            _StepperInMessage(bc) = 0
            _CtrlInLayout(bc) = SendOverrideSet
            _CtrlInMessage(bc) = 0
        Next bc
        ' Relay changes are allowed unless the patch-change message contains a relay command with
        ' a nonzero argument.
        _RelayOkAfterPC = True

        'get layout information
        GetLayoutInfo(bBackTracking)
        'does _FswLayoutNow(ft, 0 to 2) from _PatchIndexNow
        'sets _EffectInLayout(0 to 12), _StepperInLayout(0 to 3), _PageNotEmpty and _TapFswOnPage(0 to 7)

        'get exclude messages information
        If _PatchIndexNow <= 249 Then
            ' Patch byte 25 bit 0 selects the patch's own message number at offset 26; otherwise
            ' the word at _StartPatch+1 is used. Numbers are 1-based, and 0 means no message.
            Dim addMessNumStart As Integer = If(ReadByteType(SettingsType.Patches, _PatchIndexNow, 25) And 1, ReadWordType(SettingsType.Patches, _PatchIndexNow, 26), ReadWord(_StartPatch + 1))
            If addMessNumStart > 0 Then
                'get address for MIDI message for patch change
                Dim ioAddress As Integer = ReadWord(_StartMessage + 2 + (addMessNumStart - 1) * 2)
                Dim ioEnd As Integer = ReadByte(ioAddress) - 2 'for end of message
                For ic As Integer = 1 To ioEnd
                    ' &HF9 starts an embedded command made of a type byte and an item byte. Types
                    ' &HD/&HE mark effects (item mod 128), &HC steppers (mod 32), &HF controllers
                    ' below 192 (mod 64), and &H0 relays.
                    If ReadByte(ioAddress + ic) = &HF9 Then
                        'check for message type
                        Select Case ReadByte(ioAddress + ic + 1)
                            Case &HD, &HE
                                EffCtrlNum = ReadByte(ioAddress + ic + 2) Mod 128
                                _SetBit(_EffectInMessage(EffCtrlNum >> 3), 1 << (EffCtrlNum And &H7), True)

                            Case &HC
                                EffCtrlNum = ReadByte(ioAddress + ic + 2) Mod 32
                                _SetBit(_StepperInMessage(EffCtrlNum >> 3), 1 << (EffCtrlNum And &H7), True)

                            Case &HF
                                EffCtrlNum = ReadByte(ioAddress + ic + 2)
                                If EffCtrlNum >= 192 Then Exit Select 'not controller change
                                EffCtrlNum = EffCtrlNum Mod 64
                                _SetBit(_CtrlInMessage(EffCtrlNum >> 3), 1 << (EffCtrlNum And &H7), True)

                            Case &H0
                                If ReadByte(ioAddress + ic + 2) Then
                                    _RelayOkAfterPC = False
                                End If

                            Case Else 'all other types
                        End Select
                        ' Skips the type and item bytes; Next then adds one more, so the scan
                        ' resumes after the command.
                        ic += 2
                    End If
                Next ic
            End If
        End If
        'In message but not assigned, or assigned but not in message, OK after PC 
        If bBackTracking Then
            For bc As Byte = 0 To 12
                ' While backtracking, an item is OK if it is in the layout or in the message.
                _EffectOkAfterPC(bc) = _EffectInLayout(bc) Or _EffectInMessage(bc)
            Next bc
            For bc = 0 To 3
                _StepperOkAfterPC(bc) = _StepperInLayout(bc) Or _StepperInMessage(bc)
                _CtrlOkAfterPC(bc) = _CtrlInLayout(bc) Or _CtrlInMessage(bc)
            Next bc

        Else 'AND with inverse of messages - need to message to send desired action
            For bc As Byte = 0 To 12
                ' Otherwise an item is OK only if it was requested after the patch change, is in
                ' the layout and is not already set by the message. For example, an effect in the
                ' layout and requested, but also toggled by the message, is not OK.
                _EffectOkAfterPC(bc) = _EffectSendAfterPC(bc) And _EffectInLayout(bc) And Not _EffectInMessage(bc)
            Next bc
            For bc = 0 To 3
                _StepperOkAfterPC(bc) = _StepperSendAfterPC(bc) And _StepperInLayout(bc) And Not _StepperInMessage(bc)
                _CtrlOkAfterPC(bc) = _CtrlSendAfterPC(bc) And _CtrlInLayout(bc) And Not _CtrlInMessage(bc)
            Next bc
        End If

    End Sub

#End Region

#End Region 'Methods ------------------------------------------------------------

#Region " Event handlers -------------------------------------------------------"

    ''' <summary>
    ''' The "&lt;Refresh List&gt;" entry reloads the device list. Any other choice closes the
    ''' current port and passes SelectedIndex minus one to MidiOpen.
    ''' </summary>
    Private Sub CmbMidiOutDevices_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbMidiOutDevices.SelectedIndexChanged
        Dim cmb = DirectCast(sender, ComboBox)
        If cmb.SelectedItem.ToString = "<Refresh List>" Then
            LoadMidiOutList()
        Else
            MidiClose()
            If cmb.SelectedIndex >= 0 Then MidiOpen(cmbMidiOutDevices.SelectedIndex - 1)
        End If
        SetTextFocus()

    End Sub

#End Region 'Event handlers ----------------------------------------------------

#Region "Read values--------------------------------------"
    ''' <summary>
    ''' Reads RawData directly with no range check, so callers must keep addresses inside the image.
    ''' </summary>
    Private Function ReadByte(iAddress As Integer) As Byte
        'Returns byte from RawData().  iAddress is offset from start of File_Index block
        ReadByte = RawData(iAddress)
    End Function

    ''' <summary>
    ''' Little-endian: bytes &amp;H34, &amp;H12 give &amp;H1234 (4660).
    ''' </summary>
    Private Function ReadWord(iAddress As Integer) As Integer
        'Returns word from RawData().  iAddress is offset from start of File_Index block
        ReadWord = RawData(iAddress) Or RawData(iAddress + 1) * 256
    End Function

    Private Function ReadByteType(SetType As SettingsType, ind As Integer, iOffset As Integer) As Byte
        'returns byte from SettingsData based on type, index and offset
        ReadByteType = ReadByte(GetAddress(SetType, ind) + iOffset)
    End Function

    Private Function ReadWordType(SetType As SettingsType, ind As Integer, iOffset As Integer) As Integer
        'returns word from SettingsData based on type, index and offset
        ReadWordType = ReadWord(GetAddress(SetType, ind) + iOffset)
    End Function

    ''' <summary>
    ''' Record strides are bank 17, patch 28, effect 32, stepper 70 and controller 24. For example,
    ''' effect 5 is at _StartEffect+160. An unknown type yields 0, so reads start at the beginning
    ''' of RawData.
    ''' </summary>
    Private Function GetAddress(SetType As SettingsType, ind As Integer) As Integer

        Select Case SetType
            Case SettingsType.Banks : GetAddress = _StartBank + ind * 17
            Case SettingsType.Patches : GetAddress = _StartPatch + ind * 28
            Case SettingsType.Effects : GetAddress = _StartEffect + ind * 32
            Case SettingsType.Steppers : GetAddress = _StartStepper + ind * 70
            Case SettingsType.Controller : GetAddress = _StartCtrl + ind * 24
            Case Else
                If bShowDebug Then MsgBoxError("Incorrect settings type " & "(" & SetType.ToString & ") in GetAddress()", "", Nothing)
                GetAddress = 0
        End Select
    End Function

#End Region

#Region "Form Closing-------------------------------"

    ''' <summary>
    ''' Saves the chosen MIDI output and window position before closing the MIDI port.
    ''' </summary>
    Private Sub Me_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        My.Settings.LastMidiOut = cmbMidiOutDevices.Text
        My.Settings.EmulatorTop = Top
        My.Settings.EmulatorLeft = Left
        MidiClose()

    End Sub

#End Region

End Class
