' Sets up the emulator form when it opens: it reads the memory map from the stored settings image,
' derives the runtime state from it and then draws the first page. FrmEmulator_Load first calls
' GetMemoryMap to fill the _Start* section addresses, then InitVars, whose reads all depend on
' those addresses. InitVars calls SetDefaultFxStates, which uses CopyNowToPrev to keep the Now and
' Prev copies of effect, stepper, relay and controller state in step. Effect and "send after PC"
' flags are packed one bit per item, eight to a byte.
Imports MFC_Edit.modSettingsData

Partial Public Class frmEmulator
    Inherits System.Windows.Forms.Form

    Private Const UBOUND_EFFECT As Int32 = 12 ' Defined as UBOUND(udtPatch.Effect)

    Private Sub FrmEmulator_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Icon = My.Forms.frmMain.Icon
        Text = Text & " - " & TbModelName(frmEmulator_EmulateModelID)
        LoadMidiOutList()
        PlaceMe(Me, My.Settings.EmulatorLeft, My.Settings.EmulatorTop)
        Activate()
        rtbMidi.Width = ClientSize.Width - pnlPedal2.Left - pnlPedal2.Width
        ' GetMemoryMap must run before InitVars, because every section read in InitVars is offset
        ' from the _Start* values it sets.
        GetMemoryMap()
        InitVars()
        InitFswLayout()
        InitPedalLayout()
        NewPagePatch(True)
        ClearMsgHistory()
        ShowLEDs()
        ShowLCD(_LCD_Row.Both, True)
        ' Bit 32 of the global word at offset 41 turns on the startup message, which is sent and
        ' followed by the Axe-Fx requests.
        If (ReadWord(_StartGlobal + 41) And 32) <> 0 Then
            TextAppend("Startup message:")
            SendMessage(1, False, False, False, SendMsgType.SendAll)
            SendAxeFxRequests()
        End If
    End Sub

    Private Sub LoadMidiOutList()
        cmbMidiOutDevices.Items.Clear()
        LoadMidiDeviceNames(cmbMidiOutDevices)
        ' The "<Refresh List>" entry is added after the last device is selected, so it always
        ' stays at the end of the list.
        SelectLastMidiDevice(cmbMidiOutDevices, My.Settings.LastMidiOut)
        cmbMidiOutDevices.Items.Add("<Refresh List>")
    End Sub

    ''' <summary>
    ''' Each section start is a word read from a fixed header slot, with slots spaced 4 bytes apart
    ''' from offset 128 to 160.
    ''' </summary>
    Private Sub GetMemoryMap()
        _StartGlobal = ReadWord(128)
        _StartLayout = ReadWord(132)
        _StartBank = ReadWord(136)
        _StartPatch = ReadWord(140)
        _StartEffect = ReadWord(144)
        _StartStepper = ReadWord(148)
        _StartCtrl = ReadWord(152)
        _StartOverride = ReadWord(156)
        _StartMessage = ReadWord(160)
    End Sub

    Private Sub InitVars()
        _ModelID = CType(frmEmulator_EmulateModelID, TbModel)
        _FswCount = GetFswCount(_ModelID)
        If _ModelID = TbModel.TB6P Or _ModelID = TbModel.TB11P Then
            PEDAL_FIRST = 0
        Else
            PEDAL_FIRST = 1
        End If
        Select Case _ModelID
            Case TbModel.TB5
                _DefFswBaseAddress = 640
            Case TbModel.TB6P
                _DefFswBaseAddress = 760
            Case TbModel.TB8
                _DefFswBaseAddress = 904
            Case TbModel.TB11P
                _DefFswBaseAddress = 1096
            Case Else
                _DefFswBaseAddress = 1360
        End Select
        _FswWasPressed = False
        ' Each model ID gets its own block of UBOUND_EFFECT (12) bytes from 1648. For example,
        ' model ID 2 gives 1648 + 24 = 1672.
        _DefPedBaseAddress = 1648 + CByte(_ModelID) * UBOUND_EFFECT
        _BankCount = ReadByte(_StartBank + 0)
        _EffectCount = ReadByte(_StartEffect + 0)
        _StepperCount = ReadByte(_StartStepper + 0)
        _CtrlCount = ReadByte(_StartCtrl + 0)

        Dim dHold As Double = DataGlobal(43)
        ' Values outside 9..61 fall back to 31. The result is then rounded to the nearest 100 ms:
        ' 31 * 32.75 = 1015.25, Int gives 1015, adding 50 gives 1065, and dividing by 100 then
        ' flooring and multiplying by 100 gives 1000.
        If dHold < 9 Or dHold > 61 Then dHold = 31
        dHold = Int(dHold * 32.75)
        dHold += 50
        dHold = Int(dHold / 100)
        dHold *= 100
        timHold.Interval = CInt(dHold)

        _PageIndexNow = 0
        _PageIndexPrev = _PageIndexNow
        ' Each model has an 8-byte slot at layout offset 1708. A stored 255 means no saved bank,
        ' so bank 0 is used.
        If ReadByte(_StartLayout + 1708 + CByte(_ModelID) * 8) = 255 Then
            _BankIndexNow = 0
        Else
            _BankIndexNow = ReadByte(_StartLayout + 1708 + CByte(_ModelID) * 8)
        End If
        _BankIndexPrev = _BankIndexNow
        ' 255 means no patch has been selected yet. SetDefaultFxStates tests for this value.
        _PatchIndexNow = 255
        _PatchIndexPrev = 255

        _Abbrevs0 = 0
        ' Scans the 8 bytes for the first one that is not 255 and stores 8 minus its index. If
        ' bytes 0 and 1 are 255 and byte 2 is not, the result is 6. If all are 255, it stays 0.
        For iAbbr As Byte = 0 To 7
            If ReadByte(_StartGlobal + 91 + iAbbr) <> 255 Then
                _Abbrevs0 = CByte(8 - iAbbr)
                Exit For
            End If
        Next
        _Abbrevs1 = 0
        For iAbbr As Byte = 0 To 7
            If ReadByte(_StartGlobal + 91 + iAbbr + 8) <> 255 Then
                _Abbrevs1 = CByte(8 - iAbbr)
                Exit For
            End If
        Next

        SetDefaultFxStates(True)
        _AxeFxTempoNow = 0
        _AxeFxTempoPrev = 0
        _EffectOnIndex_SM = 255
        _EffectOnCount_SM = 0
        For iPedal As Byte = 0 To 2
            bAutoEffectStateAB(iPedal, 0) = False
            bAutoEffectStateAB(iPedal, 1) = False
        Next
        _PedalPosnColour = 0
        SetLayoutNow(_PageIndexNow, True)
        GetPedalDefaults(True)
        bBankToggle = False
        _PatchSelect1 = True

        For iByte As Byte = 0 To 12
            _EffectSendAfterPC(iByte) = 0
        Next
        For iFx As Integer = 0 To _EffectCount - 1
            ' Item n maps to byte n >> 3 and bit 1 << (n And 7). For example, effect 10 sets mask
            ' 4 in byte 1.
            If (ReadByteType(SettingsType.Effects, iFx, 18) And 1) <> 0 Then _SetBit(_EffectSendAfterPC(iFx >> 3), CByte(1 << (iFx And 7)), True)
        Next

        For iByte As Byte = 0 To 3
            _StepperSendAfterPC(iByte) = 0
        Next
        For iStep As Integer = 0 To _StepperCount - 1
            ' Bit 1 of stepper byte 17 selects which flag byte holds the send-after-PC bit: offset
            ' 29 when set, offset 18 when clear.
            If (ReadByteType(SettingsType.Steppers, iStep, 17) And 1) <> 0 Then
                If (ReadByteType(SettingsType.Steppers, iStep, 29) And 1) <> 0 Then _SetBit(_StepperSendAfterPC(iStep >> 3), CByte(1 << (iStep And 7)), True)
            Else
                If (ReadByteType(SettingsType.Steppers, iStep, 18) And 1) <> 0 Then _SetBit(_StepperSendAfterPC(iStep >> 3), CByte(1 << (iStep And 7)), True)
            End If
        Next

        For iByte As Byte = 0 To 3
            _CtrlSendAfterPC(iByte) = 0
        Next
        For iCtrl As Integer = 0 To _CtrlCount - 1
            ' A controller is flagged if either of the two low bits of its byte 22 is set.
            If (ReadByteType(SettingsType.Controller, iCtrl, 22) And 3) <> 0 Then _SetBit(_CtrlSendAfterPC(iCtrl >> 3), CByte(1 << (iCtrl And 7)), True)
        Next
    End Sub

    Private Sub CopyNowToPrev(bInit As Boolean)
        For iByte As Integer = 0 To 12
            _EffectStatePrev(iByte) = _EffectStateNow(iByte)
        Next
        For iStep As Integer = 0 To _StepperCount - 1
            _StepperValuePrev(iStep) = _StepperValueNow(iStep)
        Next
        _RelaysPrev = _RelaysNow
        For iCtrl As Integer = 0 To _CtrlCount - 1
            ' On init, both controller values become 255, so none is treated as already known.
            If bInit Then
                _CtrlValuePrev(iCtrl) = 255
                _CtrlValueNow(iCtrl) = 255
            Else
                _CtrlValuePrev(iCtrl) = _CtrlValueNow(iCtrl)
            End If
        Next
    End Sub

    Private Sub SetDefaultFxStates(bInit As Boolean)
        ' When not initialising, Now is copied to Prev first, so that mode 2 below reads the state
        ' from before this change.
        If Not bInit Then CopyNowToPrev(bInit)
        Dim bRelays As Byte
        For iFx As Integer = 0 To _EffectCount - 1
            Select Case ReadByteType(SettingsType.Effects, iFx, 19)
                Case 1
                    _SetBit(_EffectStateNow(iFx >> 3), CByte(1 << (iFx And 7)), True)
                ' Mode 2 keeps the effect's previous on/off state, but only once a patch has been
                ' selected. Otherwise the effect starts off.
                Case 2
                    If _PatchIndexPrev <> 255 Then
                        _SetBit(_EffectStateNow(iFx >> 3), CByte(1 << (iFx And 7)), _GetBit(_EffectStatePrev(iFx >> 3), CByte(1 << (iFx And 7))))
                    Else
                        _SetBit(_EffectStateNow(iFx >> 3), CByte(1 << (iFx And 7)), False)
                    End If
                Case Else
                    _SetBit(_EffectStateNow(iFx >> 3), CByte(1 << (iFx And 7)), False)
            End Select
        Next
        For iStep As Integer = 0 To _StepperCount - 1
            If (ReadByteType(SettingsType.Steppers, iStep, 17) And 1) <> 0 Then
                ' The stepper is reset to its default value (offset 33, or 24 in the other layout)
                ' unless a patch was already selected and flag bit 8 asks to keep its value.
                If _PatchIndexPrev = 255 Or (ReadByteType(SettingsType.Steppers, iStep, 29) And 8) = 0 Then _StepperValueNow(iStep) = ReadByteType(SettingsType.Steppers, iStep, 33)
            Else
                If _PatchIndexPrev = 255 Or (ReadByteType(SettingsType.Steppers, iStep, 18) And 8) = 0 Then _StepperValueNow(iStep) = ReadByteType(SettingsType.Steppers, iStep, 24)
            End If
        Next
        bRelays = ReadByte(_StartGlobal + 21)
        For iRelay As Byte = 0 To 3
            ' The high nibble enables control of relay i, and the low nibble gives its state. With
            ' byte &H21, relay 1 is cleared and relay 0 is left unchanged.
            If _GetBit(bRelays, CByte(1 << (iRelay + 4))) Then
                _SetBit(_RelaysNow, CByte(1 << iRelay), _GetBit(bRelays, CByte(1 << iRelay)))
            End If
        Next
        ' On init, the copy comes after the defaults are set, so Prev starts out equal to Now.
        If bInit Then CopyNowToPrev(bInit)
    End Sub
End Class
