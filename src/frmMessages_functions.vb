' Drives the message-editing dialog: it parses and validates hand-typed system exclusive hex,
' reports how many bytes of message space remain, and shows or hides input controls as message
' options change. DecodeHex fills the shared SysExMsgData buffer and the SysExMsgSize count from
' the text box and sets SysExError. It then hands the result to CheckSysExFormat and to the two
' label painters, ShowFormatError and ShowFreeSpace. Most option and tab handlers end by calling
' CalcFreeSpace, which works out the byte size of the chosen message and passes the remainder to
' ShowFreeSpace, which also sets the shared bSpaceOk flag. The checksum button first runs
' DecodeHex up to the caret, then reads the decoded buffer back.
Partial Public Class frmMessages
    Inherits System.Windows.Forms.Form


#Region "midi and sysex functions *******************************************************"


    ''' <summary>
    ''' Parses the text, either all of it or only the part before the caret when bStopAtCaret is
    ''' True, into SysExMsgData, counting bytes in SysExMsgSize. It then sorts the outcome into
    ''' SysExError and updates the error and space labels.
    ''' </summary>
    Private Sub DecodeHex(ByVal bStopAtCaret As Boolean)
        'From txtSysEx.text, convert hex pairs into byte values and store in SysExMsgData()
        'If bStopAtCaret is specified, stop decoding at character to right of caret

        Dim nStringLen As Integer
        Dim nChar As Integer
        Dim sText As String
        Dim bInLow As Boolean

        sText = txtSysEx.Text
        If bStopAtCaret Then
            ' SelectionStart is the number of characters before the caret, so the loop below reads
            ' exactly those characters.
            nStringLen = txtSysEx.SelectionStart
        Else
            nStringLen = Len(sText)
        End If

        ' Resets every result before parsing, so an earlier run's errors or byte count never carry
        ' into this one.
        bInLow = False
        labSysExCharError.Visible = False
        SysExMsgSize = 0
        SysExError = SysExErrorType.None

        ' Empty text shows the whole allowance as free, then still falls through to the format
        ' check below.
        If nStringLen = 0 Then
            'Empty message

            ShowFreeSpace(frmMessages_MessageEditAvail)
        Else
            'Loop thru text characters
            For nChar = 0 To nStringLen - 1
                'Convert char to hex digit
                Dim nDigit As Integer
                ' InStr returns a 1-based position in sValid, or 0 if the character is absent;
                ' positions 1 to 16 are used as digit values 0 to 15 (nDigit - 1), and higher
                ' positions act as separators.
                nDigit = InStr(sValid, sText.Substring(nChar, 1).ToUpper, vbBinaryCompare)       ' 0 - 19
                ' Branch order matters: unknown characters come first, then separators. A
                ' separator ends any half-built byte, so a lone digit stands as a byte of its own
                ' (digit value 7 followed by a space gives byte 7). Only after those come the
                ' second and first digit of a pair.
                If nDigit = 0 Then
                    'Invalid char
                    SysExError = SysExErrorType.InvalidChar
                    ' Parsing stops at the first bad character; bytes decoded before it stay in
                    ' SysExMsgData and SysExMsgSize.
                    Exit For
                ElseIf nDigit >= 17 Then
                    'Space or line break - ignore
                    bInLow = False
                ElseIf bInLow = True Then
                    'Second char in pair
                    SysExMsgData(SysExMsgSize - 1) = (SysExMsgData(SysExMsgSize - 1) << 4) + nDigit - 1
                    ' The second digit shifts the first into the high nibble: first digit value 15
                    ' and second value 0 give (15 << 4) + 0 = 240. Clearing bInLow means a third
                    ' digit in a row starts a new byte.
                    bInLow = False
                Else
                    'First char in pair
                    If SysExMsgSize < frmMessages_MessageEditAvail Then
                        ' A new byte is reserved only while space remains, so SysExMsgSize never
                        ' exceeds frmMessages_MessageEditAvail; the free-space label is refreshed
                        ' for each byte added.
                        SysExMsgSize += 1
                        ShowFreeSpace(frmMessages_MessageEditAvail - SysExMsgSize)
                    Else
                        'Too big
                        SysExError = SysExErrorType.TooLong
                        ' The byte that would overflow is never stored, and the error branch below
                        ' replaces the free-space text.
                        Exit For
                    End If
                    ' The first digit is stored alone for now, so a byte left unfinished at the
                    ' end of the text keeps just that digit's value.
                    SysExMsgData(SysExMsgSize - 1) = nDigit - 1
                    bInLow = True
                End If
            Next
        End If

        ' Character and length errors take priority, and CheckSysExFormat runs only when parsing
        ' finished without them. Empty text (size 0) therefore ends up flagged as a format error,
        ' because it has fewer than 3 bytes.
        If SysExError = SysExErrorType.InvalidChar Then
            'Invalid char
            ShowFormatError(False)
            labSysExCharError.Visible = True
        ElseIf SysExError = SysExErrorType.TooLong Then
            'Too many chars
            ShowFormatError(False)
            labSysExCharError.Visible = False
            ' A negative count makes ShowFreeSpace show the red warning and clear bSpaceOk.
            ShowFreeSpace(-1)
        ElseIf CheckSysExFormat() = False Then
            'No problems so far - but bad sysex format
            SysExError = SysExErrorType.InvalidFormat
            ShowFormatError(True)
            labSysExCharError.Visible = False
        Else
            'Valid so far
            ShowFormatError(False)
            labSysExCharError.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' Paints labSysExFormat as a bold, white-on-red, boxed warning when bIsError is True, or
    ''' restores the plain muted look otherwise; only styling changes, never the label's text.
    ''' </summary>
    Private Sub ShowFormatError(ByVal bIsError As Boolean)

        If bIsError Then
            labSysExFormat.Font = New Font(labSysExFormat.Font, FontStyle.Bold)
            labSysExFormat.ForeColor = Color.White
            labSysExFormat.BackColor = Color.Red
            labSysExFormat.BorderStyle = BorderStyle.FixedSingle
        Else
            labSysExFormat.Font = New Font(labSysExFormat.Font, FontStyle.Regular)
            labSysExFormat.ForeColor = Color.FromArgb(&H94, &H84, &H74)
            labSysExFormat.BackColor = Color.Transparent
            labSysExFormat.BorderStyle = BorderStyle.None
        End If
    End Sub

    ''' <summary>
    ''' Shows the remaining byte count, or the red "Insufficient space!" warning for any negative
    ''' value; zero still counts as fitting. The outcome is also kept in bSpaceOk.
    ''' </summary>
    Private Sub ShowFreeSpace(ByVal bytes As Integer)
        'Display remaining free space

        If bytes >= 0 Then
            labMsgSpace.Font = New Font(labMsgSpace.Font, FontStyle.Regular)
            labMsgSpace.ForeColor = Color.Black
            labMsgSpace.BackColor = Color.Transparent
            labMsgSpace.BorderStyle = BorderStyle.None
            labMsgSpace.TextAlign = ContentAlignment.TopRight
            labMsgSpace.Text = Plural(bytes, "byte", "s") & " free"
            bSpaceOk = True
        Else
            labMsgSpace.Font = New Font(labMsgSpace.Font, FontStyle.Bold)
            labMsgSpace.ForeColor = Color.White
            labMsgSpace.BackColor = Color.Red
            labMsgSpace.BorderStyle = BorderStyle.FixedSingle
            labMsgSpace.TextAlign = ContentAlignment.MiddleCenter
            labMsgSpace.Text = "Insufficient space!"
            bSpaceOk = False
        End If
    End Sub

    ''' <summary>
    ''' Shows the decimal value of a two-character selection in labConvert. It hides the label for
    ''' anything else: no selection, a trimmed length other than two, or a character that is not a
    ''' digit.
    ''' </summary>
    Private Sub ConvertHexPair()
        'Convert selected text (if any) from hex ("C0") to decimal ("= decimal 192")

        Dim sText As String
        Dim nValue As Integer
        Dim nDigit As Integer

        If txtSysEx.SelectionLength > 0 Then
            'Text selected
            sText = Trim(txtSysEx.SelectedText).ToUpper
            If Len(sText) = 2 Then
                'Two chars
                nDigit = InStr(sValid, sText.Substring(0, 1), vbBinaryCompare)  ' 0 - 19
                ' A position above 16 is a separator, not a digit, so it is rejected just like an
                ' unknown character.
                If nDigit = 0 Or nDigit > 16 Then
                    labConvert.Visible = False
                Else
                    ' Worked example: first digit value 12 and second value 0 give 12 * 16 + 0 =
                    ' 192.
                    nValue = (nDigit - 1) * 16
                    nDigit = InStr(sValid, sText.Substring(1, 1), vbBinaryCompare)  ' 0 - 19
                    If nDigit = 0 Or nDigit > 16 Then
                        labConvert.Visible = False
                    Else
                        nValue += (nDigit - 1)
                        labConvert.Text = sText & " hex = decimal " & nValue.ToString
                        labConvert.Visible = True
                    End If
                End If
            Else
                labConvert.Visible = False
            End If
        Else
            labConvert.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' Returns True only for a message of at least 3 bytes that begins with F0, ends with F7 and
    ''' has every byte in between below 80 hex; the loop exits at the first violation. F0 F7 alone
    ''' fails the length test.
    ''' </summary>
    Private Function CheckSysExFormat() As Boolean
        'Test for valid sysex message. Return boolean value.
        Dim bOk As Boolean
        Dim nChar As Integer

        bOk = True

        'Do some paramount sanity checking
        If SysExMsgSize < 3 Then
            bOk = False
        Else
            For nChar = 0 To SysExMsgSize - 1
                If nChar = 0 Then
                    'first byte must be F0
                    If SysExMsgData(nChar) <> &HF0 Then
                        bOk = False
                        Exit For
                    End If
                ElseIf nChar = SysExMsgSize - 1 Then
                    'last byte must be F7
                    If SysExMsgData(nChar) <> &HF7 Then
                        bOk = False
                        Exit For
                    End If
                ElseIf SysExMsgData(nChar) >= &H80 Then
                    'no other byte may be &H80+
                    bOk = False
                    Exit For
                End If
            Next
        End If

        Return bOk
    End Function

    ''' <summary>
    ''' Inserts the spinner's value as a hex pair at the caret, replacing any selection. The leading
    ''' space keeps it apart from the text before it, and focus returns to the text box so typing
    ''' can continue.
    ''' </summary>
    Private Sub butHex_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butHex.Click
        'Insert a hex pair based on spnSysExDec.value

        txtSysEx.SelectedText = " " & HexPair(CByte(spnSysExDec.Value))
        txtSysEx.Focus()

    End Sub

    ''' <summary>
    ''' Inserts a checksum at the caret. It decodes only up to the caret, walks back to the nearest
    ''' F0, XORs every byte from that F0 through the last decoded byte, and keeps the low 7 bits.
    ''' </summary>
    Private Sub butChecksum_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butChecksum.Click
        'Calculate point-to-point checksum of bytes

        Dim bCheck As UInteger
        Dim nByte As Integer
        Dim nPos As Integer

        bCheck = 0
        ' labSysExCharError is visible only after DecodeHex met an invalid character, so the
        ' checksum is refused while the text cannot be parsed.
        If labSysExCharError.Visible = True Then
            MsgBoxError("Please fix errors before inserting Axe-FX checksum.", "", Nothing)
        Else
            'Decode up to caret position
            DecodeHex(True)

            'Accumulate
            'Start by searching prior bytes for most recent F0 value
            For nByte = SysExMsgSize - 1 To 0 Step -1
                ' An F7 nearer the caret than any F0 means the caret is not inside an open
                ' message. The full text is decoded again so the shared buffer and labels reflect
                ' all of it, not just the part before the caret.
                If SysExMsgData(nByte) = &HF7 Then
                    DecodeHex(False)
                    MsgBoxError("The checksum is calculated from the previous F0 value (start of system exclusive) to the current text position.  However, found F7 (end of system exclusive) before current text position.", "", Nothing)
                    Exit For
                ElseIf SysExMsgData(nByte) = &HF0 Then
                    'Calc checksum over remaining SysExMsgSize
                    For nPos = nByte To SysExMsgSize - 1
                        ' Worked example: bytes F0 00 01 XOR to F1, and the mask below turns that
                        ' into 71.
                        bCheck = bCheck Xor SysExMsgData(nPos)
                    Next
                    'Insert checksum
                    txtSysEx.SelectedText = " " & HexPair(CByte(bCheck And &H7F))
                    Exit For
                End If
            Next
            ' When the backward loop finishes without Exit For, nByte ends at -1. This also holds
            ' when nothing was decoded, since the loop then never runs.
            If nByte < 0 Then
                'Did not find prior F0
                DecodeHex(False)
                MsgBoxError("The checksum is calculated from the previous F0 value to the current text position.  Could not find a prior F0 value.", "", Nothing)
            End If
        End If

    End Sub
#End Region

#Region "MIDI Message functions ********************************************************"

    Private Sub optNRPN_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optNRPN.CheckedChanged
        'Show NRPN options if enabled

        Const OptionName As String = "NRPN"

        ' CheckedChanged also fires on the radio being unchecked, so the controls change only when
        ' this option becomes the checked one; the option taking over sets its own layout.
        If optNRPN.Checked = True Then
            'Enabling
            labRpnMsb.Text = OptionName & " MSB"
            labRpnMsb.Visible = True
            labRpnLsb.Text = OptionName & " LSB"
            labRpnLsb.Visible = True
            spnRpnMsb.Visible = True
            spnRpnLsb.Visible = True
            labRpnMsbData.Visible = True
            spnRpnMsbData.Visible = True
            chkRpnLsbData.Visible = True
            spnRpnLsbData.Visible = True
            ' Changing the message type changes its byte size, so the free-space label is
            ' recalculated.
            CalcFreeSpace()
        End If
    End Sub

    Private Sub optRPN_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optRPN.CheckedChanged
        'Show RPN options if enabled

        Const OptionName As String = "RPN"

        If optRPN.Checked = True Then
            'Enabling
            labRpnMsb.Text = OptionName & " MSB"
            labRpnMsb.Visible = True
            labRpnLsb.Text = OptionName & " LSB"
            labRpnLsb.Visible = True
            spnRpnMsb.Visible = True
            spnRpnLsb.Visible = True
            labRpnMsbData.Visible = True
            spnRpnMsbData.Visible = True
            chkRpnLsbData.Visible = True
            spnRpnLsbData.Visible = True
            CalcFreeSpace()
        End If
    End Sub

    ''' <summary>
    ''' Adjustment hides the parameter-number spinners but keeps the data-value controls, matching
    ''' the smaller base count CalcFreeSpace uses for it.
    ''' </summary>
    Private Sub optAdjustment_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optAdjustment.CheckedChanged
        'Show Adjustment options if enabled

        If optAdjustment.Checked = True Then
            'Enabling
            labRpnMsb.Visible = False
            labRpnLsb.Visible = False
            spnRpnMsb.Visible = False
            spnRpnLsb.Visible = False
            labRpnMsbData.Visible = True
            spnRpnMsbData.Visible = True
            chkRpnLsbData.Visible = True
            spnRpnLsbData.Visible = True
            CalcFreeSpace()
        End If
    End Sub

    Private Sub optNull_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optNull.CheckedChanged
        'Hide RPN/NRPN options if enabled

        Dim opt As RadioButton

        opt = CType(sender, System.Windows.Forms.RadioButton)

        ' Runs on both check and uncheck, so the null-call option is disabled while Null is chosen
        ' and enabled again as soon as another option takes over.
        chkNullRPN.Enabled = Not opt.Checked

        If opt.Checked = True Then
            'Enabling
            labRpnMsb.Visible = False
            labRpnLsb.Visible = False
            spnRpnMsb.Visible = False
            spnRpnLsb.Visible = False
            labRpnMsbData.Visible = False
            spnRpnMsbData.Visible = False
            chkRpnLsbData.Visible = False
            spnRpnLsbData.Visible = False
            CalcFreeSpace()
        End If
    End Sub

    ''' <summary>
    ''' The LSB data spinner is editable only while its box is ticked; the tick adds 3 bytes in
    ''' CalcFreeSpace.
    ''' </summary>
    Private Sub chkLsbData_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkRpnLsbData.CheckedChanged
        'Toggle value specifier for LSB

        spnRpnLsbData.Enabled = chkRpnLsbData.Checked
        CalcFreeSpace()
    End Sub

    Private Sub chkNullRPN_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkNullRPN.CheckedChanged
        'Include null RPN/NRPN calls

        'Set free space
        CalcFreeSpace()
    End Sub

    ''' <summary>
    ''' Ticking the bank MSB box, like the LSB box below, adds 3 bytes to the program change size in
    ''' CalcFreeSpace.
    ''' </summary>
    Private Sub chkPcMSB_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkPcMSB.CheckedChanged
        'Toggle value specifier for MSB

        spnPcMSB.Enabled = chkPcMSB.Checked
        CalcFreeSpace()
    End Sub

    Private Sub chkPcLSB_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkPcLSB.CheckedChanged
        'Toggle value specifier for LSB

        spnPcLSB.Enabled = chkPcLSB.Checked
        CalcFreeSpace()
    End Sub

    ''' <summary>
    ''' Shared by ten radio buttons. It first makes every field visible and hides the two
    ''' descriptive labels, then hides or relabels fields for whichever option is now checked, so
    ''' each layout starts from the same state.
    ''' </summary>
    Private Sub optMidiOtherNoteOff_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optMidiOtherNoteOn.CheckedChanged, optMidiOtherNoteOff.CheckedChanged, optMidiOtherPitchBend.CheckedChanged, optMidiOtherChanPressure.CheckedChanged, optMidiOtherPolyPressure.CheckedChanged, optMidiOtherSongContinue.CheckedChanged, optMidiOtherSongSelect.CheckedChanged, optMidiOtherSongStart.CheckedChanged, optMidiOtherSongPosition.CheckedChanged, optMidiOtherSongStop.CheckedChanged

        labKeyDesc.Visible = False
        labOtherBend.Visible = False
        labOther1.Visible = True
        spnOther1.Visible = True
        labOther2.Visible = True
        spnOther2.Visible = True
        labOther3.Visible = True
        spnOther3.Visible = True

        If optMidiOtherNoteOff.Checked Or optMidiOtherNoteOn.Checked Then
            'NOTE OFF/ON
            labOther2.Text = "Key"
            ' Key and velocity are 7-bit MIDI data values, hence the maximum of 127.
            spnOther2.Maximum = 127
            labOther3.Text = "Velocity"
            ShowKeyName(CInt(spnOther2.Value))
            labKeyDesc.Visible = True
        ElseIf optMidiOtherPolyPressure.Checked Then
            'KEY PRESSURE
            labOther2.Text = "Key"
            spnOther2.Maximum = 127
            labOther3.Text = "Value"
            ShowKeyName(CInt(spnOther2.Value))
            labKeyDesc.Visible = True
        ElseIf optMidiOtherChanPressure.Checked Then
            'CHANNEL PRESSURE
            labOther2.Text = "Value"
            spnOther2.Maximum = 127
            labOther3.Visible = False
            spnOther3.Visible = False
        ElseIf optMidiOtherPitchBend.Checked Then
            'PITCH BEND
            labOther2.Text = "Value"
            ' Pitch bend carries a 14-bit value split over two 7-bit bytes, so the maximum is 127
            ' * 128 + 127 = 16383.
            spnOther2.Maximum = 16383
            labOtherBend.Visible = True
            labOther3.Visible = False
            spnOther3.Visible = False
        ElseIf optMidiOtherSongSelect.Checked Then
            'SONG SELECT
            labOther1.Visible = False
            spnOther1.Visible = False
            labOther2.Text = "Number"
            spnOther2.Maximum = 127
            labOther3.Visible = False
            spnOther3.Visible = False
        ElseIf optMidiOtherSongPosition.Checked Then
            'SONG POSITION
            labOther1.Visible = False
            spnOther1.Visible = False
            labOther2.Text = "Value"
            spnOther2.Maximum = 16383
            labOther3.Visible = False
            spnOther3.Visible = False
        ElseIf optMidiOtherSongStart.Checked Or optMidiOtherSongContinue.Checked Or optMidiOtherSongStop.Checked Then
            'SONG START/CONTINUE/STOP
            labOther1.Visible = False
            spnOther1.Visible = False
            labOther2.Visible = False
            spnOther2.Visible = False
            labOther3.Visible = False
            spnOther3.Visible = False
        End If
        ' Runs for both the radio being unchecked and the one being checked; the later call sees
        ' the final state.
        CalcFreeSpace()
    End Sub
#End Region

#Region "MFC Bank/Patch functions *********************************************************"

    ''' <summary>
    ''' Any bank option becoming checked disables the send-patch option, which the patch handler
    ''' below re-enables. The bank list is usable only with the indexed-bank option.
    ''' </summary>
    Private Sub optMfcBankIndex_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optMfcBankIndex.CheckedChanged, optMfcBankNow.CheckedChanged, optMfcBankDown.CheckedChanged, optMfcBankUp.CheckedChanged
        'Enable bank list selection or disable patch send option

        Dim opt As RadioButton

        opt = CType(sender, System.Windows.Forms.RadioButton)

        If opt.Checked = True Then
            'Don't allow SEND PATCH CHANGE if BANK option is selected
            chkMfcPatchSendMsg.Enabled = False
        End If

        'Enable/disable bank drop down list
        cmbMfcBank.Enabled = optMfcBankIndex.Checked
    End Sub

    ''' <summary>
    ''' Counterpart to the bank handler: checking any patch option allows the send-patch option
    ''' again, and only the numbered-patch option enables the patch list.
    ''' </summary>
    Private Sub optMfcPatchNumber_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optMfcPatchNumber.CheckedChanged, optMfcPatchBack.CheckedChanged, optMfcPatchDown.CheckedChanged, optMfcPatchUp.CheckedChanged
        'Enable patch list selection

        Dim opt As RadioButton

        opt = CType(sender, System.Windows.Forms.RadioButton)

        If opt.Checked = True Then
            'OK to allow SEND PATCH CHANGE
            chkMfcPatchSendMsg.Enabled = True
        End If

        'Enable/disable patch drop down list
        cmbMfcPatch.Enabled = optMfcPatchNumber.Checked

    End Sub
#End Region

#Region "MIDI Tab functions **************************************************************"
    ''' <summary>
    ''' Changing the tab index raises tabMsgMIDI.SelectedIndexChanged, which recalculates the free
    ''' space.
    ''' </summary>
    Private Sub labCcNumber6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles labCcNumber6.Click
        'Select RPN/NRPN tab

        tabMsgMIDI.SelectedIndex = TabPages.MidiRPN
    End Sub

    ''' <summary>
    ''' Each main tab has its own OK/Cancel pair, so Enter and Escape are pointed at the buttons on
    ''' the tab being shown.
    ''' </summary>
    Private Sub tabMsg_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tabMsg.SelectedIndexChanged
        'Update free space and default buttons

        CalcFreeSpace()
        If tabMsg.SelectedIndex = TabPages.MainMIDI Then
            Me.AcceptButton = butOk
            Me.CancelButton = butCancel
        Else
            Me.AcceptButton = butOk2
            Me.CancelButton = butCancel2
        End If
    End Sub

    Private Sub tabMsgMIDI_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tabMsgMIDI.SelectedIndexChanged
        CalcFreeSpace()
    End Sub

    Private Sub tabMsgMFC_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tabMsgMFC.SelectedIndexChanged
        CalcFreeSpace()
    End Sub

    ''' <summary>
    ''' Byte counts per message: MIDI tab 0 and any non-MIDI main tab take 3. Program change takes 2
    ''' plus 3 per bank byte. RPN/NRPN takes 9, adjustment 3 and null 6, with 3 more for LSB data
    ''' and 6 more for null calls. Other messages take 1 to 3. Any other MIDI tab index uses the
    ''' SysExMsgSize left by the last DecodeHex.
    ''' </summary>
    Private Sub CalcFreeSpace()
        'Display remaining free space for the selected message type

        If tabMsg.SelectedIndex = TabPages.MainMIDI Then
            Dim nBytes As Integer
            Select Case tabMsgMIDI.SelectedIndex
                Case 0
                    ShowFreeSpace(frmMessages_MessageEditAvail - 3)
                Case 1
                    'Program change with optional bank MSB/LSB
                    nBytes = 2
                    If chkPcMSB.Checked Then nBytes += 3
                    If chkPcLSB.Checked Then nBytes += 3
                    ShowFreeSpace(frmMessages_MessageEditAvail - nBytes)
                Case 2
                    'RPN/NRPN
                    If optNRPN.Checked Or optRPN.Checked Then
                        nBytes = 9
                        If chkRpnLsbData.Checked Then nBytes += 3
                        ' Worked example: NRPN with both LSB data and null calls ticked gives 9 +
                        ' 3 + 6 = 18 bytes, so an allowance of 20 leaves 2.
                        If chkNullRPN.Checked Then nBytes += 6
                    ElseIf optAdjustment.Checked Then
                        nBytes = 3
                        If chkRpnLsbData.Checked Then nBytes += 3
                        If chkNullRPN.Checked Then nBytes += 6
                    Else
                        ' The null-call checkbox is not counted in this branch.
                        nBytes = 6
                    End If
                    ShowFreeSpace(frmMessages_MessageEditAvail - nBytes)
                Case 4
                    'Other MIDI messages
                    If optMidiOtherNoteOff.Checked Or optMidiOtherNoteOn.Checked Or optMidiOtherPolyPressure.Checked Then
                        nBytes = 3
                    ElseIf optMidiOtherChanPressure.Checked Then
                        nBytes = 2
                    ElseIf optMidiOtherPitchBend.Checked Then
                        nBytes = 3
                    ElseIf optMidiOtherSongSelect.Checked Then
                        nBytes = 2
                    ElseIf optMidiOtherSongPosition.Checked Then
                        nBytes = 3
                    Else
                        ' Start, continue and stop are single status bytes.
                        nBytes = 1
                    End If
                    ShowFreeSpace(frmMessages_MessageEditAvail - nBytes)
                Case Else
                    ShowFreeSpace(frmMessages_MessageEditAvail - SysExMsgSize)
            End Select
        Else
            ShowFreeSpace(frmMessages_MessageEditAvail - 3)
        End If
    End Sub

#End Region

#Region "Axe-FX Msgs Tab functions *********************************************************"

    ''' <summary>
    ''' Down or Up forces the send-stepper box on and locks it; when a radio is unchecked the box is
    ''' unlocked but left ticked.
    ''' </summary>
    Private Sub OptMfcStepperDownUp_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optMfcStepperDown.CheckedChanged, optMfcStepperUp.CheckedChanged
        'Disable SEND STEPPER CHANGE option for down/up cmd

        Dim opt As RadioButton

        opt = CType(sender, System.Windows.Forms.RadioButton)

        If opt.Checked = True Then
            'Don't allow SEND STEPPER CHANGE if DOWN/UP option is selected
            chkMfcStepperSendMsg.Checked = True
            chkMfcStepperSendMsg.Enabled = False
        Else
            'OK to allow SEND STEPPER CHANGE
            chkMfcStepperSendMsg.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' Sets the shared Picker fields before opening the picker as a modal dialog; an empty
    ''' SelectedName afterwards leaves the label unchanged.
    ''' </summary>
    Private Sub LabMfcStepperName_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles labMfcStepperName.Click
        'Display stepper menu

        Picker.ExcludeName = ""
        Picker.ShowNone = False
        Picker.ShowPicklist = frmPicker_PickList.PickSteppers
        Picker.SelectedName = labMfcStepperName.Text()
        frmPicker.ShowDialog(Me)
        frmPicker = Nothing
        If Picker.SelectedName <> "" Then
            labMfcStepperName.Text = Picker.SelectedName
        End If
    End Sub

    ''' <summary>
    ''' Works like the stepper picker, except that when frmMessages_MessageHideEffect is not 255 the
    ''' name of that effect, wrapped in tab characters, is passed as ExcludeName; a value of 255
    ''' leaves the exclusion empty.
    ''' </summary>
    Private Sub LabMfcEffectName_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles labMfcEffectName.Click
        'Display effect menu

        Picker.ExcludeName = IIf(frmMessages_MessageHideEffect = 255, "", vbTab & GetName(SettingsType.Effects, frmMessages_MessageHideEffect) & vbTab).ToString
        Picker.ShowNone = False
        Picker.ShowPicklist = frmPicker_PickList.PickEffects
        Picker.SelectedName = labMfcEffectName.Text()
        frmPicker.ShowDialog(Me)
        frmPicker = Nothing
        If Picker.SelectedName <> "" Then
            labMfcEffectName.Text = Picker.SelectedName
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Enter calls OkAndExit; every other key is ignored.
    ''' </summary>
    Private Sub frmMessages_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        Select Case e.KeyCode
            Case Keys.Enter
                OkAndExit()
        End Select
    End Sub
End Class
