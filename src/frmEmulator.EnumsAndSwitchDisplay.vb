' Turns the stored footswitch and pedal layouts into the emulator window's switch labels, tooltips
' and LED colours. EmuShowFswAction takes a switch's action code from one nibble of layout column
' 0 and its data byte from column 1 or 2, then asks DisplayAction for the text. DisplayAction
' reads the shared hold flags, bank index, bank toggle and stepper values, and trims effect and
' stepper names so they fit a 16-place budget with their suffix. DisplayNewPagePatch refreshes
' every visible label pair through EmuShowAssignment and rebuilds the pedal tooltips and page
' caption. The flash timer recomputes each LED on every tick from the two-colour LedColours table,
' and SetLedColour maps a footswitch number to the current model's LED label.
Partial Public Class frmEmulator
    Inherits System.Windows.Forms.Form

#Region "Module-level variables"

#End Region

    ''' <summary>
    ''' Switch indices of 64 and above stand for the two pedals' down and up switches rather than
    ''' footswitches; EmuShowFswAction tests ind &gt;= BS2Ped1Down to choose between the pedal and
    ''' footswitch layout tables.
    ''' </summary>
    Private Enum BS2_Fsw As Byte
        BS2Ped1Down = 64
        BS2Ped1Up = 65
        BS2Ped2Down = 66
        BS2Ped2Up = 67
    End Enum

    Private Enum SendAction As Byte
        PatchKeepsBank
        PatchSetsBank
        PatchBacktrack
        PatchReset
        PatchToggle
        EffectActivateA
        EffectActivateB
        EffectDeactivate
    End Enum

    ''' <summary>
    ''' Bit flags for the pedals: PedalA is 1, PedalB is 2 and PedalAB is (1 &lt;&lt; 2) - 1 = 3,
    ''' both bits together.
    ''' </summary>
    Private Enum CcChangeEnum As Byte
        None = 0
        PedalA = 1 << 0
        PedalB = 1 << 1
        PedalAB = (1 << 2) - 1
    End Enum

    Private Enum _LCD_Row
        Abbrev
        Row1
        Row2
        Both
    End Enum

    ''' <summary>
    ''' Bit flags, so OffAfter Or SetOff gives 3.
    ''' </summary>
    Private Enum Auto
        NoFlags = 0
        OffAfter = 1 << 0
        SetOff = 1 << 1
    End Enum

    Private Enum _FswEvent
        ActivateA = 0
        ActivateB = 1
        Deactivate = 2
    End Enum

    ''' <summary>
    ''' Bit flags held in _FswHoldNow; DisplayAction tests OrHoldB and ToggleMomentaryActive to
    ''' decide whether the A label shows the held state.
    ''' </summary>
    Private Enum _FswHoldFlags As Byte
        NoHold = 0
        ''' <summary>
        ''' 254 has every bit set except OrHoldB, so And-ing with it clears only that flag.
        ''' </summary>
        NoOrHoldB = 255 - 1
        OrHoldB = 1 << 0
        AndHoldB = 1 << 1
        HoldFunctionB = OrHoldB Or AndHoldB
        ToggleMomentaryWaiting = 1 << 2
        ''' <summary>
        ''' (1 &lt;&lt; 3) - 1 = 7 covers the three low flags OrHoldB, AndHoldB and
        ''' ToggleMomentaryWaiting.
        ''' </summary>
        HoldFunctions = (1 << 3) - 1
        ToggleMomentaryActive = 1 << 3
        EffectActiveB = 1 << 4
        ActivatedFswB = 1 << 5
        HoldRelease = 1 << 6
    End Enum

    ''' <summary>
    ''' Bits in PedalFlags(); DisplayNewPagePatch tests AssignedA and AssignedB to decide whether
    ''' each pedal half gets a controller-name tooltip.
    ''' </summary>
    Private Enum PedalFlag As Byte
        None = 0
        Enabled = 1 << 0
        IsCtrl = 1 << 1
        EnabledCtrl = Enabled Or IsCtrl
        IsBS2 = 1 << 2
        Enabled_BS2 = Enabled Or IsBS2
        ''' <summary>
        ''' 7 covers the three low configuration bits, so masking with it drops all three Assigned
        ''' bits.
        ''' </summary>
        NoAssign = (1 << 3) - 1
        AssignedA = 1 << 3
        AssignedB = 1 << 4
        AssignedDual = 1 << 5
    End Enum

    ''' <summary>
    ''' SendAll = 3 is SendMidi Or SendCommand.
    ''' </summary>
    Private Enum SendMsgType
        SendMidi = 1
        SendCommand = 2
        SendAll = 3
    End Enum

    Private Enum MFC_Mode
        Startup = 0
        Play = 1
        Tuner = 2
        Config = 3
    End Enum

    ''' <summary>
    ''' The layout action codes that SetLED reads from a switch's action nibble.
    ''' </summary>
    Private Enum ActStatus As Byte
        NoAction = 0
        ChangePatch = 1
        SelectPatch = 2
        PrevNextPatch = 3
        ''' <summary>
        ''' Code 4 has no member here, though DisplayAction shows it as the patch down, up,
        ''' backtrack and reset group.
        ''' </summary>
        SelectBank = 5
        ToggleEffect = 6
        UpDown = 7
    End Enum

    ''' <summary>
    ''' Offsets in the 32-byte effect record.
    ''' </summary>
    Private Enum EffectOffsets
        ''' <summary>
        ''' efToggle is byte 17, the effect type byte that EmuShowFswAction reads as a literal 17 to
        ''' tell momentary effects from the others.
        ''' </summary>
        efToggle = 17
        efLEDRed = 18
        efTempoFsActualNum = 21
        efLEDON_Color = 22
    End Enum

    ''' <summary>
    ''' A value of the effect type byte beyond the four that the editor writes (select, toggle,
    ''' momentary, toggle-momentary).
    ''' </summary>
    Private Enum EffSettingsFlags As Byte
        TempoTime = 4
    End Enum

    ''' <summary>
    ''' Offsets in the 70-byte stepper record: the flags, the CC mode's upper limit and start
    ''' value, and the message mode's step count and start step.
    ''' </summary>
    Private Enum StepOffsets
        ''' <summary>
        ''' tpToggle is byte 17, whose bit 0 DisplayAction reads as a literal to choose the
        ''' stepper's value layout.
        ''' </summary>
        tpToggle = 17
        tpRange_up = 22
        tpRange_lo = 24
        tpFsLockToggle_off = 31
        tpFsLockToggle_on = 33
    End Enum

    ''' <summary>
    ''' Fills one switch label with its action text, tooltip and colour. For a footswitch, A is the
    ''' low nibble of column 0 with data in column 1, and B is the high nibble with data in column
    ''' 2; for pedal switches, Down takes the high nibble and column 2, and Up takes the low nibble
    ''' and column 1. Example: a column 0 byte of &amp;H65 gives A = 5 (bank) and B = 6 (effect).
    ''' </summary>
    Private Sub EmuShowFswAction(lab As RoundedLabel, ind As Byte, bIsFswA As Boolean)
        Dim EmuFswData As Byte
        Dim EmuFswAction As Byte

        If ind >= BS2_Fsw.BS2Ped1Down Then  'Pedal switch
            Select Case ind
                Case BS2_Fsw.BS2Ped1Down
                    EmuFswAction = _PedLayoutNow(1, 0) >> 4
                    EmuFswData = _PedLayoutNow(1, 2)

                Case BS2_Fsw.BS2Ped1Up
                    EmuFswAction = _PedLayoutNow(1, 0) And &HF
                    EmuFswData = _PedLayoutNow(1, 1)

                Case BS2_Fsw.BS2Ped2Down
                    EmuFswAction = _PedLayoutNow(2, 0) >> 4
                    EmuFswData = _PedLayoutNow(2, 2)

                Case BS2_Fsw.BS2Ped2Up
                    EmuFswAction = _PedLayoutNow(2, 0) And &HF
                    EmuFswData = _PedLayoutNow(2, 1)
            End Select
        Else   'It's a footswitch
            EmuFswAction = IIf(bIsFswA, _FswLayoutNow(ind, 0) And &HF, _FswLayoutNow(ind, 0) >> 4)
            EmuFswData = _FswLayoutNow(ind, IIf(bIsFswA, 1, 2))
        End If

        If bIsFswA Then
            ' The A label gets no joining word; its text starts empty and DisplayAction completes
            ' it below.
            lab.Text = ""
        Else  'Dual action text
            ' An empty B action hides the label and gives it a dark background, skipping the text
            ' and colour steps.
            If EmuFswAction = 0 Then    'None
                lab.Visible = False
                lab.RoundedBackColor = Color.FromArgb(16, 32, 32)
                Return
            End If

            lab.Visible = True
            lab.RoundedBackColor = Color.Black
            ' Bit 7 of the B data byte marks a toggle-momentary pairing, which joins with 'and'.
            If EmuFswData And &H80 Then   'Toggles momentary
                lab.Text = "and "
            Else
                Dim bIsMomTog As Boolean = False
                ' When A is an effect toggle (code 6), the type byte of the effect named by A's
                ' data byte decides the joining word; only momentary and toggle-momentary effects
                ' read as 'and'.
                If (_FswLayoutNow(ind, 0) And &HF) = 6 Then   'Effects can be OR by HB in Global or Personal flag3
                    Dim HoldPoster As Byte = ReadByteType(SettingsType.Effects, _FswLayoutNow(ind, 1), 17)
                    Select Case HoldPoster
                        Case EffectFswType.MomentaryFsw, EffectFswType.ToggleMomentaryFsw  'these join with AND
                            bIsMomTog = True
                        Case Else  'the other types join with OR
                    End Select
                End If
                lab.Text = IIf(bIsMomTog, "and ", "or ").ToString()
            End If
        End If

        ' Both labels call DisplayAction with bShowValue False, so they show names and arrows, not
        ' live states.
        lab.Text &= DisplayAction(EmuFswAction, EmuFswData, bIsFswA, False)
        ToolTip1.SetToolTip(lab, lab.Text)

        ' Only the A label is coloured by action code here; a code outside 0 to 9 leaves the
        ' background as it was.
        If bIsFswA Then   'Set colour of highest level (displayed state)
            Select Case EmuFswAction
                Case 0   'None
                    lab.RoundedBackColor = clrNone

                Case 1   'SendPatchNo()
                    lab.RoundedBackColor = clrPatchOff

                Case 2, 3
                    lab.RoundedBackColor = clrPatchOff

                Case 4
                    lab.RoundedBackColor = clrPatchOff

                Case 5   'FsLabel.SendBankNo()  (includes Up/ Down/ Now)
                    lab.RoundedBackColor = clrBankOffEmu

                Case 6    'EffectToggle
                    lab.RoundedBackColor = clrEffectOff

                Case 7, 8    'StepperDown, StepperUp
                    lab.RoundedBackColor = clrStepperOff

                Case 9    'FsLabel.SendPageNo()
                    lab.RoundedBackColor = clrPage
            End Select
        End If
    End Sub

    ''' <summary>
    ''' With bShowValue True it shows live state (effect ON/OFF, stepper value, bank toggle
    ''' direction) within a 16-place budget held in max; with False it shows plain names.
    ''' </summary>
    Private Function DisplayAction(EmuFswAction As Byte, EmuFswData As Byte, bIsFswA As Boolean, bShowValue As Boolean) As String
        'Returns the emulator display text for a footswitch action
        Dim max As Byte = 16
        Dim Value As String = ""
        Dim bHoldIk As Boolean

        ' bHoldIk says whether the held state is shown: for the A label it follows the OrHoldB and
        ' ToggleMomentaryActive flags in _FswHoldNow, and the B label always counts as held.
        If bIsFswA Then
            If _FswHoldNow And _FswHoldFlags.OrHoldB Then
                bHoldIk = True
                ' With OrHoldB and a value display, the text starts with ChrW(0), which takes one
                ' of the 16 places.
                If bShowValue Then
                    Value = ChrW(&H0)
                    max -= 1
                End If
            ElseIf _FswHoldNow And _FswHoldFlags.ToggleMomentaryActive Then
                bHoldIk = True
            Else
                bHoldIk = False
            End If
        Else
            bHoldIk = True
        End If

        ' Bit 7 of the data byte is a flag, so item numbers come from the low seven bits; cases 1,
        ' 2, 3 and the bank-name arm still pass the whole byte.
        Dim No As Byte = EmuFswData And &H7F

        '  Always check if it's Abbrev, even if bHoldIk
        Select Case EmuFswAction
            Case 0
                Value &= "None"

            Case 1
                ' The bank letter is the zero-based bank index plus 65, followed by the raw data
                ' byte: bank 0 and data 3 give 'Patch A3'.
                Value &= "Patch " & Chr(_BankIndexNow + 65) & EmuFswData.ToString

            Case 2, 3
                Value &= GetItemName(SettingsType.Patches, EmuFswData)

            Case 4
                Select Case EmuFswData
                    Case 0
                        Value &= "Patch Down"

                    Case 1
                        Value &= "Patch Up"

                    Case 2
                        Value &= "Backtrack"

                    Case 3
                        Value &= "Patch Reset"

                    Case Else
                        Value &= "Unknown"
                End Select

            Case 5                'BankSelect?
                Select Case No
                    ' Select Case takes the first matching arm, so a _BankCount of 25 or more
                    ' would route the Bank Down to Prev Bank codes into the bank-name arm.
                    Case 0 To _BankCount
                        Value &= GetItemName(SettingsType.Banks, EmuFswData)

                    Case 25    ' BankDown
                        Value &= "Bank Down"

                    Case 26    ' BankUp
                        Value &= "Bank Up"

                    Case 27    ' BankNow
                        Value &= "Bank Now"

                    Case 29    '"PrevBank"
                        Value &= "Prev Bank"

                    Case 28    '"ToggleBank"
                        ' Only the value display follows bBankToggle; the plain label always reads
                        ' +1.
                        If bShowValue Then
                            If bBankToggle Then
                                Value &= "Bank +1"
                            Else
                                Value &= "Bank -1"
                            End If
                        Else
                            Value &= "Bank +1"
                        End If

                    Case Else
                        Value &= "Unknown"
                End Select

            Case 6    'EffectToggle
                Dim s As String = GetItemName(SettingsType.Effects, No)

                If bShowValue Then
                    ' A held switch shows the opposite of the effect's stored state. The name is
                    ' cut so that name plus suffix fits max: with max 16, a 17-character name
                    ' keeps 13 characters before ' ON' or 12 before ' OFF'.
                    If IIf(bHoldIk, Not GetEffectState(No), GetEffectState(No)) Then
                        max -= 3
                        If Len(s) > max Then s = s.Substring(0, max)
                        Value &= s & " ON"
                    Else
                        max -= 4
                        If Len(s) > max Then s = s.Substring(0, max)
                        Value &= s & " OFF"
                    End If
                Else
                    Value &= s
                End If

            Case 7, 8         'StepperDown, StepperUp
                Dim s2 As String = GetItemName(SettingsType.Steppers, No)      'Shortened to make room for maybe ↑ or showing value
                If bShowValue Then
                    ' Held stepper switches show a direction instead of a value, reserving 5
                    ' places for ' DOWN' or 3 for ' UP'.
                    If bHoldIk Then
                        If EmuFswAction = 7 Then
                            max -= 5
                            If Len(s2) > max Then s2 = s2.Substring(0, max)
                            Value &= s2 & " DOWN"
                        Else    'UP
                            max -= 3
                            If Len(s2) > max Then s2 = s2.Substring(0, max)
                            Value &= s2 & " UP"
                        End If
                    Else
                        ' The value follows a space; the reserve is 3 places for steppers with bit
                        ' 0 of byte 17 set and 4 for the others.
                        If ReadByteType(SettingsType.Steppers, No, 17) And &H1 Then    'On-Off toggle
                            max -= 3
                            If Len(s2) > max Then s2 = s2.Substring(0, max)
                            Value &= s2 & " " & _StepperValueNow(No).ToString
                        Else
                            max -= 4
                            If Len(s2) > max Then s2 = s2.Substring(0, max)
                            ' When bit 2 of stepper byte 18 is set, the shown value is one more
                            ' than _StepperValueNow, so a stored 0 displays as 1.
                            If ReadByteType(SettingsType.Steppers, No, 18) And &H4 Then   'Display from 0?
                                Value &= s2 & " " & (_StepperValueNow(No) + 1).ToString
                            Else
                                Value &= s2 & " " & _StepperValueNow(No).ToString
                            End If
                        End If
                    End If
                Else
                    ' Without a value the code gets an arrow prefix instead: 8 shows ↑ and 7 shows
                    ' ↓.
                    Value &= IIf(EmuFswAction = 8, "↑ ", "↓ ").ToString & s2
                End If

            Case 9    'PageSelect
                Select Case No
                    ' Data 0 to 7 names a page from the footswitch settings; 8, 9 and 10 are page
                    ' down, up and previous.
                    Case Is < 8
                        Value &= GetName(SettingsType.Footswitches, No)

                    Case 8
                        Value &= "Page Down"

                    Case 9
                        Value &= "Page Up"

                    Case 10
                        Value &= "Prev Page"

                    Case Else
                        Value &= "Unknown"
                End Select

            Case Else
                Value &= "Unknown"
        End Select

        Return Value
    End Function

    ''' <summary>
    ''' The up/down pairs are handled like footswitch A/B pairs. Hidden pairs are skipped, so a
    ''' label that is not visible keeps its old text.
    ''' </summary>
    Private Sub DisplayNewPagePatch()
        If labFsw01a.Visible Then EmuShowAssignment(labFsw01a, labFsw01b)
        If labFsw02a.Visible Then EmuShowAssignment(labFsw02a, labFsw02b)
        If labFsw03a.Visible Then EmuShowAssignment(labFsw03a, labFsw03b)
        If labFsw04a.Visible Then EmuShowAssignment(labFsw04a, labFsw04b)
        If labFsw05a.Visible Then EmuShowAssignment(labFsw05a, labFsw05b)
        If labFsw06a.Visible Then EmuShowAssignment(labFsw06a, labFsw06b)
        If labFsw07a.Visible Then EmuShowAssignment(labFsw07a, labFsw07b)
        If labFsw08a.Visible Then EmuShowAssignment(labFsw08a, labFsw08b)
        If labFsw09a.Visible Then EmuShowAssignment(labFsw09a, labFsw09b)
        If labFsw10a.Visible Then EmuShowAssignment(labFsw10a, labFsw10b)
        If labFsw11a.Visible Then EmuShowAssignment(labFsw11a, labFsw11b)
        If labFsw12a.Visible Then EmuShowAssignment(labFsw12a, labFsw12b)
        If labUp1.Visible Then EmuShowAssignment(labUp1, labDown1)
        If labUp2.Visible Then EmuShowAssignment(labUp2, labDown2)

        Dim sCtrl As String
        Dim iPedal As Integer
        ' Pedals 0 to 2 each have an A and a B tooltip target, and pedal 0 uses LED labels. A half
        ' without its Assigned flag gets an empty tooltip, which clears an earlier controller
        ' name.
        For iPedal = 0 To 2
            If PedalFlags(iPedal) And PedalFlag.AssignedA Then
                sCtrl = GetItemName(SettingsType.Controller, _PedalCtrlIndex(iPedal, 0))
            Else
                sCtrl = ""
            End If
            Select Case iPedal
                Case 0 : ToolTip1.SetToolTip(labPedalLed01, sCtrl)
                Case 1 : ToolTip1.SetToolTip(labPedal1A, sCtrl)
                Case 2 : ToolTip1.SetToolTip(labPedal2A, sCtrl)
            End Select

            If PedalFlags(iPedal) And PedalFlag.AssignedB Then
                sCtrl = GetItemName(SettingsType.Controller, _PedalCtrlIndex(iPedal, 1))
            Else
                sCtrl = ""
            End If
            Select Case iPedal
                Case 0 : ToolTip1.SetToolTip(labPedalLed09, sCtrl)
                Case 1 : ToolTip1.SetToolTip(labPedal1B, sCtrl)
                Case 2 : ToolTip1.SetToolTip(labPedal2B, sCtrl)
            End Select
        Next iPedal

        ' _PageIndexNow is zero-based, so the caption adds 1.
        labPage.Text = "Page " & (_PageIndexNow + 1).ToString
        SetTextFocus()
    End Sub

    Private Sub frmEmulator_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Close()
        End If
    End Sub

    ''' <summary>
    ''' Recomputes every LED on each tick from a wrapping counter; each blink pattern repeats every
    ''' four ticks through the low two bits of Flash.
    ''' </summary>
    Private Sub timFlash_Tick(sender As Object, e As EventArgs) Handles timFlash.Tick
        ' Bit &H10 of global byte 41 enables flashing for switches with a second colour; the page
        ' LED blink does not depend on it.
        Dim bFlashOn As Boolean = (ReadByte(_StartGlobal + 41) And &H10) <> 0   'FlashOn
        Static Flash As Byte = 0

        ' The counter is widened for the addition, and the And &HFF wraps 255 to 0, so the
        ' assignment back to Byte never overflows.
        Flash = (Flash + 1) And &HFF
        For iFsw As Integer = 1 To _FswCount
            ' The page switch blinks while _PageLedFlash is set: it is on when the low two bits of
            ' Flash are 01, 10 or 11, and off when they are 00.
            If iFsw = _PageFswIndex And _PageLedFlash Then
                If iFsw < _FswCount Or PEDAL_FIRST <> 0 Then
                    If Flash And &H3 Then
                        SetLedColour(iFsw, _PageLedColour)
                    Else
                        SetLedColour(iFsw, 0)
                    End If
                Else   'EXP pedal
                    If Flash And &H3 Then
                        _PedalPosnColour = _PageLedColour
                    Else
                        _PedalPosnColour = 0
                    End If
                    ShowOnboardLEDs()
                End If
            Else
                ' LedColours(0, i) is the steady colour and LedColours(1, i) the flash colour; a
                ' switch flashes only when the global bit is on and a flash colour is set.
                If bFlashOn And LedColours(1, iFsw) > 0 Then
                    ' With both colours set, the four-tick cycle for Flash mod 4 = 0, 1, 2, 3 is
                    ' off, colour 0, off, colour 1.
                    If LedColours(0, iFsw) > 0 Then
                        If Flash And &H1 Then
                            If Flash And &H2 Then
                                SetLedColour(iFsw, LedColours(1, iFsw))
                            Else
                                SetLedColour(iFsw, LedColours(0, iFsw))
                            End If
                        Else
                            SetLedColour(iFsw, 0)
                        End If
                    Else
                        ' With only a flash colour set, the LED is on for three ticks and off for
                        ' one.
                        If Flash And &H3 Then
                            SetLedColour(iFsw, LedColours(1, iFsw))
                        Else
                            SetLedColour(iFsw, 0)
                        End If
                    End If
                Else
                    ' Otherwise the LED shows its steady colour, which also ends any earlier
                    ' flash.
                    SetLedColour(iFsw, LedColours(0, iFsw))
                End If
            End If
        Next iFsw
    End Sub

    ''' <summary>
    ''' Maps a 1-based footswitch number to the current model's LED label and sets its ImageIndex to
    ''' the colour; the flash timer passes 0 for the dark state. Numbers outside a model's range,
    ''' and unknown models, change nothing.
    ''' </summary>
    Private Sub SetLedColour(FswIndex As Byte, LedColour As Byte)
        Select Case _ModelID
            Case TbModel.TB5
                Select Case FswIndex
                    Case 1 : labLed02.ImageIndex = LedColour
                    Case 2 : labLed03.ImageIndex = LedColour
                    Case 3 : labLed04.ImageIndex = LedColour
                    Case 4 : labLed08.ImageIndex = LedColour
                    Case 5 : labLed10.ImageIndex = LedColour
                End Select

            Case TbModel.TB6P
                Select Case FswIndex
                    Case 1 : labLed02.ImageIndex = LedColour
                    Case 2 : labLed03.ImageIndex = LedColour
                    Case 3 : labLed04.ImageIndex = LedColour
                    Case 4 : labLed08.ImageIndex = LedColour
                    Case 5 : labLed10.ImageIndex = LedColour
                    ' On this model the last switch lights both pedal LED labels together.
                    Case 6 : labPedalLed00.ImageIndex = LedColour : labPedalLed08.ImageIndex = LedColour
                End Select

            Case TbModel.TB8
                Select Case FswIndex
                    Case 1 : labLed02.ImageIndex = LedColour
                    Case 2 : labLed03.ImageIndex = LedColour
                    Case 3 : labLed04.ImageIndex = LedColour
                    Case 4 : labLed05.ImageIndex = LedColour
                    Case 5 : labLed08.ImageIndex = LedColour
                    Case 6 : labLed09.ImageIndex = LedColour
                    Case 7 : labLed10.ImageIndex = LedColour
                    Case 8 : labLed11.ImageIndex = LedColour
                End Select

            Case TbModel.TB11P
                Select Case FswIndex
                    Case 1 : labLed01.ImageIndex = LedColour
                    Case 2 : labLed02.ImageIndex = LedColour
                    Case 3 : labLed03.ImageIndex = LedColour
                    Case 4 : labLed04.ImageIndex = LedColour
                    Case 5 : labLed05.ImageIndex = LedColour
                    Case 6 : labLed07.ImageIndex = LedColour
                    Case 7 : labLed08.ImageIndex = LedColour
                    Case 8 : labLed09.ImageIndex = LedColour
                    Case 9 : labLed10.ImageIndex = LedColour
                    Case 10 : labLed11.ImageIndex = LedColour
                    ' As on the TB6P, the last switch lights both pedal LED labels together.
                    Case 11 : labPedalLed00.ImageIndex = LedColour : labPedalLed08.ImageIndex = LedColour
                End Select

            Case TbModel.TB12
                Select Case FswIndex
                    Case 1 : labLed01.ImageIndex = LedColour
                    Case 2 : labLed02.ImageIndex = LedColour
                    Case 3 : labLed03.ImageIndex = LedColour
                    Case 4 : labLed04.ImageIndex = LedColour
                    Case 5 : labLed05.ImageIndex = LedColour
                    Case 6 : labLed06.ImageIndex = LedColour
                    Case 7 : labLed07.ImageIndex = LedColour
                    Case 8 : labLed08.ImageIndex = LedColour
                    Case 9 : labLed09.ImageIndex = LedColour
                    Case 10 : labLed10.ImageIndex = LedColour
                    Case 11 : labLed11.ImageIndex = LedColour
                    Case 12 : labLed12.ImageIndex = LedColour
                End Select
        End Select
    End Sub

End Class
