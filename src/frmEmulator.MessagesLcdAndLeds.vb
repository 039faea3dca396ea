' Turns stored two-byte command pairs into emulator actions and MIDI output, and redraws the
' simulated LCD, LEDs and pedal labels. SendMessage walks a message's payload, sending plain bytes
' as MIDI and passing each 249-prefixed pair to ActionMfcCommand. ActionMfcCommand changes page,
' bank, patch, stepper, effect and pedal state, pauses, or sets bits in _AxeFxRequests;
' SendAxeFxRequests later turns each set bit into one request SysEx and clears it. SetAxeFxTempo
' and SendAxeFxRequests both build SysEx arrays with a &HFF placeholder that SetChecksum must fill
' before sending. _MsgGroupHistory holds one bit per message so repeats are skipped unless forced,
' and ClearMsgHistory resets it along with pending requests.
Partial Public Class frmEmulator
    Inherits System.Windows.Forms.Form

    ' 0-based: 0 = exp toe switch, 1 = exp pedal, 2 = Wah/A/B pedal
    ' byte 2 bit 7: 0 = single pedal, 1 = dual pedal

    ' bit 1: analog pedal

    Private Sub SetAxeFxTempo()
        ' value must be 1-6
        Dim AxeFxType As Byte

        ' Global byte 107 selects the gear type; only 1 to 6 map to a device byte, so 0 or
        ' anything above 6 reaches Case Else and nothing is sent.
        AxeFxType = ReadByte(_StartGlobal + 107)                        ' AxeFxType

        ' AxeFxTempoNow goes up to 250
        If _AxeFxTempoNow > 250 Then Exit Sub

        Dim sGearType As String = "Axe-FX"
        Dim i As Byte
        ' The chosen value i goes into index 4 of the SysEx as the device byte; types 5 and 6 also
        ' change the name used in the log text.
        Select Case AxeFxType
            Case 1
                i = 3
            Case 2
                i = 6
            Case 3
                i = 7
            Case 4
                i = 16
            Case 5          ' FM3
                i = 17
                sGearType = "FM3"
            Case 6          ' FM9
                i = 18
                sGearType = "FM9"
            Case Else
                Exit Sub
        End Select

        Dim bytes() As Byte
        ' Types 1 to 3 use a parameter-write layout with a floor of 30 bpm, while types 4 to 6 use
        ' a shorter function-20 message with a floor of 24; below the floor nothing is sent.
        If AxeFxType < 4 Then
            If _AxeFxTempoNow < 30 Then Exit Sub
            TextAppend("Set Axe-FX Tempo to " & CStr(_AxeFxTempoNow) & " bpm")
            ' The tempo is split into two 7-bit data bytes, low part first: 200 bpm gives 200 And
            ' 127 = 72 and 200 >> 7 = 1. The &HFF is the checksum placeholder.
            bytes = {&HF0, 0, 1, &H74, i, 2, &HD, 1, &H20, 0, CByte(_AxeFxTempoNow And 127), CByte(_AxeFxTempoNow >> 7), 0, 1, &HFF, &HF7}
            ' SetChecksum has to run before sending, because &HFF is not a legal SysEx data byte
            ' and is only a marker for where the checksum goes.
            SetChecksum(bytes)
            modMidi.SendMidiMessageLong(bytes)
            TextAppendSysEx(bytes)
        Else
            If _AxeFxTempoNow < 24 Then Exit Sub
            TextAppend("Set " & sGearType & " Tempo to " & CStr(_AxeFxTempoNow) & " bpm")
            ' In this layout function byte 20 is followed directly by the same two 7-bit tempo
            ' bytes.
            bytes = {&HF0, 0, 1, &H74, i, 20, CByte(_AxeFxTempoNow And 127), CByte(_AxeFxTempoNow >> 7), &HFF, &HF7}
            SetChecksum(bytes)
            modMidi.SendMidiMessageLong(bytes)
            TextAppendSysEx(bytes)
        End If
    End Sub

    ''' <summary>
    ''' Each bit in _AxeFxRequests yields one request and is then cleared, so a flag set several
    ''' times before this runs still produces a single request. Requests go out in a fixed order:
    ''' block states (2), tempo (1), preset name (4), scene (8), looper modes (16).
    ''' </summary>
    Private Sub SendAxeFxRequests()
        Dim bytes() As Byte
        Dim iAxeFxType As Byte

        iAxeFxType = ReadByte(_StartGlobal + 107)                        ' AxeFxType: 1 = AxeFX Std, 2 = Axe Ultra, 3 = AxeII/XL/XLP, 4 = AxeIIXL+, 5 = FM3, 6 = FM9

        Dim sGearType As String = "Axe-FX"
        Dim i As Byte
        Select Case iAxeFxType
            Case 1                      ' Axe-FX Standard
                i = 3
            Case 2                      ' Axe-FX Ultra
                i = 6
            Case 3                      ' Axe-FX II/XL/XL+
                i = 7
            Case 4                      ' Axe-FXIIXL+
                i = 16
            Case 5          ' FM3
                i = 17
                sGearType = "FM3"
            Case 6          ' FM9
                i = 18
                sGearType = "FM9"
            Case Else
                Exit Sub
        End Select

        ' Axe-FX requests: bit 0 = tempo, 1 = block data, 2 = preset name, 3 = scene number, 4 = looper mode

        If (_AxeFxRequests And 2) Then
            ' Get current bypass states
            TextAppend("Request " & sGearType & " Block States")             ' blocks
            ' Older types (below 4) use function &HE with no argument, and newer types use
            ' function &H13.
            If iAxeFxType < 4 Then
                bytes = {&HF0, 0, 1, &H74, i, &HE, &HFF, &HF7}                                                      ' block on/off state
            Else
                bytes = {&HF0, 0, 1, &H74, i, &H13, &HFF, &HF7}                                                      ' block on/off state
            End If
            SetChecksum(bytes)
            modMidi.SendMidiMessageLong(bytes)
            TextAppendSysEx(bytes)
            _SetBit(_AxeFxRequests, 2, False)                                ' clear request flag
        End If

        If (_AxeFxRequests And 1) Then
            TextAppend("Request " & sGearType & " Tempo")         ' tempo
            If iAxeFxType < 4 Then
                ' For older types the tempo read reuses the parameter address written by
                ' SetAxeFxTempo, with zeroed value bytes. Newer types send function &H14 with &H7F
                ' in both value positions.
                bytes = {&HF0, 0, 1, &H74, i, 2, &HD, 1, &H20, 0, 0, 0, 0, 0, &HFF, &HF7}                                                      ' read tempo
            Else
                bytes = {&HF0, 0, 1, &H74, i, &H14, &H7F, &H7F, &HFF, &HF7}                                                      ' read tempo
            End If
            SetChecksum(bytes)
            modMidi.SendMidiMessageLong(bytes)
            TextAppendSysEx(bytes)
            _SetBit(_AxeFxRequests, 1, False)                                ' clear request flag
        End If

        If (_AxeFxRequests And 4) Then
            TextAppend("Request " & sGearType & " Preset Name")   ' preset name
            If iAxeFxType < 4 Then
                bytes = {&HF0, 0, 1, &H74, i, &HF, &HFF, &HF7}                ' Get Preset name
            Else
                bytes = {&HF0, 0, 1, &H74, i, &HD, &H7F, &H7F, &HFF, &HF7}                ' Get Preset name
            End If
            SetChecksum(bytes)
            modMidi.SendMidiMessageLong(bytes)
            TextAppendSysEx(bytes)
            ' For older types the preset-name flag is not cleared here. GetPresetNumAxeFxII is
            ' called instead, so only the newer types clear bit 4 in this method.
            If iAxeFxType < 4 Then
                GetPresetNumAxeFxII()
            Else
                _SetBit(_AxeFxRequests, 4, False)                                ' clear request flag
            End If
        End If

        If (_AxeFxRequests And 8) Then
            If iAxeFxType < 4 Then
                TextAppend("Request Axe-FX Scene Number")                        ' scene (don't have a scene name sysex for II/XL/XL+, so request scene #)
                ' This request carries no argument byte before the checksum. The newer-type
                ' request below passes &H7F.
                bytes = {&HF0, 0, 1, &H74, i, &H29, &HFF, &HF7}             ' get scene #
            Else
                TextAppend("Request " & sGearType & " Scene Name")        ' scene name
                bytes = {&HF0, 0, 1, &H74, i, &HE, &H7F, &HFF, &HF7}       ' get scene name (0x7f = current scene)
            End If
            SetChecksum(bytes)
            modMidi.SendMidiMessageLong(bytes)
            TextAppendSysEx(bytes)
            _SetBit(_AxeFxRequests, 8, False)                               ' clear request flag
        End If

        If (_AxeFxRequests And 16) Then
            TextAppend("Request " & sGearType & " Looper Modes")          ' loopers
            If iAxeFxType < 4 Then
                ' The looper request for older types passes an argument of 1, while newer types
                ' pass &H7F.
                bytes = {&HF0, 0, 1, &H74, i, &H23, 1, &HFF, &HF7}                    ' get looper modes
            Else
                bytes = {&HF0, 0, 1, &H74, i, &HF, &H7F, &HFF, &HF7}                    ' get looper modes
            End If
            SetChecksum(bytes)
            modMidi.SendMidiMessageLong(bytes)
            TextAppendSysEx(bytes)
            _SetBit(_AxeFxRequests, 16, False)                              ' clear request flag
        End If
    End Sub

    ''' <summary>
    ''' The checksum is the XOR of &amp;HF0 and every byte from index 1 up to the first &amp;HFF,
    ''' masked to 7 bits and written over that &amp;HFF. For example, F0 00 01 74 03 0E FF F7 gives
    ''' F0, F1, 85, 86, 88, and 88 And 7F = 08. If there is no &amp;HFF the array is unchanged.
    ''' Index 0 is never read; its value is taken to be &amp;HF0.
    ''' </summary>
    Private Sub SetChecksum(ByRef syx() As Byte)

        ' calculate checksum and insert where syx contains 0xFF (255)

        Dim lChecksum As UInt32 = &HF0

        Dim i As Integer
        For i = 1 To syx.Length - 1
            If syx(i) = &HFF Then
                syx(i) = CByte(lChecksum And 127)
                Exit For
            End If
            lChecksum = lChecksum Xor syx(i)
        Next i
    End Sub

    Private Sub ClearMsgHistory()
        ' Zeroing every history byte makes every message count as unsent again, so the next
        ' unforced SendMessage call sends it.
        For i As Integer = 0 To _MsgGroupHistory.GetUpperBound(0)
            _MsgGroupHistory(i) = 0
        Next i
        _AxeFxRequests = 0
    End Sub

    ''' <summary>
    ''' MsgIndex arrives 1-based and is checked against the message count in
    ''' ReadByte(_StartMessage). Zero or out-of-range values send nothing but still clear
    ''' sConditionalDesc at the end.
    ''' </summary>
    Private Sub SendMessage(ByVal MsgIndex As Integer, ByVal bIsPatchChange As Boolean, ByVal bIsBacktracking As Boolean, ByVal bForceSend As Boolean, ByVal SendType As SendMsgType)

        ' MsgIndex is 0 based
        ' check if properly set (0 = no message, 1 = message 1, etc, consistent with MFC)

        ' Note: the SendType parameter:
        '       determines if we do MIDI, commands, or both

        If MsgIndex > 0 And MsgIndex <= ReadByte(_StartMessage + 0) Then          ' 0 = no message
            MsgIndex -= 1

            Dim bSendMsg As Boolean = bForceSend

            Dim GroupNum As Byte
            Dim BitMask As Byte
            ' Each history byte holds eight messages. Message 11 becomes index 10, which gives
            ' group 10 >> 3 = 1 and mask 1 << (10 And 7) = 4.
            GroupNum = CByte(MsgIndex >> 3)
            BitMask = CByte(1 << (MsgIndex And 7))

            Dim bSent As Boolean = False

            ' only send if forced (i.e. from a SendMessages() call) or not yet sent

            If Not bSendMsg Then
                ' An unforced send goes ahead only when this message's history bit is still clear.
                bSendMsg = (_GetBit(_MsgGroupHistory(GroupNum), BitMask) = False)
            End If

            ' get the message

            If bSendMsg Then
                ' A MIDI-only send does not mark the history, so the same message can still go out
                ' later without being forced.
                If SendType <> SendMsgType.SendMidi Then            ' commands and conditionals not sent from SendAll, so don't record it (G MSG startup is recorded)
                    _SetBit(_MsgGroupHistory(GroupNum), BitMask, True)    ' one bit per message
                End If

                If bShowDebug Then
                    TextAppend(" (msg #" & CStr(MsgIndex + 1) & ")")
                End If

                Dim PayLoad As Integer
                ' A word table after the count byte points to each payload. At that address a
                ' length byte is followed by that many bytes.
                PayLoad = ReadWord(_StartMessage + 2 + MsgIndex * 2)               ' start of payload data
                Dim msgbyte1, msgbyte1count As Byte
                Dim i As Integer
                msgbyte1count = ReadByte(PayLoad)
                For i = 1 To msgbyte1count
                    msgbyte1 = ReadByte(PayLoad + i)
                    ' A 249 byte starts a command pair only when both following bytes lie within
                    ' the payload. A trailing 249 with fewer bytes after it falls through and is
                    ' sent as a MIDI byte.
                    If msgbyte1 = 249 And i + 2 <= msgbyte1count Then        ' 249 is a flag: skip over evaluation messages (2 bytes)
                        If SendType And SendMsgType.SendCommand Then
                            If sConditionalDesc <> "" Then
                                TextAppend(sConditionalDesc)
                                sConditionalDesc = ""           ' reset
                            End If
                            ActionMfcCommand(ReadByte(PayLoad + i + 1), ReadByte(PayLoad + i + 2), bIsPatchChange, bIsBacktracking)
                            bSent = True
                        End If
                        ' Changing the counter inside a For loop works in VB, and with Next's
                        ' increment this steps past both command bytes. The skip happens even when
                        ' this SendType excludes commands, so those bytes are never sent as MIDI.
                        i += 2                               ' skip trigger values
                    ElseIf SendType And SendMsgType.SendMidi Then
                        If sConditionalDesc <> "" Then
                            TextAppend(sConditionalDesc)
                            sConditionalDesc = ""           ' reset
                        End If
                        ' Each non-command byte goes out on its own through SendMidi1, in payload
                        ' order.
                        SendMidi1(msgbyte1, "")
                        bSent = True
                    End If
                Next i
                ' A blank log line follows only when at least one byte or command actually went
                ' out.
                If msgbyte1count > 0 And bSent Then
                    TextAppend("")
                End If
            End If
        End If
        ' This is cleared on every path, so a pending conditional description never carries over
        ' to the next message.
        sConditionalDesc = ""           ' reset

    End Sub

    ''' <summary>
    ''' byte1 picks the command family and byte2 its argument. bIgnoreCommand is true only when
    ''' backtracking with bit 0 of global byte 40 set, and it blocks relays, steppers and effects.
    ''' Controller and pedal commands are blocked by any backtrack.
    ''' </summary>
    Private Sub ActionMfcCommand(ByVal byte1 As Byte, ByVal byte2 As Byte, ByVal bIsPatchChange As Boolean, ByVal bIsBacktracking As Boolean)

        ' set bIsPatchChange to true if a new patch is called from the patch list
        ' set bIsBacktracking if a patch is called by "PatchBacktrack" (this restricts certain commands)

        Dim bIgnoreCommand As Boolean = bIsBacktracking And (ReadByte(_StartGlobal + 40) And 1)

        Select Case byte1
            Case 0              ' other MIDI Messages
                Select Case byte2
                    Case 0
                        ' Bit value 32 of global word 41 enables the startup message. Message 1 is
                        ' sent unforced with SendAll, so it is skipped if its history bit is
                        ' already set.
                        If ReadWord(_StartGlobal + 41) And 32 Then
                            TextAppend("Startup message:")
                            SendMessage(1, False, False, False, SendMsgType.SendAll)
                        End If
                    Case Else
                        If Not bIgnoreCommand Then
                            TextAppend("Set relays: " & _SetRelays(byte2))
                        End If
                End Select
            Case 9              ' set page
                Select Case byte2
                    ' byte2 values 0 to 7 select pages 0 to 7, and 16 to 18 select pages 8 to 10.
                    ' Any other value is ignored.
                    Case Is < 8
                        SetPage(byte2, False)
                    Case 16
                        SetPage(8, False)
                    Case 17
                        SetPage(9, False)
                    Case 18
                        SetPage(10, False)
                End Select

            Case 10             ' set bank
                Select Case byte2
                    ' The plain-bank range is tested first. Codes 32 to 35 then map to the special
                    ' bank numbers 25, 26, 27 and 29.
                    Case Is < _BankCount
                        SetBank(byte2, False)
                    Case 32
                        ' EventType = FswKeysThisBank
                        SetBank(25, False)
                    Case 33
                        ' EventType = FswKeysFixed
                        SetBank(26, False)
                    Case 34
                        ' EventType = FswKeysNone
                        SetBank(27, False)
                    Case 35
                        ' EventType = BankGroupKeys
                        SetBank(29, False)
                End Select
            Case 11             ' send program patch
                Dim PatchNum As Byte
                ' The low five bits pick a patch (0 to 9) or a function (16 to 19), and the higher
                ' bits pass a flag. For example, byte2 = 35 gives patch 3 with the flag True,
                ' which in bank 2 is patch index 23. For functions the flag is byte2 >= 48.
                PatchNum = CByte(byte2 And 31)
                Select Case PatchNum
                    Case 0 To 9                                                         ' current bank
                        SendPatch(CByte(_BankIndexNow * 10 + PatchNum), SendAction.PatchKeepsBank, byte2 >= 32, False)
                    Case 16                                ' patch down
                        SendPatchFunction(PatchFunction.PatchDown, byte2 >= 48)
                    Case 17                                ' patch up
                        SendPatchFunction(PatchFunction.PatchUp, byte2 >= 48)
                    Case 18                                ' backtack
                        SendPatchFunction(PatchFunction.Backtrack, byte2 >= 48)
                    Case 19                                ' patch reset
                        SendPatchFunction(PatchFunction.PatchReset, byte2 >= 48)
                End Select
            Case 12     ' stepper value: bit 5-7 calls control, bits 0-4 = stepper#
                If Not bIgnoreCommand Then
                    ' Bits 0 to 4 give the stepper number and bits 5 to 7 the command. For
                    ' example, byte2 = 69 gives stepper 5 and command 2, which sets the high
                    ' value.
                    Dim StepNum As Byte = byte2 And 31
                    If StepNum < _StepperCount Then
                        Dim StepCmd As Byte = CByte(byte2 >> 5)

                        ' When bit 0 of stepper offset 17 is set, the low value becomes 1 and the
                        ' high and middle values come from offsets 31 and 33. Otherwise they come
                        ' from offsets 21, 22 and 24.
                        Dim UseDualStepperForA As Boolean = ReadByteType(SettingsType.Steppers, StepNum, 17) And 1
                        Dim StepLowValue As Byte = CByte(IIf(UseDualStepperForA, 1, ReadByteType(SettingsType.Steppers, StepNum, 21)))
                        Dim StepHighValue As Byte = ReadByteType(SettingsType.Steppers, StepNum, IIf(UseDualStepperForA, 31, 22))

                        Select Case StepCmd
                            Case 0, 4
                                _StepperValueNow(StepNum) = StepLowValue
                            Case 1, 5
                                If UseDualStepperForA Then
                                    _StepperValueNow(StepNum) = ReadByteType(SettingsType.Steppers, StepNum, 33)
                                Else
                                    _StepperValueNow(StepNum) = ReadByteType(SettingsType.Steppers, StepNum, 24)
                                End If
                            Case 2, 6
                                _StepperValueNow(StepNum) = StepHighValue
                            Case 3
                                StepUpDown(StepNum, FswAction.StepperDown)
                            Case 7
                                StepUpDown(StepNum, FswAction.StepperUp)
                        End Select
                        ' Commands 4 to 6 set the same values as 0 to 2 but pass True here, as do
                        ' the step commands 3 and 7.
                        SendStepValue(StepNum, StepCmd >= 3)
                    End If
                End If

            Case 13     ' effect on
                ' The low seven bits index the effect, and bit 7 is passed on to EffectOffOn.
                ' During a patch change, an effect whose offset 19 equals 2 is left untouched.
                Dim bSendEffect As Boolean = Not bIgnoreCommand And ((byte2 And &H7F) < _EffectCount)
                If bSendEffect And bIsPatchChange Then
                    ' don't activate an effect that's off-and-controller via the PC, CC or binary hex on-off handler
                    If ReadByteType(SettingsType.Effects, byte2 And &H7F, 19) = 2 Then bSendEffect = False
                End If
                If bSendEffect Then
                    If (byte2 And &H7F) < _EffectCount Then
                        EffectOffOn(CByte(byte2 And &H7F), False, (byte2 And &H80) <> 0, False)
                    End If
                End If
            Case 14     ' effect off
                ' This matches the effect-on case, except that EffectOffOn gets True as its second
                ' argument.
                Dim bSendEffect As Boolean = Not bIgnoreCommand And ((byte2 And &H7F) < _EffectCount)
                If bSendEffect And bIsPatchChange Then
                    If ReadByteType(SettingsType.Effects, byte2 And &H7F, 19) = 2 Then bSendEffect = False
                End If
                If bSendEffect Then
                    If (byte2 And &H7F) < _EffectCount Then
                        EffectOffOn(CByte(byte2 And &H7F), True, (byte2 And &H80) <> 0, False)
                    End If
                End If
            Case 15     ' MIDI Controller (or pedal)
                Dim CtrlNum As Byte
                If Not bIsBacktracking Then
                    ' Below 192, bits 6 and 7 select reset, heel-down or toe-down, and the low six
                    ' bits select the controller. The status byte is &HB0 Or the channel at offset
                    ' 17, the controller number is at offset 18, and the value is at offset 21, 20
                    ' or 19.
                    If byte2 < 192 Then                                         ' send Controller
                        CtrlNum = CByte(byte2 And 63)
                        If CtrlNum < _CtrlCount Then
                            Select Case byte2 >> 6
                                Case 0                                                  ' reset
                                    TextAppend("Send " & GetName(SettingsType.Controller, byte2) & " reset value")
                                    SendMidi3(CByte(&HB0 Or ReadByteType(SettingsType.Controller, CtrlNum, 17)), ReadByteType(SettingsType.Controller, CtrlNum, 18), ReadByteType(SettingsType.Controller, CtrlNum, 21), "")   ' get midi status byte
                                Case 1                                                  ' heel down (A)
                                    TextAppend("Send " & GetName(SettingsType.Controller, CtrlNum) & " heel-down value")
                                    ' get midi status byte
                                    SendMidi3(CByte(&HB0 Or ReadByteType(SettingsType.Controller, CtrlNum, 17)), ReadByteType(SettingsType.Controller, CtrlNum, 18), ReadByteType(SettingsType.Controller, CtrlNum, 20), "")
                                Case 2                                                  ' toe down (B)
                                    TextAppend("Send " & GetName(SettingsType.Controller, CtrlNum) & " toe-down value")
                                    ' get midi status byte
                                    SendMidi3(CByte(&HB0 Or ReadByteType(SettingsType.Controller, CtrlNum, 17)), ReadByteType(SettingsType.Controller, CtrlNum, 18), ReadByteType(SettingsType.Controller, CtrlNum, 19), "")
                            End Select
                        End If
                    Else                                                        ' set pedal to A or B mode
                        ' At 192 and above, the low two bits pick pedal 0 to 2, and pedal 3 is
                        ' ignored. Values 192 to 195 set mode A and 196 and above set B, but only
                        ' for an analog pedal whose layout byte 2 has bit 7 clear.
                        Dim PedalNum As Byte = CByte(byte2 And 3)
                        If PedalNum < 3 Then
                            If PedalFlags(PedalNum) And 2 Then                              ' analog pedal
                                If (_PedLayoutNow(PedalNum, 2) And 128) = 0 Then
                                    If byte2 < 196 Then
                                        TextAppend("Set pedal #" & PedalNum.ToString & " to A")
                                        bPedalModeisA(PedalNum) = True
                                    Else
                                        TextAppend("Set pedal #" & PedalNum.ToString & " to B")
                                        bPedalModeisA(PedalNum) = False
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            Case 16     ' Axe-FX
                Dim AxeFxType As Byte = ReadByte(_StartGlobal + 107)                        ' AxeFxType: 1 = AxeFX Std, 2 = Axe Ultra, 3 = AxeII/XL/XL+, 4 = AxeIIXL+, 5 = FM3, 6 = FM9
                ' Type 0 disables every command in this family. Codes 0 to 4 only set request
                ' bits, and the actual sends happen later in SendAxeFxRequests.
                If AxeFxType = 0 Then Exit Sub
                Select Case byte2
                    Case 0              ' block data
                        _SetBit(_AxeFxRequests, 2, True)                                ' block data
                    Case 1              ' tempo
                        _SetBit(_AxeFxRequests, 1, True)                                ' tempo
                    Case 2              ' preset name
                        _SetBit(_AxeFxRequests, 4, True)                                ' preset name
                    Case 3              ' scene number and name
                        _SetBit(_AxeFxRequests, 8, True)                                ' scene number and name
                    Case 4              ' looper mode
                        _SetBit(_AxeFxRequests, 16, True)                                ' looper mode
                    Case 24 To 250      ' tempo value
                        ' Codes 24 to 250 are a tempo. Types 1 to 3 also need at least 30 bpm,
                        ' which matches the floor in SetAxeFxTempo.
                        If AxeFxType >= 4 Or byte2 >= 30 Then                ' AxeFX Standard must be 30 min
                            _AxeFxTempoNow = byte2
                            SetAxeFxTempo()
                        End If
                End Select
            Case 1 To 8 ' wait in mSec
                If byte2 > 0 Then
                    ' The delay is byte1 times byte2 milliseconds, so byte1 = 4 and byte2 = 250
                    ' give 1000 ms. Thread.Sleep blocks the calling thread for that long.
                    Dim DelayTime As Integer = CInt(byte1) * byte2
                    TextAppend("Pause " & CStr(DelayTime) & " msec")
                    System.Threading.Thread.Sleep(DelayTime)
                End If
        End Select

    End Sub

    ''' <summary>
    ''' Used by ShowLCD when the low nibble of global byte 89 is 2 to 5. The high nibble chooses the
    ''' text: 0 gives empty, 192 the footswitch page name, 128 the patch name, and any other value
    ''' the bank name.
    ''' </summary>
    Private Function FallbackTopRow() As String

        Select Case ReadByte(_StartGlobal + 89) And 240        ' top row fallback
            Case 0                              ' no third row
                Return ""
            Case 192                                        ' FSW 1-8
                Return GetItemName(SettingsType.Footswitches, _PageIndexNow)
            Case 128                            ' patch name
                If _PatchIndexNow = 255 Then
                    ' Patch index 255 means no patch is selected. The placeholder text is padded
                    ' to the full 16-column row.
                    Return "No Patch        "
                Else
                    Return GetItemName(SettingsType.Patches, _PatchIndexNow)
                End If
            Case Else                           ' bank name
                Return GetItemName(SettingsType.Banks, _BankIndexNow)

        End Select
    End Function

    ''' <summary>
    ''' Used for row 2 by ShowLCD. The high nibble of global byte 90 chooses the text: 0 gives
    ''' empty, 64 the bank name, 192 the footswitch name, and any other value the patch name.
    ''' </summary>
    Private Function FallbackBottomRow() As String

        Select Case ReadByte(_StartGlobal + 90) And 240        ' bottom row fallback
            Case 0                              ' no bottom row
                Return ""
            Case 64                            ' bank name
                Return GetItemName(SettingsType.Banks, _BankIndexNow)
            Case 192                                        ' FSW 9-14
                Return GetItemName(SettingsType.Footswitches, _PageIndexNow)
            Case Else                           ' patch name
                If _PatchIndexNow = 255 Then
                    Return "No Patch        "
                Else
                    Return GetItemName(SettingsType.Patches, _PatchIndexNow)
                End If
        End Select
    End Function

    ''' <summary>
    ''' RowFlags chooses which rows to redraw. While a footswitch is held, row 1 shows that
    ''' footswitch's action instead of the status text. Abbreviations fill columns 8 to 15 last.
    ''' </summary>
    Private Sub ShowLCD(ByVal RowFlags As _LCD_Row, ByVal bFswIsA As Boolean)

        ' output data to LCD

        Dim RowBottomNow As Boolean, RowFallback As Byte
        Dim Fallback As String = ""
        Dim LcdColumn As Byte
        If RowFlags And _LCD_Row.Row1 Then
            LcdClearRow(0)
            RowBottomNow = False
            LcdColumn = 0

            If Not bFswIsPressed Then
                ' Bit 0 of global byte 87 shows the page number in the separate labLcdPage label
                ' and reserves column 0 with a space. Bit 1 adds the bank letter, so bank 0 shows
                ' as 'A'.
                If ReadByte(_StartGlobal + 87) And 1 Then      ' page number
                    labLcdPage.Visible = True
                    labLcdPage.Text = (_PageIndexNow + 1).ToString
                    PutLCD(0, 0, " ")
                    LcdColumn += CByte(1)
                    RowBottomNow = True
                Else
                    labLcdPage.Visible = False
                End If
                If ReadByte(_StartGlobal + 87) And 2 Then      ' bank letter
                    PutLCD(0, LcdColumn, Chr(_BankIndexNow + 65))
                    LcdColumn += CByte(1)
                    RowBottomNow = True
                End If
                If RowBottomNow Then
                    PutLCD(0, LcdColumn, " ")
                    LcdColumn += CByte(1)
                End If

                Select Case ReadByte(_StartGlobal + 89) And 15        ' top row fallback
                    Case 0                              ' bank name
                        Fallback = GetItemName(SettingsType.Banks, _BankIndexNow)
                    Case 1                              ' footswitches
                        Fallback = GetItemName(SettingsType.Footswitches, _PageIndexNow)
                    Case 2 To 5
                        Fallback = FallbackTopRow()
                End Select

                ' RowFallback is the number of columns left, less _Abbrevs0 + 1 kept for
                ' abbreviations after a press. For example, page and bank shown gives column 3 and
                ' 13 columns; with _Abbrevs0 = 4 that leaves 8 characters of fallback text.
                RowFallback = CByte(16 - LcdColumn)
                If _Abbrevs0 > 0 And _FswWasPressed Then
                    RowFallback -= CByte(_Abbrevs0 + 1)
                End If
                For i As Integer = 0 To Fallback.Length - 1
                    If i = RowFallback Then Exit For
                    PutLCD(0, LcdColumn, Fallback.Substring(i, 1))
                    LcdColumn += CByte(1)
                Next i

            Else

                ' show the action
                Dim sAction As String = DisplayAction(LcdFswDesc(0), LcdFswDesc(1), bFswIsA, True)
                ' A leading NUL character marks a hidden parameter. labLcdPage then shows "H" and
                ' the NUL becomes a space, and the text is cut at 16 columns.
                If sAction.Substring(0, 1) = vbNullChar Then                    ' get any hidden parameter
                    labLcdPage.Visible = True
                    labLcdPage.Text = "H"
                    sAction = " " & Mid(sAction, 2)
                Else
                    labLcdPage.Visible = False
                End If
                For i As Integer = 0 To sAction.Length - 1
                    If i >= 16 Then Exit For
                    PutLCD(0, CByte(i), sAction.Substring(i, 1))
                Next i
            End If
        End If

        If RowFlags And _LCD_Row.Row2 Then
            ' While the tuner is showing, row 2 is left untouched.
            If _TunerIsShowing Then
            ElseIf _FswWasPressed Then
                ' normal operation, show Patch data
                LcdClearRow(1)
                LcdColumn = 0
                ' row 2 - Patch name or fallback and patch bank-value
                If _PatchIndexNow = 255 Then
                    Fallback = FallbackBottomRow()
                Else
                    If ReadByte(_StartGlobal + 87) And 16 Then      ' bank number and patch
                        ' The bank letter and patch digit come from the patch index, so index 23
                        ' shows "C3 ".
                        PutLCD(1, 0, Chr(65 + CByte(_PatchIndexNow \ 10)))
                        PutLCD(1, 1, CStr(CByte(_PatchIndexNow Mod 10)))
                        PutLCD(1, 2, " ")
                        LcdColumn += CByte(3)
                    End If
                    Select Case ReadByte(_StartGlobal + 90) And 15        ' bottom row fallback
                        Case 0                          ' patch name
                            Fallback = GetItemName(SettingsType.Patches, _PatchIndexNow)
                        Case 1                          ' patch number
                            ' A value of &HFF at patch offset 21 means the patch has no program,
                            ' so the row falls back. Program numbers are zero-padded to three
                            ' digits, so 7 becomes "007".
                            If ReadByteType(SettingsType.Patches, _PatchIndexNow, 21) <> &HFF Then
                                Fallback = Strings.Right("00" & CStr(ReadByteType(SettingsType.Patches, _PatchIndexNow, 24)), 3) & " MIDI Program"
                            Else
                                Fallback = FallbackBottomRow()
                            End If
                        Case 2                          ' bank/value
                            If ReadByteType(SettingsType.Patches, _PatchIndexNow, 21) <> &HFF Then
                                Dim i As Byte
                                ' A value of &HFE takes the two bank-select values from global
                                ' bytes 17 and 18 instead of patch offsets 22 and 23. Values of
                                ' 128 or more print as "x", so 0, 5 and program 12 give "0-5-012
                                ' MIDI".
                                If ReadByteType(SettingsType.Patches, _PatchIndexNow, 21) = &HFE Then
                                    i = ReadByte(_StartGlobal + 17)
                                    If i < 128 Then
                                        Fallback = CStr(i) & "-"
                                    Else
                                        Fallback = "x-"
                                    End If
                                    i = ReadByte(_StartGlobal + 18)
                                    If i < 128 Then
                                        Fallback &= CStr(i) & "-"
                                    Else
                                        Fallback &= "x-"
                                    End If
                                Else
                                    i = ReadByteType(SettingsType.Patches, _PatchIndexNow, 22)
                                    If i < 128 Then
                                        Fallback = CStr(i) & "-"
                                    Else
                                        Fallback = "x-"
                                    End If
                                    i = ReadByteType(SettingsType.Patches, _PatchIndexNow, 23)
                                    If i < 128 Then
                                        Fallback &= CStr(i) & "-"
                                    Else
                                        Fallback &= "x-"
                                    End If
                                End If
                                Fallback &= Strings.Right("00" & CStr(ReadByteType(SettingsType.Patches, _PatchIndexNow, 24)), 3) & " MIDI"
                            Else
                                Fallback = FallbackBottomRow()
                            End If
                        Case 3, 4, 5, 6
                            Fallback = FallbackBottomRow()
                    End Select
                End If

                RowFallback = CByte(16 - LcdColumn)
                ' Unlike row 1, space for row-2 abbreviations is reserved whether or not a
                ' footswitch has been pressed.
                If _Abbrevs1 > 0 Then
                    RowFallback -= CByte(_Abbrevs1 + 1)
                End If
                For i As Integer = 0 To Fallback.Length - 1
                    If i = RowFallback Then Exit For
                    PutLCD(1, LcdColumn, Fallback.Substring(i, 1))
                    LcdColumn += CByte(1)
                Next i
            Else
                ' Until the first footswitch press, row 2 shows the version text built from global
                ' bytes 8 to 11.
                labLcd2.Text = "Ver " & GetVersionDesc(ReadByte(_StartGlobal + 8), ReadByte(_StartGlobal + 9), ReadByte(_StartGlobal + 10), ReadByte(_StartGlobal + 11), True)
            End If
        End If

        ' Global bytes 91 to 98 feed row 1 and 99 to 106 feed row 2, both at columns 8 to 15, and
        ' &HFF leaves a slot empty. They are written after the row text, so they take that text's
        ' place in those columns.
        If _FswWasPressed And Not bFswIsPressed Then
            Dim AbbrevNow As Byte
            For i As Byte = 0 To 7
                AbbrevNow = ReadByte(_StartGlobal + 91 + i)
                If AbbrevNow <> &HFF Then
                    PutLCD(0, CByte(i + 8), GetAbbrev(AbbrevNow))
                End If
            Next i
            For i As Byte = 0 To 7
                AbbrevNow = ReadByte(_StartGlobal + 91 + i + 8)
                If AbbrevNow <> &HFF Then
                    PutLCD(1, CByte(i + 8), GetAbbrev(AbbrevNow))
                End If
            Next i
        End If
    End Sub

    ''' <summary>
    ''' Every footswitch LED 1 to _FswCount is refreshed, and the onboard LEDs only when PEDAL_FIRST
    ''' is 0. Only pedals 1 and 2 get labels, and only when bit 1 of PedalFlags marks them analog.
    ''' </summary>
    Private Sub ShowLEDs()

        For i As Integer = 1 To _FswCount
            SetLED(CByte(i))
        Next i
        If PEDAL_FIRST = 0 Then ShowOnboardLEDs()

        ' display pedals (currently just effect states)
        For Pedal As Byte = 1 To 2
            If PedalFlags(Pedal) And 2 Then
                ' A dual layout (both assignments set and bit 7 of byte 2 set) shows both A and B
                ' labels. Otherwise the label for the current mode shows only if that mode has an
                ' assignment, and with no usable assignment both labels are hidden.
                If _PedLayoutNow(Pedal, 1) <> &HFF And _PedLayoutNow(Pedal, 2) <> &HFF And (_PedLayoutNow(Pedal, 2) And 128) Then
                    If Pedal = 1 Then
                        labPedal1A.Visible = True
                        labPedal1B.Visible = True
                    ElseIf Pedal = 2 Then
                        labPedal2A.Visible = True
                        labPedal2B.Visible = True
                    End If
                Else
                    If bPedalModeisA(Pedal) And _PedLayoutNow(Pedal, 1) <> &HFF Then     ' show A pedal assignment
                        If Pedal = 1 Then
                            labPedal1A.Visible = True
                            labPedal1B.Visible = False
                        ElseIf Pedal = 2 Then
                            labPedal2A.Visible = True
                            labPedal2B.Visible = False
                        End If
                    ElseIf Not bPedalModeisA(Pedal) And _PedLayoutNow(Pedal, 2) <> &HFF Then     ' show B pedal assignment
                        If Pedal = 1 Then
                            labPedal1A.Visible = False
                            labPedal1B.Visible = True
                        ElseIf Pedal = 2 Then
                            labPedal2A.Visible = False
                            labPedal2B.Visible = True
                        End If
                    Else
                        If Pedal = 1 Then
                            labPedal1A.Visible = False
                            labPedal1B.Visible = False
                        ElseIf Pedal = 2 Then
                            labPedal2A.Visible = False
                            labPedal2B.Visible = False
                        End If
                    End If
                End If
                If Pedal = 1 Then
                    ' A label turns clrEffectOff when its auto-effect state is true, and is
                    ' transparent otherwise.
                    labPedal1A.BackColor = IIf(bAutoEffectStateAB(Pedal, 0), clrEffectOff, Color.Transparent)
                    labPedal1B.BackColor = IIf(bAutoEffectStateAB(Pedal, 1), clrEffectOff, Color.Transparent)
                ElseIf Pedal = 2 Then
                    labPedal2A.BackColor = IIf(bAutoEffectStateAB(Pedal, 0), clrEffectOff, Color.Transparent)
                    labPedal2B.BackColor = IIf(bAutoEffectStateAB(Pedal, 1), clrEffectOff, Color.Transparent)
                End If
            End If
        Next Pedal
    End Sub

End Class
