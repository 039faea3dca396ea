' Loads an add/edit dialog for one message, which is either a standard MIDI message or a
' three-byte MFC command, and fills its controls from shared globals. On load it skins the
' controls, restores the last used tab, seeds channel, value and bank defaults from DataGlobal,
' and fills the relay, bank, patch and pedal lists. When frmMessages_MessageEditSize is nonzero,
' it parses frmMessages_MessageEditData by status byte and selects the matching tab, option button
' and spin values. The parsed values overwrite the defaults, so the other handlers start from the
' stored message. The remaining handlers route OK and Cancel, pass key events to shared spin-box
' fixes, keep the CC number off 32, paint the gradient background and update the SysEx hex box.
Imports System.Drawing.Drawing2D

Partial Public Class frmMessages
    Inherits Form

    ''' <summary>
    ''' Runs once when the form opens. Every default is set before the edit branch, so any control
    ''' the parser does not reach keeps its DataGlobal or list default. Length checks come before
    ''' the data bytes are read. A length that fits no known layout is reported through MsgBoxError,
    ''' and the form stays on its defaults.
    ''' </summary>
    Private Sub frmMessages_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        SetChildForm(Me)
        ' Without Preserve, this gives a fresh 256-element array, indices 0 to 255, and drops any
        ' earlier contents.
        ReDim SysExMsgData(255)
        ' Twelve pitch names, one per semitone upward from C, so indices 0 to 11 each select one
        ' name.
        sKeyNames = New String() {"C", "C#", "D", "D#", "E", "F", "F#", "G", "G#", "A", "A#", "B"}

        ' set the aesthetic colours
        tabMIDI.BackColor = BackColorSkin
        butOk.BackColor = BackColorSkin
        butCancel.BackColor = BackColorSkin
        tabMidiCC.BackColor = BackColorBright
        tabMidiPC.BackColor = BackColorBright
        tabMidiRPN.BackColor = BackColorBright
        tabMidiSysEx.BackColor = BackColorBright
        pnlMidiSysEx.BackColor = BackColorSkin
        butHex.BackColor = BackColorSkin
        butChecksum.BackColor = BackColorSkin
        tabMidiOther.BackColor = BackColorBright

        ' The MFC tab set uses the same pairing as the MIDI set: tab pages get BackColorBright,
        ' while buttons, combos and relay lists get BackColorSkin.
        tabMFC.BackColor = BackColorSkin
        butOk2.BackColor = BackColorSkin
        butCancel2.BackColor = BackColorSkin
        tabMfcPatch.BackColor = BackColorBright
        cmbMfcBank.BackColor = BackColorSkin
        cmbMfcPatch.BackColor = BackColorSkin
        tabMfcEffectStepper.BackColor = BackColorBright
        tabMfcPedal.BackColor = BackColorBright
        cmbPedalNumber.BackColor = BackColorSkin
        tabMfcPage.BackColor = BackColorBright
        lstRelay1.BackColor = BackColorSkin
        lstRelay2.BackColor = BackColorSkin
        lstRelay3.BackColor = BackColorSkin
        lstRelay4.BackColor = BackColorSkin
        tabMfcAxeFX.BackColor = BackColorBright

        labCcInfo.ForeColor = ForeColorDark
        labPcInfo.ForeColor = ForeColorDark
        labRpnInfo.ForeColor = ForeColorDark
        labSysExInfo.ForeColor = ForeColorDark
        labSysExFormat.ForeColor = ForeColorDark
        labKeyDesc.ForeColor = ForeColorDark
        labOtherBend.ForeColor = ForeColorDark
        labPedalInfo.ForeColor = ForeColorDark
        labPauseInfo.ForeColor = ForeColorDark

        ' put the unused key message above the range message
        labOtherBend.Top = labKeyDesc.Top

        ' put the focus on the last used tab; usefull if the user has create a lot of message of the same type
        If frmMessages_MessageLastUsedTab <= 4 Then

            tabMsg.SelectedIndex = 0
            ' Values 0 to 4 index the MIDI sub-tabs directly, in the order the edit branch uses: 0
            ' CC, 1 program change, 2 RPN/NRPN, 3 SysEx, 4 other channel and system messages.
            tabMsgMIDI.SelectedIndex = frmMessages_MessageLastUsedTab

        Else

            tabMsg.SelectedIndex = 1
            ' Values from 5 up map onto the MFC sub-tabs by subtracting 5. For example, a stored 7
            ' selects MFC sub-tab 2, which the edit branch uses for pedals.
            tabMsgMFC.SelectedIndex = frmMessages_MessageLastUsedTab - 5

        End If

        ' set the default MIDI channel for all MIDI channel spin buttons
        SetValidSpinValue(spnCcChannel, DataGlobal(16) + 1)
        ' The channel default at DataGlobal(16) is zero-based, like the low nibble of a status
        ' byte, so a stored 0 shows as channel 1. The CC value default comes from index 19 or
        ' index 20, chosen by frmMessages_MessageEffectOff.
        If frmMessages_MessageEffectOff Then
            SetValidSpinValue(spnCcValue, DataGlobal(19))
        Else
            SetValidSpinValue(spnCcValue, DataGlobal(20))
        End If

        SetValidSpinValue(spnPcChannel, DataGlobal(16) + 1)
        ' A stored 255 leaves the bank MSB checkbox and spin as designed. Any other value ticks
        ' the box and loads the value. The LSB below follows the same rule with index 18.
        If DataGlobal(17) <> Byte.MaxValue Then
            chkPcMSB.Checked = True
            SetValidSpinValue(spnPcMSB, DataGlobal(17))
        End If
        If DataGlobal(18) <> Byte.MaxValue Then
            chkPcLSB.Checked = True
            SetValidSpinValue(spnPcLSB, DataGlobal(18))
        End If

        ' The RPN tab and the Other tab share the same default channel. On the Other tab,
        ' spnOther1 holds the channel, as the edit branch shows.
        SetValidSpinValue(spnRpnChannel, DataGlobal(16) + 1)
        SetValidSpinValue(spnOther1, DataGlobal(16) + 1)

        ' fill the relay name boxes and the default relay send values
        LoadRelayList(lstRelay1)
        LoadRelayList(lstRelay2)
        LoadRelayList(lstRelay3)
        LoadRelayList(lstRelay4)
        ' Relay value 0 is also the data byte the edit branch treats as startup. An edited relay
        ' command calls ShowRelaySettings again with its own data byte, which replaces these
        ' defaults.
        ShowRelaySettings(0, lstRelay1, lstRelay2, lstRelay3, lstRelay4)

        ' list the active banks and set the first entry 
        cmbMfcBank.Items.Clear()

        ' DataBank(0) serves as the count here, so names are added in bank order and a combo index
        ' equals the bank index. The edit branch relies on this when it sets SelectedIndex
        ' straight from a data byte.
        For i = 0 To DataBank(0) - 1
            cmbMfcBank.Items.Add(GetName(SettingsType.Banks, i))
        Next

        cmbMfcBank.SelectedIndex = 0

        ' fill the patch number combos and set the first entry 
        cmbMfcPatch.Items.Clear()

        ' Ten fixed entries make the combo index equal the patch number 0 to 9. This is the range
        ' the edit branch assigns directly to SelectedIndex.
        For ByteValue As Byte = 0 To 9 ' patch 0 - 9
            cmbMfcPatch.Items.Add("Patch " & ByteValue.ToString)
        Next

        cmbMfcPatch.SelectedIndex = 0

        ' list the pedals with names, set to pedal #1 and display its name
        cmbPedalNumber.Items.Clear()
        ' The order matters: the edit branch sets SelectedIndex to a data byte minus 192 or 196.
        ' Index 0 is the onboard pedal and 1 and 2 are the external pedals, so byte 193 selects
        ' Pedal #1.
        cmbPedalNumber.Items.Add("Onboard Pedal")
        cmbPedalNumber.Items.Add("Pedal #1")
        cmbPedalNumber.Items.Add("Pedal #2")
        cmbPedalNumber.SelectedIndex = 1

        ' load the first SysEx command on the list to get it started
        txtSysEx.Text = "F0 00 F7"
        ' Characters 3 and 4 are the middle 00, so typing replaces that byte first. The Text
        ' assignment above has already raised TextChanged, so DecodeHex and ConvertHexPair ran
        ' before this selection was made.
        txtSysEx.SelectionStart = 3
        txtSysEx.SelectionLength = 2

        'show the checksum button if required by the manufacture ID
        butChecksum.Visible = CBool(DataGlobal(107))

        ' list the names of the active effects and steppers
        labMfcEffectName.Text = GetName(SettingsType.Effects, 0)
        ' Index 0 names are only placeholders. The effect, stepper and pedal cases of the edit
        ' branch replace them with the name for the stored index.
        labMfcStepperName.Text = GetName(SettingsType.Steppers, 0)
        labMfcPedalName.Text = GetName(SettingsType.Controller, 0)

        CalcFreeSpace()

        ' A size of 0 means add mode. Any other size means frmMessages_MessageEditData holds the
        ' message to edit. Both OK buttons are relabelled so the MIDI and MFC tab sets agree.
        If frmMessages_MessageEditSize = 0 Then
            ' adding: default title, MIDI CC tab
            Text = "Add Message"
            butOk.Text = "Add"
            butOk2.Text = "Add"
        Else
            ' editing: change the top tab and the control
            Text = "Edit Message"
            butOk.Text = "Save"
            butOk2.Text = "Save"

            ' identify message type
            Select Case frmMessages_MessageEditData(0) And &HF0
                ' The high nibble picks the message family. Anything below 0x80 is a data byte
                ' rather than a status byte, so no tab is chosen and only the error is shown.
                Case Is < &H80
                    MsgBoxError("Invalid start of message data: " & HexPair(frmMessages_MessageEditData(0)), "", Nothing)
                ' Note off, note on and poly pressure all use the Other tab and the same
                ' three-byte layout: status with channel, then key, then velocity or pressure.
                Case &H80, &H90, &HA0
                    ' 0x8n: Note Off
                    ' 0x9n: Note On
                    ' 0xAn: Polyphonic Pressure (Aftertouch)
                    tabMsg.SelectedIndex = 0
                    tabMsgMIDI.SelectedIndex = 4
                    Select Case (frmMessages_MessageEditData(0) And &HF0)
                        Case &H80
                            optMidiOtherNoteOff.Checked = True
                        Case &H90
                            optMidiOtherNoteOn.Checked = True
                        Case Else
                            optMidiOtherPolyPressure.Checked = True
                    End Select
                    If frmMessages_MessageEditSize >= 3 Then
                        ' Channel is the status low nibble plus one, so status 0x93 gives 3 + 1 =
                        ' 4.
                        SetValidSpinValue(spnOther1, (frmMessages_MessageEditData(0) And &HF) + 1) ' Midi Channel
                        SetValidSpinValue(spnOther2, frmMessages_MessageEditData(1)) ' key
                        SetValidSpinValue(spnOther3, frmMessages_MessageEditData(2)) ' Velocity
                    Else
                        MsgBoxError("Invalid MIDI message length: " & frmMessages_MessageEditSize.ToString, "", Nothing)
                    End If
                ' Control change is split by the controller number in byte 1. Bank select, data
                ' entry, NRPN and RPN sequences all start with a CC status, but each needs a
                ' different tab and set of fields.
                Case &HB0
                    ' 0xBn: Control (State) Change
                    If frmMessages_MessageEditSize >= 3 Then
                        Select Case frmMessages_MessageEditData(1) ' cc #
                            ' Bank select MSB opens the program change tab. A 5-byte message is
                            ' the MSB CC followed by a program change. An 8-byte message is the
                            ' MSB CC, a second CC at bytes 3 to 5, then a program change. Any
                            ' other length of 5 or more sets only the channel and MSB.
                            Case 0 ' bank select 0
                                tabMsg.SelectedIndex = 0
                                tabMsgMIDI.SelectedIndex = 1
                                If frmMessages_MessageEditSize >= 5 Then
                                    SetValidSpinValue(spnPcChannel, (frmMessages_MessageEditData(0) And &HF) + 1) ' Midi Channel
                                    If frmMessages_MessageEditData(1) = 0 Then ' bank select
                                        chkPcMSB.Checked = True
                                        SetValidSpinValue(spnPcMSB, frmMessages_MessageEditData(2)) ' bank number
                                        If frmMessages_MessageEditSize = 5 Then
                                            ' no LSB
                                            chkPcLSB.Checked = False
                                            ' The program number is read only when byte 3 is a
                                            ' program change status. For example, B0 00 02 C0 05
                                            ' gives MSB 2 and program 5.
                                            If (frmMessages_MessageEditData(3) And &HF0) = &HC0 Then
                                                SetValidSpinValue(spnPcNumber, frmMessages_MessageEditData(4)) ' Program Change 
                                            End If
                                        ElseIf frmMessages_MessageEditSize = 8 Then
                                            ' may have LSB and Program Change
                                            chkPcLSB.Checked = False
                                            ' The LSB is ticked only when the second CC is
                                            ' controller 32. For example, B0 00 01 B0 20 03 C0 07
                                            ' gives MSB 1, LSB 3 and program 7.
                                            If frmMessages_MessageEditData(4) = 32 Then ' bank select 32
                                                chkPcLSB.Checked = True
                                                SetValidSpinValue(spnPcLSB, frmMessages_MessageEditData(5)) ' bank number
                                            End If
                                            If (frmMessages_MessageEditData(6) And &HF0) = &HC0 Then
                                                SetValidSpinValue(spnPcNumber, frmMessages_MessageEditData(7)) ' Program Change 
                                            End If
                                        End If
                                    End If
                                End If
                            ' A message that starts with bank select LSB carries no MSB, so both
                            ' boxes are cleared first. In the 5-byte form, B1 20 04 C1 09 gives
                            ' channel 2, LSB 4 and program 9.
                            Case 32 ' bank select 32
                                tabMsg.SelectedIndex = 0
                                tabMsgMIDI.SelectedIndex = 1
                                chkPcMSB.Checked = False
                                chkPcLSB.Checked = False
                                If frmMessages_MessageEditSize = 5 Then
                                    chkPcLSB.Checked = True
                                    SetValidSpinValue(spnPcChannel, (frmMessages_MessageEditData(0) And &HF) + 1) ' Midi Channel
                                    SetValidSpinValue(spnPcLSB, frmMessages_MessageEditData(2)) ' Bank number
                                End If
                                If frmMessages_MessageEditSize >= 5 AndAlso (frmMessages_MessageEditData(3) And &HF0) = &HC0 Then
                                    SetValidSpinValue(spnPcNumber, frmMessages_MessageEditData(4)) ' Program Change 
                                End If
                            ' Data entry of 6 bytes or more is shown on the RPN tab as an
                            ' adjustment, with byte 2 as the data MSB. If the next CC, whose
                            ' controller number is byte 4, is 38, its value fills the data LSB. A
                            ' following controller 101, or a length of 12 or more after an LSB,
                            ' ticks the null-RPN box.
                            Case 6 ' data entry, we have a different messaging system for this as an increment/decrement function is also available
                                tabMsg.SelectedIndex = 0
                                ' Sizes 4 and 5 match neither branch. Only the top tab changes,
                                ' and the MIDI sub-tab keeps whatever the load handler chose.
                                If frmMessages_MessageEditSize >= 6 Then
                                    tabMsgMIDI.SelectedIndex = 2
                                    optAdjustment.Checked = True
                                    SetValidSpinValue(spnRpnChannel, (frmMessages_MessageEditData(0) And &HF) + 1) ' Midi Channel
                                    SetValidSpinValue(spnRpnMsbData, frmMessages_MessageEditData(2)) ' first byte or increment/decrement
                                    chkRpnLsbData.Checked = False
                                    If frmMessages_MessageEditSize >= 6 Then
                                        If frmMessages_MessageEditData(4) = 38 Then
                                            ' RPN NATIVE data with an LSB
                                            chkRpnLsbData.Checked = True
                                            SetValidSpinValue(spnRpnLsbData, frmMessages_MessageEditData(5)) ' second byte 
                                            If frmMessages_MessageEditSize >= 12 Then ' i.e. there is just another RPN, probably nothing set, null it.
                                                chkNullRPN.Checked = True
                                            End If
                                        ElseIf frmMessages_MessageEditData(4) = 101 Then
                                            ' RPN NATIVE data with next RPN
                                            chkNullRPN.Checked = True ' i.e. there is just another RPN, probably nothing set, null it.
                                        End If
                                    End If

                                ElseIf frmMessages_MessageEditSize = 3 Then
                                    ' CC format without bank
                                    tabMsgMIDI.SelectedIndex = 0
                                    ' A bare 3-byte CC 6 is shown on the CC tab, but the RPN
                                    ' adjustment fields get the same channel and value. Switching
                                    ' to the RPN tab then shows the same data.
                                    SetValidSpinValue(spnCcChannel, (frmMessages_MessageEditData(0) And &HF) + 1) ' Midi Channel
                                    ' cc data is here for compatibility with foot controllers which don't use the +/- facility
                                    SetValidSpinValue(spnCcNumber, frmMessages_MessageEditData(1))
                                    SetValidSpinValue(spnCcValue, frmMessages_MessageEditData(2))

                                    ' RPN NATIVE data
                                    optAdjustment.Checked = True ' adjust RPN
                                    chkNullRPN.Checked = False ' no special response
                                    chkRpnLsbData.Checked = False ' no special response

                                    SetValidSpinValue(spnRpnChannel, (frmMessages_MessageEditData(0) And &HF) + 1)
                                    SetValidSpinValue(spnRpnMsbData, frmMessages_MessageEditData(2)) ' 16 bit
                                End If
                            ' NRPN is read as three 3-byte CCs. Bytes 2, 5 and 8 are the parameter
                            ' MSB, parameter LSB and data MSB. For example, B0 63 01 B0 62 02 B0
                            ' 06 40 gives parameter 1/2 with data 64. Bytes 9 to 11 can form a
                            ' fourth CC that sets the LSB and null options, as in the data entry
                            ' case.
                            Case 99 ' NRPN
                                tabMsg.SelectedIndex = 0
                                tabMsgMIDI.SelectedIndex = 2
                                If frmMessages_MessageEditSize >= 9 Then
                                    optNRPN.Checked = True
                                    SetValidSpinValue(spnRpnChannel, (frmMessages_MessageEditData(0) And &HF) + 1) ' Midi Channel
                                    SetValidSpinValue(spnRpnMsb, frmMessages_MessageEditData(2)) ' nrpn msb
                                    SetValidSpinValue(spnRpnLsb, frmMessages_MessageEditData(5)) ' nrpn lsb
                                    SetValidSpinValue(spnRpnMsbData, frmMessages_MessageEditData(8)) ' first byte or increment/decrement
                                    chkRpnLsbData.Checked = False
                                    chkNullRPN.Checked = False
                                    If frmMessages_MessageEditSize >= 12 Then
                                        If frmMessages_MessageEditData(10) = 38 Then
                                            ' RPN NATIVE data
                                            chkRpnLsbData.Checked = True
                                            SetValidSpinValue(spnRpnLsbData, frmMessages_MessageEditData(11)) ' second byte 
                                            If frmMessages_MessageEditSize >= 18 Then ' there is just another RPN, probably nothing set, null it.
                                                chkNullRPN.Checked = True
                                            End If
                                        ElseIf frmMessages_MessageEditData(10) = 101 Then
                                            ' RPN NATIVE data
                                            chkNullRPN.Checked = True ' there is just another RPN, probably nothing set, null it.
                                        End If
                                    End If
                                End If
                            ' Exactly 6 bytes selects the null option, and only the channel is
                            ' read. With 9 or more bytes, the same byte positions as the NRPN case
                            ' are used. Sizes 7 and 8 only switch tabs.
                            Case 101 ' RPN
                                tabMsg.SelectedIndex = 0
                                tabMsgMIDI.SelectedIndex = 2
                                If frmMessages_MessageEditSize = 6 Then
                                    optNull.Checked = True
                                    SetValidSpinValue(spnRpnChannel, (frmMessages_MessageEditData(0) And &HF) + 1) ' Midi Channel
                                ElseIf frmMessages_MessageEditSize >= 9 Then
                                    optRPN.Checked = True
                                    SetValidSpinValue(spnRpnChannel, (frmMessages_MessageEditData(0) And &HF) + 1) ' Midi Channel
                                    SetValidSpinValue(spnRpnMsb, frmMessages_MessageEditData(2)) ' rpn msb
                                    SetValidSpinValue(spnRpnLsb, frmMessages_MessageEditData(5)) ' rpn lsb
                                    SetValidSpinValue(spnRpnMsbData, frmMessages_MessageEditData(8)) ' first byte or increment/decrement
                                    chkRpnLsbData.Checked = False
                                    chkNullRPN.Checked = False
                                    If frmMessages_MessageEditSize >= 12 Then
                                        If frmMessages_MessageEditData(10) = 38 Then
                                            ' RPN NATIVE data
                                            chkRpnLsbData.Checked = True
                                            SetValidSpinValue(spnRpnLsbData, frmMessages_MessageEditData(11)) ' second byte 
                                            If frmMessages_MessageEditSize >= 18 Then ' there is just another RPN, probably nothing set, null it.
                                                chkNullRPN.Checked = True
                                            End If
                                        ElseIf frmMessages_MessageEditData(10) = 101 Then
                                            ' RPN NATIVE data
                                            chkNullRPN.Checked = True ' there is just another RPN, probably nothing set, null it.
                                        End If
                                    End If
                                End If
                            ' Any other controller is a plain CC with channel, number and value
                            ' taken straight from bytes 0 to 2. For example, B0 07 64 gives
                            ' channel 1, CC 7 and value 100. Setting spnCcNumber also runs its
                            ' ValueChanged handler.
                            Case Else ' plain CC
                                tabMsg.SelectedIndex = 0
                                tabMsgMIDI.SelectedIndex = 0
                                If frmMessages_MessageEditSize >= 3 Then
                                    SetValidSpinValue(spnCcChannel, (frmMessages_MessageEditData(0) And &HF) + 1)
                                    SetValidSpinValue(spnCcNumber, frmMessages_MessageEditData(1))
                                    SetValidSpinValue(spnCcValue, frmMessages_MessageEditData(2))
                                End If
                        End Select
                    Else
                        MsgBoxError("Invalid MIDI CC length: " & frmMessages_MessageEditSize.ToString, "", Nothing)
                    End If
                ' A bare program change carries no bank select, so both bank checkboxes are
                ' cleared before byte 1 is loaded as the program.
                Case &HC0
                    ' 0xCn: Program Change
                    tabMsg.SelectedIndex = 0
                    tabMsgMIDI.SelectedIndex = 1
                    chkPcMSB.Checked = False
                    chkPcLSB.Checked = False
                    If frmMessages_MessageEditSize >= 2 Then
                        SetValidSpinValue(spnPcChannel, (frmMessages_MessageEditData(0) And &HF) + 1) ' Midi Channel
                        SetValidSpinValue(spnPcNumber, frmMessages_MessageEditData(1)) ' Program Change 
                    Else
                        MsgBoxError("Invalid MIDI PC length: " & frmMessages_MessageEditSize.ToString, "", Nothing)
                    End If
                Case &HD0
                    ' 0xDn: Channel Pressure (AfterTouch)
                    tabMsg.SelectedIndex = 0
                    tabMsgMIDI.SelectedIndex = 4
                    optMidiOtherChanPressure.Checked = True
                    If frmMessages_MessageEditSize >= 2 Then
                        SetValidSpinValue(spnOther1, (frmMessages_MessageEditData(0) And &HF) + 1) ' Midi Channel
                        SetValidSpinValue(spnOther2, frmMessages_MessageEditData(1)) ' Pressure
                    Else
                        MsgBoxError("Invalid MIDI Channel Pressure length: " & frmMessages_MessageEditSize.ToString, "", Nothing)
                    End If
                Case &HE0
                    ' 0xEn: Pitch Bend
                    tabMsg.SelectedIndex = 0
                    tabMsgMIDI.SelectedIndex = 4
                    optMidiOtherPitchBend.Checked = True
                    If frmMessages_MessageEditSize >= 3 Then
                        SetValidSpinValue(spnOther1, (frmMessages_MessageEditData(0) And &HF) + 1) ' Midi Channel
                        ' The first data byte is the low seven bits and the second the high
                        ' seven: 0x00 0x40 gives 0 + 64 * 128 = 8192.
                        SetValidSpinValue(spnOther2, frmMessages_MessageEditData(1) + frmMessages_MessageEditData(2) * 128) ' Bend
                    Else
                        MsgBoxError("Invalid MIDI Pitch Bend length: " & frmMessages_MessageEditSize.ToString, "", Nothing)
                    End If
                ' For status 0xF0 and up, the low nibble picks the system message. Low nibble 9
                ' (0xF9) is treated here as the MFC command status.
                Case Else
                    ' 0xFn: System messages
                    Select Case frmMessages_MessageEditData(0) And &HF
                        Case 0
                            ' 0xF0: SysEx
                            tabMsg.SelectedIndex = 0
                            tabMsgMIDI.SelectedIndex = 3
                            ' Each stored byte goes through HexPair, and the results are joined in
                            ' order. Assigning Text raises TextChanged, which runs DecodeHex and
                            ' ConvertHexPair on the rebuilt text.
                            Dim MsgString As String = ""
                            For i = 0 To frmMessages_MessageEditSize - 1
                                MsgString = MsgString & HexPair(frmMessages_MessageEditData(i))
                            Next
                            txtSysEx.Text = MsgString

                        Case 2
                            ' 0xF2: Song Position
                            tabMsg.SelectedIndex = 0
                            tabMsgMIDI.SelectedIndex = 4
                            optMidiOtherSongPosition.Checked = True
                            ' Without a third byte, the position spin keeps its default and only
                            ' the option is set.
                            If frmMessages_MessageEditSize >= 3 Then
                                ' Same seven-bit packing as pitch bend: 0x10 0x01 gives 16 + 128 =
                                ' 144.
                                SetValidSpinValue(spnOther2, frmMessages_MessageEditData(1) + frmMessages_MessageEditData(2) * 128) ' Position
                            End If

                        Case 3
                            ' 0xF3: Song Select
                            tabMsg.SelectedIndex = 0
                            tabMsgMIDI.SelectedIndex = 4
                            optMidiOtherSongSelect.Checked = True
                            If frmMessages_MessageEditSize >= 2 Then
                                SetValidSpinValue(spnOther2, frmMessages_MessageEditData(1)) ' Select
                            End If

                        ' MFC commands are read only when exactly three bytes long: the status, a
                        ' command number in byte 1 and a parameter in byte 2. The top tab switches
                        ' to MFC before the length check, so a bad length still lands on that tab.
                        Case 9
                            ' =================================== display MFC pages and set the appropriate default parameters
                            tabMsg.SelectedIndex = 1
                            If frmMessages_MessageEditSize <> 3 Then
                                MsgBoxError("Invalid MFC command length: " & frmMessages_MessageEditSize.ToString, "", Nothing)
                            Else
                                Select Case frmMessages_MessageEditData(1)
                                    Case 0 ' startup
                                        ' Parameter 0 means startup. Any nonzero parameter selects
                                        ' the relay option and is passed to ShowRelaySettings,
                                        ' which fills the four relay lists.
                                        If frmMessages_MessageEditData(2) = 0 Then
                                            tabMsgMFC.SelectedIndex = 3
                                            optMfcStartup.Checked = True
                                        Else ' relays
                                            tabMsgMFC.SelectedIndex = 3
                                            optRelays.Checked = True
                                            ShowRelaySettings(frmMessages_MessageEditData(2), lstRelay1, lstRelay2, lstRelay3, lstRelay4)
                                        End If

                                    Case 1, 2, 3, 4, 5, 6, 7, 8
                                        ' pause (1-8 * 0.1 sec)
                                        tabMsgMFC.SelectedIndex = 3
                                        optPause.Checked = True
                                        ' The spin value is the product of the command byte (1-8)
                                        ' and the data byte, e.g. 4 and 250 give 1000.
                                        SetValidSpinValue(spnPause, CInt(frmMessages_MessageEditData(1)) * frmMessages_MessageEditData(2))

                                    Case 9
                                        ' pages
                                        tabMsgMFC.SelectedIndex = 3
                                        ' Parameters 0 to 7 are page numbers shown one-based, so 2
                                        ' shows page 3. Parameters 16, 17 and 18 select down, up
                                        ' and previous. Any other value ticks no option.
                                        Select Case frmMessages_MessageEditData(2)
                                            Case 0 To 7
                                                optMfcPage.Checked = True
                                                SetValidSpinValue(spnPage, frmMessages_MessageEditData(2) + 1)
                                            Case 16
                                                optMfcPageDown.Checked = True
                                            Case 17
                                                optMfcPageUp.Checked = True
                                            Case 18
                                                optMfcPagePrev.Checked = True
                                        End Select

                                    Case 10 'banks
                                        tabMsgMFC.SelectedIndex = 0
                                        ' Values 0 to 25 are used directly as combo indices, so
                                        ' they must be below the number of bank names loaded
                                        ' earlier. Values 32 to 35 select down, up, now and
                                        ' previous.
                                        Select Case frmMessages_MessageEditData(2)
                                            Case 0 To 25
                                                optMfcBankIndex.Checked = True
                                                cmbMfcBank.SelectedIndex = frmMessages_MessageEditData(2)
                                            Case 32
                                                optMfcBankDown.Checked = True
                                            Case 33
                                                optMfcBankUp.Checked = True
                                            Case 34
                                                optMfcBankNow.Checked = True
                                            Case 35
                                                optMfcBankPrev.Checked = True
                                        End Select

                                    Case 11
                                        ' ================================================ display MFC patch
                                        tabMsgMFC.SelectedIndex = 0
                                        ' A parameter of 32 or more ticks the send box, and the
                                        ' value mod 32 selects the patch action. For example, 37
                                        ' ticks send and selects patch 5. Results 16 to 19 select
                                        ' down, up, back and reset.
                                        chkMfcPatchSendMsg.Checked = (frmMessages_MessageEditData(2) >= 32)
                                        Select Case frmMessages_MessageEditData(2) Mod 32
                                            Case 0 To 9
                                                optMfcPatchNumber.Checked = True
                                                cmbMfcPatch.SelectedIndex = frmMessages_MessageEditData(2) Mod 32
                                            Case 16
                                                optMfcPatchDown.Checked = True
                                            Case 17
                                                optMfcPatchUp.Checked = True
                                            Case 18
                                                optMfcPatchBack.Checked = True
                                            Case 19
                                                optMfcPatchReset.Checked = True
                                        End Select

                                    Case 12
                                        ' stepper
                                        ' ================================================ display MFC stepper
                                        tabMsgMFC.SelectedIndex = 1
                                        ' The stepper index is the parameter mod 32. With the 0x80
                                        ' send flag removed, the rest splits into quarters: 0 to
                                        ' 31 min, 32 to 63 start, 64 to 95 max. For example, 165
                                        ' gives index 5 and start with send ticked. In the last
                                        ' quarter, the flag picks down or up instead, and send is
                                        ' always ticked.
                                        labMfcStepperName.Text = GetName(SettingsType.Steppers, frmMessages_MessageEditData(2) Mod 32)
                                        Select Case frmMessages_MessageEditData(2) Mod &H80
                                            Case 0 To 31
                                                optMfcStepperMin.Checked = True
                                                chkMfcStepperSendMsg.Checked = (frmMessages_MessageEditData(2) >= &H80)
                                            Case 32 To 63
                                                optMfcStepperStart.Checked = True
                                                chkMfcStepperSendMsg.Checked = (frmMessages_MessageEditData(2) >= &H80)
                                            Case 64 To 95
                                                optMfcStepperMax.Checked = True
                                                chkMfcStepperSendMsg.Checked = (frmMessages_MessageEditData(2) >= &H80)
                                            Case Else
                                                If frmMessages_MessageEditData(2) < &H80 Then
                                                    optMfcStepperDown.Checked = True
                                                Else
                                                    optMfcStepperUp.Checked = True
                                                End If
                                                chkMfcStepperSendMsg.Checked = True
                                        End Select

                                    Case 13, 14
                                        ' ================================================ display MFC effects
                                        tabMsgMFC.SelectedIndex = 1
                                        ' Command 13 means effect off and 14 effect on. The low
                                        ' seven bits are the effect index, and 128 or more ticks
                                        ' send, so 14 with 131 means effect 3 on with send.
                                        labMfcEffectName.Text = GetName(SettingsType.Effects, frmMessages_MessageEditData(2) Mod 128)
                                        optMfcEffectOff.Checked = (frmMessages_MessageEditData(1) = 13)
                                        optMfcEffectOn.Checked = (frmMessages_MessageEditData(1) = 14)
                                        chkMfcEffectSendMsg.Checked = (frmMessages_MessageEditData(2) >= 128)

                                    Case 15
                                        ' ================================================ display MFC pedals
                                        tabMsgMFC.SelectedIndex = 2
                                        ' Values 192 to 194 press pedals 0 to 2, and 196 to 198
                                        ' release them. Any other value is a controller assignment
                                        ' whose index is the value mod 64, so 70 gives controller
                                        ' 6. Values 0 to 63 choose reset, 64 to 127 choose heel,
                                        ' and everything else chooses toe.
                                        Select Case frmMessages_MessageEditData(2)
                                            Case 192 To 194
                                                ' pedal number (press)
                                                cmbPedalNumber.SelectedIndex = frmMessages_MessageEditData(2) - 192
                                                optMfcPedalA.Checked = True
                                            Case 196 To 198
                                                ' pedal number (release)
                                                cmbPedalNumber.SelectedIndex = frmMessages_MessageEditData(2) - 196
                                                optMfcPedalB.Checked = True

                                            Case Else
                                                'MIDI CC Controller
                                                labMfcPedalName.Text = GetName(SettingsType.Controller, frmMessages_MessageEditData(2) Mod 64)
                                                Select Case frmMessages_MessageEditData(2)
                                                    Case 0 To 63
                                                        optMfcPedalResetValue.Checked = True
                                                    Case 64 To 127
                                                        optMfcPedalHeelValue.Checked = True
                                                    Case Else
                                                        optMfcPedalToeValue.Checked = True
                                                End Select
                                        End Select
                                    Case 16
                                        tabMsgMFC.SelectedIndex = 4
                                        ' Parameters 0 to 4 tick one of five options. Each
                                        ' assignment clears the others, so values of 5 or more
                                        ' clear all five. Values of 24 or more also select the
                                        ' tempo option and load the value straight into the tempo
                                        ' spin.
                                        optMfcAxeFxBlock.Checked = (frmMessages_MessageEditData(2) = 0)
                                        optMfcAxeFxTempoGet.Checked = (frmMessages_MessageEditData(2) = 1)
                                        optMfcAxeFxPatch.Checked = (frmMessages_MessageEditData(2) = 2)
                                        optMfcAxeFxScene.Checked = (frmMessages_MessageEditData(2) = 3)
                                        optMfcAxeFxLooper.Checked = (frmMessages_MessageEditData(2) = 4)
                                        If frmMessages_MessageEditData(2) >= 24 Then
                                            optMfcAxeFxTempoSet.Checked = True
                                            SetValidSpinValue(spnAxeFxTempo, frmMessages_MessageEditData(2))
                                        End If

                                End Select
                            End If

                        ' Start, continue and stop are single status bytes, so only the option on
                        ' the Other tab is set.
                        Case 10
                            ' 0xFA: Song start
                            tabMsg.SelectedIndex = 0
                            tabMsgMIDI.SelectedIndex = 4
                            optMidiOtherSongStart.Checked = True

                        Case 11
                            ' 0xFB: Song continue
                            tabMsg.SelectedIndex = 0
                            tabMsgMIDI.SelectedIndex = 4
                            optMidiOtherSongContinue.Checked = True

                        Case 12
                            ' 0xFC: Song stop
                            tabMsg.SelectedIndex = 0
                            tabMsgMIDI.SelectedIndex = 4
                            optMidiOtherSongStop.Checked = True

                        ' The remaining system statuses, such as 0xF1 and 0xFE, have no editor
                        ' here and are only reported.
                        Case Else
                            MsgBoxError("Invalid start of message data: " & HexPair(frmMessages_MessageEditData(0)), "", Nothing)
                    End Select


            End Select

        End If

    End Sub

    ''' <summary>
    ''' Both tab sets' OK buttons share this handler, so the MIDI and MFC sides finish through the
    ''' same OkAndExit call.
    ''' </summary>
    Private Sub butOk_Click(sender As Object, e As EventArgs) Handles butOk.Click, butOk2.Click

        ' OK button clicked
        OkAndExit()

    End Sub

    ''' <summary>
    ''' Clearing frmMessages_MessageDirty before closing means it reads False after either Cancel
    ''' button, whatever was changed on the form.
    ''' </summary>
    Private Sub butCancel_Click(sender As Object, e As EventArgs) Handles butCancel.Click, butCancel2.Click

        frmMessages_MessageDirty = False
        Close()

    End Sub

    ''' <summary>
    ''' Only the spin boxes listed here get the shared key handling. A spin box added to the form
    ''' needs adding to both this Handles clause and the KeyUp one.
    ''' </summary>
    Private Sub spn_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles spnCCchannel.keydown, spnPCchannel.keydown, spnRPNchannel.keydown,
            spnCCnumber.keydown, spnCCvalue.KeyDown, spnOther1.keydown, spnOther2.keydown, spnOther3.keydown,
            spnPcNumber.KeyDown,
            spnRPNmsb.keydown, spnRPNlsb.keydown, spnRPNmsbdata.keydown, spnRPNlsbdata.keydown,
            spnAxeFxTempo.keydown, spnPcMSB.keydown, spnPcLSB.keydown, spnSysExDec.keydown, spnPage.KeyDown

        ' note that events spn_KeyDown and spn_KeyUp have the same code in all forms
        SpinFix_KeyDown(sender, e)

    End Sub

    Private Sub spn_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles spnCCchannel.keyup, spnPCchannel.keyup, spnRPNchannel.keyup,
            spnCCnumber.keyup, spnCCvalue.KeyUp, spnOther1.keyup, spnOther2.keyup, spnOther3.keyup,
            spnPcNumber.KeyUp,
            spnRPNmsb.keyup, spnRPNlsb.keyup, spnRPNmsbdata.keyup, spnRPNlsbdata.keyup,
            spnAxeFxTempo.keyup, spnPcMSB.keyup, spnPcLSB.keyup, spnSysExDec.keyup, spnPage.KeyUp

        SpinFix_KeyUp(sender, e)

    End Sub

    ''' <summary>
    ''' The CC number spin's value after NoCC32 last ran. It is passed back to NoCC32 on the next
    ''' change.
    ''' </summary>
    Dim CcNumberPrev As Integer

    ''' <summary>
    ''' Assigning ctl.Value inside its own ValueChanged handler raises the event again whenever
    ''' NoCC32 returns a different number. The handler therefore re-enters before CcNumberPrev is
    ''' updated.
    ''' </summary>
    Private Sub spnCcNumber_ValueChanged(sender As Object, e As EventArgs) Handles spnCCnumber.ValueChanged

        Dim ctl As NumericUpDown = CType(sender, NumericUpDown)

        ' block CC 32 
        ctl.Value = NoCC32(CInt(ctl.Value), CcNumberPrev)
        CcNumberPrev = CInt(ctl.Value)

        ' The CC 6 label shows only while the number is 6. This is the data entry controller that
        ' the edit branch also maps to the RPN tab.
        labCcNumber6.Visible = (ctl.Value = 6)

    End Sub

    ''' <summary>
    ''' The gradient line runs from the top-left to the top-right of the client area, so colour
    ''' varies only with x, from BackColorSkin to BackColorGradient. Only the clip rectangle is
    ''' filled, but its colours still follow the full width.
    ''' </summary>
    Private Sub Form_Paint(sender As Object, e As PaintEventArgs)

        ' set the background gradient
        Dim g As Graphics = e.Graphics
        Dim p1 As Point = Me.ClientRectangle.Location
        Dim p2 As New Point(Me.ClientRectangle.Right, Me.ClientRectangle.Top)

        ' Using disposes the brush at the end of each paint.
        Using br As New LinearGradientBrush(p1, p2, BackColorSkin, BackColorGradient)
            g.FillRectangle(br, e.ClipRectangle)
        End Using

    End Sub

    ''' <summary>
    ''' The gradient spans the client width, so after a resize the whole form is invalidated and
    ''' repainted at the new width.
    ''' </summary>
    Private Sub Form_ResizeEnd(sender As Object, e As EventArgs)

        ' refresh display
        Invalidate()
    End Sub

    ''' <summary>
    ''' Every text change, including the assignments in the load handler, runs DecodeHex(False) and
    ''' then ConvertHexPair, in that order.
    ''' </summary>
    Private Sub txtSysEx_TextChanged(sender As Object, e As EventArgs) Handles txtSysEx.TextChanged

        DecodeHex(False)
        ConvertHexPair()

    End Sub

    ''' <summary>
    ''' Mouse and key releases can move the caret or selection without changing the text, so only
    ''' ConvertHexPair runs for them.
    ''' </summary>
    Private Sub txtSysEx_MouseUp(sender As Object, e As MouseEventArgs) Handles txtSysEx.MouseUp
        ConvertHexPair()
    End Sub

    Private Sub txtSysEx_KeyUp(sender As Object, e As KeyEventArgs) Handles txtSysEx.KeyUp
        ConvertHexPair()
    End Sub


End Class
