' Helpers for the emulator form: they read item names and one-character effect abbreviations from
' settings bytes, keep effect and relay states as packed bits, write log lines and yellow MIDI hex
' to rtbMidi, and simulate expression pedals and the footswitch layout. A pedal move goes from the
' scroll bar handler into AdcToCc, which updates _CtrlValueNow and returns change flags. The
' handler then switches auto effects, sends control changes and refreshes the LEDs and LCD.
' InitPedalLayout computes MIDILeft, which the Resize handler uses to size the log. The pedal
' handler does nothing until the Shown event sets bShown.
Imports System.ComponentModel

Partial Public Class frmEmulator
    Inherits Form

#Region " Helper Functions "

    ''' <summary>
    ''' Returns a name of up to 16 characters read from settings memory at an address chosen by
    ''' SetType. For footswitches, each model index has its own &amp;H80 block with 16 bytes per
    ''' item. For example, ModelIndexNow 2 and item 3 read from _StartLayout + &amp;H100 + &amp;H30.
    ''' The other types take their name from GetAddress plus a fixed offset.
    ''' </summary>
    Private Function GetItemName(ByVal SetType As SettingsType, ByVal ItemIndex As Byte) As String

        Dim sName As String = ""
        Dim addr As Integer
        ' The high bit is masked off for every type except Patches, which pass the full ItemIndex
        ' to GetAddress.
        Dim ind As Byte = ItemIndex And 127
        Select Case SetType
            Case SettingsType.Footswitches
                Select Case ModelIndexNow
                    Case 0 : addr = _StartLayout + &H0 + ind * CByte(&H10)
                    Case 1 : addr = _StartLayout + &H80 + ind * CByte(&H10)
                    Case 2 : addr = _StartLayout + &H100 + ind * CByte(&H10)
                    Case 3 : addr = _StartLayout + &H180 + ind * CByte(&H10)
                    Case 4 : addr = _StartLayout + &H200 + ind * CByte(&H10)
                End Select
            Case SettingsType.Banks : addr = GetAddress(SettingsType.Banks, ind) + &H1
            ' The patch name starts 5 bytes into the record, while the other types start at offset
            ' 1.
            Case SettingsType.Patches : addr = GetAddress(SettingsType.Patches, ItemIndex) + &H5
            Case SettingsType.Effects : addr = GetAddress(SettingsType.Effects, ind) + &H1
            Case SettingsType.Steppers : addr = GetAddress(SettingsType.Steppers, ind) + &H1
            Case SettingsType.Controller : addr = GetAddress(SettingsType.Controller, ind) + &H1
            Case Else
                If bShowDebug Then modMsgBox.MsgBoxError("Called GetItemName() with invalid SettingsType (" & SetType.ToString & ")", "", Nothing)
                Return ""
        End Select
        Dim s As String
        ' Reading stops at the first null byte, so shorter names are null-terminated and a full
        ' name uses all 16 bytes. RTrim then removes padding spaces.
        For n As Integer = 0 To 15
            s = Chr(ReadByte(addr + n))
            If s = vbNullChar Then Exit For
            sName = sName & s
        Next
        Return RTrim(sName)

    End Function

    ''' <summary>
    ''' Returns the effect's abbreviation character (effect byte 24), or a bullet when nothing
    ''' should be shown. With bit 7 set, AbbrevIndex is a group number: the first effect whose byte
    ''' 22 equals the low 7 bits and that is on supplies the character. If no such effect is on, the
    ''' result is a bullet.
    ''' </summary>
    Private Function GetAbbrev(ByVal AbbrevIndex As Byte) As String

        If (AbbrevIndex And &H80) <> 0 Then

            For n As Integer = 0 To _EffectCount - 1
                If ReadByteType(SettingsType.Effects, n, 22) = (AbbrevIndex And 127) Then
                    If GetEffectState(n) Then
                        Return Chr(ReadByteType(SettingsType.Effects, n, 24))
                    End If
                End If
            Next
            Return "•"

        ElseIf (ReadByteType(SettingsType.Effects, AbbrevIndex, 17) And &H1) <> 0 Then

            If GetEffectState(AbbrevIndex) Then

                If (ReadByteType(SettingsType.Effects, AbbrevIndex, 18) And &H4) <> 0 Then
                    Return "•"
                Else
                    Return Chr(ReadByteType(SettingsType.Effects, AbbrevIndex, 24))
                End If

            Else

                If (ReadByteType(SettingsType.Effects, AbbrevIndex, 18) And &H4) <> 0 Then
                    Return Chr(ReadByteType(SettingsType.Effects, AbbrevIndex, 24))
                End If
                Return "•"

            End If

        Else
            ' Plain effects show their character only while they are on.
            Return If(GetEffectState(AbbrevIndex), Chr(ReadByteType(SettingsType.Effects, AbbrevIndex, 24)), "•")

        End If

    End Function

    ''' <summary>
    ''' Effect states are packed eight per byte. ind &gt;&gt; 3 picks the byte and ind And 7 picks
    ''' the bit; for example, effect 11 is byte 1, mask 8.
    ''' </summary>
    Private Function GetEffectState(ByVal ind As Byte) As Boolean
        Return _GetBit(_EffectStateNow(ind >> 3), CByte(1 << (ind And 7)))
    End Function

    ''' <summary>
    ''' var is ByRef, so the caller's byte, such as _RelaysNow, changes in place. Callers that pass
    ''' 0 or 1 rely on the implicit conversion to Boolean.
    ''' </summary>
    Private Sub _SetBit(ByRef var As Byte, ByVal bitval As Byte, ByVal newstate As Boolean)
        If newstate Then
            var = var Or bitval
        Else
            var = var And Not bitval
        End If
    End Sub

    Private Function _GetBit(ByVal var As Byte, ByVal bitval As Byte) As Boolean
        _GetBit = ((var And bitval) <> 0)
    End Function

    ''' <summary>
    ''' The log fills the width from MIDILeft, set in InitPedalLayout, to the right edge of the
    ''' client area.
    ''' </summary>
    Private Sub frmEmulator_Resize(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Resize
        ' Handles Me.Resize
        rtbMidi.Width = ClientSize.Width - MIDILeft
    End Sub

    ''' <summary>
    ''' The high nibble of r marks which of relays 1 to 4 are reported, and the low nibble gives
    ''' their states. Each relay adds one character: "۰" if unreported (its _RelaysNow bit is left
    ''' alone), "X" if off, or its number if on. For example, &amp;H35 gives "1X۰۰": relays 1 and 2
    ''' are reported, bit 1 is set and bit 2 is clear, and bit 4 is ignored because &amp;H40 is
    ''' clear.
    ''' </summary>
    Public Function _SetRelays(ByVal r As Byte) As String

        Dim str As String
        If (r And &H10) = 0 Then
            str = "۰"
        ElseIf (r And 1) = 0 Then
            str = "X"
            _SetBit(_RelaysNow, &H1, 0)
        Else
            str = "1"
            _SetBit(_RelaysNow, &H1, 1)
        End If
        If (r And &H20) = 0 Then
            str = str & "۰"
        ElseIf (r And 2) = 0 Then
            str = str & "X"
            _SetBit(_RelaysNow, &H2, 0)
        Else
            str = str & "2"
            _SetBit(_RelaysNow, &H2, 1)
        End If
        If (r And &H40) = 0 Then
            str = str & "۰"
        ElseIf (r And 4) = 0 Then
            str = str & "X"
            _SetBit(_RelaysNow, &H4, 0)
        Else
            str = str & "3"
            _SetBit(_RelaysNow, &H4, 1)
        End If
        If (r And &H80) = 0 Then
            str = str & "۰"
        ElseIf (r And 8) = 0 Then
            str = str & "X"
            _SetBit(_RelaysNow, &H8, 0)
        Else
            str = str & "4"
            _SetBit(_RelaysNow, &H8, 1)
        End If
        Return str

    End Function

#End Region

    ''' <summary>
    ''' Moves the caret to the end and scrolls, so the newest output stays in view.
    ''' </summary>
    Private Sub TextEnd()

        rtbMidi.SelectionStart = rtbMidi.TextLength
        rtbMidi.ScrollToCaret()

    End Sub

    ''' <summary>
    ''' Starts the text on a fresh line if the log does not already end in a line feed. An empty
    ''' string only terminates the current line, which TextAppendSysEx uses after writing hex bytes
    ''' without line breaks.
    ''' </summary>
    Private Sub TextAppend(ByVal sText As String)

        If sText = "" Then

            If rtbMidi.TextLength > 0 Then
                If Not Strings.Right(rtbMidi.Text, 1) = vbLf Then rtbMidi.AppendText(vbLf)
            End If

        Else

            If rtbMidi.TextLength > 0 Then
                If Not Strings.Right(rtbMidi.Text, 1) = vbLf Then rtbMidi.AppendText(vbLf)
            End If
            rtbMidi.AppendText(sText & vbLf)

        End If

        TextEnd()

    End Sub

    Private Sub MidiAppend(ByVal sMidiHex As String)

        ' Text appended at the caret takes this colour. Restoring white afterwards keeps later log
        ' lines from turning yellow.
        rtbMidi.SelectionColor = Color.Yellow
        rtbMidi.AppendText(sMidiHex)
        rtbMidi.SelectionColor = Color.White
        TextEnd()

    End Sub

    ''' <summary>
    ''' Writes all bytes as hex pairs on one yellow line and then ends the line. An empty array
    ''' writes nothing, not even a line break.
    ''' </summary>
    Private Sub TextAppendSysEx(syx() As Byte)
        If syx.Length = 0 Then Exit Sub
        For loc As Integer = 0 To syx.Length - 1
            MidiAppend(HexPair(syx(loc)))
        Next
        TextAppend("")
    End Sub

    Private Sub mnuRtbCopy_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuRtbCopy.Click
        ' Handles mnuRtbCopy.Click

        rtbMidi.Copy()

    End Sub

    Private Sub mnuRtbCopyAll_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuRtbCopyAll.Click
        ' Handles mnuRtbCopyAll.Click

        Dim loc As Integer = rtbMidi.SelectionStart
        ' The user's selection is saved so that SelectAll for the copy does not disturb it; it is
        ' restored afterwards.
        Dim len As Integer = rtbMidi.SelectionLength
        rtbMidi.SelectAll()
        rtbMidi.Copy()
        rtbMidi.SelectionStart = loc
        rtbMidi.SelectionLength = len
        rtbMidi.ScrollToCaret()

    End Sub

    Private Sub mnuRtbClear_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuRtbClear.Click
        ' Handles mnuRtbClear.Click

        rtbMidi.Clear()

    End Sub

    Private Sub mnuRtb_Opening(sender As Object, e As CancelEventArgs) Handles mnuRtb.Opening
        ' Handles mnuRtb.Opening

        mnuRtbCopy.Enabled = rtbMidi.SelectionLength > 0
        ' Copy needs a selection, and Copy All only needs some text.
        mnuRtbCopyAll.Enabled = rtbMidi.TextLength > 0

    End Sub

    Private Sub SetTextFocus()
        'This prevents errors if currently focused control is disabled in the MidiIn subroutine
        On Error Resume Next
        ' Pedal and checkbox handlers call this to return focus to the log after each action.
        rtbMidi.Focus()
        On Error GoTo 0
    End Sub

    Private Sub frmEmulator_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Shown
        ' Handles Me.Shown

        bShown = True
        ' Setting bShown first lets scrPedal_ValueChanged act from now on; value changes made
        ' before the form was shown are ignored.
        SetTextFocus()

    End Sub

    Private Sub scrPedal_ValueChanged(sender As Object, e As EventArgs) Handles scrPedal0.ValueChanged, scrPedal1.ValueChanged, scrPedal2.ValueChanged
        ' Handles scrPedal0.ValueChanged, scrPedal1.ValueChanged, scrPedal2.ValueChanged

        Dim scrResult As Byte
        ' The scroll bar's Tag holds the pedal index (0 to 2); a Tag that is not a byte ends the
        ' handler.
        Dim scr As VScrollBar = sender

        If Not bShown Then Exit Sub
        Dim ind As Byte
        If Not ObjIsByte(scr.Tag, ind) Then Exit Sub
        ' The vertical bar is inverted, so the top position (Value 0) gives 255 and Value 255
        ' gives 0.
        Dim val As Byte = 255 - scr.Value

        'AutoEffects and control messages
        Dim ctrlA As Byte, ctrlB As Byte
        Dim AutoEff As Byte
        Dim EffInd As Byte
        Dim i As Byte

        _PedalAdcValPrev(ind) = _PedalAdcValNow(ind)
        _PedalAdcValNow(ind) = val
        ' Nothing is sent unless the AssignedA or AssignedB bit is set. AdcToCc applies the same
        ' test.
        If (PedalFlags(ind) And (PedalFlag.AssignedA Or PedalFlag.AssignedB)) <> 0 Then
            ctrlA = _PedalCtrlIndex(ind, 0)
            ctrlB = _PedalCtrlIndex(ind, 1)
            ' AdcToCc writes the new controller values into _CtrlValueNow and returns flags only
            ' for values that changed, so an unchanged value sends no MIDI below.
            scrResult = AdcToCc(ind, ctrlA, ctrlB)

            ' i = 0 is channel A and i = 1 is channel B. B is handled when the pedal is not in A
            ' mode or is dual-assigned, the same condition AdcToCc uses.
            For i = 0 To 1

                'AutoEffects
                If CBool(IIf(i = 0, bPedalModeisA(ind), (Not bPedalModeisA(ind)) Or ((PedalFlags(ind) And PedalFlag.AssignedDual) <> 0))) Then
                    If (PedalFlags(ind) And CByte(IIf(i <> 0, PedalFlag.AssignedB, PedalFlag.AssignedA))) <> 0 Then
                        bAutoEffectStateAB(ind, i) = bAutoEffectReverseAB(ind, i)
                        AutoEff = _PedalAutoFxIndex(ind, i)
                        EffInd = 0
                        ' An auto-effect index at or above _EffectCount means none is assigned, so
                        ' only the control message below applies.
                        If AutoEff < _EffectCount Then
                            ' Bit 1 marks the pedal at its end position: 255 for toe-down pedals,
                            ' 0 otherwise.
                            If _PedalAutoToeDown(ind, i) Then
                                If val = 255 Then EffInd = EffInd Or &H2
                            Else
                                If val = 0 Then EffInd = EffInd Or &H2
                            End If
                            ' At the end position, bit 0 is set if the effect is on, and it is
                            ' switched off after the control message. Elsewhere, an effect that is
                            ' off is switched on before the message is sent. For example, a heel
                            ' pedal at val 0 with its effect on gives EffInd 3.
                            If EffInd And &H2 Then
                                If GetEffectState(AutoEff) Then EffInd = EffInd Or &H1
                            Else
                                bAutoEffectStateAB(ind, i) = Not bAutoEffectStateAB(ind, i)
                                If Not GetEffectState(AutoEff) Then EffectOffOn(AutoEff, True, True, True)
                            End If
                        End If

                        'Control message
                        If i = 0 Then
                            ' Sends the pedal's stored status and CC number with the value AdcToCc
                            ' just stored.
                            If scrResult And CcChangeEnum.PedalA Then
                                TextAppend("Pedal A value " & _CtrlValueNow(ctrlA).ToString)
                                SendMidi3(_PedalCcStatus(ind, 0), _PedalCcNumber(ind, 0), _CtrlValueNow(ctrlA), "")
                            End If
                        Else
                            If scrResult And CcChangeEnum.PedalB Then
                                TextAppend("Pedal B value " & _CtrlValueNow(ctrlB).ToString)
                                SendMidi3(_PedalCcStatus(ind, 1), _PedalCcNumber(ind, 1), _CtrlValueNow(ctrlB), "")
                            End If
                        End If

                        'AutoEffects
                        If (EffInd And &H1) Then EffectOffOn(AutoEff, False, True, True)
                    End If
                End If

            Next
        End If

        ' The display is refreshed on every move, even when nothing was sent.
        ShowLEDs()
        ShowLCD(_LCD_Row.Abbrev, True)
        SetTextFocus()

    End Sub

    ''' <summary>
    ''' Maps the pedal's ADC value linearly onto each channel's CC range and returns PedalA and
    ''' PedalB flags for the values that changed. At or below PedalActiveMin the minimum is used,
    ''' and at or above PedalActiveMax the maximum. For example, with a range of 0 to 127 and ADC
    ''' 128 between the limits, the value is 127 * 128 \ 255 = 63.
    ''' </summary>
    Private Function AdcToCc(ByVal PedalNum As Byte, ByVal CtrlIndexA As Byte, ByVal CtrlIndexB As Byte) As CcChangeEnum

        'Converts ADC values to CC values
        Dim i As Integer
        Dim result As Byte = 0
        If (PedalFlags(PedalNum) And (PedalFlag.AssignedA Or PedalFlag.AssignedB)) <> 0 Then

            'Only process A if mode is A
            If bPedalModeisA(PedalNum) Then

                'Channel A
                If (PedalFlags(PedalNum) And PedalFlag.AssignedA) Then

                    If _PedalAdcValNow(PedalNum) <= PedalActiveMin(PedalNum) Then
                        i = _PedalCcMin(PedalNum, 0)
                    ElseIf _PedalAdcValNow(PedalNum) >= PedalActiveMax(PedalNum) Then
                        i = _PedalCcMax(PedalNum, 0)
                    Else
                        ' CInt widens the product so the multiplication and integer division
                        ' happen in Integer before the minimum is added.
                        i = CInt(_PedalCcMax(PedalNum, 0) - _PedalCcMin(PedalNum, 0)) * _PedalAdcValNow(PedalNum) \ 255 + _PedalCcMin(PedalNum, 0)
                    End If

                    'Return new value only if different
                    If _CtrlValueNow(CtrlIndexA) <> i Then
                        _CtrlValueNow(CtrlIndexA) = i
                        result = CcChangeEnum.PedalA
                    End If
                End If
            End If

            'Only process B if mode is B or KeyGroup is set
            If (Not bPedalModeisA(PedalNum)) Or ((PedalFlags(PedalNum) And PedalFlag.AssignedDual) <> 0) Then
                'Channel B
                If (PedalFlags(PedalNum) And PedalFlag.AssignedB) <> 0 Then

                    ' A dual-assigned pedal whose A and B use the same controller copies A's value
                    ' and does not raise PedalB, so the same value is not sent twice.
                    If ((PedalFlags(PedalNum) And PedalFlag.AssignedDual) <> 0) And (CtrlIndexA = CtrlIndexB) Then
                        _CtrlValueNow(CtrlIndexB) = _CtrlValueNow(CtrlIndexA)
                    Else
                        If _PedalAdcValNow(PedalNum) <= PedalActiveMin(PedalNum) Then
                            i = _PedalCcMin(PedalNum, 1)
                        ElseIf _PedalAdcValNow(PedalNum) >= PedalActiveMax(PedalNum) Then
                            i = _PedalCcMax(PedalNum, 1)
                        Else
                            i = CInt(_PedalCcMax(PedalNum, 1) - _PedalCcMin(PedalNum, 1)) * _PedalAdcValNow(PedalNum) \ 255 + _PedalCcMin(PedalNum, 1)
                        End If

                        'Return new value only if different
                        If _CtrlValueNow(CtrlIndexB) <> i Then
                            _CtrlValueNow(CtrlIndexB) = i
                            result = result Or CcChangeEnum.PedalB
                        End If
                    End If
                End If
            End If
        End If
        Return result

    End Function

    Private Sub ChkPedal0_CheckedChanged(sender As Object, e As EventArgs) Handles chkPedal0.CheckedChanged
        ' Handles chkPedal0.CheckedChanged

        Dim chk As CheckBox = sender
        ' Unchecking an onboard pedal disables its scroll bar and sends the reset messages in
        ' DisablePedal.
        scrPedal0.Enabled = chk.Checked
        If Not chk.Checked Then DisablePedal(0)
        ShowOnboardLEDs()
        SetTextFocus()
    End Sub

    Private Sub ChkPedal1_CheckedChanged(sender As Object, e As EventArgs) Handles chkPedal1.CheckedChanged
        ' Handles chkPedal1.CheckedChanged

        Dim chk As CheckBox = sender
        scrPedal1.Enabled = chk.Checked
        labDown1.Enabled = chk.Checked
        labUp1.Enabled = chk.Checked
        ' The BS-2 up/down labels are dimmed to half opacity and grey while the pedal is
        ' unchecked.
        labUp1.RoundedOpacity = CByte(IIf(chk.Checked, 255, 128))
        labDown1.RoundedOpacity = CByte(IIf(chk.Checked, 255, 128))
        labUp1.ForeColor = CType(IIf(chk.Checked, Color.White, Color.Gray), Color)
        labDown1.ForeColor = CType(IIf(chk.Checked, Color.White, Color.Gray), Color)
        labUp1.RoundedBorderColor = CType(IIf(chk.Checked, Color.White, Color.Gray), Color)
        labDown1.RoundedBorderColor = CType(IIf(chk.Checked, Color.White, Color.Gray), Color)
        If Not chk.Checked Then DisablePedal(1)

    End Sub

    Private Sub ChkPedal2_CheckedChanged(sender As Object, e As EventArgs) Handles chkPedal2.CheckedChanged
        ' Handles chkPedal2.CheckedChanged

        Dim chk As CheckBox = sender
        scrPedal2.Enabled = chk.Checked
        labDown2.Enabled = chk.Checked
        labUp2.Enabled = chk.Checked
        labUp2.RoundedOpacity = CByte(IIf(chk.Checked, 255, 128))
        labDown2.RoundedOpacity = CByte(IIf(chk.Checked, 255, 128))
        labUp2.ForeColor = CType(IIf(chk.Checked, Color.White, Color.Gray), Color)
        labDown2.ForeColor = CType(IIf(chk.Checked, Color.White, Color.Gray), Color)
        labUp2.RoundedBorderColor = CType(IIf(chk.Checked, Color.White, Color.Gray), Color)
        labDown2.RoundedBorderColor = CType(IIf(chk.Checked, Color.White, Color.Gray), Color)
        If Not chk.Checked Then DisablePedal(2)

    End Sub

    ''' <summary>
    ''' For each assigned channel whose controller has bit 2 of byte 22 set, sends a control change:
    ''' &amp;HB0 with the channel from byte 17, then byte 18 and byte 21. For example, bytes 2, 7
    ''' and 0 give B2 07 00. Layout slots 1 and 2 hold the A and B controller indexes, and &amp;HFF
    ''' means none.
    ''' </summary>
    Private Sub DisablePedal(ind As Byte)

        'Send "all off"
        If (PedalFlags(ind) And (PedalFlag.AssignedA Or PedalFlag.AssignedB)) = 0 Then Exit Sub

        Dim ctrlind As Byte
        ctrlind = _PedLayoutNow(ind, 1)
        If ctrlind <> &HFF Then
            If ReadByteType(SettingsType.Controller, ctrlind, 22) And &H4 Then
                TextAppend("Disable pedal #" & ind.ToString & " A reset")
                SendMidi3(CByte(&HB0 Or ReadByteType(SettingsType.Controller, ctrlind, 17)), ReadByteType(SettingsType.Controller, ctrlind, 18), ReadByteType(SettingsType.Controller, ctrlind, 21), "")
            End If
        End If
        ctrlind = _PedLayoutNow(ind, 2)
        If ctrlind <> &HFF Then
            ' The B index has its high bit masked off before lookup; the A index is used as
            ' stored.
            ctrlind = ctrlind And &H7F
            If ReadByteType(SettingsType.Controller, ctrlind, 22) And &H4 Then
                TextAppend("Disable pedal #" & ind.ToString & " B reset")
                SendMidi3(CByte(&HB0 Or ReadByteType(SettingsType.Controller, ctrlind, 17)), ReadByteType(SettingsType.Controller, ctrlind, 18), ReadByteType(SettingsType.Controller, ctrlind, 21), "")
            End If
        End If

    End Sub

    ''' <summary>
    ''' Hides the footswitch and LED labels that the current model lacks and numbers the remaining
    ''' switches 1 to N in their Tags, in panel order. Some models keep a switch but hide its LED:
    ''' TB6P switch 11 and TB11P switch 12. Unlisted models show all twelve.
    ''' </summary>
    Private Sub InitFswLayout()

        Select Case _ModelID

            Case modSettingsData.TbModel.TB5
                labFsw01a.Visible = False
                labLed01.Visible = False
                labFsw02a.Tag = "1"
                labFsw03a.Tag = "2"
                labFsw04a.Tag = "3"
                labFsw05a.Visible = False
                labLed05.Visible = False
                labFsw06a.Visible = False
                labLed06.Visible = False
                labFsw07a.Visible = False
                labLed07.Visible = False
                labFsw08a.Tag = "4"
                labFsw09a.Visible = False
                labLed09.Visible = False
                labFsw10a.Tag = "5"
                labFsw11a.Visible = False
                labLed11.Visible = False
                labFsw12a.Visible = False
                labLed12.Visible = False

            Case modSettingsData.TbModel.TB6P
                labFsw01a.Visible = False
                labLed01.Visible = False
                labFsw02a.Tag = "1"
                labFsw03a.Tag = "2"
                labFsw04a.Tag = "3"
                labFsw05a.Visible = False
                labLed05.Visible = False
                labFsw06a.Visible = False
                labLed06.Visible = False
                labFsw07a.Visible = False
                labLed07.Visible = False
                labFsw08a.Tag = "4"
                labFsw09a.Visible = False
                labLed09.Visible = False
                labFsw10a.Tag = "5"
                labFsw11a.Tag = "6"
                labLed11.Visible = False
                labFsw12a.Visible = False
                labLed12.Visible = False

            Case modSettingsData.TbModel.TB8
                labFsw01a.Visible = False
                labLed01.Visible = False
                labFsw02a.Tag = "1"
                labFsw03a.Tag = "2"
                labFsw04a.Tag = "3"
                labFsw05a.Tag = "4"
                labFsw06a.Visible = False
                labLed06.Visible = False
                labFsw07a.Visible = False
                labLed07.Visible = False
                labFsw08a.Tag = "5"
                labFsw09a.Tag = "6"
                labFsw10a.Tag = "7"
                labFsw11a.Tag = "8"
                labFsw12a.Visible = False
                labLed12.Visible = False

            Case modSettingsData.TbModel.TB11P
                labFsw01a.Tag = "1"
                labFsw02a.Tag = "2"
                labFsw03a.Tag = "3"
                labFsw04a.Tag = "4"
                labFsw05a.Tag = "5"
                labFsw06a.Visible = False
                labLed06.Visible = False
                labFsw07a.Tag = "6"
                labFsw08a.Tag = "7"
                labFsw09a.Tag = "8"
                labFsw10a.Tag = "9"
                labFsw11a.Tag = "10"
                labFsw12a.Tag = "11"
                labLed12.Visible = False

            Case Else
                labFsw01a.Tag = "1"
                labFsw02a.Tag = "2"
                labFsw03a.Tag = "3"
                labFsw04a.Tag = "4"
                labFsw05a.Tag = "5"
                labFsw06a.Tag = "6"
                labFsw07a.Tag = "7"
                labFsw08a.Tag = "8"
                labFsw09a.Tag = "9"
                labFsw10a.Tag = "10"
                labFsw11a.Tag = "11"
                labFsw12a.Tag = "12"

        End Select

        ' Each LED shares its footswitch's Tag, so both resolve to the same switch number.
        labLed01.Tag = labFsw01a.Tag
        labLed02.Tag = labFsw02a.Tag
        labLed03.Tag = labFsw03a.Tag
        labLed04.Tag = labFsw04a.Tag
        labLed05.Tag = labFsw05a.Tag
        labLed06.Tag = labFsw06a.Tag
        labLed07.Tag = labFsw07a.Tag
        labLed08.Tag = labFsw08a.Tag
        labLed09.Tag = labFsw09a.Tag
        labLed10.Tag = labFsw10a.Tag
        labLed11.Tag = labFsw11a.Tag
        labLed12.Tag = labFsw12a.Tag

        labFsw01b.Visible = False
        labFsw02b.Visible = False
        labFsw03b.Visible = False
        labFsw04b.Visible = False
        labFsw05b.Visible = False
        labFsw06b.Visible = False
        labFsw07b.Visible = False
        labFsw08b.Visible = False
        labFsw09b.Visible = False
        labFsw10b.Visible = False
        labFsw11b.Visible = False
        labFsw12b.Visible = False

        ' The hidden "b" labels get the switch Tag with a minus prefix, for example "-3".
        labFsw01b.Tag = "-" & labFsw01a.Tag.ToString
        labFsw02b.Tag = "-" & labFsw02a.Tag.ToString
        labFsw03b.Tag = "-" & labFsw03a.Tag.ToString
        labFsw04b.Tag = "-" & labFsw04a.Tag.ToString
        labFsw05b.Tag = "-" & labFsw05a.Tag.ToString
        labFsw06b.Tag = "-" & labFsw06a.Tag.ToString
        labFsw07b.Tag = "-" & labFsw07a.Tag.ToString
        labFsw08b.Tag = "-" & labFsw08a.Tag.ToString
        labFsw09b.Tag = "-" & labFsw09a.Tag.ToString
        labFsw10b.Tag = "-" & labFsw10a.Tag.ToString
        labFsw11b.Tag = "-" & labFsw11a.Tag.ToString
        labFsw12b.Tag = "-" & labFsw12a.Tag.ToString

    End Sub

    ''' <summary>
    ''' Shows the onboard pedal panel by model and the external panels by nonzero flags. Visible
    ''' panels are packed left, starting from pnlPedal0's position. MIDILeft becomes the right edge
    ''' of the last visible panel plus an 8-pixel margin.
    ''' </summary>
    Private Sub InitPedalLayout()

        pnlPedal0.Visible = HasOnboardPedal(_ModelID)
        pnlPedal1.Visible = PedalFlags(1) <> 0
        pnlPedal2.Visible = PedalFlags(2) <> 0
        If pnlPedal0.Visible Then
            If pnlPedal1.Visible Then
                If pnlPedal2.Visible Then
                    MIDILeft = pnlPedal2.Left + pnlPedal2.Width
                Else
                    MIDILeft = pnlPedal1.Left + pnlPedal1.Width
                End If
            Else
                If pnlPedal2.Visible Then
                    ' Pedal 0 is shown and pedal 1 is hidden, so pedal 2 moves into pedal 1's
                    ' slot.
                    pnlPedal2.Left = pnlPedal1.Left
                    MIDILeft = pnlPedal2.Left + pnlPedal2.Width
                Else
                    MIDILeft = pnlPedal0.Left + pnlPedal0.Width
                End If
            End If
        Else
            If pnlPedal1.Visible Then
                pnlPedal1.Left = pnlPedal0.Left
                If pnlPedal2.Visible Then
                    pnlPedal2.Left = pnlPedal1.Left + pnlPedal1.Width
                    MIDILeft = pnlPedal2.Left + pnlPedal2.Width
                Else
                    MIDILeft = pnlPedal1.Left + pnlPedal1.Width
                End If
            Else
                If pnlPedal2.Visible Then
                    pnlPedal2.Left = pnlPedal0.Left
                    MIDILeft = pnlPedal2.Left + pnlPedal2.Width
                Else
                    MIDILeft = pnlPedal0.Left
                End If
            End If
        End If
        MIDILeft += 8
        ' The minimum width keeps the log at its designer width to the right of the panels.
        ' Minimum and maximum share the current height, so the form can only resize horizontally,
        ' up to the primary screen width.
        Me.MinimumSize = New Size(Width - ClientSize.Width + MIDILeft + rtbMidi.Width, Height)
        Me.MaximumSize = New Size(Screen.PrimaryScreen.Bounds.Width, Height)
        Width = MinimumSize.Width

        'Hide vscrollbars if buttons mode
        If PedalFlags(1) And PedalFlag.IsBS2 Then
            labPedal1A.Text = "BS-2"
            scrPedal1.Visible = False
            labUp1.Visible = True
            labDown1.Visible = True
        End If
        If PedalFlags(2) And PedalFlag.IsBS2 Then
            labPedal2A.Text = "BS-2"
            scrPedal2.Visible = False
            labUp2.Visible = True
            labDown2.Visible = True
        End If
        If (PedalFlags(1) Or PedalFlags(2)) And PedalFlag.IsBS2 Then
            labArrowUp.Visible = True
            labArrowDown.Visible = True
        Else
            labArrowUp.Visible = False
            labArrowDown.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' lab1's Tag selects a switch whose first A action goes to lab1. Below 64, lab2 shows the same
    ''' switch's B action; otherwise lab2 shows the A action of the switch in its own Tag. Nothing
    ''' is shown in lab2 if that Tag is not a byte.
    ''' </summary>
    Private Sub EmuShowAssignment(lab1 As RoundedLabel, lab2 As RoundedLabel)

        Dim ind As Byte
        If Not ObjIsByte(lab1.Tag, ind) Then Exit Sub

        'Show first assignments for A and B
        EmuShowFswAction(lab1, ind, True)
        If ind < 64 Then
            EmuShowFswAction(lab2, ind, False)
        Else
            Dim ind2 As Byte
            If ObjIsByte(lab2.Tag, ind2) Then EmuShowFswAction(lab2, ind2, True)
        End If

    End Sub

End Class
