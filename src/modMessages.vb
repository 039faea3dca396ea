''' <summary>
''' Decodes stored byte sequences of MIDI and MFC (status F9) commands into readable list-box
''' entries, and edits those stored sequences when an item they refer to is removed. ShowMsgList
''' copies one chosen sequence (startup, patch, effect off/on or stepper) into the private
''' MsgBytes/MsgLen buffer. ListMsg then walks that buffer, adds one entry per recognised message
''' and records each message's start offset and byte length in MsgShowing, so each entry can be
''' mapped back to its bytes. IncompleteMsg formats leftover bytes from the same buffer.
''' RemoveMatchingRangeMessage scans every stored sequence for three-byte F9 commands in an action
''' range, deletes those whose normalised data byte matches and optionally renumbers higher ones,
''' using ConvertMsgDataIndex to strip flag bits first. ClearMessageSizes empties all sequences by
''' zeroing their sizes, and EffectOnIsCc inspects an effect's On sequence.
''' </summary>
Module modMessages
    'This module is used for MIDI messages

    'MFC MIDI message header values
    Public Enum MfcMsg As Byte
        ''' <summary>
        ''' System is 0: in ListMsg a data byte of 0 means "send startup messages", and any other
        ''' value sets relays.
        ''' </summary>
        System
        ''' <summary>
        ''' Pause1 is 1. The unnamed values 2 to 7 still fall inside the Pause1 To Pause8 ranges
        ''' used in ListMsg and ConvertMsgDataIndex, and the action value itself is the multiplier
        ''' of the pause length.
        ''' </summary>
        Pause1
        Pause8 = 8
        ''' <summary>
        ''' Numbering continues after the explicit 8, so Page is 9, Bank 10, Patch 11, Stepper 12,
        ''' EffectOff 13, EffectOn 14, Pedal 15 and AxeFx 16; these values are the second byte of an
        ''' F9 command.
        ''' </summary>
        Page
        Bank
        Patch
        Stepper
        EffectOff
        EffectOn
        Pedal
        AxeFx
    End Enum

    ''' <summary>
    ''' These are third-byte values of an MFC AxeFx command: 0 to 4 are requests, while ListMsg
    ''' reads 24 to 250 as a tempo in bpm instead.
    ''' </summary>
    Public Enum MfcMsgAxeFx As Byte
        GetBlocks
        GetTempo
        GetPreset
        GetScene
        GetLooper
    End Enum

    Public Structure MsgClipStruct
        Dim Size As Byte
        Dim ListType As MsgListType
        Dim MsgType As Byte
        Dim ItemIndex As Byte
        Dim MsgIndex As Integer
    End Structure

    Public MsgClip As MsgClipStruct
    Public MsgClipData(254) As Byte

    'for temporary storage of current message
    Private MsgLen As Byte
    ''' <summary>
    ''' This working buffer is shared by ShowMsgList, which fills it, and by ListMsg and
    ''' IncompleteMsg, which read it. Indexes 0-254 match the 255 ceiling of the Byte-typed MsgLen.
    ''' Only the first MsgLen bytes are meaningful, and older bytes past that are never read.
    ''' </summary>
    Private MsgBytes(254) As Byte

    'creates a string containing the hex value of the message byte with a space after
    Public Function HexPair(ByVal val As Byte) As String
        ' Hex gives no leading zero, so "0" is prefixed and the last two characters are kept: 10
        ' becomes "A", then "0A", then "0A "; 255 gives "FF" unchanged.
        Return Microsoft.VisualBasic.Right("0" & Hex(val), 2) & " "
    End Function

    'fills the listbox with a full display of the message
    Public Sub ShowMsgList(ByVal lst As ListBox, SetType As SettingsType,
                           ByVal cat As Byte, ByVal ind As Byte, Optional MsgListIndex As Integer = 0)

        'this will show every byte and decode whole MIDI messages you come to
        Select Case SetType

            ' The global startup sequence is copied into the working buffer and listed, then
            ' whether it is non-empty is passed to SetDataBit.
            Case SettingsType.Globals
                MsgLen = MsgStartupSize
                For b As Integer = 0 To MsgLen - 1
                    MsgBytes(b) = MsgStartupData(b)
                Next
                ' ListMsg must run after the copy because it reads only MsgBytes and MsgLen; the
                ' list type chooses which row of MsgShowing receives the offsets.
                ListMsg(lst, MsgListType.Startup)
                SetDataBit(SettingsType.Globals, 41, 32, MsgStartupSize > 0)

            Case SettingsType.Patches
                ' A cat of 254 selects the single default patch sequence; any other cat shows the
                ' custom patch at ind, so cat itself is not used as an index here.
                If cat = 254 Then
                    MsgLen = MsgPatchDefaultSize
                    For b As Integer = 0 To MsgLen - 1
                        MsgBytes(b) = MsgPatchDefaultData(b)
                    Next
                Else
                    ' MsgPatchCustomSize is indexed by patch alone. When the size is 0 the copy
                    ' loop runs zero times and ListMsg leaves the list empty.
                    MsgLen = MsgPatchCustomSize(ind)
                    For b As Integer = 0 To MsgLen - 1
                        MsgBytes(b) = MsgPatchCustomData(ind, b)
                    Next
                End If
                ListMsg(lst, MsgListType.Patch)

            Case SettingsType.Effects
                ' A cat of 0 shows the effect's Off sequence (first index 0); any other cat shows
                ' its On sequence (first index 1). The list type recorded in MsgShowing follows
                ' the same choice.
                If cat = 0 Then
                    MsgLen = MsgEffectSize(0, ind)
                    For b As Integer = 0 To MsgLen - 1
                        MsgBytes(b) = MsgEffectData(0, ind, b)
                    Next
                    ListMsg(lst, MsgListType.EffectOff)
                Else
                    MsgLen = MsgEffectSize(1, ind)
                    For b As Integer = 0 To MsgLen - 1
                        MsgBytes(b) = MsgEffectData(1, ind, b)
                    Next
                    ListMsg(lst, MsgListType.EffectOn)
                End If

            Case SettingsType.Steppers
                ' As with patches, 254 means the default sequence of stepper ind. Otherwise cat is
                ' the custom slot and is the first index of both MsgStepCustomSize and
                ' MsgStepCustomData.
                If cat = 254 Then
                    MsgLen = MsgStepDefaultSize(ind)
                    For b As Integer = 0 To MsgLen - 1
                        MsgBytes(b) = MsgStepDefaultData(ind, b)
                    Next
                Else
                    MsgLen = MsgStepCustomSize(cat, ind)
                    For b As Integer = 0 To MsgLen - 1
                        MsgBytes(b) = MsgStepCustomData(cat, ind, b)
                    Next
                End If
                ListMsg(lst, MsgListType.Stepper)

        End Select

        ' Setting SelectedIndex on a ListBox whose SelectionMode is None throws, so the selection
        ' is restored only on selectable lists.
        If lst.SelectionMode <> SelectionMode.None Then
            ' This restores the caller's selection. An index one past the end, as after removing
            ' the last entry, selects the new last entry: with 5 entries, index 5 selects 4, while
            ' a larger index such as 7 falls back to 0. An empty list selects nothing.
            If MsgListIndex < lst.Items.Count Then
                lst.SelectedIndex = MsgListIndex
            Else
                If lst.Items.Count > 0 Then
                    If MsgListIndex = lst.Items.Count Then
                        lst.SelectedIndex = lst.Items.Count - 1
                    Else
                        lst.SelectedIndex = 0
                    End If
                End If
            End If
        End If

    End Sub

    'displays the actual text in the listbox
    Private Sub ListMsg(lst As ListBox, mlt As MsgListType)
        ' MsgNum counts the entries added and indexes MsgShowing(mlt, MsgNum, 0/1), which hold
        ' each entry's start byte offset and byte length.
        Dim MsgNum As Byte = 0
        Dim NRPNfound As Boolean
        Dim NRPNmessage As String
        Dim NRPNsize As Byte

        ' The list is cleared first so it mirrors only the current buffer, including when MsgLen
        ' is 0.
        lst.Items.Clear()

        If MsgLen > 0 Then
            Dim bStatFound As Boolean

            'loop around all bytes of msg
            Dim t As Integer = 0
            ' Each branch below leaves t on the last byte of the message it consumed, and the t +=
            ' 1 at the bottom moves to the next status byte; e.g. a Note On at t=0 sets t to 2,
            ' then to 3.
            Do While t <= MsgLen - 1

                'save the lst index in case we need to find it for removal
                MsgShowing(mlt, MsgNum, 0) = t

                'find the MIDI status command
                Select Case MsgBytes(t) And &HF0
                    ' The high nibble chooses the message type and the low nibble plus one is the
                    ' channel shown, so 0x83 is a Note Off on channel 4. The test t <= MsgLen - 3
                    ' means two data bytes still follow the status byte.
                    Case &H80   'note off
                        If t <= MsgLen - 3 Then
                            lst.Items.Add("NOTE OFF  Channel:" & ((MsgBytes(t) And &HF) + 1).ToString _
                                        & "  Note:" & MsgBytes(t + 1).ToString _
                                        & "  Velocity:" & MsgBytes(t + 2).ToString)
                            MsgShowing(mlt, MsgNum, 1) = 3
                            t += 2
                        Else
                            ' When data bytes are short, the leftovers are listed, the entry's
                            ' length covers everything from t to the end, and the scan stops
                            ' because nothing follows; e.g. bytes 80 3C give "Incomplete Note Off
                            ' Data: 3C ".
                            lst.Items.Add(IncompleteMsg(t + 1, MsgLen - 1, "Note Off"))
                            MsgShowing(mlt, MsgNum, 1) = MsgLen - t
                            Exit Do
                        End If
                    Case &H90   'note on
                        If t <= MsgLen - 3 Then
                            lst.Items.Add("NOTE ON  Channel:" & ((MsgBytes(t) And &HF) + 1).ToString _
                                        & "  Note:" & MsgBytes(t + 1).ToString _
                                        & "  Velocity:" & MsgBytes(t + 2).ToString)
                            MsgShowing(mlt, MsgNum, 1) = 3
                            t += 2
                        Else
                            lst.Items.Add(IncompleteMsg(t + 1, MsgLen - 1, "Note On"))
                            MsgShowing(mlt, MsgNum, 1) = MsgLen - t
                            Exit Do

                        End If
                    Case &HA0   'polyphonic after-touch
                        If t <= MsgLen - 3 Then
                            lst.Items.Add("POLY AFTER-TOUCH  Channel:" & ((MsgBytes(t) And &HF) + 1).ToString _
                                        & "  Note:" & MsgBytes(t + 1).ToString _
                                        & "  Value:" & MsgBytes(t + 2).ToString)
                            t += 2
                            MsgShowing(mlt, MsgNum, 1) = 3
                        Else
                            lst.Items.Add(IncompleteMsg(t + 1, MsgLen - 1, "Poly After-Touch"))
                            MsgShowing(mlt, MsgNum, 1) = MsgLen - t
                            Exit Do

                        End If
                    ' CC decoding tries the longest patterns first: (N)RPN sequences, then bank
                    ' select with program change, and only then a single three-byte CC. A plain CC
                    ' entry therefore appears only when no longer combination matched.
                    Case &HB0   'control change
                        'here we check for several MIDI command combos that are related by CC

                        NRPNfound = False
                        NRPNmessage = ""
                        NRPNsize = 0

                        'check for NRPN or RPN
                        If t <= MsgLen - 3 Then
                            ' Controller 99 starts an NRPN laid out as Bn 99 msb, Bn 98 lsb, Bn 6
                            ' dataMSB. For example, B0 63 01 B0 62 02 B0 06 40 lists "NRPN
                            ' Channel:1 MSB:1 LSB:2 DataMSB:64" and consumes 9 bytes.
                            If MsgBytes(t + 1) = 99 Then
                                'could be NRPN, confirm rest

                                'check for second set bytes
                                If t <= MsgLen - 6 Then
                                    ' The comparison rebuilds the CC status byte for the first
                                    ' byte's channel. A group on any other channel stops the
                                    ' match, and the first group is then listed as a plain CC.
                                    If MsgBytes(t + 3) = (MsgBytes(t) And &HF) + &HB0 And MsgBytes(t + 4) = 98 Then
                                        'valid start of second set bytes

                                        'check for third set bytes
                                        If t <= MsgLen - 9 Then
                                            If MsgBytes(t + 6) = (MsgBytes(t) And &HF) + &HB0 And MsgBytes(t + 7) = 6 Then
                                                'valid start of third set bytes
                                                NRPNmessage = "NRPN  Channel:" & ((MsgBytes(t) And &HF) + 1).ToString _
                                                            & "  MSB:" & MsgBytes(t + 2).ToString _
                                                            & "  LSB:" & MsgBytes(t + 5).ToString _
                                                            & "  DataMSB:" & MsgBytes(t + 8).ToString
                                                ' Nine bytes is the base NRPN size; the optional
                                                ' groups below can only raise it, to 12, 15 or 18.
                                                NRPNsize = 9
                                                NRPNfound = True

                                                'this is the only time the optional 4th set of bytes shows up
                                                If t <= MsgLen - 12 Then
                                                    ' A fourth group with controller 38 adds the data
                                                    ' LSB, for 12 bytes. The optional pair Bn 101 127,
                                                    ' Bn 100 127 after it raises the total to 18.
                                                    If MsgBytes(t + 9) = (MsgBytes(t) And &HF) + &HB0 Then
                                                        If MsgBytes(t + 10) = 38 Then
                                                            'valid start of 4th set bytes / wrap it up
                                                            NRPNmessage &= "  DataLSB:" & MsgBytes(t + 11).ToString
                                                            NRPNsize = 12

                                                            'if any optional Null Function messages follow, add those in
                                                            If t <= MsgLen - 18 Then
                                                                If MsgBytes(t + 12) = (MsgBytes(t) And &HF) + &HB0 And MsgBytes(t + 13) = 101 And MsgBytes(t + 14) = 127 Then
                                                                    If MsgBytes(t + 15) = (MsgBytes(t) And &HF) + &HB0 And MsgBytes(t + 16) = 100 And MsgBytes(t + 17) = 127 Then
                                                                        NRPNmessage &= "  & Null"
                                                                        NRPNsize = 18
                                                                    End If
                                                                End If
                                                            End If

                                                        ElseIf MsgBytes(t + 10) = 101 Then
                                                            'this is the Increment ()

                                                            'if any optional Null Function messages follow, add those in
                                                            If t <= MsgLen - 15 Then
                                                                ' In this path the fourth group is itself the start
                                                                ' of the null pair: byte t+10 is 101, followed by
                                                                ' 127 and then Bn 100 127. That gives 9 + 6 = 15
                                                                ' bytes with no data LSB.
                                                                If MsgBytes(t + 11) = 127 And MsgBytes(t + 12) = (MsgBytes(t) And &HF) + &HB0 And MsgBytes(t + 13) = 100 And MsgBytes(t + 14) = 127 Then
                                                                    NRPNmessage &= "  & Null"
                                                                    NRPNsize = 15
                                                                End If
                                                            End If
                                                        End If
                                                    End If
                                                End If
                                            End If
                                        End If
                                    End If
                                End If

                            ElseIf MsgBytes(t + 1) = 101 Then
                                'could be RPN, confirm rest

                                'check for second set bytes
                                If t <= MsgLen - 6 Then
                                    ' Controller 101 followed by 100 starts an RPN. If the first
                                    ' value byte is 127, the pair is read as a 6-byte RPN null;
                                    ' e.g. B1 65 7F B1 64 7F lists "RPN NULL Channel:2".
                                    If MsgBytes(t + 3) = (MsgBytes(t) And &HF) + &HB0 And MsgBytes(t + 4) = 100 Then
                                        'valid start of second set bytes

                                        If MsgBytes(t + 2) = 127 Then
                                            'this is a null function
                                            NRPNmessage = "RPN NULL  Channel:" & ((MsgBytes(t) And &HF) + 1).ToString
                                            NRPNsize = 6
                                            NRPNfound = True
                                        Else

                                            'check for third set bytes
                                            If t <= MsgLen - 9 Then
                                                ' Past the null case, the RPN follows the same 9,
                                                ' 12, 15 or 18 byte layout as the NRPN branch, with
                                                ' 101/100 in place of 99/98.
                                                If MsgBytes(t + 6) = (MsgBytes(t) And &HF) + &HB0 And MsgBytes(t + 7) = 6 Then
                                                    'valid start of third set bytes
                                                    NRPNmessage = "RPN  Channel:" & ((MsgBytes(t) And &HF) + 1).ToString _
                                                                & "  MSB:" & MsgBytes(t + 2).ToString _
                                                                & "  LSB:" & MsgBytes(t + 5).ToString _
                                                                & "  DataMSB:" & MsgBytes(t + 8).ToString
                                                    NRPNsize = 9
                                                    NRPNfound = True

                                                    'this is the only time the optional 4th set of bytes shows up
                                                    If t <= MsgLen - 12 Then
                                                        If MsgBytes(t + 9) = (MsgBytes(t) And &HF) + &HB0 Then
                                                            If MsgBytes(t + 10) = 38 Then
                                                                'valid start of 4th set bytes / wrap it up
                                                                NRPNmessage &= "  DataLSB:" & MsgBytes(t + 11).ToString
                                                                NRPNsize = 12

                                                                'if any optional Null Function messages follow, add those in
                                                                If t <= MsgLen - 18 Then
                                                                    If MsgBytes(t + 12) = (MsgBytes(t) And &HF) + &HB0 And MsgBytes(t + 13) = 101 And MsgBytes(t + 14) = 127 Then
                                                                        If (MsgBytes(t + 15) And &HF0) = &HB0 And MsgBytes(t + 16) = 100 And MsgBytes(t + 17) = 127 Then
                                                                            NRPNmessage &= "  & Null"
                                                                            NRPNsize = 18
                                                                        End If
                                                                    End If
                                                                End If

                                                            ElseIf MsgBytes(t + 10) = 101 Then
                                                                'this is the Increment ()

                                                                'if any optional Null Function messages follow, add those in
                                                                If t <= MsgLen - 15 Then
                                                                    If MsgBytes(t + 11) = 127 And MsgBytes(t + 12) = (MsgBytes(t) And &HF) + &HB0 And MsgBytes(t + 13) = 100 And MsgBytes(t + 14) = 127 Then
                                                                        NRPNmessage &= "  & Null"
                                                                        NRPNsize = 15
                                                                    End If
                                                                End If
                                                            End If
                                                        End If
                                                    End If
                                                End If
                                            End If
                                        End If
                                    End If
                                End If
                            Else
                                'may be (N)RPN Increment/Decrement, check for valid start at 2nd SET bytes

                                'check for second set bytes
                                If t <= MsgLen - 6 Then
                                    ' Without a parameter-select controller, a data-entry pair Bn
                                    ' 6 msb, Bn 38 lsb is listed as a 6-byte (N)RPN adjustment;
                                    ' e.g. B0 06 10 B0 26 00 shows DataMSB:16 DataLSB:0.
                                    If MsgBytes(t + 1) = 6 Then
                                        If MsgBytes(t + 3) = (MsgBytes(t) And &HF) + &HB0 Then
                                            If MsgBytes(t + 4) = 38 Then
                                                'valid start of second set bytes
                                                NRPNmessage = "(N)RPN ADJUSTMENT  Channel:" & ((MsgBytes(t) And &HF) + 1).ToString _
                                                                & "  DataMSB:" & MsgBytes(t + 2).ToString _
                                                                & "  DataLSB:" & MsgBytes(t + 5).ToString
                                                NRPNsize = 6
                                                NRPNfound = True

                                                'this is the only time the optional 3rd set of bytes shows up
                                                If t <= MsgLen - 12 Then
                                                    ' A null pair (Bn 101 127, Bn 100 127) directly
                                                    ' after the adjustment is folded in for 12 bytes. It
                                                    ' is tested only when 12 bytes remain from t.
                                                    If MsgBytes(t + 6) = (MsgBytes(t) And &HF) + &HB0 And MsgBytes(t + 7) = 101 And MsgBytes(t + 8) = 127 Then
                                                        If MsgBytes(t + 9) = (MsgBytes(t) And &HF) + &HB0 And MsgBytes(t + 10) = 100 And MsgBytes(t + 11) = 127 Then
                                                            NRPNmessage &= "  & Null"
                                                            NRPNsize = 12
                                                        End If
                                                    End If
                                                End If
                                            ElseIf MsgBytes(t + 4) = 101 Then
                                                'this is the decrement ()
                                                If t <= MsgLen - 9 Then
                                                    ' The other form is a data MSB followed directly by
                                                    ' the null pair, checked when 9 bytes remain; it
                                                    ' yields a 9-byte entry with no data LSB.
                                                    If MsgBytes(t + 5) = 127 And MsgBytes(t + 6) = (MsgBytes(t) And &HF) + &HB0 And MsgBytes(t + 7) = 100 And MsgBytes(t + 8) = 127 Then
                                                        NRPNmessage = "(N)RPN ADJUSTMENT  Channel:" & ((MsgBytes(t) And &HF) + 1).ToString _
                                                                        & "  DataMSB:" & MsgBytes(t + 2).ToString _
                                                                        & "  & Null"
                                                        NRPNsize = 9
                                                        NRPNfound = True
                                                    End If
                                                End If
                                            End If
                                        End If
                                    End If
                                End If
                            End If

                            ' t jumps to the last byte of the matched group, so with the loop's
                            ' own increment a 9-byte NRPN at t=0 resumes at 9.
                            If NRPNfound Then
                                lst.Items.Add(NRPNmessage)
                                t += NRPNsize - 1
                                MsgShowing(mlt, MsgNum, 1) = NRPNsize
                            End If

                            'now if not already found, check for Bank/PC combos
                            If t <= MsgLen - 8 And NRPNfound = False Then
                                'BIG: MSB=00, LSB=XX, PC (Cxh,XXh)
                                If MsgBytes(t + 1) = 0 And MsgBytes(t + 4) = 32 _
                                      And (MsgBytes(t + 6) And &HF0) = &HC0 Then
                                    ' This entry covers bank select MSB (controller 0), LSB
                                    ' (controller 32) and a program change, 8 bytes in all. For
                                    ' example, B0 00 01 B0 20 05 C0 0A lists "BANKS & PC Channel:1
                                    ' MSB:1 LSB:5 Program:10". The channel comes from the first
                                    ' byte only.
                                    lst.Items.Add("BANKS & PC  Channel:" & ((MsgBytes(t) And &HF) + 1).ToString _
                                                & "  MSB:" & MsgBytes(t + 2).ToString _
                                                & "  LSB:" & MsgBytes(t + 5).ToString _
                                                & "  Program:" & MsgBytes(t + 7).ToString)
                                    NRPNfound = True
                                    t += 7
                                    MsgShowing(mlt, MsgNum, 1) = 8
                                End If
                            End If

                            'BIG: MSB=00/20, PC (Cxh,XXh)
                            If t <= MsgLen - 5 And NRPNfound = False Then
                                ' A single bank controller (0 or 32) followed by a program change
                                ' makes a 5-byte entry, labelled MSB or LSB by the controller
                                ' number; e.g. B0 20 03 C0 07 shows LSB:3 Program:7.
                                If (MsgBytes(t + 1) = 0 Or MsgBytes(t + 1) = 32) _
                                      And (MsgBytes(t + 3) And &HF0) = &HC0 Then
                                    If MsgBytes(t + 1) = 0 Then
                                        lst.Items.Add("BANK & PC  Channel:" & ((MsgBytes(t) And &HF) + 1).ToString _
                                                    & "  MSB:" & MsgBytes(t + 2).ToString _
                                                    & "  Program:" & MsgBytes(t + 4).ToString)
                                    Else
                                        lst.Items.Add("BANK & PC  Channel:" & ((MsgBytes(t) And &HF) + 1).ToString _
                                                    & "  LSB:" & MsgBytes(t + 2).ToString _
                                                    & "  Program:" & MsgBytes(t + 4).ToString)
                                    End If
                                    NRPNfound = True
                                    t += 4
                                    MsgShowing(mlt, MsgNum, 1) = 5
                                End If
                            End If
                        End If

                        ' This is the fallback. With 3 bytes left it lists a plain CC; with fewer,
                        ' the outer t <= MsgLen - 3 test also failed, so the leftovers are shown
                        ' as incomplete and the scan ends.
                        If NRPNfound = False Then
                            'last, default to a standard CC
                            If t <= MsgLen - 3 Then
                                lst.Items.Add("CONTROL CHANGE  Channel:" & ((MsgBytes(t) And &HF) + 1).ToString _
                                            & "  Number:" & MsgBytes(t + 1).ToString _
                                            & "  Value:" & MsgBytes(t + 2).ToString)
                                t += 2
                                MsgShowing(mlt, MsgNum, 1) = 3
                            Else
                                lst.Items.Add(IncompleteMsg(t + 1, MsgLen - 1, "Control Change"))
                                MsgShowing(mlt, MsgNum, 1) = MsgLen - t
                                Exit Do

                            End If
                        End If

                    Case &HC0   'program change
                        ' Program change and channel after-touch carry one data byte, so only 2
                        ' bytes are needed.
                        If t <= MsgLen - 2 Then
                            lst.Items.Add("PROGRAM CHANGE  Channel:" & ((MsgBytes(t) And &HF) + 1).ToString _
                                        & "  Value:" & MsgBytes(t + 1).ToString)
                            MsgShowing(mlt, MsgNum, 1) = 2
                            t += 1
                        Else
                            lst.Items.Add(IncompleteMsg(t + 1, MsgLen - 1, "Program Change"))
                            MsgShowing(mlt, MsgNum, 1) = MsgLen - t
                            Exit Do

                        End If
                    Case &HD0   'channel after-touch
                        If t <= MsgLen - 2 Then
                            lst.Items.Add("CHANNEL AFTER-TOUCH  Channel:" & ((MsgBytes(t) And &HF) + 1).ToString _
                                        & "  Value:" & MsgBytes(t + 1).ToString)
                            MsgShowing(mlt, MsgNum, 1) = 2
                            t += 1
                        Else
                            lst.Items.Add(IncompleteMsg(t + 1, MsgLen - 1, "Channel After-Touch"))
                            MsgShowing(mlt, MsgNum, 1) = MsgLen - t
                            Exit Do

                        End If
                    Case &HE0   'pitch bend change
                        If t <= MsgLen - 3 Then
                            ' Pitch bend combines LSB and MSB into 14 bits and subtracts 8192 so
                            ' the centre reads 0. For example, 00 40 gives 0 + 64*128 - 8192 = 0,
                            ' 7F 7F gives 8191, and 00 00 gives -8192. The literal 128 is an
                            ' Integer, so the product is computed as Integer and cannot overflow a
                            ' Byte.
                            lst.Items.Add("PITCH BEND CHANGE  Channel:" & ((MsgBytes(t) And &HF) + 1).ToString _
                                        & "  Value:" & (MsgBytes(t + 1) + MsgBytes(t + 2) * 128 - 8192).ToString)
                            MsgShowing(mlt, MsgNum, 1) = 3
                            t += 2
                        Else
                            lst.Items.Add(IncompleteMsg(t + 1, MsgLen - 1, "Pitch Bend Change"))
                            MsgShowing(mlt, MsgNum, 1) = MsgLen - t
                            Exit Do

                        End If

                    ' For F0-FF the whole byte selects the message, because these system messages
                    ' carry no channel.
                    Case &HF0   'system
                        Select Case MsgBytes(t)
                            Case &HF0   'SysEx

                                'at 0xF0 for System Exclusive data
                                bStatFound = False
                                ' The scan stops at the first byte from F0 to FF. An F7 closes the
                                ' SysEx, and the entry counts both ends: F0 43 10 F7 is 4 bytes,
                                ' and t moves to the F7.
                                For st As Integer = t + 1 To MsgLen - 1
                                    'look for 0xF0 - 0xFF
                                    If (MsgBytes(st) And &HF0) = &HF0 Then
                                        'the sequence has found a new status byte other than System Realtime

                                        If MsgBytes(st) = &HF7 Then
                                            'complete sysex
                                            bStatFound = True
                                            lst.Items.Add("SYSTEM EXCLUSIVE  (" & (st - t + 1).ToString & " bytes)")
                                            MsgShowing(mlt, MsgNum, 1) = st - t + 1
                                            t = st

                                        ElseIf MsgBytes(st) <> &HF8 And MsgBytes(st) <> &HFE Then
                                            'invalid SysEx data
                                            lst.Items.Add("Invalid System Exclusive data  (" & Plural(st - t, "byte", "s") & ")")
                                            MsgShowing(mlt, MsgNum, 1) = st - t
                                            t = st - 1
                                        End If

                                        Exit For
                                    End If
                                Next

                                ' If no status byte appears before the end, everything from F0
                                ' onward becomes one incomplete entry and the scan stops.
                                If bStatFound = False Then
                                    lst.Items.Add("Incomplete System Exclusive data  (" & Plural(MsgLen - t, "byte", "s") & ")")
                                    MsgShowing(mlt, MsgNum, 1) = MsgLen - t
                                    Exit Do
                                End If


                            Case &HF1   'MIDI Time Code
                                ' Time code packs the type in the high nibble and the value in the
                                ' low nibble, so data 0x35 gives Type:3 Value:5.
                                If t <= MsgLen - 2 Then
                                    '&HXXXXXXXX units/ms &HXXXXXXXX msb/ls-nibble
                                    lst.Items.Add("MIDI TIME CODE  Type:" & (MsgBytes(t + 1) >> 4).ToString _
                                                & "  Value:" & (MsgBytes(t + 1) And &HF).ToString)
                                    MsgShowing(mlt, MsgNum, 1) = 2
                                    t += 1
                                Else
                                    lst.Items.Add(IncompleteMsg(t + 1, MsgLen - 1, "MIDI Time Code"))
                                    MsgShowing(mlt, MsgNum, 1) = MsgLen - t
                                    Exit Do

                                End If
                            Case &HF2   'Song Position Pointer
                                If t <= MsgLen - 3 Then
                                    ' Song position is LSB + MSB*128; e.g. hex 10 02 gives 16 +
                                    ' 256 = 272.
                                    lst.Items.Add("SONG POSITION POINTER  Value:" & (MsgBytes(t + 1) + MsgBytes(t + 2) * 128).ToString)
                                    MsgShowing(mlt, MsgNum, 1) = 3
                                    t += 2
                                Else
                                    lst.Items.Add(IncompleteMsg(t + 1, MsgLen - 1, "Song Position Pointer"))
                                    MsgShowing(mlt, MsgNum, 1) = MsgLen - t
                                    Exit Do

                                End If
                            Case &HF3   'Song Select
                                If t <= MsgLen - 2 Then
                                    lst.Items.Add("SONG SELECT  Value:" & MsgBytes(t + 1).ToString)
                                    MsgShowing(mlt, MsgNum, 1) = 2
                                    t += 1
                                Else
                                    lst.Items.Add(IncompleteMsg(t + 1, MsgLen - 1, "Song Select"))
                                    MsgShowing(mlt, MsgNum, 1) = MsgLen - t
                                    Exit Do

                                End If
                            ' These single-byte messages leave t unchanged, so the next loop step
                            ' starts at the following byte.
                            Case &HF6   'Tune Request
                                lst.Items.Add("TUNE REQUEST")
                                MsgShowing(mlt, MsgNum, 1) = 1
                            Case &HF8   'Timing Clock
                                lst.Items.Add("TIMING CLOCK")
                                MsgShowing(mlt, MsgNum, 1) = 1
                            Case &HFA   'Start
                                lst.Items.Add("SONG START")
                                MsgShowing(mlt, MsgNum, 1) = 1
                            Case &HFB   'Continue
                                lst.Items.Add("SONG CONTINUE")
                                MsgShowing(mlt, MsgNum, 1) = 1
                            Case &HFC   'Stop
                                lst.Items.Add("SONG STOP")
                                MsgShowing(mlt, MsgNum, 1) = 1
                            Case &HFE   'Active Sensing
                                lst.Items.Add("ACTIVE SENSING")
                                MsgShowing(mlt, MsgNum, 1) = 1
                            Case &HFF   'Reset
                                lst.Items.Add("RESET")
                                MsgShowing(mlt, MsgNum, 1) = 1

                            ' F9 is decoded as an MFC command, with the action in the second byte
                            ' (MfcMsg) and the data in the third. The 3-byte length is recorded up
                            ' front, and only an unknown action overrides it below.
                            Case &HF9   'MFC
                                If t <= MsgLen - 3 Then
                                    MsgShowing(mlt, MsgNum, 1) = 3

                                    'action code is second byte
                                    Select Case MsgBytes(t + 1)

                                        Case MfcMsg.System
                                            ' Data 0 sends startup messages. Otherwise bits 4-7
                                            ' pick relays 1-4 and the matching bits 0-3 give on or
                                            ' off. For 0x31, bits 4 and 5 select relays 1 and 2,
                                            ' bit 0 is set and bit 1 is clear, giving "MFC: Set
                                            ' Relay #1 ON, Relay #2 OFF".
                                            If MsgBytes(t + 2) = 0 Then
                                                'wake up, everything!
                                                lst.Items.Add("MFC: Send Startup Messages")

                                            Else
                                                'multi-up
                                                Dim sSld1 As String = ""

                                                'start at bit 4 to represent Relay #1
                                                For b As Integer = 0 To 3
                                                    'check if this bit is checked
                                                    If ((MsgBytes(t + 2)) >> ((b + 4) And 7) And 1) = 1 Then
                                                        sSld1 &= IIf(sSld1 = "", "", ", ").ToString & "Relay #" & (b + 1).ToString

                                                        'now check if bit is to turn it on
                                                        If ((MsgBytes(t + 2)) >> (b And 7) And 1) = 1 Then
                                                            sSld1 &= " ON"
                                                        Else
                                                            sSld1 &= " OFF"
                                                        End If
                                                    End If
                                                Next b
                                                lst.Items.Add("MFC: Set " & sSld1)

                                            End If

                                        Case MfcMsg.Pause1 To MfcMsg.Pause8
                                            ' The pause length is the action value times the data
                                            ' byte. Both are converted to UInteger first, because
                                            ' a Byte times a Byte is a Byte; e.g. action 8 with
                                            ' data 250 gives 2000.
                                            lst.Items.Add("MFC: Pause " & (CUInt(MsgBytes(t + 1)) * CUInt(MsgBytes(t + 2))).ToString & " milliseconds")

                                        Case MfcMsg.Page
                                            Select Case MsgBytes(t + 2)

                                                Case 0 To 7
                                                    ' Page numbers 0-7 are shown one-based, so 0 reads
                                                    ' "Page 1".
                                                    lst.Items.Add("MFC: Go to Page " & (MsgBytes(t + 2) + 1).ToString)
                                                Case 16
                                                    lst.Items.Add("MFC: Page Down")
                                                Case 17
                                                    lst.Items.Add("MFC: Page Up")
                                                Case 18
                                                    lst.Items.Add("MFC: Previous Page")
                                                Case Else
                                                    lst.Items.Add("MFC: Invalid Page Request")
                                            End Select

                                        Case MfcMsg.Bank
                                            Select Case MsgBytes(t + 2)

                                                Case 0 To 24
                                                    ' Banks 0-24 are shown by name via GetName, 32-35
                                                    ' are relative moves, and any other value is
                                                    ' reported invalid.
                                                    lst.Items.Add("MFC: Set Bank " & GetName(SettingsType.Banks, MsgBytes(t + 2)))
                                                Case 32
                                                    lst.Items.Add("MFC: Bank Down")
                                                Case 33
                                                    lst.Items.Add("MFC: Bank Up")
                                                Case 34
                                                    lst.Items.Add("MFC: Bank Now")
                                                Case 35
                                                    lst.Items.Add("MFC: Previous Bank")
                                                Case Else
                                                    lst.Items.Add("MFC: Invalid Bank Request")
                                            End Select

                                        Case MfcMsg.Patch
                                            'Patches 0-9 are MIDI/Keyboard, 10-15 are unused and will be interpreted as 0-5, 16-63 are Control+group buttons
                                            Dim bSendMsgs As String = IIf(MsgBytes(t + 2) >= 32, " with messages", "").ToString
                                            Select Case MsgBytes(t + 2) Mod 32

                                                Case 0 To 9
                                                    lst.Items.Add("MFC: Set Patch Number " & (MsgBytes(t + 2) Mod 32).ToString & bSendMsgs)
                                                Case 16
                                                    lst.Items.Add("MFC: Patch Down" & bSendMsgs)
                                                Case 17
                                                    lst.Items.Add("MFC: Patch Up" & bSendMsgs)
                                                Case 18
                                                    lst.Items.Add("MFC: Patch Backtrack" & bSendMsgs)
                                                Case 19
                                                    lst.Items.Add("MFC: Patch Reset" & bSendMsgs)
                                                Case Else
                                                    lst.Items.Add("MFC: Invalid Patch Request")
                                            End Select

                                        Case MfcMsg.Stepper
                                            ' The stepper index is the data mod 32, and the group
                                            ' (Minimum, Start, Maximum or step) is the data mod
                                            ' 128; in the step group, bit 7 picks Up. For 226, mod
                                            ' 32 is 2 and mod 128 is 98, so it lists Up, and "with
                                            ' messages" since 226 is at least 96.
                                            Dim bSendMsgs As String = IIf(MsgBytes(t + 2) >= 96, " with messages", "").ToString
                                            Dim sStepName As String = GetName(SettingsType.Steppers, MsgBytes(t + 2) Mod 32)
                                            Select Case MsgBytes(t + 2) Mod 128

                                                Case 0 To 24
                                                    lst.Items.Add("MFC: Set Stepper " & sStepName & " Minimum Value" & bSendMsgs)
                                                Case 32 To 56
                                                    lst.Items.Add("MFC: Set Stepper " & sStepName & " Start Value" & bSendMsgs)
                                                Case 64 To 88
                                                    lst.Items.Add("MFC: Set Stepper " & sStepName & " Maximum Value" & bSendMsgs)
                                                Case 96 To 120
                                                    lst.Items.Add("MFC: Stepper " & sStepName & IIf(MsgBytes(t + 2) < 128, " Down", " Up").ToString & bSendMsgs)
                                                Case Else
                                                    lst.Items.Add("MFC: Invalid Stepper Request")
                                            End Select

                                        Case MfcMsg.EffectOff, MfcMsg.EffectOn
                                            ' Bit 7 of the data adds "with messages", and the low
                                            ' seven bits are the effect index, valid below 100;
                                            ' 133 with EffectOn reads effect 5 ON with messages.
                                            Dim bSendMsgs As String = IIf(MsgBytes(t + 2) >= 128, " with messages", "").ToString
                                            Dim bsDOT As String = IIf(MsgBytes(t + 1) = MfcMsg.EffectOff, " OFF", " ON").ToString
                                            If MsgBytes(t + 2) Mod 128 < 100 Then
                                                lst.Items.Add("MFC: Set Effect " & GetName(SettingsType.Effects, MsgBytes(t + 2) Mod 128) & bsDOT & bSendMsgs)
                                            Else
                                                lst.Items.Add("MFC: Invalid Effect Request")
                                            End If

                                        Case MfcMsg.Pedal
                                            ' Reset, heel-down and toe-down values use the ranges
                                            ' 0-24, 64-88 and 128-152, each reduced to controller
                                            ' 0-24 before GetName. Values 192-198 set a pedal
                                            ' function, with 192 and 196 naming the onboard pedal.
                                            Select Case MsgBytes(t + 2)

                                                Case 0 To 24
                                                    lst.Items.Add("MFC: Send " & GetName(SettingsType.Controller, MsgBytes(t + 2)) & " Pedal Reset Value")
                                                Case 64 To 88
                                                    lst.Items.Add("MFC: Send " & GetName(SettingsType.Controller, MsgBytes(t + 2) - 64) & " Pedal Heel-Down Value")
                                                Case 128 To 152
                                                    lst.Items.Add("MFC: Send " & GetName(SettingsType.Controller, MsgBytes(t + 2) - 128) & " Pedal Toe-Down Value")
                                                Case 192
                                                    lst.Items.Add("MFC: Set Onboard Pedal to 1st function")
                                                Case 193 To 194
                                                    lst.Items.Add("MFC: Set Pedal #" & (MsgBytes(t + 2) - 192).ToString & " to 1st function")
                                                Case 196
                                                    lst.Items.Add("MFC: Set Onboard Pedal to 2nd function")
                                                Case 197 To 198
                                                    lst.Items.Add("MFC: Set Pedal #" & (MsgBytes(t + 2) - 196).ToString & " to 2nd function")
                                                Case Else
                                                    lst.Items.Add("MFC: Invalid Pedal Request")
                                            End Select

                                        ' Data 0-4 are Axe-FX requests (MfcMsgAxeFx), 24-250 are
                                        ' read directly as a tempo in bpm, and 5-23 and 251-255
                                        ' are invalid.
                                        Case MfcMsg.AxeFx
                                            Select Case MsgBytes(t + 2)

                                                Case MfcMsgAxeFx.GetBlocks
                                                    lst.Items.Add("MFC: Request Axe-FX Block States")
                                                Case MfcMsgAxeFx.GetTempo
                                                    lst.Items.Add("MFC: Request Axe-FX Tempo")
                                                Case MfcMsgAxeFx.GetPreset
                                                    lst.Items.Add("MFC: Request Axe-FX Preset Name")
                                                Case MfcMsgAxeFx.GetScene
                                                    lst.Items.Add("MFC: Request Axe-FX Scene Name")
                                                Case MfcMsgAxeFx.GetLooper
                                                    lst.Items.Add("MFC: Request Axe-FX Looper Modes")
                                                Case 24 To 250
                                                    lst.Items.Add("MFC: Set Axe-FX Tempo to " & MsgBytes(t + 2).ToString & " bpm")
                                                Case Else
                                                    lst.Items.Add("MFC: Invalid Axe-FX Request")
                                            End Select

                                        Case Else
                                            lst.Items.Add("MFC: Invalid Request")
                                            ' For an unknown action only the F9 byte is consumed:
                                            ' its length is 1, and t -= 2 cancels the t += 2
                                            ' below. The next step therefore re-examines the byte
                                            ' after F9 as a new message.
                                            MsgShowing(mlt, MsgNum, 1) = 1
                                            t -= 2
                                    End Select

                                    ' This skips the action and data bytes; with the loop's
                                    ' increment, the next message starts 3 bytes after the F9.
                                    t += 2
                                Else
                                    lst.Items.Add(IncompleteMsg(t + 1, MsgLen - 1, "MFC Command"))
                                    MsgShowing(mlt, MsgNum, 1) = MsgLen - t
                                    Exit Do
                                End If

                            Case Else
                                ' F4, F5, F7 and FD reach this case and are each reported as a
                                ' one-byte invalid status code.
                                lst.Items.Add("Invalid MIDI Status Code " & HexPair(MsgBytes(t)))
                                MsgShowing(mlt, MsgNum, 1) = 1
                        End Select


                    ' Data bytes 00-7F with no status before them are grouped into one
                    ' running-status entry, up to the next byte with bit 7 set. For bytes 3C 40 90
                    ' at t=0, this gives a 2-byte entry and resumes at the 90.
                    Case Else
                        'check for MIDI running status bytes 80-Ff
                        bStatFound = False
                        For data As Integer = t + 1 To MsgLen - 1
                            'look for 0x80 - 0xFF
                            If MsgBytes(data) And &H80 Then
                                'the sequence has found a new status byte
                                bStatFound = True
                                lst.Items.Add("MIDI Running Status (" & Plural(data - t, "byte", "s") & ")")
                                MsgShowing(mlt, MsgNum, 1) = data - t
                                t = data - 1
                                Exit For
                            End If
                        Next
                        ' If no status byte follows, the rest of the buffer becomes one entry and
                        ' the scan ends.
                        If bStatFound = False Then
                            'if the rest of the array is filled with values 00-7F
                            lst.Items.Add("MIDI Running Status (" & Plural(MsgLen - t, "byte", "s") & ")")
                            MsgShowing(mlt, MsgNum, 1) = MsgLen - t
                            t = MsgLen - 1
                            Exit Do
                        End If

                End Select
                t += 1
                MsgNum += 1
            Loop

            'save the character index of this entry
            If MsgNum > 0 Then
                ' On a normal loop end MsgNum equals the number of entries, so this extra entry
                ' holds the end offset: entries at 0 (length 3) and 3 (length 2) give 5.
                MsgShowing(mlt, MsgNum, 0) = MsgShowing(mlt, MsgNum - 1, 0) + MsgShowing(mlt, MsgNum - 1, 1)
            Else
                'the last entry is stored first
                MsgShowing(mlt, MsgNum, 0) = 0
            End If

        Else
            ' An empty buffer records offset 0 at entry 0 and adds no entries.
            MsgShowing(mlt, 0, 0) = 0
        End If
    End Sub

    'displays a message for a list for incomplete message byte groups
    Private Function IncompleteMsg(ByVal stt As Byte, ByVal fin As Byte, sDesc As String) As String

        ' stt is the byte after the status and fin is the buffer's last byte. When stt exceeds fin
        ' the status byte was last, so nothing is listed except "Missing".
        If stt > fin Then
            IncompleteMsg = "Missing " & sDesc & " Data"
        Else
            IncompleteMsg = "Incomplete " & sDesc & " Data: "

            ' Each leftover byte is rendered by HexPair, so the text ends with a trailing space.
            For b As Integer = stt To fin
                IncompleteMsg &= HexPair(MsgBytes(b))
            Next
        End If

    End Function

    'API to remove any messages that contain the specified MFC message range
    Public Sub RemoveMatchingRangeMessage(DefActionMin As MfcMsg, DefActionMax As MfcMsg, DefData As Byte,
                                          Optional bDecrementHigherIndexes As Boolean = True)
        ' This covers every stored sequence: startup, default and custom patches, effect off and
        ' on, and stepper default and custom. For each F9 whose action byte lies in [DefActionMin,
        ' DefActionMax], the data byte is normalised. A match removes the 3 bytes, and a higher
        ' value is decremented when bDecrementHigherIndexes is set, so later references follow the
        ' removal.
        Dim btConverted As Byte
        Dim data As Integer

        'startup
        For d As Integer = 0 To MsgStartupSize - 3
            ' The For bound is read once, so this ends the scan at the end of a shrunk sequence.
            If d > MsgStartupSize - 3 Then Exit For
            ' Bytes are scanned one position at a time, so an F9 anywhere with two bytes after it
            ' is treated as an MFC command.
            If MsgStartupData(d) = &HF9 Then
                btConverted = MsgStartupData(d + 1)
                If btConverted >= DefActionMin And btConverted <= DefActionMax Then
                    ' Normalisation uses DefActionMin's encoding for the whole range; with
                    ' EffectOff To EffectOn, a data byte of 133 becomes 5 for either action.
                    btConverted = ConvertMsgDataIndex(DefActionMin, MsgStartupData(d + 2))
                    If btConverted = DefData Then
                        ' The match is removed by shifting every later byte left by three, and the
                        ' size then shrinks by 3.
                        For r As Integer = d To MsgStartupSize - 3 - 1
                            MsgStartupData(r) = MsgStartupData(r + 3)
                        Next
                        'message #1 MUST overwrite 
                        MsgStartupSize -= 3
                        ' Decrementing d cancels the Next increment, so the bytes just shifted
                        ' into position d are checked too; without it, the second of two adjacent
                        ' matches would be skipped.
                        d -= 1
                    ElseIf btConverted > DefData And bDecrementHigherIndexes Then
                        ' Only the raw byte is decremented, so flag bits are kept. For example, an
                        ' effect byte 0x86 (index 6 with messages) becomes 0x85 when index 2 is
                        ' removed.
                        MsgStartupData(d + 2) -= 1
                    End If
                End If
            End If
        Next

        'patches
        For d As Integer = 0 To MsgPatchDefaultSize - 3
            ' This is the same guard as in the startup loop, because the For bound was read before
            ' any removal.
            If d > MsgPatchDefaultSize - 3 Then Exit For
            If MsgPatchDefaultData(d) = &HF9 Then
                btConverted = MsgPatchDefaultData(d + 1)
                If btConverted >= DefActionMin And btConverted <= DefActionMax Then
                    btConverted = ConvertMsgDataIndex(DefActionMin, MsgPatchDefaultData(d + 2))
                    If btConverted = DefData Then
                        For r As Integer = d To MsgPatchDefaultSize - 3 - 1
                            MsgPatchDefaultData(r) = MsgPatchDefaultData(r + 3)
                        Next
                        'message #1 MUST overwrite 
                        MsgPatchDefaultSize -= 3
                        d -= 1
                    ElseIf btConverted > DefData And bDecrementHigherIndexes Then
                        MsgPatchDefaultData(d + 2) -= 1
                    End If
                End If
            End If
        Next
        ' DataBank(0) times ten custom patch slots are scanned; a value of 3 gives slots 0-29.
        For p As Integer = 0 To CByte(DataBank(0) * 10) - 1
            For d As Integer = 0 To MsgPatchCustomSize(p) - 3
                If d > MsgPatchCustomSize(p) - 3 Then Exit For
                If MsgPatchCustomData(p, d) = &HF9 Then
                    btConverted = MsgPatchCustomData(p, d + 1)
                    If btConverted >= DefActionMin And btConverted <= DefActionMax Then
                        btConverted = ConvertMsgDataIndex(DefActionMin, MsgPatchCustomData(p, d + 2))
                        If btConverted = DefData Then
                            For r As Integer = d To MsgPatchCustomSize(p) - 3 - 1
                                MsgPatchCustomData(p, r) = MsgPatchCustomData(p, r + 3)
                            Next
                            'message #1 MUST overwrite 
                            MsgPatchCustomSize(p) -= 3
                            d -= 1
                        ElseIf btConverted > DefData And bDecrementHigherIndexes Then
                            MsgPatchCustomData(p, d + 2) -= 1
                        End If
                    End If
                End If
            Next
        Next

        'effects
        For fx As Integer = 0 To DataEffect(0) - 1
            ' st 0 is the Off sequence and st 1 the On sequence of effect fx, for each of the
            ' DataEffect(0) effects.
            For st As Byte = 0 To 1
                For data = 0 To MsgEffectSize(st, fx) - 3
                    If data > MsgEffectSize(st, fx) - 3 Then Exit For
                    If MsgEffectData(st, fx, data) = &HF9 Then
                        btConverted = MsgEffectData(st, fx, data + 1)
                        If btConverted >= DefActionMin And btConverted <= DefActionMax Then
                            btConverted = ConvertMsgDataIndex(DefActionMin, MsgEffectData(st, fx, data + 2))
                            If btConverted = DefData Then
                                For r As Integer = data To MsgEffectSize(st, fx) - 3 - 1
                                    MsgEffectData(st, fx, r) = MsgEffectData(st, fx, r + 3)
                                Next
                                'message #1 MUST overwrite 
                                MsgEffectSize(st, fx) -= 3
                                ' This is the same re-check step as d -= 1 above, applied to the
                                ' method-level variable data.
                                data -= 1
                            ElseIf btConverted > DefData And bDecrementHigherIndexes Then
                                MsgEffectData(st, fx, data + 2) -= 1
                            End If
                        End If
                    End If
                Next
            Next
        Next

        'steppers
        For st As Integer = 0 To DataStepper(0) - 1
            ' Default sequences are scanned for DataStepper(0) steppers, followed by the 15 custom
            ' slots (0-14) of each.
            For d As Integer = 0 To MsgStepDefaultSize(st) - 3
                If d > MsgStepDefaultSize(st) - 3 Then Exit For
                If MsgStepDefaultData(st, d) = &HF9 Then
                    btConverted = MsgStepDefaultData(st, d + 1)
                    If btConverted >= DefActionMin And btConverted <= DefActionMax Then
                        btConverted = ConvertMsgDataIndex(DefActionMin, MsgStepDefaultData(st, d + 2))
                        If btConverted = DefData Then
                            For r As Integer = d To MsgStepDefaultSize(st) - 3 - 1
                                MsgStepDefaultData(st, r) = MsgStepDefaultData(st, r + 3)
                            Next
                            'message #1 MUST overwrite 
                            MsgStepDefaultSize(st) -= 3
                            d -= 1
                        ElseIf btConverted > DefData And bDecrementHigherIndexes Then
                            MsgStepDefaultData(st, d + 2) -= 1
                        End If
                    End If
                End If
            Next
        Next
        For st As Integer = 0 To DataStepper(0) - 1
            ' The custom slot is the first index, matching MsgStepCustomSize(cat, ind) in
            ' ShowMsgList.
            For p As Integer = 0 To 14
                For data = 0 To MsgStepCustomSize(p, st) - 3
                    If data > MsgStepCustomSize(p, st) - 3 Then Exit For
                    If MsgStepCustomData(p, st, data) = &HF9 Then
                        btConverted = MsgStepCustomData(p, st, data + 1)
                        If btConverted >= DefActionMin And btConverted <= DefActionMax Then
                            btConverted = ConvertMsgDataIndex(DefActionMin, MsgStepCustomData(p, st, data + 2))
                            If btConverted = DefData Then
                                For r As Integer = data To MsgStepCustomSize(p, st) - 3 - 1
                                    MsgStepCustomData(p, st, r) = MsgStepCustomData(p, st, r + 3)
                                Next
                                'message #1 MUST overwrite 
                                MsgStepCustomSize(p, st) -= 3
                                data -= 1
                            ElseIf btConverted > DefData And bDecrementHigherIndexes Then
                                MsgStepCustomData(p, st, data + 2) -= 1
                            End If
                        End If
                    End If
                Next
            Next
        Next
    End Sub

    'convert a message data byte to a matching standard data
    Private Function ConvertMsgDataIndex(MsgType As MfcMsg, RawByte As Byte) As Byte
        ' This strips the flag bits each action packs into its data byte, so the remaining number
        ' can be compared with an item index; actions without flags pass the byte through.
        Select Case MsgType

            ' System and every pause value 1-8, including the unnamed 2-7, return the byte
            ' unchanged.
            Case 0 To &H8
                Return RawByte

            Case MfcMsg.Page
                Return RawByte

            Case MfcMsg.Bank
                Return RawByte

            Case MfcMsg.Patch
                Return RawByte

            Case MfcMsg.Stepper
                ' Stepper keeps only the index in the low five bits, so 226 gives 2.
                Return RawByte Mod 32

            Case MfcMsg.EffectOff To MfcMsg.EffectOn
                ' Effect actions drop bit 7, so 133 gives 5.
                Return RawByte Mod 128

            Case MfcMsg.Pedal
                If RawByte < 192 Then
                    ' Below 192, the reset, heel and toe ranges fold onto one controller index, so
                    ' 5, 69 and 133 all give 5. Function-setting values of 192 and above give 255
                    ' instead.
                    Return RawByte Mod 64
                Else
                    Return &HFF
                End If

            Case MfcMsg.AxeFx
                Return RawByte

            Case Else   'something went wrong if you reached this code
                Return RawByte
        End Select
    End Function

    'clear all of the message size variables
    Public Sub ClearMessageSizes()
        ' Only the sizes are zeroed. The data bytes remain, but every reader here copies or scans
        ' only up to the size, so they are no longer seen.
        MsgStartupSize = 0
        MsgPatchDefaultSize = 0
        ' These bounds are the capacities: 250 custom patches, 100 effects each with an Off and an
        ' On sequence, and 25 steppers with 15 custom slots each.
        For p As Integer = 0 To 249
            MsgPatchCustomSize(p) = 0
        Next
        For st As Byte = 0 To 1
            For fx As Byte = 0 To 99
                MsgEffectSize(st, fx) = 0
            Next
        Next
        For st As Integer = 0 To 24
            MsgStepDefaultSize(st) = 0
            For p As Byte = 0 To 14
                MsgStepCustomSize(p, st) = 0
            Next
        Next
    End Sub

    ''' <summary>
    ''' This returns True when effect FxIndex's On sequence is at least 3 bytes long and starts with
    ''' a CC whose controller is neither 0 nor 32. AndAlso keeps the data from being read when fewer
    ''' than 3 bytes are stored. For example, B2 50 7F gives True and B0 00 01 gives False.
    ''' </summary>
    Public Function EffectOnIsCc(ByVal FxIndex As Byte) As Boolean
        'messages handled by Expression/Switched Pedals (Boost, Overdrive, Distortion, etc)
        If MsgEffectSize(1, FxIndex) >= 3 AndAlso
                (MsgEffectData(1, FxIndex, 0) And &HF0) = &HB0 Then
            ' Controllers 0 and 32 are bank select, which ListMsg pairs with program changes, so
            ' they do not count as a CC here.
            If MsgEffectData(1, FxIndex, 1) = 0 Or MsgEffectData(1, FxIndex, 1) = 32 Then
                'MSB/LSB bank change CC
                Return False
            Else
                Return True
            End If
        Else
            Return False
        End If
    End Function

End Module
