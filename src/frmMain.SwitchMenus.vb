' Context-menu handlers that assign actions to whichever footswitch or expression pedal was last
' clicked in the layout view. They share the state LastClickedWasFsw, LastClickedFswIndex,
' LastClickedPedalIndex and LastClickedPedalA, which is set before a menu opens. Footswitch
' choices go through AssignFsw and pedal choices through AssignPedalBS2. The picker and bank/patch
' dialogs are first preset from the current layout, and the result is read back after the modal
' dialog closes. Override blocks in DataOverride and page-LED bytes in DataFsw are edited
' directly, and ShowLayoutTab redraws the view afterwards.
Imports System.Drawing.Drawing2D

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form
    Implements IMessageFilter

    ''' <summary>
    ''' Writes one half of a pedal override block. Pedal A uses flag &amp;H40, the low action nibble
    ''' of offset 2 and the data byte at offset 3. Pedal B uses flag &amp;H80, the high nibble and
    ''' offset 4. The other half's existing values are kept, and the block is removed once it no
    ''' longer differs from the pedal's base data.
    ''' </summary>
    Private Sub AssignCtrlPedOverride(ByVal PedIndex As Byte, ByVal DataByte As Byte, ByVal bIsPedA As Boolean)
        Dim i As Integer
        Dim d(2) As Byte
        Dim u As Integer

        ' Page argument 8 is passed here in place of PageIndexNow, and -1 means the pedal has no
        ' block at the current override index.
        i = GetOvrBlockAddress(ModelIndexNow, 8, PedIndex, OvrIndexNow)

        If bIsPedA Then

            ' With no block, only d(1) or d(2) is used later. The unused side gets 255 and the
            ' action nibble &HF.
            If (i = -1) Then
                d(0) = &HF
                d(1) = DataByte
                d(2) = 255
            Else
                ' The A flag is set before the B flag is tested. Setting &H40 cannot change bit
                ' &H80, so the test below still sees the earlier B state.
                SetData(SettingsType.Override, 1 + i, DataOverride(1 + i) Or &H40)
                If (DataOverride(1 + i) And &H80) Then
                    ' Example: offset 2 = &H50 and offset 4 = 12 give d(0) = &H5F, d(2) = 12, and
                    ' d(1) = DataByte.
                    d(0) = &HF Or (DataOverride(2 + i) And &HF0)
                    d(1) = DataByte
                    d(2) = DataOverride(4 + i)
                Else
                    d(0) = &HF
                    d(1) = DataByte
                    d(2) = 255
                End If
            End If

        Else

            If (i = -1) Then
                d(0) = &HF0
                d(1) = 255
                d(2) = DataByte
            Else
                ' This is the mirror image for pedal B: it sets &H80 and keeps the A nibble and A
                ' data byte if &H40 is already present.
                SetData(SettingsType.Override, 1 + i, DataOverride(1 + i) Or &H80)
                If (DataOverride(1 + i) And &H40) Then
                    d(0) = &HF0 Or (DataOverride(2 + i) And &HF)
                    d(1) = DataOverride(3 + i)
                    d(2) = DataByte
                Else
                    d(0) = &HF0
                    d(1) = 255
                    d(2) = DataByte
                End If
            End If

        End If

        If i = -1 Then
            ' A new block is built from the side being assigned. IIf picks d(1) for pedal A and
            ' d(2) for pedal B.
            CreateOverride(8, PedIndex, &HF, IIf(bIsPedA, d(1), d(2)), bIsPedA)
            Exit Sub
        End If

        ' u points at the pedal's base record in DataFsw. Offsets 1 and 2 hold the base data for
        ' sides A and B, matching offsets 3 and 4 of the block.
        u = GetPedalBaseAddress(ModelIndexNow, PedIndex)

        Dim b As Boolean

        ' b stays True while the block still differs from the base. Only the data bytes are
        ' compared; action nibbles are not.
        b = True

        ' Only the halves whose flag is set take part. When both are set, both data bytes must
        ' equal the base before the block counts as redundant.
        If (DataOverride(1 + i) And &H40) Then
            If (DataOverride(1 + i) And &H80) Then
                If (d(1) = DataFsw(1 + u) And d(2) = DataFsw(2 + u)) Then b = False
            Else
                If d(1) = DataFsw(1 + u) Then b = False
            End If
        ElseIf (DataOverride(1 + i) And &H80) Then
            If d(2) = DataFsw(2 + u) Then b = False
        End If

        If b Then
            SetData(SettingsType.Override, 2 + i, d(0))
            SetData(SettingsType.Override, 3 + i, d(1))
            SetData(SettingsType.Override, 4 + i, d(2))
        Else
            ' A block identical to the base layout is dropped instead of being stored.
            DeleteOverrideBlock(OvrIndexNow, i, False)
        End If

    End Sub
 
    ''' <summary>
    ''' Opens the tab that shows the target of the clicked control's current action, such as a
    ''' patch, bank, effect or stepper.
    ''' </summary>
    Private Sub mnuFswView_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuFswView.Click

        Dim a As Byte
        Dim d As Byte

        If LastClickedWasFsw Then

            a = GetFswLayoutAction(LastClickedFswIndex, True)
            d = GetFswLayoutData(LastClickedFswIndex, True)

        Else ' LastClickedWasFsw Then

            ' Each pedal has three bytes in PedLayoutNow. Byte 0 holds action A in its low nibble
            ' and action B in its high nibble.
            a = IIf(LastClickedPedalA, PedLayoutNow(LastClickedPedalIndex * 3) And &HF, ((PedLayoutNow(LastClickedPedalIndex * 3) >> 4) And &HF))
            ' Data for A is at byte 1 and data for B is at byte 2 of the pedal's three-byte
            ' record.
            d = PedLayoutNow(IIf(LastClickedPedalA, 1, 2) + LastClickedPedalIndex * 3)

        End If ' LastClickedWasFsw Then

        Select Case a

            Case FswAction.PatchBank, FswAction.PatchBankChange
                ' The patch value packs bank and patch in decimal. For example, d = 37 selects
                ' bank index 3 and patch 7.
                lstPatchBank.SelectedIndex = d \ 10
                lstPatchNumber.SelectedIndex = d Mod 10
                tabMain.SelectedTab = tabPatches

            Case FswAction.BankFunction
                ' Bank data above 24 has no bank entry to select, so the view is left unchanged.
                If Not d > 24 Then
                    lstPatchBank.SelectedIndex = d
                    tabMain.SelectedTab = tabPatches
                End If

            Case FswAction.Effect
                ' If the name lookup or list selection throws, the exception is swallowed and the
                ' tab is not switched.
                Try
                    lstEffects.SelectedItem = GetName(SettingsType.Effects, d)
                    tabMain.SelectedTab = tabEffects
                Catch ex As Exception
                End Try

            Case FswAction.StepperUp, FswAction.StepperDown
                Try
                    lstSteppers.SelectedItem = GetName(SettingsType.Steppers, d)
                    tabMain.SelectedTab = tabSteppers
                Catch ex As Exception
                End Try

        End Select

    End Sub

    ''' <summary>
    ''' Each patch-number item carries its number in Tag. CByte throws if a Tag is not a number from
    ''' 0 to 255.
    ''' </summary>
    Private Sub mnuFswPatch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuFswPatch0.Click, mnuFswPatch1.Click, _
                                                                                               mnuFswPatch2.Click, mnuFswPatch3.Click, _
                                                                                               mnuFswPatch4.Click, mnuFswPatch5.Click, _
                                                                                               mnuFswPatch6.Click, mnuFswPatch7.Click, _
                                                                                               mnuFswPatch8.Click, mnuFswPatch9.Click
        Dim m As ToolStripMenuItem

        m = sender

        If LastClickedWasFsw Then
            ' The trailing True, True target the primary action of the switch. The ...2nd handlers
            ' pass False to reach the second action.
            AssignFsw(LastClickedFswIndex, FswAction.PatchNumber, CByte(m.Tag), True, True)
        Else
            AssignPedalBS2(LastClickedPedalIndex, FswAction.PatchNumber, CByte(m.Tag), LastClickedPedalA)
        End If

    End Sub

    Private Sub mnuFswPatchBankPatch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuFswPatchBankPatch.Click
        ' InitBankPatch runs before the dialog properties are set, so the values written below are
        ' not reset.
        InitBankPatch()

        If LastClickedWasFsw Then
            frmBankPatch_BankPatch.UnavailMsg = ""
            ' The current patch is preselected only when the switch already has a PatchBank or
            ' PatchBankChange action.
            Select Case GetFswLayoutAction(LastClickedFswIndex, True)
                Case FswAction.PatchBank, FswAction.PatchBankChange
                    frmBankPatch_BankPatch.Selected(GetFswLayoutData(LastClickedFswIndex, True)) = True
            End Select
            ' The "set bank" checkbox starts checked only for PatchBankChange.
            If GetFswLayoutAction(LastClickedFswIndex, True) = FswAction.PatchBankChange Then
                frmBankPatch_BankPatch.SetBank = True
            Else
                frmBankPatch_BankPatch.SetBank = False
            End If
        Else
            If LastClickedPedalA Then
                frmBankPatch_BankPatch.UnavailMsg = ""
                frmBankPatch_BankPatch.SetBank = False
                If ((PedLayoutNow(LastClickedPedalIndex * 3) And &HF) = FswAction.PatchBank) Then
                    ' For pedal A, the patch value is byte 1 of the record, and the same
                    ' preselection rules apply as for footswitches.
                    frmBankPatch_BankPatch.Selected(PedLayoutNow((LastClickedPedalIndex * 3) + 1)) = True
                ElseIf ((PedLayoutNow(LastClickedPedalIndex * 3) And &HF) = FswAction.PatchBankChange) Then
                    frmBankPatch_BankPatch.Selected(PedLayoutNow((LastClickedPedalIndex * 3) + 1)) = True
                    frmBankPatch_BankPatch.SetBank = True
                End If
            Else
                frmBankPatch_BankPatch.UnavailMsg = ""
                frmBankPatch_BankPatch.SetBank = False
                ' The action is a Byte, so >> 4 alone leaves just the high nibble for pedal B.
                ' Pedal B's patch value is byte 2.
                If ((PedLayoutNow(LastClickedPedalIndex * 3) >> 4) = FswAction.PatchBank) Then
                    frmBankPatch_BankPatch.Selected(PedLayoutNow((LastClickedPedalIndex * 3) + 2)) = True
                ElseIf ((PedLayoutNow(LastClickedPedalIndex * 3) >> 4) = FswAction.PatchBankChange) Then
                    frmBankPatch_BankPatch.Selected(PedLayoutNow((LastClickedPedalIndex * 3) + 2)) = True
                    frmBankPatch_BankPatch.SetBank = True
                End If
            End If
        End If

        frmBankPatch_BankPatch.Title = "Click MFC patch"
        frmBankPatch_BankPatch.MultiSelect = False
        frmBankPatch_BankPatch.ShowSetBank = True

        frmBankPatch.ShowDialog(Me)

        ' Results are read afterwards from frmBankPatch_BankPatch, not from the form, so the form
        ' reference can be dropped first.
        frmBankPatch = Nothing

        If Not frmBankPatch_BankPatch.Cancelled Then
            If LastClickedWasFsw Then
                ' The checkbox state decides between the two patch actions. LastSelection becomes
                ' the data byte.
                AssignFsw(LastClickedFswIndex, IIf(frmBankPatch_BankPatch.SetBank, FswAction.PatchBankChange, FswAction.PatchBank), frmBankPatch_BankPatch.LastSelection, True, True)
            Else
                AssignPedalBS2(LastClickedPedalIndex, IIf(frmBankPatch_BankPatch.SetBank, FswAction.PatchBankChange, FswAction.PatchBank), frmBankPatch_BankPatch.LastSelection, LastClickedPedalA)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Patch up, down, backtrack and reset all map to PatchFunction; they differ only in the code
    ''' stored in Tag.
    ''' </summary>
    Private Sub mnuFswPatchFunction_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuFswPatchUp.Click, mnuFswPatchDown.Click, _
                                                                                                       mnuFswPatchBacktrack.Click, mnuFswPatchReset.Click
        Dim m As ToolStripMenuItem

        m = sender

        If LastClickedWasFsw Then
            AssignFsw(LastClickedFswIndex, FswAction.PatchFunction, CByte(m.Tag), True, True)
        Else
            AssignPedalBS2(LastClickedPedalIndex, FswAction.PatchFunction, CByte(m.Tag), LastClickedPedalA)
        End If

    End Sub

    ''' <summary>
    ''' Lets the user pick an effect by name in frmPicker, then stores its index as an Effect
    ''' action.
    ''' </summary>
    Private Sub mnuFswEffect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFswEffect.Click
        Dim a As Integer

        If LastClickedWasFsw Then

            Picker.ExcludeName = ""

            ' The picker starts on the current effect only if the action is already Effect. IsNone
            ' is set when the control currently does nothing.
            Select Case GetFswLayoutAction(LastClickedFswIndex, True)
                Case FswAction.Effect
                    Picker.SelectedName = GetName(SettingsType.Effects, GetFswLayoutData(LastClickedFswIndex, True))
                    Picker.IsNone = False
                Case FswAction.None
                    Picker.SelectedName = ""
                    Picker.IsNone = True
                Case Else
                    Picker.SelectedName = ""
                    Picker.IsNone = False
            End Select

        Else

            Picker.ExcludeName = ""

            If LastClickedPedalA Then
                ' For pedal A, this uses the same logic on the low nibble and byte 1 of the pedal
                ' record.
                Select Case PedLayoutNow(LastClickedPedalIndex * 3) And &HF
                    Case FswAction.Effect
                        Picker.SelectedName = GetName(SettingsType.Effects, PedLayoutNow(1 + (LastClickedPedalIndex * 3)))
                        Picker.IsNone = False
                    Case FswAction.None
                        Picker.SelectedName = ""
                        Picker.IsNone = True
                    Case Else
                        Picker.SelectedName = ""
                        Picker.IsNone = False
                End Select
            Else
                ' For pedal B, this uses the same logic on the high nibble and byte 2.
                Select Case ((PedLayoutNow(LastClickedPedalIndex * 3) >> 4) And &HF)
                    Case FswAction.Effect
                        Picker.SelectedName = GetName(SettingsType.Effects, PedLayoutNow(2 + (LastClickedPedalIndex * 3)))
                        Picker.IsNone = False
                    Case FswAction.None
                        Picker.SelectedName = ""
                        Picker.IsNone = True
                    Case Else
                        Picker.SelectedName = ""
                        Picker.IsNone = False
                End Select
            End If ' LastClickedPedalA Then

        End If ' LastClickedWasFsw Then

        ' The "none" entry is hidden, so clearing the action is left to mnuFswNone.
        Picker.ShowNone = False
        Picker.ShowPicklist = frmPicker_PickList.PickEffects
        frmPicker.ShowDialog(Me)

        frmPicker = Nothing

        ' An empty SelectedName means the picker was closed without a choice, so nothing is
        ' assigned.
        If Not Picker.SelectedName = "" Then
            If LastClickedWasFsw Then
                ' A name that no longer resolves gives a negative index, and the handler exits
                ' without changing the layout.
                a = GetNameIndex(SettingsType.Effects, Picker.SelectedName)
                If (a < 0) Then Exit Sub
                AssignFsw(LastClickedFswIndex, FswAction.Effect, a, True, True)
            Else
                a = GetNameIndex(SettingsType.Effects, Picker.SelectedName)
                If (a < 0) Then Exit Sub
                AssignPedalBS2(LastClickedPedalIndex, FswAction.Effect, a, LastClickedPedalA)
            End If
        End If

    End Sub

    ''' <summary>
    ''' This is the same flow as the effect picker, but it uses the stepper list and the StepperUp
    ''' action.
    ''' </summary>
    Private Sub mnuFswStepperUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFswStepperUp.Click
        Dim a As Integer

        If LastClickedWasFsw Then

            Picker.ExcludeName = ""

            Select Case GetFswLayoutAction(LastClickedFswIndex, True)
                Case FswAction.StepperUp
                    Picker.SelectedName = GetName(SettingsType.Steppers, GetFswLayoutData(LastClickedFswIndex, True))
                    Picker.IsNone = False
                Case FswAction.None
                    Picker.SelectedName = ""
                    Picker.IsNone = True
                Case Else
                    Picker.SelectedName = ""
                    Picker.IsNone = False
            End Select

        Else

            Picker.ExcludeName = ""

            If LastClickedPedalA Then
                Select Case PedLayoutNow(LastClickedPedalIndex * 3) And &HF
                    Case FswAction.StepperUp
                        Picker.SelectedName = GetName(SettingsType.Steppers, PedLayoutNow(1 + LastClickedPedalIndex * 3))
                        Picker.IsNone = False
                    Case FswAction.None
                        Picker.SelectedName = ""
                        Picker.IsNone = True
                    Case Else
                        Picker.SelectedName = ""
                        Picker.IsNone = False
                End Select
            Else
                Select Case ((PedLayoutNow(LastClickedPedalIndex * 3) >> 4) And &HF)
                    Case FswAction.StepperUp
                        Picker.SelectedName = GetName(SettingsType.Steppers, PedLayoutNow(2 + LastClickedPedalIndex * 3))
                        Picker.IsNone = False
                    Case FswAction.None
                        Picker.SelectedName = ""
                        Picker.IsNone = True
                    Case Else
                        Picker.SelectedName = ""
                        Picker.IsNone = False
                End Select
            End If

        End If

        Picker.ShowNone = False
        Picker.ShowPicklist = frmPicker_PickList.PickSteppersUp
        frmPicker.ShowDialog(Me)

        frmPicker = Nothing

        If Not Picker.SelectedName = "" Then
            If LastClickedWasFsw Then
                a = GetNameIndex(SettingsType.Steppers, Picker.SelectedName)
                If (a < 0) Then Exit Sub
                AssignFsw(LastClickedFswIndex, FswAction.StepperUp, a, True, True)
            Else
                a = GetNameIndex(SettingsType.Steppers, Picker.SelectedName)
                If (a < 0) Then Exit Sub
                AssignPedalBS2(LastClickedPedalIndex, FswAction.StepperUp, a, LastClickedPedalA)
            End If
        End If

    End Sub

    ''' <summary>
    ''' This is the same as the stepper-up handler but for StepperDown. The name is resolved once,
    ''' before the footswitch/pedal branch.
    ''' </summary>
    Private Sub mnuFswStepperDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFswStepperDown.Click
        Dim a As Integer

        If LastClickedWasFsw Then

            Picker.ExcludeName = ""

            Select Case GetFswLayoutAction(LastClickedFswIndex, True)
                Case FswAction.StepperDown
                    Picker.SelectedName = GetName(SettingsType.Steppers, GetFswLayoutData(LastClickedFswIndex, True))
                    Picker.IsNone = False
                Case FswAction.None
                    Picker.SelectedName = ""
                    Picker.IsNone = True
                Case Else
                    Picker.SelectedName = ""
                    Picker.IsNone = False
            End Select

        Else

            Picker.ExcludeName = ""

            If LastClickedPedalA Then
                Select Case PedLayoutNow(LastClickedPedalIndex * 3) And &HF
                    Case FswAction.StepperDown
                        Picker.SelectedName = GetName(SettingsType.Steppers, PedLayoutNow(1 + LastClickedPedalIndex * 3))
                        Picker.IsNone = False
                    Case FswAction.None
                        Picker.SelectedName = ""
                        Picker.IsNone = True
                    Case Else
                        Picker.SelectedName = ""
                        Picker.IsNone = False
                End Select
            Else
                Select Case ((PedLayoutNow(LastClickedPedalIndex * 3) >> 4) And &HF)
                    Case FswAction.StepperDown
                        Picker.SelectedName = GetName(SettingsType.Steppers, PedLayoutNow(2 + LastClickedPedalIndex * 3))
                        Picker.IsNone = False
                    Case FswAction.None
                        Picker.SelectedName = ""
                        Picker.IsNone = True
                    Case Else
                        Picker.SelectedName = ""
                        Picker.IsNone = False
                End Select
            End If

        End If

        Picker.ShowNone = False
        Picker.ShowPicklist = frmPicker_PickList.PickSteppersDown
        frmPicker.ShowDialog(Me)

        frmPicker = Nothing

        If Not Picker.SelectedName = "" Then
            a = GetNameIndex(SettingsType.Steppers, Picker.SelectedName)
            If (a < 0) Then Exit Sub
            If LastClickedWasFsw Then
                AssignFsw(LastClickedFswIndex, FswAction.StepperDown, a, True, True)
            Else
                AssignPedalBS2(LastClickedPedalIndex, FswAction.StepperDown, a, LastClickedPedalA)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Bank items A to Y all map to BankFunction. The bank number comes from each item's Tag.
    ''' </summary>
    Private Sub mnuFswBank_A_Y_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuFswBankA.Click, mnuFswBankB.Click, _
                                                                                                 mnuFswBankC.Click, mnuFswBankD.Click, _
                                                                                                 mnuFswBankE.Click, mnuFswBankF.Click, _
                                                                                                 mnuFswBankG.Click, mnuFswBankH.Click, _
                                                                                                 mnuFswBankI.Click, mnuFswBankJ.Click, _
                                                                                                 mnuFswBankK.Click, mnuFswBankL.Click, _
                                                                                                 mnuFswBankM.Click, mnuFswBankN.Click, _
                                                                                                 mnuFswBankO.Click, mnuFswBankP.Click, _
                                                                                                 mnuFswBankQ.Click, mnuFswBankR.Click, _
                                                                                                 mnuFswBankS.Click, mnuFswBankT.Click, _
                                                                                                 mnuFswBankU.Click, mnuFswBankV.Click, _
                                                                                                 mnuFswBankW.Click, mnuFswBankX.Click, _
                                                                                                 mnuFswBankY.Click
        Dim m As ToolStripMenuItem

        m = sender

        If LastClickedWasFsw Then
            AssignFsw(LastClickedFswIndex, FswAction.BankFunction, CByte(m.Tag), True, True)
        Else
            AssignPedalBS2(LastClickedPedalIndex, FswAction.BankFunction, CByte(m.Tag), LastClickedPedalA)
        End If

    End Sub

    ''' <summary>
    ''' Relative bank commands share the BankFunction action with the lettered banks, so their Tag
    ''' codes must not clash with the bank numbers.
    ''' </summary>
    Private Sub mnuFswBankFunction_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuFswBankUp.Click, mnuFswBankDown.Click, _
                                                                                                      mnuFswBankNow.Click, mnuFswBankToggle.Click, _
                                                                                                      mnuFswBankPrev.Click
        Dim m As ToolStripMenuItem

        m = sender

        If LastClickedWasFsw Then
            AssignFsw(LastClickedFswIndex, FswAction.BankFunction, CByte(m.Tag), True, True)
        Else
            AssignPedalBS2(LastClickedPedalIndex, FswAction.BankFunction, CByte(m.Tag), LastClickedPedalA)
        End If

    End Sub

    ''' <summary>
    ''' Direct page numbers and page up/down/previous all become PageFunction, with the code taken
    ''' from Tag.
    ''' </summary>
    Private Sub mnuFswPage_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuFswPage1.Click, mnuFswPage2.Click, _
                                                                                              mnuFswPage3.Click, mnuFswPage4.Click, _
                                                                                              mnuFswPage5.Click, mnuFswPage6.Click, _
                                                                                              mnuFswPage7.Click, mnuFswPage8.Click, _
                                                                                              mnuFswPageUp.Click, mnuFswPageDown.Click, _
                                                                                              mnuFswPagePrevious.Click
        Dim m As ToolStripMenuItem

        m = sender

        If LastClickedWasFsw Then
            AssignFsw(LastClickedFswIndex, FswAction.PageFunction, CByte(m.Tag), True, True)
        Else
            AssignPedalBS2(LastClickedPedalIndex, FswAction.PageFunction, CByte(m.Tag), LastClickedPedalA)
        End If

    End Sub

    ''' <summary>
    ''' Clears the clicked control. For a footswitch it also removes that switch's override blocks
    ''' that lack bit &amp;H40.
    ''' </summary>
    Private Sub mnuFswNone_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuFswNone.Click
        Dim i As Integer

        If LastClickedWasFsw Then

            ' The second action (False) is cleared first and the primary action (True, True)
            ' second, so both sides end as None with data &HFF.
            AssignFsw(LastClickedFswIndex, FswAction.None, &HFF, False, False)
            AssignFsw(LastClickedFswIndex, FswAction.None, &HFF, True, True)

            ' DataOverride(0) is used as the count of override indexes. Walking from the last
            ' index down to 0 means a deletion cannot disturb indexes still to be visited if later
            ' blocks move down.
            For x As Integer = DataOverride(0) - 1 To 0 Step -1
                i = GetOvrBlockAddress(ModelIndexNow, PageIndexNow, LastClickedFswIndex, x)
                If Not (i = -1) Then
                    ' Blocks with bit &H40 set are kept. Only blocks made up of the &H80 part
                    ' alone are deleted.
                    If (DataOverride(i + 1) And &H40) = 0 Then DeleteOverrideBlock(x, i, False)
                End If
            Next

        Else

            AssignPedalBS2(LastClickedPedalIndex, FswAction.None, &HFF, LastClickedPedalA)

        End If

    End Sub

    ''' <summary>
    ''' Removes the &amp;H40 part of the clicked switch's override. It then clears the same default
    ''' assignment from other switches' overrides and restores the &amp;H80 bit on offset 4 when the
    ''' default is a flagged effect.
    ''' </summary>
    Private Sub mnuFswRemoveOverride_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuFswRemoveOverride.Click
        Dim a As Integer
        Dim b As Byte
        Dim c As Byte
        Dim m As Integer

        a = GetOvrBlockAddress(ModelIndexNow, PageIndexNow, LastClickedFswIndex, OvrIndexNow)

        If (a = -1) Then Exit Sub

        ' Not applies before And, so this branch runs when bit &H80 of the flags byte is clear. In
        ' that case there is no &H80 part to keep, and the whole block goes.
        If Not DataOverride(1 + a) And &H80 Then
            DeleteOverrideBlock(OvrIndexNow, a, False)
        Else

            m = GetFswBaseAddress(ModelIndexNow, PageIndexNow, LastClickedFswIndex)
            ' If the block has an &H80 part, only the &H40 part is stripped. The flags keep bit 7
            ' and the low six bits, the low action nibble is cleared, and the offset-3 data is
            ' zeroed.
            SetData(SettingsType.Override, 1 + a, (DataOverride(1 + a) And &H3F) Or &H80)
            SetData(SettingsType.Override, 2 + a, DataOverride(2 + a) And &HF0)
            SetData(SettingsType.Override, 3 + a, 0)
            ' ForceOrHold compares the switch's base primary action (low nibble of its DataFsw
            ' record) with the override's high-nibble action. When it returns True, bit 7 of
            ' offset 4 is cleared.
            If (ForceOrHold(DataFsw(m) And &HF, DataOverride(2 + a) >> 4)) Then SetData(SettingsType.Override, 4 + a, DataOverride(4 + a) And &H7F)

        End If

        ' c and b are the clicked switch's default action and data. They are used to find other
        ' switches whose overrides duplicate that assignment.
        c = GetFswDefaultAction(ModelIndexNow, PageIndexNow, LastClickedFswIndex, True)
        b = GetFswDefaultData(ModelIndexNow, PageIndexNow, LastClickedFswIndex, True)

        ' loop through all footswitches
        For x As Integer = 1 To GetFswCount(ModelIndexNow)
            ' The clicked switch was already handled above, so it is skipped.
            If Not (x = LastClickedFswIndex) Then
                a = GetOvrBlockAddress(ModelIndexNow, PageIndexNow, x, OvrIndexNow)
                If Not (a = -1) Then

                    ' if we have an override with current
                    '   selected index
                    If (DataOverride(1 + a) And &H40) Then

                        ' check default action
                        If (DataOverride(2 + a) And &HF) = c Then

                            ' check default data
                            If (DataOverride(3 + a) = b) Then

                                ' check to see if we have a hold
                                '   on this override.
                                If (DataOverride(1 + a) And &H80) Then

                                    ' A matching override that also has an &H80 part keeps that
                                    ' part, stripped the same way as the clicked switch. Offset 4
                                    ' is not touched here.
                                    SetData(SettingsType.Override, 1 + a, (DataOverride(1 + a) And &H3F) Or &H80)
                                    SetData(SettingsType.Override, 2 + a, DataOverride(2 + a) And &HF0)
                                    SetData(SettingsType.Override, 3 + a, 0)

                                Else

                                    ' A matching override with no &H80 part has nothing left, so
                                    ' the block is deleted.
                                    DeleteOverrideBlock(OvrIndexNow, a, False)

                                End If ' Has hold

                            End If ' Not defaultdata

                        End If ' Not defaultaction

                    End If

                End If ' Not a = -1 - no override

            End If ' Not LastClickedFsw
        Next x

        If c = FswAction.Effect Then
            ' Effect records are 32 bytes each, and bit &H2 of byte 17 is tested. For example,
            ' effect 3 reads DataEffect(113).
            If ((DataEffect(17 + (b * 32)) And &H2) > 0) Then
                a = GetOvrBlockAddress(ModelIndexNow, PageIndexNow, LastClickedFswIndex, OvrIndexNow)
                If Not (a = -1) Then
                    ' Bit 7 of offset 4 is set again only if the block now has just the &H80 part
                    ' and a nonzero high-nibble action.
                    If (&H80 = (DataOverride(1 + a) And &HC0)) Then
                        If (((DataOverride(2 + a) >> 4) And &HF) > 0) Then
                            SetData(SettingsType.Override, 4 + a, DataOverride(4 + a) Or &H80)
                        End If
                    End If
                End If
            End If
        End If

        ' Redraws the layout so removed or changed overrides are no longer shown.
        ShowLayoutTab()

    End Sub

    ''' <summary>
    ''' Gives the page LED to the clicked switch with the color code from Tag.
    ''' </summary>
    Private Sub mnuFswPageLed_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuFswPageLedRed.Click, mnuFswPageLedGreen.Click, _
                                                                                                 mnuFswPageLedYellow.Click, mnuFswPageLedBlue.Click, _
                                                                                                 mnuFswPageLedMagenta.Click, mnuFswPageLedCyan.Click, _
                                                                                                 mnuFswPageLedWhite.Click
        Dim a As Integer
        Dim d As Byte

        ' The color code comes from the menu item's Tag. CByte throws if the Tag is not a number
        ' from 0 to 255.
        d = CByte(CType(sender, ToolStripMenuItem).Tag)

        a = GetPageLedBaseAddress(ModelIndexNow, PageIndexNow)
        ' The page-LED record is two bytes. Byte a holds the owning switch index, and byte a + 1
        ' holds the color.
        SetData(SettingsType.Footswitches, a, LastClickedFswIndex)
        ' The color replaces the low bits, but bit &H80 (the flash setting toggled below) is
        ' carried over from the old value.
        SetData(SettingsType.Footswitches, a + 1, d Or ((DataFsw(a + 1)) And &H80))

        ShowLayoutTab()

    End Sub

    ''' <summary>
    ''' Toggles bit &amp;H80 of the page-LED color byte and leaves the color bits alone.
    ''' </summary>
    Private Sub mnuFswPageLedFlash_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuFswPageLedFlash.Click
        Dim a As Integer

        a = GetPageLedBaseAddress(ModelIndexNow, PageIndexNow) + 1

        If (DataFsw(a) And &H80) Then
            SetDataBit(SettingsType.Footswitches, a, &H80, False)
        Else
            SetDataBit(SettingsType.Footswitches, a, &H80, True)
        End If

        ShowLayoutTab()

    End Sub

    Private Sub mnuFswPageLedNone_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuFswPageLedNone.Click
        Dim a As Integer

        a = GetPageLedBaseAddress(ModelIndexNow, PageIndexNow)
        ' A warning is shown before clearing if the LED currently belongs to switch &HB on TB11P
        ' or switch 6 on TB6P. The LED is cleared either way.
        If (((ModelIndexNow = TbModel.TB11P) And (DataFsw(a) = &HB)) Or ((ModelIndexNow = TbModel.TB6P) And (DataFsw(a) = &H6))) Then WarnPedalPageLedOff()

        ' Zeroing both bytes clears the owner switch, the color and the flash bit at once.
        SetData(SettingsType.Footswitches, a, 0)
        SetData(SettingsType.Footswitches, a + 1, 0)

        ShowLayoutTab()

    End Sub

    ''' <summary>
    ''' Clears only the second action (False), leaving the primary action as it is.
    ''' </summary>
    Private Sub mnuFswNone2nd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuFswNone2nd.Click
        AssignFsw(LastClickedFswIndex, FswAction.None, &HFF, False, True)
    End Sub

    ''' <summary>
    ''' Resets the second action to the switch's base values, which come from the high nibble of the
    ''' record's first byte and from its third byte.
    ''' </summary>
    Private Sub mnuFswRemoveOverride2nd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuFswRemoveOverride2nd.Click
        Dim D As Integer

        D = GetFswBaseAddress(ModelIndexNow, PageIndexNow, LastClickedFswIndex)
        AssignFsw(LastClickedFswIndex, DataFsw(D) >> 4, DataFsw(D + 2), False, True)
    End Sub

    Private Sub mnuView2nd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFswView2nd.Click
        Dim a As Byte
        Dim D As Byte

        a = GetFswLayoutAction(LastClickedFswIndex, False)
        ' Bit 7 is masked off, so only the low seven bits are used as the patch, bank, effect or
        ' stepper value. The tab choices below match mnuFswView_Click.
        D = (GetFswLayoutData(LastClickedFswIndex, False) And &H7F)

        Select Case a

            Case FswAction.PatchBank, FswAction.PatchBankChange
                lstPatchBank.SelectedIndex = D \ 10
                lstPatchNumber.SelectedIndex = D Mod 10
                tabMain.SelectedTab = tabPatches

            Case FswAction.BankFunction
                If Not D > 24 Then
                    lstPatchBank.SelectedIndex = D
                    tabMain.SelectedTab = tabPatches
                End If

            Case FswAction.Effect
                Try
                    lstEffects.SelectedItem = GetName(SettingsType.Effects, D)
                    tabMain.SelectedTab = tabEffects
                Catch ex As Exception
                End Try

            Case FswAction.StepperUp, FswAction.StepperDown
                Try
                    lstSteppers.SelectedItem = GetName(SettingsType.Steppers, D)
                    tabMain.SelectedTab = tabSteppers
                Catch ex As Exception
                End Try
        End Select

    End Sub

    ''' <summary>
    ''' Patch-number items for the second action. They work like mnuFswPatch_Click but only for
    ''' footswitches.
    ''' </summary>
    Private Sub mnuFswPatch2nd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuFswPatch2nd0.Click, mnuFswPatch2nd1.Click, _
                                                                                                  mnuFswPatch2nd2.Click, mnuFswPatch2nd3.Click, _
                                                                                                  mnuFswPatch2nd4.Click, mnuFswPatch2nd5.Click, _
                                                                                                  mnuFswPatch2nd6.Click, mnuFswPatch2nd7.Click, _
                                                                                                  mnuFswPatch2nd8.Click, mnuFswPatch2nd9.Click
        Dim m As ToolStripMenuItem

        m = sender
        ' The fourth argument False sends the patch number to the switch's second action.
        AssignFsw(LastClickedFswIndex, FswAction.PatchNumber, CByte(m.Tag), False, True)
    End Sub

#Region "designer code"

#End Region

End Class
