' Builds and inspects the footswitch and pedal layout for a model and page, merging default
' assignments from DataFsw with override rows from DataOverride, and turns it into label text and
' colours. GetLayoutNow must run first: it fills the shared FswLayoutNow, FswOvrAddress,
' PedLayoutNow and PedOvrAddress arrays, which ShowFswAction, FswFunctionIsOverride and the
' GetFswLayout getters then read together with PageIndexNow and ModelIndexNow. Each switch has an
' A and a B half packed into three bytes: an action byte with A in the low nibble and B in the
' high nibble, then A data, then B data. Override data is a group count byte, one row count per
' group, then 5-byte rows stored group after group. The Remove and Validate routines scan defaults
' and override rows to clear matching references, renumber higher indexes, or report and edit
' references to one effect.
Imports MFC_Edit.modSettingsData

Module modFootswitches

    ''' <summary>
    ''' Sentinel for "no override row or group"; real DataOverride addresses start after the count
    ''' byte, so -1 cannot collide with one.
    ''' </summary>
    Public Const NoOverride As Integer = -1
    ''' <summary>
    ''' Indexed by switch number 1..count, with slot 0 unused; holds the DataOverride address of the
    ''' row applying to that switch on the current page, or NoOverride.
    ''' </summary>
    Public FswOvrAddress() As Integer
    ''' <summary>
    ''' Three bytes per switch at index*3: action byte (A low nibble, B high nibble), A data, B
    ''' data. Slots 0–2 stay unused because switches are numbered from 1.
    ''' </summary>
    Public FswLayoutNow() As Byte
    ''' <summary>
    ''' Starts as NoOverride, meaning no override group is selected.
    ''' </summary>
    Public OvrIndexNow As Integer = NoOverride
    ''' <summary>
    ''' Read by FswFunctionIsOverride to fetch the defaults it compares against, so it must match
    ''' the page last passed to GetLayoutNow or the comparison uses another page's defaults.
    ''' </summary>
    Public PageIndexNow As Byte = 0

    ''' <summary>
    ''' One DataOverride row address per pedal 0..2, or NoOverride.
    ''' </summary>
    Public PedOvrAddress(2) As Integer
    ''' <summary>
    ''' Nine bytes, three per pedal 0..2, packed the same way as FswLayoutNow but starting at pedal
    ''' 0.
    ''' </summary>
    Public PedLayoutNow(8) As Byte

    ''' <summary>
    ''' True for an onboard pedal and for None, PatchFunction and PageFunction; for BankFunction
    ''' only data above 24 other than 28, so 25 (Bank Down) is True while 28 (Bank +1) and direct
    ''' banks 0–24 are False; any other action is False.
    ''' </summary>
    Function PageLedOK(ActionID As FswAction, FswDataA As Byte, bIsOnboardPedal As Boolean) As Boolean
        If bIsOnboardPedal Then
            Return True
        Else
            Select Case ActionID
                Case FswAction.None, FswAction.PatchFunction, FswAction.PageFunction
                    Return True
                Case FswAction.BankFunction
                    If FswDataA = 28 Then
                        Return False
                    ElseIf FswDataA > 24 Then
                        Return True
                    End If
            End Select
            Return False
        End If
    End Function

    ''' <summary>
    ''' Counts as an override only when a row exists for the switch and the current half differs
    ''' from its default in action or data; a row that restates the default reports False. Needs
    ''' GetLayoutNow to have filled FswOvrAddress and FswLayoutNow for the same model and page.
    ''' </summary>
    Private Function FswFunctionIsOverride(FswIndex As Byte, bIsFswA As Boolean) As Boolean
        If FswOvrAddress(FswIndex) >= 0 Then
            Dim DefAction As Byte = GetFswDefaultAction(CType(ModelIndexNow, TbModel), PageIndexNow, FswIndex, bIsFswA)
            Dim DefData As Byte = GetFswDefaultData(CType(ModelIndexNow, TbModel), PageIndexNow, FswIndex, bIsFswA)
            Dim yAction As Byte
            Dim yData As Byte
            If bIsFswA Then
                yAction = FswLayoutNow((FswIndex * 3)) And &HF
                yData = FswLayoutNow((1 + FswIndex * 3))
            Else
                yAction = FswLayoutNow((FswIndex * 3)) >> 4
                yData = FswLayoutNow((2 + FswIndex * 3))
            End If
            If DefAction <> yAction Then
                Return True
            ElseIf DefData <> yData Then
                Return True
            End If
        End If
        Return False
    End Function

    ''' <summary>
    ''' Sets the label text and colour for one half of a switch, or of a BS2 pedal when bIsPedalBS2,
    ''' and returns summed flags: &amp;H4 for PatchBankChange in override view, &amp;H8 for
    ''' PageFunction, plus 1 for an "and " prefix or 2 for an "or " prefix. For example a B half set
    ''' to PageFunction with data bit 7 set returns 9.
    ''' </summary>
    Function ShowFswAction(lab As RoundedLabel, FswIndex As Byte, bIsFswA As Boolean, ShowType As FswDisplay, Optional bIsPedalBS2 As Boolean = False) As Byte
        Dim yAction As Byte
        Dim yData As Byte
        Dim bIsOvr As Boolean = False
        ' A Byte holding the flag sum returned to the caller.
        Dim bIsScrolling As Byte = 0
        Dim bIsMomTog As Boolean = False
        ' The pedal path does not use PedOvrAddress; it compares the merged pedal bytes with the
        ' defaults at &H670 (12 bytes per model, 3 per pedal), so a pedal counts as overridden
        ' only when its value differs from the default.
        If bIsPedalBS2 Then
            yAction = If(bIsFswA, PedLayoutNow((FswIndex * 3)) And &HF, PedLayoutNow((FswIndex * 3)) >> 4)
            yData = PedLayoutNow(If(bIsFswA, 1, 2) + FswIndex * 3)
            Dim testByte As Byte = DataFsw((&H670 + FswIndex * 3 + CInt(ModelIndexNow) * 12))
            If yAction <> If(bIsFswA, testByte And &HF, testByte >> 4) Then
                bIsOvr = True
            ElseIf yData <> DataFsw(&H670 + If(bIsFswA, 1, 2) + FswIndex * 3 + CInt(ModelIndexNow) * 12) Then
                bIsOvr = True
            End If
        Else
            yAction = If(bIsFswA, FswLayoutNow((FswIndex * 3)) And &HF, FswLayoutNow((FswIndex * 3)) >> 4)
            yData = FswLayoutNow(FswIndex * 3 + If(bIsFswA, 1, 2))
            bIsOvr = FswFunctionIsOverride(FswIndex, bIsFswA)
            ' For a B half, checks whether the A half of the same switch is an Effect whose type
            ' byte (offset &H11 in its 32-byte effect record) is momentary or toggle-momentary;
            ' such a B half later gets "and " even without data bit 7.
            If Not bIsFswA Then
                Dim yA As Integer = FswLayoutNow((FswIndex * 3)) And &HF
                Dim yD As Byte = FswLayoutNow((FswIndex * 3) + 1)
                Select Case yA
                    Case FswAction.Effect
                        Select Case DataEffect(&H11 + yD * 32)
                            Case EffectFswType.ToggleMomentaryFsw, EffectFswType.MomentaryFsw
                                bIsMomTog = True
                        End Select
                End Select
            End If
        End If
        ' Text is set first; the branches below may append "*" or replace it.
        lab.Text = GetFswDesc(yAction, yData)
        Select Case yAction
            ' In override view, patch actions on a regular switch always get clrNotOverridable;
            ' only a BS2 pedal tells overridden from not overridden here.
            Case FswAction.PatchNumber
                Select Case ShowType
                    Case FswDisplay.ShowDefault
                        lab.RoundedBackColor = clrPatchOn
                    Case FswDisplay.ShowOverride
                        If bIsPedalBS2 Then
                            If bIsOvr Then
                                lab.RoundedBackColor = clrPatchOn
                            Else
                                lab.RoundedBackColor = clrNotOverridden
                            End If
                        Else
                            lab.RoundedBackColor = clrNotOverridable
                        End If
                End Select
            Case FswAction.PatchBank, FswAction.PatchBankChange
                Select Case ShowType
                    Case FswDisplay.ShowDefault
                        lab.RoundedBackColor = clrPatchOn
                    Case FswDisplay.ShowOverride
                        If bIsPedalBS2 Then
                            If bIsOvr Then
                                lab.RoundedBackColor = clrPatchOn
                            Else
                                lab.RoundedBackColor = clrNotOverridden
                            End If
                        Else
                            lab.RoundedBackColor = clrNotOverridable
                        End If
                        ' Only in override view: appends "*" to the text from GetFswDesc and sets
                        ' flag &H4.
                        If yAction = FswAction.PatchBankChange Then
                            lab.Text &= "*"
                            bIsScrolling = &H4
                        End If
                End Select
            Case FswAction.PatchFunction
                Select Case ShowType
                    Case FswDisplay.ShowDefault
                        lab.RoundedBackColor = clrPatchOn
                    Case FswDisplay.ShowOverride
                        If bIsPedalBS2 Then
                            If bIsOvr Then
                                lab.RoundedBackColor = clrPatchOn
                            Else
                                lab.RoundedBackColor = clrNotOverridden
                            End If
                        Else
                            lab.RoundedBackColor = clrNotOverridable
                        End If
                End Select
            Case FswAction.BankFunction
                Select Case ShowType
                    Case FswDisplay.ShowDefault
                        lab.RoundedBackColor = clrBankOn
                    Case FswDisplay.ShowOverride
                        If bIsOvr Then
                            lab.RoundedBackColor = clrBankOn
                        Else
                            lab.RoundedBackColor = clrNotOverridden
                        End If
                End Select
            Case FswAction.Effect
                Select Case ShowType
                    Case FswDisplay.ShowDefault
                        lab.RoundedBackColor = clrEffectOn
                    Case FswDisplay.ShowOverride
                        If bIsOvr Then
                            lab.RoundedBackColor = clrEffectOn
                        Else
                            lab.RoundedBackColor = clrNotOverridden
                        End If
                End Select
            Case FswAction.StepperDown, FswAction.StepperUp
                Select Case ShowType
                    Case FswDisplay.ShowDefault
                        lab.RoundedBackColor = clrStepperOn
                    Case FswDisplay.ShowOverride
                        If bIsOvr Then
                            lab.RoundedBackColor = clrStepperOn
                        Else
                            lab.RoundedBackColor = clrNotOverridden
                        End If
                End Select
            Case FswAction.PageFunction
                bIsScrolling = &H8
                Select Case ShowType
                    Case FswDisplay.ShowDefault
                        lab.RoundedBackColor = clrPage
                    Case FswDisplay.ShowOverride
                        If bIsOvr Then
                            lab.RoundedBackColor = clrPage
                        Else
                            lab.RoundedBackColor = clrNotOverridden
                        End If
                End Select
            ' Any action not listed above, None included, shows UnassignName.
            Case Else
                lab.Text = UnassignName
                Select Case ShowType
                    Case FswDisplay.ShowDefault
                        lab.RoundedBackColor = clrNone
                    Case FswDisplay.ShowOverride
                        If bIsOvr Then
                            lab.RoundedBackColor = clrNoneOverride
                        Else
                            lab.RoundedBackColor = clrNotOverridden
                        End If
                End Select
        End Select
        ' Only B halves of regular switches get a prefix: data bit 7 or a momentary A effect gives
        ' "and " (+1), otherwise "or " (+2). Bit 7 is tested whatever the B action is.
        If yAction <> FswAction.None And Not bIsFswA And Not bIsPedalBS2 Then
            If yData And &H80 Then
                lab.Text = "and " & lab.Text
                bIsScrolling += 1
            ElseIf bIsMomTog Then
                lab.Text = "and " & lab.Text
                bIsScrolling += 1
            Else
                lab.Text = "or " & lab.Text
                bIsScrolling += 2
            End If
        End If
        Return bIsScrolling
    End Function

    ''' <summary>
    ''' Maps a control tag to a switch index per model. For TB5/TB6P, tag 10 gives 5, tag 8 gives 4
    ''' and tag 12 gives 6. For TB8, tag 8 gives 5. For TB11P, tag 7 gives 6. Tags must be numeric
    ''' within 0–255, and for the models that subtract 1, tag 0 underflows the Byte and throws.
    ''' </summary>
    Function CalcFswNumber(sTag As String) As Byte
        Dim iFsw As Byte = CByte(sTag)
        Select Case ModelIndexNow
            Case TbModel.TB5, TbModel.TB6P
                iFsw -= 1
                If iFsw <= 4 Then
                    Return iFsw
                ElseIf iFsw = 7 Then
                    Return 4
                ElseIf iFsw = 11 Then
                    Return 6
                End If
                ' Tags 1–5 give 0–4; other tags besides 8 and 12 drop by 5 overall, e.g. tags 6
                ' and 7 give 1 and 2, tag 9 gives 4 and tag 11 gives 6.
                Return CByte(iFsw - 4)
            Case TbModel.TB8
                iFsw -= 1
                If iFsw <= 4 Then
                    Return iFsw
                End If
                ' Tags 6 and above drop by 3 overall, e.g. tag 6 gives 3.
                Return CByte(iFsw - 2)
            Case TbModel.TB11P
                If iFsw <= 5 Then
                    Return iFsw
                End If
                Return CByte(iFsw - 1)
            Case Else
                Return iFsw
        End Select
    End Function

    ''' <summary>
    ''' Only TB6P and TB11P have a pedal switch, and only the highest index, the one equal to
    ''' GetFswCount, is it.
    ''' </summary>
    Function IsPedalFsw(ModelID As TbModel, FswIndex As Byte) As Boolean
        Dim bReturn As Boolean = False
        If ModelID = TbModel.TB6P Or ModelID = TbModel.TB11P Then
            If FswIndex = GetFswCount(CType(ModelID, TbModel)) Then bReturn = True
        End If
        Return bReturn
    End Function

    ''' <summary>
    ''' Start address of a group: past the count byte and one row-count byte per group, plus 5 bytes
    ''' per row of each earlier group. Example: 2 groups with 3 and 1 rows give group 0 at 3, group
    ''' 1 at 18, and index 2 (equal to the count) returns 23, just after the last row. Indexes above
    ''' the count give NoOverride.
    ''' </summary>
    Function GetOvrBlockStartAddress(OvrGroupIndex As Byte) As Integer
        Dim OverBlockOffset As Integer = CInt(1 + DataOverride(&H0))
        If OvrGroupIndex < 0 Then Return NoOverride
        If OvrGroupIndex <= DataOverride(&H0) Then
            For ovr As Integer = 0 To OvrGroupIndex - 1
                OverBlockOffset += CInt(DataOverride((1 + ovr)) * 5)
            Next
            Return OverBlockOffset
        End If
        Return NoOverride
    End Function

    ''' <summary>
    ''' Scans one group's rows for the first whose byte 0 high nibble is the model, low nibble the
    ''' page (8 for pedals, as GetLayoutNow passes) and byte 1 low 6 bits the switch or pedal index;
    ''' returns that row's address or NoOverride. Bits 6 and 7 of byte 1 are flags and are masked
    ''' off on both sides.
    ''' </summary>
    Function GetOvrBlockAddress(ModelID As TbModel, PageNumPed As Byte, FswPedIndex As Byte, OvrGroupIndex As Integer) As Integer
        ' Range check before CByte, so values outside 0–255 return NoOverride instead of raising
        ' an overflow.
        If OvrGroupIndex < 0 Or OvrGroupIndex > 255 Then Return NoOverride
        Dim OverBlockBase As Integer = GetOvrBlockStartAddress(CByte(OvrGroupIndex))
        Dim OverRowCount As Integer = DataOverride((OvrGroupIndex + 1))
        If OverBlockBase <> NoOverride Then
            If OverRowCount > 0 Then
                For orc As Integer = 0 To OverRowCount - 1
                    If ModelID = (DataOverride((0 + OverBlockBase + orc * 5)) >> 4) Then
                        If PageNumPed = (DataOverride((0 + OverBlockBase + orc * 5)) And &HF) Then
                            If (FswPedIndex And &H3F) = (DataOverride((1 + OverBlockBase + orc * 5)) And &H3F) Then
                                Return CInt(0 + OverBlockBase + orc * 5)
                            End If
                        End If
                    End If
                Next
            End If
        End If
        Return NoOverride
    End Function

    ''' <summary>
    ''' Rebuilds the shared layout arrays for one model and page. Each switch starts from its
    ''' defaults; a row in group OvrIndex then replaces the A half (low nibble and A data) when byte
    ''' 1 bit &amp;H40 is set and the B half (high nibble and B data) when bit &amp;H80 is set,
    ''' leaving the other half alone. A negative OvrIndex skips overrides. Pedals 0–2 follow the
    ''' same steps, with defaults from DataFsw at &amp;H670 and rows keyed by page 8.
    ''' </summary>
    Sub GetLayoutNow(ModelID As TbModel, PageNum As Byte, OvrIndex As Integer)
        Dim cFsw As Byte = GetFswCount(ModelID)

        ' ReDim drops the previous contents; sized count+1 so indexes 1..count are valid.
        ReDim FswOvrAddress(cFsw)
        ReDim FswLayoutNow(((cFsw + 1) * 3) - 1)

        For ndx As Byte = 1 To cFsw
            ' Packs the B default action into the high nibble and A into the low nibble, e.g. B=5
            ' and A=3 give &H53.
            FswLayoutNow(ndx * 3) = CByte((CByte(GetFswDefaultAction(ModelID, PageNum, ndx, False)) << 4) Or GetFswDefaultAction(ModelID, PageNum, ndx, True))
            FswLayoutNow((1 + ndx * 3)) = GetFswDefaultData(ModelID, PageNum, ndx, True)
            FswLayoutNow((2 + ndx * 3)) = GetFswDefaultData(ModelID, PageNum, ndx, False)
            FswOvrAddress(ndx) = NoOverride
            If OvrIndex >= 0 Then
                FswOvrAddress(ndx) = GetOvrBlockAddress(ModelID, PageNum, ndx, OvrIndex)
                If FswOvrAddress(ndx) <> NoOverride Then
                    If (DataOverride((1 + FswOvrAddress(ndx))) And &H40) Then
                        ' And binds tighter than Or, so this is (row action And &HF) Or (current
                        ' And &HF0): only the A nibble changes.
                        FswLayoutNow(ndx * 3) = DataOverride(2 + FswOvrAddress(ndx)) And &HF Or (FswLayoutNow(ndx * 3) And &HF0)
                        FswLayoutNow((1 + ndx * 3)) = DataOverride(3 + FswOvrAddress(ndx))
                    End If
                    If (DataOverride((1 + FswOvrAddress(ndx))) And &H80) Then
                        FswLayoutNow(ndx * 3) = DataOverride(2 + FswOvrAddress(ndx)) And &HF0 Or (FswLayoutNow(ndx * 3) And &HF)
                        FswLayoutNow((2 + ndx * 3)) = DataOverride(4 + FswOvrAddress(ndx))
                    End If
                End If
            End If
        Next

        For pndx As Byte = 0 To 2
            ' Default pedal table: 12 bytes per model, 3 per pedal, same packing as switches.
            PedLayoutNow(pndx * 3) = DataFsw(&H670 + pndx * 3 + CByte(ModelID) * 12)
            PedLayoutNow((1 + pndx * 3)) = DataFsw((&H670 + 1 + pndx * 3 + CByte(ModelID) * 12))
            PedLayoutNow((2 + pndx * 3)) = DataFsw((&H670 + 2 + pndx * 3 + CByte(ModelID) * 12))
            PedOvrAddress(pndx) = NoOverride
            If OvrIndex >= 0 Then
                PedOvrAddress(pndx) = GetOvrBlockAddress(ModelID, 8, pndx, OvrIndex)
                If PedOvrAddress(pndx) <> NoOverride Then
                    If (DataOverride((1 + PedOvrAddress(pndx))) And &H40) Then
                        PedLayoutNow(pndx * 3) = DataOverride(2 + PedOvrAddress(pndx)) And &HF Or (PedLayoutNow(pndx * 3) And &HF0)
                        PedLayoutNow((1 + pndx * 3)) = DataOverride(3 + PedOvrAddress(pndx))
                    End If
                    If (DataOverride((1 + PedOvrAddress(pndx))) And &H80) Then
                        PedLayoutNow(pndx * 3) = DataOverride(2 + PedOvrAddress(pndx)) And &HF0 Or (PedLayoutNow(pndx * 3) And &HF)
                        PedLayoutNow((2 + pndx * 3)) = DataOverride(4 + PedOvrAddress(pndx))
                    End If
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Reads the merged action of one half from FswLayoutNow, so it is valid only after
    ''' GetLayoutNow.
    ''' </summary>
    Function GetFswLayoutAction(FswIndex As Byte, bFswIsA As Boolean) As FswAction
        If bFswIsA Then
            Return CByte(FswLayoutNow((FswIndex * 3)) And &HF)
        Else
            Return CByte(FswLayoutNow((FswIndex * 3)) >> 4)
        End If
    End Function
    ''' <summary>
    ''' B data is returned whole, bit 7 flag included.
    ''' </summary>
    Function GetFswLayoutData(FswIndex As Byte, bFswIsA As Boolean) As Byte
        If bFswIsA Then
            Return CByte(FswLayoutNow((1 + FswIndex * 3)))
        Else
            Return CByte(FswLayoutNow((2 + FswIndex * 3)))
        End If
    End Function

    ''' <summary>
    ''' PedOffset is a byte offset inside the model's 12-byte pedal block (pedal*3 plus 0, 1 or 2),
    ''' not a pedal number.
    ''' </summary>
    Function GetDefPedalData(PedOffset As Byte, Model As Byte) As Byte
        Return DataFsw(&H670 + PedOffset + Model * 12)
    End Function

    ''' <summary>
    ''' Override view: clrNotOverridden unless overridden, then clrNoneOverride for an empty
    ''' assignment or clrPedal otherwise; default view: clrNone or clrPedal.
    ''' </summary>
    Sub SetCtrlPedalColour(lab As RoundedLabel, bShowingOverride As Boolean, bIsOverride As Boolean, bIsNone As Boolean)
        If bShowingOverride Then
            If bIsOverride Then
                If bIsNone Then
                    lab.RoundedBackColor = clrNoneOverride
                Else
                    lab.RoundedBackColor = clrPedal
                End If
            Else
                lab.RoundedBackColor = clrNotOverridden
            End If
        Else
            If bIsNone Then
                lab.RoundedBackColor = clrNone
            Else
                lab.RoundedBackColor = clrPedal
            End If
        End If
    End Sub

    ''' <summary>
    ''' Builds display text for an action and its data. Bit 7 is masked off for most actions, but
    ''' the PatchBank branch uses the full value. bOvrInfo picks compact generic text (letters and
    ''' numbers) instead of user names from GetName. Unmatched actions, None included, return
    ''' UnassignName.
    ''' </summary>
    Function GetFswDesc(yFswAction As Byte, yFswData As Byte, Optional bOvrInfo As Boolean = False) As String
        Dim yData As Byte = yFswData And &H7F
        Select Case yFswAction
            Case FswAction.PatchNumber
                Return "Patch " & yData.ToString()
            Case FswAction.PatchBank, FswAction.PatchBankChange
                ' Data is a two-digit patch position: tens pick the bank letter, units the slot.
                ' Example: 23 gives "Patch C3" with bOvrInfo, or otherwise the name of patch 23
                ' (2*10+3).
                Dim yBank As Byte = CByte(yFswData \ 10)
                If bOvrInfo Then Return "Patch " & Chr(65 + yBank) & CByte(yFswData Mod 10).ToString() & IIf(yFswAction = FswAction.PatchBankChange, "*", "").ToString()
                Return GetName(SettingsType.Patches, CByte(yBank * 10) + CByte(yFswData Mod 10)) & IIf(yFswAction = FswAction.PatchBankChange, "*", "").ToString()
            Case FswAction.PatchFunction
                Select Case yData
                    Case 2
                        Return "Backtrack"
                    Case 0
                        Return "Patch Down"
                    Case 1
                        Return "Patch Up"
                    Case 3
                        Return "Patch Reset"
                    Case Else
                        Return "Unknown"
                End Select
            Case FswAction.BankFunction
                Select Case yData
                    ' Banks 0–24 map to the letters A–Y with bOvrInfo.
                    Case 0 To 24
                        If bOvrInfo Then Return "Bank " & Chr(yData + 65)
                        Return GetName(SettingsType.Banks, yData)
                    Case 25
                        Return "Bank Down"
                    Case 26
                        Return "Bank Up"
                    Case 27
                        Return "Bank Now"
                    Case 29
                        Return "Prev Bank"
                    Case 28
                        Return "Bank +1"
                    Case Else
                        Return "Unknown"
                End Select
            Case FswAction.Effect
                Dim sGroup As String = ""
                ' A nonzero group byte at offset 22 of the 32-byte effect record is shown as a
                ' letter, 1 giving " (A)".
                If DataEffect(22 + yData * 32) <> 0 Then sGroup = " (" & Chr(DataEffect(22 + yData * 32) + 64) & ")"
                Return GetName(SettingsType.Effects, yData) & IIf(bOvrInfo, " Effect", sGroup).ToString()
            Case FswAction.StepperDown
                If bOvrInfo Then Return GetName(SettingsType.Steppers, yData) & " Down"
                Return "↓ " & GetName(SettingsType.Steppers, yData)
            Case FswAction.StepperUp
                If bOvrInfo Then Return GetName(SettingsType.Steppers, yData) & " Up"
                Return "↑ " & GetName(SettingsType.Steppers, yData)
            Case FswAction.PageFunction
                Select Case yData
                    Case 0 To 7
                        ' Pages are stored as 0–7 but shown as 1–8.
                        If bOvrInfo Then Return "Page " & (1 + yData).ToString()
                        Return GetName(SettingsType.Footswitches, yData)
                    Case 8
                        Return "Page Down"
                    Case 9
                        Return "Page Up"
                    Case 10
                        Return "Prev Page"
                    Case Else
                        Return "Unknown"
                End Select
        End Select
        Return UnassignName
    End Function

    ''' <summary>
    ''' Clears default footswitch halves whose action lies in the given range and whose data lies in
    ''' the data range, and shifts higher data values down by one unless bDecrementHigherIndexes is
    ''' False, for every model and page.
    ''' </summary>
    Sub RemoveMatchingRangeFsw(DefActionMin As FswAction, DefActionMax As FswAction, DefDataMin As Byte, DefDataMax As Byte, Optional bDecrementHigherIndexes As Boolean = True)
        Dim xFswBase As Integer
        Dim testActn As Byte
        Dim testData As Byte
        Dim bIsActnA As Boolean
        Dim OverBase As Integer
        ' Walks models 0..Max, pages 0..7 and switches 1..count, editing only the default table
        ' through SetData.
        For model As Byte = 0 To TbModel.Max
            For page As Byte = 0 To 7
                For fsw As Byte = 1 To GetFswCount(CType(model, TbModel))
                    xFswBase = GetFswBaseAddress(CType(model, TbModel), page, fsw)
                    testActn = CByte(GetFswDefaultAction(CType(model, TbModel), page, fsw, True))
                    ' A half: matching data clears the switch, and data above the range drops by
                    ' one, e.g. range 3–3 turns 5 into 4 and leaves 2 alone.
                    If testActn >= CByte(DefActionMin) And testActn <= CByte(DefActionMax) Then
                        testData = GetFswDefaultData(CType(model, TbModel), page, fsw, True)
                        If testData >= DefDataMin And testData <= DefDataMax Then
                            ' Writing 0 to the action byte clears the B action as well as A, and
                            ' both data bytes become 255.
                            SetData(SettingsType.Footswitches, xFswBase, 0)
                            SetData(SettingsType.Footswitches, (1 + xFswBase), 255)
                            SetData(SettingsType.Footswitches, (2 + xFswBase), 255)
                            ' Groups are walked from last to first; in each, a row for this model,
                            ' page and switch that does not override the A half (bit &H40 clear)
                            ' is deleted, while rows that override A keep their own A assignment.
                            For Ovr As Integer = DataOverride(&H0) - 1 To 0 Step -1
                                OverBase = GetOvrBlockAddress(CType(model, TbModel), page, fsw, Ovr)
                                If OverBase <> NoOverride Then
                                    If (DataOverride((1 + OverBase)) And &H40) = 0 Then DeleteOverrideBlock(CByte(Ovr), OverBase, False)
                                End If
                            Next
                        Else
                            If testData > DefDataMax And bDecrementHigherIndexes Then
                                SetData(SettingsType.Footswitches, (1 + xFswBase), CByte(testData - 1))
                            End If
                        End If
                    End If
                    ' B actions up to PatchFunction use the whole data byte; above that bit 7 is a
                    ' flag, masked for the comparison and put back after renumbering. Example:
                    ' &H85 with range 3–3 becomes &H84.
                    If CByte(GetFswDefaultAction(CType(model, TbModel), page, fsw, False)) <= FswAction.PatchFunction Then bIsActnA = True Else bIsActnA = False
                    testActn = CByte(GetFswDefaultAction(CType(model, TbModel), page, fsw, False))
                    If testActn >= CByte(DefActionMin) And testActn <= CByte(DefActionMax) Then
                        testData = GetFswDefaultData(CType(model, TbModel), page, fsw, False)
                        If Not bIsActnA Then testData = testData And &H7F
                        If testData >= DefDataMin And testData <= DefDataMax Then
                            ' Clears only the B nibble, keeping A, and sets B data to 255.
                            SetData(SettingsType.Footswitches, xFswBase, DataFsw(xFswBase) And &HF)
                            SetData(SettingsType.Footswitches, (2 + xFswBase), 255)
                        Else
                            If testData > DefDataMax And bDecrementHigherIndexes Then
                                testData -= 1
                                If Not bIsActnA Then testData = testData Or (GetFswDefaultData(CType(model, TbModel), page, fsw, False) And &H80)
                                SetData(SettingsType.Footswitches, (2 + xFswBase), testData)
                            End If
                        End If
                    End If
                Next
            Next
        Next

    End Sub

    ''' <summary>
    ''' Same range clearing and renumbering as RemoveMatchingRangeFsw, for pedals 1 and 2 of each
    ''' model whose pedal type in DataGlobal is BS2. 1648 equals &amp;H670, so xFswBase points into
    ''' the same default pedal table GetLayoutNow reads. Unlike the switch version, clearing A keeps
    ''' the B nibble, and no override rows are touched.
    ''' </summary>
    Sub RemoveMatchingRangeBS2(DefActionMin As FswAction, DefActionMax As FswAction, DefDataMin As Byte, DefDataMax As Byte, Optional bDecrementHigherIndexes As Boolean = True)
        Dim xFswBase As Integer
        Dim testActn As Byte
        Dim testData As Byte
        Dim bIsActnA As Boolean
        For model As Byte = 0 To TbModel.Max
            For ped As Byte = 1 To 2
                If DataGlobal((&H30 + ped * 2 + model * 6)) = PedalTypeEnum.BS2 Then
                    xFswBase = 1648 + ped * 3 + model * 12
                    testActn = CByte(DataFsw((0 + xFswBase)) And &HF)
                    If testActn >= CByte(DefActionMin) And testActn <= CByte(DefActionMax) Then
                        testData = DataFsw((1 + xFswBase))
                        If testData >= DefDataMin And testData <= DefDataMax Then
                            SetData(SettingsType.Footswitches, (0 + xFswBase), CByte(DataFsw((0 + xFswBase)) And &HF0))
                            SetData(SettingsType.Footswitches, (1 + xFswBase), 255)
                        Else
                            If testData > DefDataMax And bDecrementHigherIndexes Then
                                SetData(SettingsType.Footswitches, (1 + xFswBase), CByte(testData - 1))
                            End If
                        End If
                    End If

                    ' Same bit 7 rule as the switch version: masked for actions above
                    ' PatchFunction and restored after the decrement.
                    If CByte(DataFsw((0 + xFswBase)) >> 4) <= FswAction.PatchFunction Then bIsActnA = True Else bIsActnA = False
                    testActn = CByte(DataFsw((0 + xFswBase)) >> 4)
                    If testActn >= CByte(DefActionMin) And testActn <= CByte(DefActionMax) Then
                        testData = DataFsw((2 + xFswBase))
                        If Not bIsActnA Then testData = testData And &H7F
                        If testData >= DefDataMin And testData <= DefDataMax Then
                            SetData(SettingsType.Footswitches, (0 + xFswBase), CByte(DataFsw((0 + xFswBase)) And &HF))
                            SetData(SettingsType.Footswitches, (2 + xFswBase), 255)
                        Else
                            If testData > DefDataMax And bDecrementHigherIndexes Then
                                testData -= 1
                                If Not bIsActnA Then testData = testData Or (DataFsw((2 + xFswBase)) And &H80)
                                SetData(SettingsType.Footswitches, (2 + xFswBase), testData)
                            End If
                        End If
                    End If
                End If
            Next
        Next
    End Sub

    ''' <summary>
    ''' Scans references tied to effect FxIndex. With bIsTentative it only ORs flags into the
    ''' result: &amp;H1 a default B patch action paired with it, &amp;H2 a B half without bit 7,
    ''' &amp;H4 an effect record pointing to it, &amp;H10 a global list entry, &amp;H8 a patch
    ''' reference. Without it, it makes the matching edits and returns 0.
    ''' </summary>
    Function ValidateMomentaryEffect(FxIndex As Byte, bIsToggleMomentary As Boolean, bIsTentative As Boolean,
                                     Optional bCheckDefaultFsw As Boolean = True) As Byte
        Dim xReturn As Byte = 0
        Dim xFswBase As Integer
        Dim OverBase As Integer
        Dim TmpBase As Integer
        If bCheckDefaultFsw Then
            For modl As Byte = 0 To CType(TbModel.Max, Byte)
                For page As Byte = 0 To 7
                    For fsw As Byte = 1 To CByte(GetFswCount(CType(modl, TbModel)))
                        xFswBase = CInt(GetFswBaseAddress(CType(modl, TbModel), page, fsw))
                        ' Only switches whose A half is this effect matter; the B half then
                        ' selects the case.
                        If (DataFsw((0 + xFswBase)) And &HF) = CType(FswAction.Effect, Byte) AndAlso DataFsw((1 + xFswBase)) = FxIndex Then
                            Select Case DataFsw((0 + xFswBase)) >> 4
                                Case FswAction.None
                                ' Patch-type B actions are cleared (B nibble zeroed, B data 255)
                                ' rather than given bit 7.
                                Case FswAction.PatchNumber To FswAction.PatchFunction
                                    If bIsTentative Then
                                        xReturn = xReturn Or &H1
                                    Else
                                        SetData(SettingsType.Footswitches, (0 + xFswBase), CByte(DataFsw((0 + xFswBase)) And &HF))
                                        SetData(SettingsType.Footswitches, (2 + xFswBase), 255)
                                    End If
                                Case Else
                                    ' Any other B action gets bit 7 of its data set, the same bit
                                    ' ShowFswAction shows as an "and " prefix.
                                    If (DataFsw((2 + xFswBase)) And &H80) = &H0 Then
                                        If bIsTentative Then
                                            xReturn = xReturn Or &H2
                                        Else
                                            SetData(SettingsType.Footswitches, (2 + xFswBase), CByte(DataFsw((2 + xFswBase)) Or &H80))
                                        End If
                                    End If
                            End Select
                        End If
                    Next
                Next
            Next
        End If
        ' Override rows are walked last to first. Rows whose byte 0 low nibble is 8, the pedal
        ' page, are skipped, and only rows overriding B are checked; an A-only row matches no
        ' case.
        For ovr As Integer = DataOverride(0) - 1 To 0 Step -1
            OverBase = GetOvrBlockStartAddress(ovr)
            For rec As Integer = DataOverride((1 + ovr)) - 1 To 0 Step -1
                TmpBase = OverBase + rec * 5
                If (DataOverride((0 + TmpBase)) And &HF) <> &H8 Then
                    Select Case DataOverride(TmpBase + 1) And &HC0
                        Case &HC0
                            ' Both halves overridden: A comes from the row, and the row's B action
                            ' must be nonzero (the >> 4 result is used as a Boolean).
                            If (DataOverride((2 + TmpBase)) And &HF) = CType(FswAction.Effect, Byte) AndAlso
                                DataOverride((3 + TmpBase)) = FxIndex AndAlso
                                DataOverride((2 + TmpBase)) >> &H4 Then
                                If (DataOverride((4 + TmpBase)) And &H80) = &H0 Then
                                    If bIsTentative Then
                                        xReturn = xReturn Or &H2
                                    Else
                                        SetData(SettingsType.Override, (4 + TmpBase), CByte(DataOverride((4 + TmpBase)) Or &H80))
                                    End If
                                End If
                            End If
                        Case &H80
                            ' Only B overridden: A comes from the default switch, found by
                            ' decoding model, page and switch from the row; the page uses only the
                            ' low 3 bits here.
                            Dim decTb As TbModel = DataOverride(TmpBase + 0) >> 4
                            Dim decPage As Byte = DataOverride(TmpBase + 0) And &H7
                            Dim decFsw As Byte = DataOverride(TmpBase + 1) And &H3F

                            xFswBase = GetFswBaseAddress(decTb, decPage, decFsw)

                            If (DataFsw((0 + xFswBase)) And &HF) = CType(FswAction.Effect, Byte) AndAlso DataFsw((1 + xFswBase)) = FxIndex AndAlso
                                DataOverride((2 + TmpBase)) >> 4 Then
                                If (DataOverride((4 + TmpBase)) And &H80) = &H0 Then
                                    If bIsTentative Then
                                        xReturn = xReturn Or &H2
                                    Else
                                        SetData(SettingsType.Override, (4 + TmpBase), CByte(DataOverride((4 + TmpBase)) Or &H80))
                                    End If
                                End If
                            End If
                    End Select
                End If
            Next
        Next
        ' Toggle-momentary effects skip the effect-record and global-list checks.
        If Not bIsToggleMomentary Then
            ' Byte 21 of each 32-byte effect record that holds FxIndex is reset to 255.
            For rec As Integer = 0 To DataEffect(&H0) - 1
                If DataEffect((21 + rec * 32)) = FxIndex Then
                    If bIsTentative Then
                        xReturn = xReturn Or &H4
                    Else
                        SetData(SettingsType.Effects, (21 + rec * 32), 255)
                    End If
                End If
            Next
            Dim cCount As Byte = 8
            Dim cVal As Byte
            ' fun takes 0 and 8, covering two 8-entry lists at 91–98 and 99–106.
            For fun As Byte = 0 To cCount Step cCount
                For rec As Integer = 0 To cCount - 1
                    cVal = DataGlobal((91 + rec + fun))
                    If cVal = FxIndex Then
                        If bIsTentative Then
                            xReturn = xReturn Or &H10
                        Else
                            ' Removes the entry by moving each earlier entry one place toward the
                            ' end and writing 255 at the front, e.g. [a, b, F, c] becomes [255, a,
                            ' b, c].
                            For scan As Integer = rec To 1 Step -1
                                SetData(SettingsType.Globals, 91 + scan + fun, DataGlobal((91 + scan - 1 + fun)))
                            Next
                            SetData(SettingsType.Globals, 91 + fun, 255)
                        End If
                    End If
                Next
            Next

        End If
        ' Patches are 28 bytes each, 10 per bank; a patch whose byte 31 is 253 and byte 32 is
        ' FxIndex has both reset to 255.
        For rec As Integer = 0 To CByte(DataBank(&H0) * 10) - 1
            If DataPatch((31 + rec * 28)) = 253 AndAlso DataPatch((32 + rec * 28)) = FxIndex Then
                If bIsTentative Then
                    xReturn = xReturn Or &H8
                Else
                    SetData(SettingsType.Patches, (31 + rec * 28), 255)
                    SetData(SettingsType.Patches, (32 + rec * 28), 255)
                End If
            End If
        Next
        Return xReturn
    End Function

    ''' <summary>
    ''' Returns FswOnPageEnum flags for one model and page: DefaultFswOnPage if a default switch has
    ''' a nonzero action byte, OverrideFswOnPage if an override row targets the page, and
    ''' MultipleFswOnPage once two different switch indexes are seen across both. FoundDefOvr holds
    ''' the index already seen; 0 means none, which works because switches are numbered from 1.
    ''' </summary>
    Function FswExistOnPage(ModelInd As Byte, PageInd As Byte) As Byte
        Dim xReturn As Byte = FswOnPageEnum.NoFswOnPage
        Dim cFsw As Byte = GetFswCount(CType(ModelInd, TbModel))
        Dim BaseAdr As Integer
        Dim FoundDefOvr As Byte = &H0
        Dim OvrCount As Integer
        Dim RecBase As Integer
        Dim sPage As Byte
        For ndx As Byte = 1 To cFsw
            BaseAdr = GetFswBaseAddress(CType(ModelInd, TbModel), PageInd, ndx)
            If DataFsw((0 + BaseAdr)) Then
                xReturn = xReturn Or FswOnPageEnum.DefaultFswOnPage
                If FoundDefOvr Then
                    xReturn = xReturn Or FswOnPageEnum.MultipleFswOnPage
                    Exit For
                End If
                FoundDefOvr = ndx
            End If
        Next
        ' A row naming the same switch as the one already found adds no MultipleFswOnPage. Exit
        ' For below leaves only the row loop, so later groups are still scanned.
        For ovr As Integer = 0 To DataOverride(&H0) - 1
            OvrCount = GetOvrBlockStartAddress(ovr)
            For rec As Integer = 0 To DataOverride((1 + ovr)) - 1
                RecBase = OvrCount + rec * 5
                If DataOverride((0 + RecBase)) >> 4 = ModelInd Then
                    ' The whole low nibble is compared, so a PageInd of 8 matches pedal rows.
                    sPage = DataOverride(RecBase + 0) And &HF
                    If sPage = PageInd Then
                        xReturn = xReturn Or FswOnPageEnum.OverrideFswOnPage
                        sPage = DataOverride((1 + RecBase)) And &H3F
                        If FoundDefOvr <> 0 And FoundDefOvr <> sPage Then
                            xReturn = xReturn Or FswOnPageEnum.MultipleFswOnPage
                            Exit For
                        End If
                        FoundDefOvr = sPage
                    End If
                End If
            Next
        Next
        Return xReturn
    End Function

    Function EffectExistsInLayout(EffectIndex As Byte) As Boolean
        Return EffectStepperInLayout(EffectIndex, FswAction.Effect)
    End Function

    ''' <summary>
    ''' Tries StepperDown first and StepperUp only if nothing was found.
    ''' </summary>
    Function StepperExistsInLayout(StepperIndex As Byte) As Boolean
        Dim bFound As Boolean = EffectStepperInLayout(StepperIndex, FswAction.StepperDown)
        If bFound Then
            Return True
        Else
            Return EffectStepperInLayout(StepperIndex, FswAction.StepperUp)
        End If
    End Function

    ''' <summary>
    ''' True at the first default half or override half whose action equals FswType and whose data
    ''' equals ItemIndex; A data is compared whole, B data with bit 7 masked. Override rows with
    ''' byte 0 bit &amp;H8 set are skipped, which excludes pedal rows (page 8) since pages 0–7 never
    ''' set that bit, and each half counts only when its flag in byte 1 is set.
    ''' </summary>
    Function EffectStepperInLayout(ItemIndex As Byte, FswType As Byte) As Boolean
        Dim xFswBase As Integer
        Dim OverBase As Integer
        Dim TmpBase As Integer
        Dim tbm As TbModel
        Dim cFsw As Byte
        For model As Integer = 0 To TbModel.Max
            tbm = CType(model, TbModel)
            cFsw = GetFswCount(tbm)
            For page As Integer = 0 To 7
                For fsw As Byte = 1 To cFsw
                    xFswBase = GetFswBaseAddress(tbm, CByte(page), fsw)
                    If (DataFsw((xFswBase + 0)) And &HF) = FswType AndAlso DataFsw((xFswBase + 1)) = ItemIndex Then Return True
                    If (DataFsw((xFswBase + 0)) >> 4) = FswType AndAlso (DataFsw((xFswBase + 2)) And &H7F) = ItemIndex Then Return True
                Next
            Next
        Next
        For ovr As Integer = 0 To DataOverride(&H0) - 1
            OverBase = GetOvrBlockStartAddress(CByte(ovr))
            For rec As Integer = 0 To DataOverride((1 + ovr)) - 1
                TmpBase = OverBase + rec * 5
                If (DataOverride((TmpBase + 0)) And &H8) = 0 Then
                    If (DataOverride((TmpBase + 1)) And &H40) <> 0 AndAlso (DataOverride((TmpBase + 2)) And &HF) = FswType AndAlso DataOverride((TmpBase + 3)) = ItemIndex Then Return True
                    If (DataOverride((TmpBase + 1)) And &H80) <> 0 AndAlso (DataOverride((TmpBase + 2)) >> 4) = FswType AndAlso (DataOverride((TmpBase + 4)) And &H7F) = ItemIndex Then Return True
                End If
            Next
        Next
        Return False
    End Function

    ''' <summary>
    ''' Looks for CtrlIndex in the data bytes of pedals whose type byte in DataGlobal equals 2:
    ''' default pedals first, then override rows with byte 0 bit &amp;H8 set. Pedal 0 is checked
    ''' only on models with an onboard pedal. Action nibbles are not examined, and B data is
    ''' compared with bit 7 masked. Address 48 + ped*2 + model*6 is the one RemoveMatchingRangeBS2
    ''' reads, written there as &amp;H30.
    ''' </summary>
    Function CtrlExistsInLayout(CtrlIndex As Byte) As Boolean
        Dim xPedBase As Integer
        Dim OverBase As Integer
        Dim TmpBase As Integer
        Dim tbm As TbModel
        Dim cFsw As Byte
        For model As Integer = 0 To TbModel.Max
            tbm = CType(model, TbModel)
            cFsw = GetFswCount(tbm)
            For ped As Byte = 0 To 2
                If (HasOnboardPedal(tbm) Or ped > 0) AndAlso DataGlobal((48 + ped * 2 + CByte(tbm) * 6)) = 2 Then
                    xPedBase = GetPedalBaseAddress(tbm, ped)
                    If DataFsw((xPedBase + 1)) = CtrlIndex Then Return True
                    If (DataFsw((xPedBase + 2)) And &H7F) = CtrlIndex Then Return True
                End If
            Next
        Next
        For ovr As Integer = 0 To DataOverride(&H0) - 1
            OverBase = GetOvrBlockStartAddress(CByte(ovr))
            For rec As Integer = 0 To DataOverride((1 + ovr)) - 1
                TmpBase = OverBase + rec * 5
                If (DataOverride((TmpBase + 0)) And &H8) <> 0 Then
                    Dim decTb As Byte = DataOverride((TmpBase + 0)) >> 4
                    Dim decPed As Byte = DataOverride((TmpBase + 1)) And &H3F
                    ' decPed < 3 keeps the DataGlobal lookup within a model's three pedal slots.
                    If decPed < 3 AndAlso DataGlobal((48 + decPed * 2 + decTb * 6)) = 2 Then
                        If (DataOverride((TmpBase + 1)) And &H40) <> 0 AndAlso DataOverride((TmpBase + 3)) = CtrlIndex Then Return True
                        If (DataOverride((TmpBase + 1)) And &H80) <> 0 AndAlso (DataOverride((TmpBase + 4)) And &H7F) = CtrlIndex Then Return True
                    End If
                End If
            Next
        Next
        Return False
    End Function

    ''' <summary>
    ''' Picks default or override view in ShowFswAction.
    ''' </summary>
    Enum FswDisplay As Integer
        ShowDefault = 0
        ShowOverride = 1
    End Enum

    ''' <summary>
    ''' Bit flags, combined by FswExistOnPage.
    ''' </summary>
    Enum FswOnPageEnum As Byte
        NoFswOnPage = &H0
        DefaultFswOnPage = &H1
        OverrideFswOnPage = &H2
        MultipleFswOnPage = &H4
    End Enum

End Module
