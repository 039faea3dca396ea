' Handles the emulator's patch, bank, page, effect and stepper actions, logging each one with
' TextAppend and sending the resulting MIDI. Patch commands from SendPatchFunction, SetBank or a
' patch reselect all arrive at SendPatch. SendPatch resolves reselect codes, moves the current
' patch index into the previous one, and then either calls SendPatchBacktrack, which swaps every
' stored Prev/Now state, or sends the new patch's messages with SendFxResets in between. Effect
' presses go through SendEffect to EffectOffOn, which turns off grouped effects with
' EffectGroupOff and keeps A/B pedals in step with SetPedalAB; steppers are moved by StepUpDown
' and then sent by SendStepValue. All routines share the Now/Prev index pairs, in which 255 marks
' "no patch selected", along with the Now/Prev state arrays and the settings read at fixed offsets
' from _StartGlobal. Each routine ends with NewPagePatch so the display follows the new state.
Partial Public Class frmEmulator
    Inherits System.Windows.Forms.Form

#Region "Variables"

                                                        ' reporting patch change in bank mode

#End Region


    ''' <summary>
    ''' Restores the state that was active before the last patch change. Each Prev/Now pair is
    ''' exchanged rather than copied, so a second backtrack returns to the patch that was just left.
    ''' SendPatch has already swapped the two patch indices before calling here.
    ''' </summary>
    Private Sub SendPatchBacktrack()
        'send backtrack ----------------------------------------------------------------------------
        Dim tempByte As Byte

        ' The effect state is a bit array of 13 bytes, one bit per effect, so all 13 bytes are
        ' swapped whatever _EffectCount is.
        For I = 0 To 12
            tempByte = _EffectStatePrev(I)                   'swap all Fx state bytes
            _EffectStatePrev(I) = _EffectStateNow(I)
            _EffectStateNow(I) = tempByte
        Next
        For I = 0 To _StepperCount - 1
            tempByte = _StepperValuePrev(I)                  'swap stepper values
            _StepperValuePrev(I) = _StepperValueNow(I)
            _StepperValueNow(I) = tempByte
        Next
        tempByte = _RelaysPrev                              'swap relay values
        _RelaysPrev = _RelaysNow
        _RelaysNow = tempByte
        For I = 0 To _CtrlCount - 1
            tempByte = _CtrlValuePrev(I)                     'swap all controller pedal values
            _CtrlValuePrev(I) = _CtrlValueNow(I)
            _CtrlValueNow(I) = tempByte
        Next
        tempByte = _AxeFxTempoPrev                          'swap tempo values
        _AxeFxTempoPrev = _AxeFxTempoNow
        _AxeFxTempoNow = tempByte

        ' GetSendOk is passed True only in this path; the regular patch change in SendPatch passes
        ' False.
        GetSendOk(True)                                     'get PC MIDI that needs to be sent (EffectOk and SendOk arrays)
        GetPedalDefaults(False)

        ' The bank becomes a letter and the slot a digit; for example, patch index 23 is logged as
        ' "Patch C3".
        TextAppend("Patch " & Chr(Asc("A") + _PatchIndexNow \ 10) & (_PatchIndexNow Mod 10).ToString)

        Dim bIsCustomBktkMsgs As Boolean
        Dim StartPatchFuncs As Integer

        SendPatchAndPause()                               'send patch bytes

        ' A nonzero global byte at 0x6B enables Axe-FX requests. When bit 0x10 of 0x6C is set, the
        ' full request mask is taken from 0x6D; otherwise only bit 0 is kept.
        If ReadByte(_StartGlobal + &H6B) <> 0 Then          'Axe-FX requests
            If ReadByte(_StartGlobal + &H6C) And &H10 Then
                _AxeFxRequests = ReadByte(_StartGlobal + &H6D)
            Else
                _AxeFxRequests = ReadByte(_StartGlobal + &H6D) And &H1 'clear bits except b0 (request make/model - required first xmit after power on)
            End If
            ' When bit 0x4 is set, the saved tempo is sent directly, and request bit 0x1 is
            ' cleared so SendAxeFxRequests does not handle it a second time.
            If ReadByte(_StartGlobal + &H6C) And &H4 Then
                SetAxeFxTempo()
                _SetBit(_AxeFxRequests, &H1, False)
            End If
        End If

        ' Bit 0 of patch byte 25 makes the patch use its own message list at patch word 26 instead
        ' of the shared list whose address is stored at _StartPatch+1. An address of 0 means there
        ' is no list.
        bIsCustomBktkMsgs = (ReadByteType(SettingsType.Patches, _PatchIndexNow, 25) And &H1)       'patch use custom Fs messages if bit=1
        If bIsCustomBktkMsgs Then StartPatchFuncs = ReadWordType(SettingsType.Patches, _PatchIndexNow, 26) Else StartPatchFuncs = ReadWord(_StartPatch + &H1) 'address of Fs messages

        If StartPatchFuncs > 0 Then                         'patch messages
            If bIsCustomBktkMsgs Then
                sConditionalDesc = "Custom patch MIDI messages"
            Else
                sConditionalDesc = "Default patch MIDI messages"
            End If
            ' Here the third SendMessage argument is True, while in the regular patch change in
            ' SendPatch it is False.
            SendMessage(StartPatchFuncs, True, True, False, SendMsgType.SendMidi)
        End If

        ' Global byte 0x28 controls how much is backtracked. Bit 0x8 restores everything,
        ' including base state. Bit 0x1 restores the base state of effects, steppers and relays.
        ' Bit 0x2 does the same for controllers. When a bit is clear, that group only resends its
        ' messages.
        If ReadByte(_StartGlobal + &H28) And &H8 Then     'backtrack all
            BacktrackEffects(True, True)
            BacktrackSteppers(True, True)
            BacktrackRelays(True, True)
            BacktrackControllers(True, True)
        Else
            If ReadByte(_StartGlobal + &H28) And &H1 Then 'backtrack effects base (and steppers and relays)
                BacktrackEffects(False, True)
                BacktrackSteppers(False, True)
                BacktrackRelays(False, True)
            Else                                            'just messages
                BacktrackEffects(False, False)
                BacktrackSteppers(False, False)
                BacktrackRelays(False, False)
            End If
            If ReadByte(_StartGlobal + &H28) And &H2 Then 'backtrack controllers
                BacktrackControllers(False, True)
            Else
                BacktrackControllers(False, False) 'just messages
            End If
        End If

        ' The same message list is walked a second time, now for COMMAND entries, so commands run
        ' after every MIDI message and after the backtrack sends.
        If StartPatchFuncs > 0 Then                         'patch functions
            If bIsCustomBktkMsgs Then
                sConditionalDesc = "Custom patch COMMAND messages"
            Else
                sConditionalDesc = "Default patch COMMAND messages"
            End If
            SendMessage(StartPatchFuncs, True, True, False, SendMsgType.SendCommand)
        End If

        SendAxeFxRequests() 'send Axe-FX messages

        ' With bit 0x4 set, the displayed bank follows the restored patch; for example, patch 37
        ' selects bank 3.
        If ReadByte(_StartGlobal + &H28) And &H4 Then       'sends bank with patch on/off
            _BankIndexNow = Int(_PatchIndexNow / 10)
        End If

        NewPagePatch(False)                                 'update Pages and Bank/patch LCD and LEDs; do not update (update includes a page reset for user highlight), do not send message
    End Sub

    ''' <summary>
    ''' Central entry point for a patch change. ind is a patch index (bank*10 + slot) or 255. A
    ''' reselect of the current patch may change ind and action, or may end in an effect activation
    ''' instead. The indices are then updated and the routine either backtracks or sends the new
    ''' patch's messages.
    ''' </summary>
    Private Sub SendPatch(ind As Byte, action As SendAction, bSendMessages As Boolean, bAllowReselect As Boolean)
        Dim movedPatch As Byte

        ' Cleared only by the 253 reselect code, which activates an effect instead of changing the
        ' patch.
        _PatchSelect1 = True

        ' A reselect only counts when a patch is already active and the caller allows it.
        ' SendPatchFunction passes False for Up/Down, so stepping never triggers these codes. A
        ' PatchReset action skips patch byte 31 and uses SettingCode.None instead.
        If ind = _PatchIndexNow And _PatchIndexNow <> 255 And bAllowReselect Then
            'reselect patch: by dup patch-# PC and Rig Manager PCs in no-reselect mode
            Dim reselectCode As Byte = CByte(IIf(action = SendAction.PatchReset, SettingCode.None, ReadByteType(SettingsType.Patches, ind, 31)))
            Select Case reselectCode
                ' Turns the reselect into a backtrack to the previous patch, which is handled
                ' further down like any other backtrack.
                Case 254                            'previous patch
                    ind = _PatchIndexPrev
                    action = SendAction.PatchBacktrack
                ' Patch byte 32 names the effect to activate. It is ignored if it is out of range
                ' or if the effect's type byte (17) is 2. The routine returns without touching the
                ' patch indices.
                Case 253                            'activate (exclusive of other fx even if on) effects
                    movedPatch = ReadByteType(SettingsType.Patches, ind, 32)
                    If movedPatch < _EffectCount Then
                        If ReadByteType(SettingsType.Effects, movedPatch, 17) <> 2 Then 'no help fx
                            SendEffect(movedPatch, SendAction.EffectActivateA)
                            _PatchSelect1 = False
                        End If
                    End If
                    Exit Sub
                Case 255         'patch reset message sent by FSW; also handle for dup patch-# PCs and Rig Manager PCs
                    action = SendAction.PatchReset
                ' Any other value below the patch count is treated as a patch to jump to without
                ' changing the bank; larger values fall through to a plain reselect.
                Case Else       'bank DIs
                    If reselectCode < _BankCount * 10 Then
                        ind = reselectCode
                        action = SendAction.PatchKeepsBank
                    End If
            End Select
        End If

        ' When no patch was active (255), the previous index is set to the new patch, so an
        ' immediate backtrack returns to that same patch.
        If _PatchIndexNow = 255 Then
            _PatchIndexPrev = ind
        Else
            _PatchIndexPrev = _PatchIndexNow
        End If
        _PatchIndexNow = ind

        If action = SendAction.PatchBacktrack Then            'patch backtrack ----------------------------------------------------------------------------
            ' A backtrack is skipped when the patch being left is out of range. The indices have
            ' still been updated at this point.
            If _PatchIndexPrev < _BankCount * 10 Then SendPatchBacktrack()
        Else                                                'regular patch change
            If _PatchIndexNow >= _BankCount * 10 Then Exit Sub

            ' GetSendOk is rerun only when the loaded layout belongs to a different patch.
            If LayoutInfoPatch <> _PatchIndexNow Or _PatchIndexNow = 255 Then GetSendOk(False) 'get PC MIDI that needs to be sent (EffectOk and SendOk arrays)

            SetDefaultFxStates(False)
            GetPedalDefaults(False)

            ' Unless global 0x28 bit 0x4 is set, backtracking stays within a bank. For example,
            ' moving from patch 13 to patch 27 crosses banks (1 to 2), so the previous index
            ' becomes 27 and a backtrack has nowhere to go.
            If _PatchIndexPrev < _BankCount * 10 Then
                If (ReadByte(_StartGlobal + &H28) And &H4) = 0 Then
                    If _PatchIndexPrev \ 10 <> _PatchIndexNow \ 10 Then _PatchIndexPrev = _PatchIndexNow 'new bank
                End If
            End If

            ' A trailing "*" marks a change that will also move the displayed bank.
            TextAppend("Patch " & Chr(Asc("A") + ind \ 10) & (ind Mod 10).ToString &
                       IIf(action = SendAction.PatchSetsBank, "*", "").ToString)

            If bSendMessages Then
                Dim bIsCustomPchMsgs As Boolean
                Dim StartPatchMsgs As Integer

                SendPatchAndPause()                           'send patch bytes

                ' This block sets up the same request mask as the backtrack path, but the tempo
                ' (0x6C bit 0x4) is not handled here.
                If ReadByte(_StartGlobal + &H6B) <> 0 Then        'Axe-FX requests
                    If ReadByte(_StartGlobal + &H6C) And &H10 Then
                        _AxeFxRequests = ReadByte(_StartGlobal + &H6D)
                    Else
                        _AxeFxRequests = ReadByte(_StartGlobal + &H6D) And &H1 'clear bits except b0 (request make/model - re required first xmit after power on)
                    End If
                End If

                bIsCustomPchMsgs = (ReadByteType(SettingsType.Patches, _PatchIndexNow, 25) And &H1)       'patch use custom MIDI and Fs messages if bit=1
                If bIsCustomPchMsgs Then StartPatchMsgs = ReadWordType(SettingsType.Patches, _PatchIndexNow, 26) Else StartPatchMsgs = ReadWord(_StartPatch + &H1) 'address of Fs messages

                If StartPatchMsgs > 0 Then                     'MIDI messages
                    If bIsCustomPchMsgs Then
                        sConditionalDesc = "Custom patch MIDI messages"
                    Else
                        sConditionalDesc = "Default patch MIDI messages"
                    End If
                    SendMessage(StartPatchMsgs, True, False, False, SendMsgType.SendMidi)
                End If

                ' Resets are sent between the patch's MIDI messages and its COMMAND messages, so
                ' commands see the restored effect, stepper, controller and relay state.
                SendFxResets()                                'send PC Fx On/Off MIDI, Stepper and Controller reset values

                If StartPatchMsgs > 0 Then                     'patch functions
                    If bIsCustomPchMsgs Then
                        sConditionalDesc = "Custom patch COMMAND messages"
                    Else
                        sConditionalDesc = "Default patch COMMAND messages"
                    End If
                    SendMessage(StartPatchMsgs, True, False, False, SendMsgType.SendCommand)
                End If

                SendAxeFxRequests()  'send Axe-FX requests

                ' Only bank-mode Up/Down from SendPatchFunction uses PatchSetsBank, so the
                ' displayed bank follows the patch in that mode only.
                If action = SendAction.PatchSetsBank Then       'sends updated bank index
                    _BankIndexNow = _PatchIndexNow \ 10
                End If
            End If

            NewPagePatch(False)                              'update Pages and Bank/patch LCD/LED, do not send Fs msgs if reset, do not update patch select LED
        End If
    End Sub


    ''' <summary>
    ''' Resends state after a patch change, but only for items whose bit is set in an OkAfterPC bit
    ''' array. These arrays are filled elsewhere before this runs.
    ''' </summary>
    Private Sub SendFxResets()   'send reset values after a patch change
        Dim FxAddress As Integer

        For I = 0 To _EffectCount - 1
            ' Bit arrays are addressed as byte I>>3 with mask 1<<(I And 7). For example, effect 10
            ' is byte 1, mask 4.
            If _GetBit(_EffectOkAfterPC(I >> 3), 1 << (I And 7)) Then           'effect has been reselected
                FxAddress = GetAddress(SettingsType.Effects, I)
                ' Word 0x1B holds the effect's ON message address and 0x1D its OFF address; 0
                ' means none. Effect byte 0x13 selects whether the A/B pedal is refreshed when the
                ' effect is on (0) or off (1).
                If GetEffectState(I) Then                                      'restore Fx ON
                    If ReadWord(FxAddress + &H1B) > 0 Then
                        TextAppend(GetItemName(SettingsType.Effects, I) & " effect ON")
                        SendMessage(ReadWord(FxAddress + &H1B), True, False, False, SendMsgType.SendAll)
                    End If
                    If ReadByte(FxAddress + &H13) = 0 Then SetPedalAB(I, True)
                Else                                                        'restore Fx OFF
                    If ReadWord(FxAddress + &H1D) > 0 Then
                        TextAppend(GetItemName(SettingsType.Effects, I) & " effect OFF")
                        SendMessage(ReadWord(FxAddress + &H1D), True, False, False, SendMsgType.SendAll)
                    End If
                    If ReadByte(FxAddress + &H13) = 1 Then SetPedalAB(I, True)
                End If
            End If
        Next

        For I = 0 To _StepperCount - 1
            If _GetBit(_StepperOkAfterPC(I >> 3), 1 << (I And 7)) Then          'stepper has been reselected
                FxAddress = GetAddress(SettingsType.Steppers, I)
                ' Bit 0 of stepper byte 0x11 clear means CC mode: a Control Change (0xB0 OR the
                ' channel in byte 0x13) with the controller number from 0x14 and the current
                ' value, followed by the list at word 0x19.
                If (ReadByte(FxAddress + &H11) And &H1) = 0 Then                    'stepper in CC mode
                    TextAppend(GetItemName(SettingsType.Steppers, I) & " stepper")
                    SendMidi3(176 Or ReadByte(FxAddress + &H13), ReadByte(FxAddress + &H14), _StepperValueNow(I))
                    SendMessage(ReadWord(FxAddress + &H19), True, False, False, SendMsgType.SendAll)
                Else                                                                 'Stepper in custom mode
                    ' In custom mode, the byte at the stepper's base address plus its current
                    ' value selects the message: 0 means nothing is sent, and n selects the word
                    ' at 0x25 + (n-1)*2, so n=3 uses offset 0x29.
                    Dim tempByte As Byte = ReadByte(FxAddress + _StepperValueNow(I))
                    If tempByte > 0 Then
                        TextAppend(GetItemName(SettingsType.Steppers, I) & " stepper")
                        SendMessage(ReadWord(FxAddress + &H25 + (tempByte - 1) * 2),
                                    True, False, False, SendMsgType.SendAll)
                    End If
                End If
            End If
        Next

        For I = 0 To _CtrlCount - 1
            If _GetBit(_CtrlOkAfterPC(I >> 3), 1 << (I And 7)) Then                               'controller has been reselected
                FxAddress = GetAddress(SettingsType.Controller, I)
                ' 0xFF means "no reset". Controller byte 0x16 bit 1 resets to the fixed position
                ' at 0x15; otherwise bit 2 resends the last value. Only values below 128, which
                ' are valid MIDI data bytes, are stored and sent.
                Dim tempByte As Byte = &HFF
                If (ReadByte(FxAddress + &H16) And 1) Then                  'restore pedal position
                    tempByte = ReadByte(FxAddress + &H15)
                ElseIf (ReadByte(FxAddress + &H16) And 2) Then              'restore pedal's last position
                    tempByte = _CtrlValueNow(I)
                End If
                If tempByte < 128 Then                          'Always applies to both reverse polarities
                    _CtrlValueNow(I) = tempByte
                    TextAppend(GetItemName(SettingsType.Controller, I) & " pedal reset")
                    SendMidi3(176 Or ReadByte(FxAddress + &H11), ReadByte(FxAddress + &H12), tempByte)
                End If
            End If
        Next

        ' The relays are set only through the _SetRelays call inside the log text, and only when
        ' global byte 0x15 is nonzero.
        If _RelayOkAfterPC Then                        'restore relay states--------------
            Dim tempByte As Byte = ReadByte(_StartGlobal + &H15)
            If tempByte Then
                TextAppend("Set Relays: " & _SetRelays(tempByte))
            End If
        End If

    End Sub

    ''' <summary>
    ''' Keeps an A/B expression pedal in step with the effect assigned to it. Effect byte 23 holds
    ''' the pedal number, with 0 meaning none. The pedal is set to mode B when the effect is on and
    ''' to mode A when it is off. A pedal whose flag bit 0x20 is set is left alone.
    ''' </summary>
    Private Sub SetPedalAB(EffectIndex As Byte, bSendMessages As Boolean)
        Dim PedNum As Byte = ReadByteType(SettingsType.Effects, EffectIndex, 23)

        If PedNum <> 0 Then
            ' Pedal numbers are reduced modulo 3, so a stored 3 maps to index 0.
            PedNum = PedNum Mod 3
            If PedalFlags(PedNum) And 2 Then                      'is this an A/B pedal
                If (PedalFlags(PedNum) And &H20) = 0 Then
                    Dim FxState As Boolean = GetEffectState(EffectIndex)
                    If FxState Then
                        bPedalModeisA(PedNum) = False
                    Else
                        bPedalModeisA(PedNum) = True
                    End If
                    If bSendMessages Then
                        ' The layout column is 1 when the effect is on and 2 when it is off. It
                        ' gives the controller now driving the pedal, and 255 means no controller.
                        ' The startup CC is sent only if bit 0x8 of controller byte 0x16 is set.
                        Dim tempByte As Byte = _PedLayoutNow(PedNum, CByte(IIf(FxState, CByte(1), CByte(2))))                      'data byte1 (both lables)
                        If tempByte <> 255 Then
                            Dim add As Integer = GetAddress(SettingsType.Controller, tempByte)
                            If (ReadByte(add + &H16) And &H8) Then                        'does pedal send startup message
                                TextAppend(GetItemName(SettingsType.Controller, tempByte) & " pedal reset")
                                ' The offsets are in decimal: 17 = channel, 18 = controller
                                ' number, 21 = startup value, the same fields SendFxResets uses at
                                ' 0x11, 0x12 and 0x15.
                                SendMidi3(176 Or ReadByte(17 + add), ReadByte(18 + add), ReadByte(21 + add))
                            End If
                        End If
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Resolves Backtrack, Patch Reset, Patch Down and Patch Up into a target patch and passes it
    ''' to SendPatch. Up and Down are sent with reselect disabled.
    ''' </summary>
    Private Sub SendPatchFunction(ind As PatchFunction, bSendMessages As Boolean)
        Dim bBankMode As Boolean
        Dim curPatch As Byte, newPatch As Byte, newBank As Byte, newEntry As Byte, PatchFuncEntry As Byte

        If ind = PatchFunction.Backtrack Then
            If _PatchIndexPrev < _BankCount * 10 Then
                TextAppend("Backtrack")
                SendPatch(_PatchIndexPrev, SendAction.PatchBacktrack, bSendMessages, True)
            Else
                TextAppend("Backtrack not available!")
            End If
            Exit Sub
        End If

        If ind = PatchFunction.PatchReset Then
            If _PatchIndexNow < _BankCount * 10 Then
                TextAppend("Patch Reset")
                SendPatch(_PatchIndexNow, SendAction.PatchReset, bSendMessages, True)
            Else
                TextAppend("Patch Reset not available!")
            End If
            Exit Sub
        End If

        TextAppend(CType(IIf(ind = PatchFunction.PatchDown, "Patch Down", "Patch Up"), String).ToString)

        ' Global byte 0x29 bit 0x4 turns on bank mode, in which stepping past slot 9 or slot 0
        ' moves into the next or previous bank, and the bank display follows.
        bBankMode = (ReadByte(_StartGlobal + &H29) And &H4)
        curPatch = _PatchIndexNow Mod 10
        newPatch = &HFF
        ' The search starts from the displayed bank, which can differ from the bank of the active
        ' patch.
        newBank = _BankIndexNow * 10

        ' With bit 0x8 set, the search looks for the nearest patch marked available (patch byte 25
        ' bit 0x2). It checks one bank, or every bank in bank mode, and if none is found nothing
        ' is sent.
        If ReadByte(_StartGlobal + &H29) And &H8 Then                 'patch -1/+1 wraps to previous/next bank
            PatchFuncEntry = CType(IIf(bBankMode, _BankCount, 1), Byte)   'number of entries to check
            ' The starting slot depends on the situation. With no active patch, it is slot 0. If
            ' another bank is displayed, it is the same slot there without stepping. Otherwise it
            ' is one step from the current slot.
            If _PatchIndexNow = 255 Then
                newEntry = 0
            Else
                If _BankIndexNow <> _PatchIndexNow \ 10 Then
                    newEntry = curPatch
                Else
                    If ind = PatchFunction.PatchDown Then
                        ' For example, with 3 banks in bank mode, stepping down from patch 20
                        ' makes newBank 10 and newEntry 9, so the candidates run 19, 18 … 10, then
                        ' 9 … 0.
                        If bBankMode And curPatch = 0 Then newBank = ((_BankIndexNow + _BankCount - 1) Mod _BankCount) * 10
                        newEntry = (curPatch + 10 - 1) Mod 10
                    ElseIf ind = PatchFunction.PatchUp Then
                        If bBankMode And curPatch = 9 Then newBank = ((_BankIndexNow + 1) Mod _BankCount) * 10
                        newEntry = (curPatch + 1) Mod 10
                    End If
                End If
            End If

            ' J starts at 0, so the starting entry is checked first. The inner Exit For ends only
            ' the slot loop, and the check below the slot loop ends the bank loop.
            For B = 0 To PatchFuncEntry - 1
                For J = 0 To 9
                    If bBankMode Then
                        If ind = PatchFunction.PatchUp Then
                            ' For example, with 3 banks, stepping up from patch 29 gives newBank 0
                            ' and newEntry 0, so the candidates run 0 … 9, then 10 … 19. The
                            ' modulo wraps past the last patch.
                            newPatch = (newEntry + newBank + B * 10 + J) Mod (_BankCount * 10)
                        Else
                            newPatch = (newEntry + newBank + _BankCount * 10 - (B * 10 + J)) Mod (_BankCount * 10)
                        End If
                    Else
                        If ind = PatchFunction.PatchUp Then
                            ' Outside bank mode the search wraps within the same bank's ten slots.
                            newPatch = newBank + (newEntry + J) Mod 10
                        Else
                            newPatch = newBank + (newEntry + 10 - J) Mod 10
                        End If
                    End If
                    If ReadByteType(SettingsType.Patches, newPatch, 25) And &H2 Then
                        Exit For                                                                        'patch available
                    Else
                        newPatch = &HFF
                    End If
                Next
                If newPatch <> 255 Then Exit For
            Next
        Else    'patch does not wrap to +1/-1 bank
            ' Without wrapping, the target is computed directly and is not checked for
            ' availability.
            If _PatchIndexNow = 255 Then
                newPatch = newBank
            Else
                If _BankIndexNow <> _PatchIndexNow \ 10 Then
                    newPatch = newBank + curPatch
                Else
                    If ind = PatchFunction.PatchDown Then
                        If bBankMode And curPatch = 0 Then
                            ' Stepping down from slot 0 gives slot 9 of the previous bank. For
                            ' example, from bank 0 with 4 banks this is 3*10 + 9 = 39.
                            newPatch = ((_BankIndexNow + _BankCount - 1) Mod _BankCount) * 10 + 10 - 1
                        Else
                            newPatch = (curPatch + 10 - 1) Mod 10 + newBank
                        End If
                    ElseIf ind = PatchFunction.PatchUp Then
                        If bBankMode And curPatch = 9 Then
                            newPatch = ((_BankIndexNow + 1) Mod _BankCount) * 10
                        Else
                            newPatch = (curPatch + 1) Mod 10 + newBank
                        End If
                    End If
                End If
            End If
        End If

        ' newPatch stays 255 only when the availability search found nothing.
        If newPatch <> 255 Then
            SendPatch(newPatch, CType(CByte(IIf(bBankMode, SendAction.PatchSetsBank, SendAction.PatchKeepsBank)), SendAction),
                      bSendMessages, False)
        End If
    End Sub

    ''' <summary>
    ''' Changes the displayed bank. Codes below _BankCount select that bank directly, and 25 to 29
    ''' are relative commands. The direct range is checked first, so a relative code only works when
    ''' it is not below _BankCount. With a footswitch request, the bank change can also select a
    ''' patch.
    ''' </summary>
    Private Sub SetBank(ind As Byte, bFswRequest As Boolean)
        Dim tempText As String = ""
        Dim BankIndexPrev As Byte = _BankIndexNow

        Select Case ind
            Case 0 To _BankCount - 1
                _BankIndexNow = ind
                tempText = "Set Bank"
                bBankToggle = False
            ' Adding _BankCount-1 and then taking the modulo below steps back one bank with wrap;
            ' for example, bank 0 of 4 becomes 3.
            Case 25
                _BankIndexNow += _BankCount - 1
                tempText = "Bank Down"
                bBankToggle = False
            Case 26
                _BankIndexNow += 1
                tempText = "Bank Up"
                bBankToggle = False
            Case 27
                If _PatchIndexNow = 255 Then Exit Sub
                _BankIndexNow = _PatchIndexNow \ 10
                tempText = "Bank Now"
                bBankToggle = False
            ' Because _BankIndexPrev is updated only on a real change, pressing this repeatedly
            ' alternates between the two most recent banks.
            Case 29
                _BankIndexNow = _BankIndexPrev
                tempText = "Previous Bank"
                bBankToggle = False
            ' The toggle alternates +1 and -1, so a second press returns to the starting bank.
            ' Every other bank code clears the toggle.
            Case 28
                If bBankToggle Then
                    bBankToggle = False
                    _BankIndexNow += _BankCount - 1
                    tempText = "Bank -1"
                Else
                    bBankToggle = True
                    _BankIndexNow += 1
                    tempText = "Bank +1"
                End If
        End Select
        ' Codes outside every case leave the bank unchanged, but the log line is still written
        ' with empty command text.
        _BankIndexNow = _BankIndexNow Mod _BankCount

        TextAppend(tempText & ": " & GetItemName(SettingsType.Banks, _BankIndexNow))
        If BankIndexPrev <> _BankIndexNow Then _BankIndexPrev = BankIndexPrev

        ' When global 0x29 bit 0x1 is set, a footswitch bank change also selects the same slot in
        ' the new bank, or slot 0 if no patch was active. For example, with patch 14 active, Bank
        ' Up selects patch 24.
        If bFswRequest Then
            If BankIndexPrev <> _BankIndexNow Or _PatchIndexNow = 255 Then
                If ReadByte(_StartGlobal + &H29) And &H1 Then
                    Dim slot As Byte = _PatchIndexNow Mod 10
                    If _PatchIndexNow = 255 Then slot = 0
                    SendPatch(_BankIndexNow * 10 + slot, SendAction.PatchKeepsBank, True, True)
                End If
            End If
        End If

        NewPagePatch(True)                                  'update Pages and Bank/patch LCD and LEDs; reset Pages and send messages (optional)
    End Sub

    ''' <summary>
    ''' Effect type byte 17 decides the press behaviour. Types 1 and 3 toggle the effect, and every
    ''' other type only switches it on. Messages are always sent, without forcing.
    ''' </summary>
    Private Sub SendEffect(ind As Byte, action As SendAction)
        Select Case action
            Case SendAction.EffectActivateB, SendAction.EffectActivateA
                Select Case ReadByteType(SettingsType.Effects, ind, 17)
                    Case 1, 3                                        'toggle and latching SendEffect-on-press
                        If GetEffectState(ind) Then
                            EffectOffOn(ind, False, True, False)
                        Else
                            EffectOffOn(ind, True, True, False)
                        End If
                        ' A toggle also resets the _SM highlight index and latch count.
                        _EffectOnIndex_SM = &HFF 'set highlight control to off
                        _EffectOnCount_SM = 0                        'set latching flag to off
                    Case Else                                       'press-on-only, autoreset, no-help, non-zero-help
                        EffectOffOn(ind, True, True, False)
                End Select
            Case SendAction.EffectDeactivate
                EffectOffOn(ind, False, True, False)
        End Select
    End Sub

    ''' <summary>
    ''' The state bit is updated before the ON or OFF message at effect word 27 or 29 is sent.
    ''' SetPedalAB then reads the new state to choose the pedal's A/B mode.
    ''' </summary>
    Private Sub EffectOffOn(ind As Byte, bSetOn As Boolean, bSendMessages As Boolean, bForceSend As Boolean)
        Dim FxName As String = GetItemName(SettingsType.Effects, ind)

        If bSetOn Then      'Fx ON
            ' Other effects in the same group are turned off first, so their OFF messages go out
            ' before this effect's ON message.
            EffectGroupOff(ind, bSendMessages)
            TextAppend(FxName & " effect ON")
            _SetBit(_EffectStateNow(ind >> 3), 1 << (ind And 7), True)
            If bSendMessages Then SendMessage(ReadWordType(SettingsType.Effects, ind, 27), False, False, bForceSend, SendMsgType.SendAll)
            SetPedalAB(ind, bSendMessages)
        Else                'Fx OFF
            TextAppend(FxName & " effect OFF")
            _SetBit(_EffectStateNow(ind >> 3), 1 << (ind And 7), False)
            If bSendMessages Then SendMessage(ReadWordType(SettingsType.Effects, ind, 29), False, False, bForceSend, SendMsgType.SendAll)
            SetPedalAB(ind, bSendMessages)
        End If
    End Sub

    ''' <summary>
    ''' Type-2 effects and group 0 are excluded. Each other effect in the same group (byte 22) that
    ''' is on is switched off, and its OFF message is sent if requested.
    ''' </summary>
    Private Sub EffectGroupOff(EffectInd As Byte, bSendMessages As Boolean)
        If ReadByteType(SettingsType.Effects, EffectInd, 17) <> 2 Then
            Dim curGroup As Byte = ReadByteType(SettingsType.Effects, EffectInd, 22)
            If curGroup > 0 Then                                                        'if FX group
                For I = 0 To _EffectCount - 1
                    If I <> EffectInd Then
                        If ReadByteType(SettingsType.Effects, I, 22) = curGroup Then         'other effect in group
                            If GetEffectState(I) Then
                                TextAppend(GetItemName(SettingsType.Effects, I) & " group effect OFF")
                                _SetBit(_EffectStateNow(I >> 3), 1 << (I And 7), False)
                                If bSendMessages Then SendMessage(ReadWordType(SettingsType.Effects, I, 29), False, False, False, SendMsgType.SendAll)
                                SetPedalAB(I, bSendMessages)
                            End If
                        End If
                    End If
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Moves a stepper's current value by one step. In basic mode (byte 17 bit 0) the range runs
    ''' from 1 to byte 31 in steps of 1. Otherwise bytes 21 to 23 give the low value, high value and
    ''' step. At either end, bit 0x2 of byte 29 (basic) or byte 18 (otherwise) makes the value wrap
    ''' to the opposite end; without it the value stays at the end.
    ''' </summary>
    Private Sub StepUpDown(StepperIndex As Byte, action As FswAction)
        Dim bBasicMode As Boolean
        Dim lowVal As Byte, highVal As Byte, stepVal As Byte, bStepperMsgs As Boolean

        bBasicMode = (ReadByteType(SettingsType.Steppers, StepperIndex, 17) And &H1)
        lowVal = CType(IIf(bBasicMode, 1, ReadByteType(SettingsType.Steppers, StepperIndex, 21)), Byte)
        highVal = ReadByteType(SettingsType.Steppers, StepperIndex, CType(IIf(bBasicMode, 31, 22), Integer))
        stepVal = CType(IIf(bBasicMode, 1, ReadByteType(SettingsType.Steppers, StepperIndex, 23)), Byte)
        bStepperMsgs = CType(IIf(bBasicMode, ReadByteType(SettingsType.Steppers, StepperIndex, 29) And &H2, ReadByteType(SettingsType.Steppers, StepperIndex, 18) And &H2), Boolean)

        Select Case action
            Case FswAction.StepperDown
                If _StepperValueNow(StepperIndex) > lowVal Then
                    If _StepperValueNow(StepperIndex) > highVal Then
                        _StepperValueNow(StepperIndex) = highVal
                    Else
                        ' Both checks keep low+step and the result of the subtraction inside the
                        ' Byte range. For example, with low 0 and step 10, a value of 5 goes to 0
                        ' instead of being reduced by 10.
                        If lowVal > 255 - stepVal Then                  'low+stPr/Sb > 255
                            _StepperValueNow(StepperIndex) = lowVal
                        ElseIf _StepperValueNow(StepperIndex) < lowVal + stepVal Then
                            _StepperValueNow(StepperIndex) = lowVal
                        Else
                            _StepperValueNow(StepperIndex) -= stepVal
                        End If
                    End If
                ElseIf bStepperMsgs Then
                    _StepperValueNow(StepperIndex) = highVal
                Else
                    _StepperValueNow(StepperIndex) = lowVal
                End If
            Case FswAction.StepperUp
                ' A value below low jumps to low. A value that would pass high stops at high; for
                ' example, with step 10 and high 127, a value of 120 becomes 127. The stepVal >
                ' highVal check keeps highVal - stepVal from going below zero.
                If _StepperValueNow(StepperIndex) < highVal Then
                    If _StepperValueNow(StepperIndex) < lowVal Then
                        _StepperValueNow(StepperIndex) = lowVal
                    Else
                        If stepVal > highVal Then                   'error!
                            _StepperValueNow(StepperIndex) = highVal
                        ElseIf _StepperValueNow(StepperIndex) > highVal - stepVal Then
                            _StepperValueNow(StepperIndex) = highVal
                        Else
                            _StepperValueNow(StepperIndex) += stepVal
                        End If
                    End If
                ElseIf bStepperMsgs Then
                    _StepperValueNow(StepperIndex) = lowVal
                Else
                    _StepperValueNow(StepperIndex) = highVal
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Logs and sends a stepper's current value. Basic mode sends entry (value-1) of the message
    ''' table at 0x25, so value 1 uses offset 0x25. CC mode sends a Control Change using bytes 19
    ''' and 20 (decimal), then the list at 0x19.
    ''' </summary>
    Private Sub SendStepValue(ind As Byte, bSendMessages As Boolean)
        Dim FxName As String = GetItemName(SettingsType.Steppers, ind)
        Dim FxAddress As Integer = GetAddress(SettingsType.Steppers, ind)
        Dim bBasicMode As Boolean = (ReadByte(17 + FxAddress) And &H1)
        ' In CC mode, bit 0x4 of byte 18 adds 1 to the logged value only. The value that is sent
        ' is unchanged.
        Dim ZeroMinusCode As Byte = CType(IIf(ReadByte(18 + FxAddress) And &H4, 1, 0), Byte)

        TextAppend(FxName & " step value: " & (_StepperValueNow(ind) + CType(IIf(bBasicMode, 0, ZeroMinusCode), Byte)).ToString)

        If bSendMessages Then
            If bBasicMode Then
                SendMessage(ReadWord(&H25 + (_StepperValueNow(ind) - 1) * 2 + FxAddress), False, False, False, SendMsgType.SendAll)
            Else               'CC mode
                SendMidi3(176 Or ReadByte(19 + FxAddress), ReadByte(20 + FxAddress), _StepperValueNow(ind))
                SendMessage(ReadWord(&H19 + FxAddress), False, False, False, SendMsgType.SendAll)
            End If
        End If
    End Sub

    ''' <summary>
    ''' action 0 to 7 selects a page directly, 8 moves down, 9 moves up and 10 returns to the
    ''' previous page. Any other value is used as the page number. The display is refreshed only if
    ''' the page actually changes.
    ''' </summary>
    Private Sub SetPage(action As Byte, bIgnoreCanStop As Boolean)
        Dim newpage As Integer = CType(action, Integer)
        Dim tempText As String = ""

        Select Case action
            Case 8                                                          'page down
                ' The search goes backwards with wrap; from page 0 it tries 7, 6 and so on. It
                ' stops at the first non-empty page whose can-stop bit for this model is set, or
                ' at the first non-empty page when can-stop is ignored. If nothing matches, the
                ' last iteration (I=8) lands back on the current page, so no change is made.
                For I = 1 To 8
                    newpage = ((_PageIndexNow + 8) - I) Mod 8
                    If _GetBit(_PageNotEmpty, 1 << newpage) Then            'if page not empty
                        If bIgnoreCanStop Then Exit For                     'ignore canstop
                        If _GetBit(ReadByte(_StartGlobal + &H4E + _ModelID), 1 << newpage) Then Exit For
                    End If
                Next
            Case 9                                                          'page up
                For I = 1 To 8
                    newpage = (_PageIndexNow + I) Mod 8
                    If _GetBit(_PageNotEmpty, 1 << newpage) Then
                        If bIgnoreCanStop Then Exit For
                        If _GetBit(ReadByte(_StartGlobal + &H4E + _ModelID), 1 << newpage) Then Exit For
                    End If
                Next
            Case 10                                                         'previous page
                newpage = _PageIndexPrev
        End Select

        If newpage <> _PageIndexNow Then

            Select Case action
                Case 0 To 7
                    tempText = "Page " & (action + 1).ToString
                Case 8
                    tempText = "Page Down"
                Case 9
                    tempText = "Page Up"
                Case 10
                    tempText = "Previous Page"
            End Select

            Dim newpagename As String = GetItemName(SettingsType.Footswitches, newpage)
            ' The page name is appended only for relative moves, or when a direct page has a name
            ' other than its default "Page n".
            If action >= 8 Or newpagename <> "Page " & (action + 1).ToString Then
                TextAppend(tempText & ": " & newpagename)
            Else
                TextAppend(tempText)
            End If

            _PageIndexPrev = _PageIndexNow
            _PageIndexNow = newpage

            ' Each page and model has a layout byte. A value below _BankCount switches the bank
            ' when the page is shown, and larger values leave the bank alone.
            Dim tempByte As Byte = ReadByte(_StartLayout + &H6AC + _PageIndexNow + _ModelID * 8)     'highlighted bank, or direct bank change
            If tempByte < _BankCount Then                               'bank
                _BankIndexNow = tempByte
                TextAppend("Page change set bank " & Chr(&H41 + tempByte))
            End If

            NewPagePatch(True)                                          'new page: update Pages and Bank/patch LCD and LEDs; reset page; send messages
        End If
    End Sub

    ''' <summary>
    ''' Sends a single MIDI byte and logs it in hex without a line break.
    ''' </summary>
    Public Sub SendMidi1(byte1 As Byte, Optional sDesc As String = "")
        If sDesc <> "" Then TextAppend(sDesc)
        MidiAppend(HexPair(byte1))
        SendMidiByte(byte1)
    End Sub

    ''' <summary>
    ''' A two-byte message goes out as a short message whose third byte is 0.
    ''' </summary>
    Public Sub SendMidi2(byte1 As Byte, byte2 As Byte, Optional sDesc As String = "")
        If sDesc <> "" Then TextAppend(sDesc)
        MidiAppend(Trim(HexPair(byte1)) & " " & Trim(HexPair(byte2)) & vbLf)
        MidiSendShortMsg(byte1, byte2, 0)
    End Sub

    ''' <summary>
    ''' Used for Control Change messages throughout: byte1 is 176 (0xB0) OR the channel.
    ''' </summary>
    Public Sub SendMidi3(byte1 As Byte, byte2 As Byte, byte3 As Byte, Optional sDesc As String = "")
        If sDesc <> "" Then TextAppend(sDesc)
        MidiAppend(Trim(HexPair(byte1)) & " " & Trim(HexPair(byte2)) & " " & Trim(HexPair(byte3)) & vbLf)
        MidiSendShortMsg(byte1, byte2, byte3)
    End Sub

    ''' <summary>
    ''' Maps the model setting at global 0x6B to a model code. Settings 4 to 6 have a code but send
    ''' nothing, and any other value returns at once.
    ''' </summary>
    Private Sub GetPresetNumAxeFxII()
        Dim RequestModel As Byte = ReadByte(_StartGlobal + &H6B)     'model to request
        Dim ModelCode As Byte

        Select Case RequestModel
            Case 1
                ModelCode = &H3
            Case 2
                ModelCode = &H6
            Case 3
                ModelCode = &H7
            Case 4
                ModelCode = &H10
            Case 5
                ModelCode = &H11
            Case 6
                ModelCode = &H12
            Case Else
                Exit Sub 'must be a model
        End Select

        If RequestModel < 4 Then
            ' 240 and 247 are the SysEx start and end bytes. SetChecksum is applied to the array
            ' before it is sent.
            Dim message As Byte() = {240, 0, 1, 116, ModelCode, 20, 255, 247}
            SetChecksum(message)
            SendMidiMessageLong(message)
            TextAppend("Request Axe-FX II Preset Number")
            TextAppendSysEx(message)
            ' Clears request bit 0x4 only after the request has actually been sent.
            _SetBit(_AxeFxRequests, &H4, False)
        End If
    End Sub


End Class
