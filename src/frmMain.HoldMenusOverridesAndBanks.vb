' Assigns second ("hold") functions to the last clicked footswitch, manages override groups, and
' handles bank edits on the patches tab. Each handler fills a shared settings object
' (frmBankPatch_BankPatch, Picker or frmFsw2_FswInfo2), shows the matching dialog modally, sets
' the form variable to Nothing and then reads the results back from that settings object.
' Second-function choices end in AssignFsw with an action code (2 to 9) and a data byte, where bit
' 7 (&H80) marks an "And hold" pairing and a clear bit 7 marks "Or hold". GetFsw2Type picks that
' pairing, and callers treat its Cancelled result as "change nothing". Override groups live in
' DataOverride, whose element 0 is the group count, and in byte 30 of each 28-byte patch record,
' where &HFF means no override. Most handlers end with ShowLayoutTab to redraw.
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form
    Implements IMessageFilter

#Region " Popup Menu Handlers "

    ''' <summary>
    ''' Sets the second function to a patch. The patch already used by the first function (the True
    ''' argument) is marked unavailable, and the current second-function patch is preselected. The
    ''' Set Bank box is pre-ticked when the second action is PatchBankChange. On OK, action code 3
    ''' is assigned if Set Bank is ticked and code 2 if it is not, with the chosen patch index as
    ''' data.
    ''' </summary>
    Private Sub mnuFswPatch2ndBankPatch_Click(sender As System.Object, e As System.EventArgs) Handles mnuFswPatch2ndBankPatch.Click
        InitBankPatch()
        ' Both first-function patch actions block the same patch index, so the two functions of
        ' one footswitch cannot target the same patch.
        If GetFswLayoutAction(LastClickedFswIndex, True) = FswAction.PatchBank Then
            frmBankPatch_BankPatch.Unavailable(GetFswLayoutData(LastClickedFswIndex, True)) = True
        ElseIf GetFswLayoutAction(LastClickedFswIndex, True) = FswAction.PatchBankChange Then
            frmBankPatch_BankPatch.Unavailable(GetFswLayoutData(LastClickedFswIndex, True)) = True
        End If
        frmBankPatch_BankPatch.UnavailMsg = "There is already a footswitch on this page for patch "
        Select Case GetFswLayoutAction(LastClickedFswIndex, False)
            Case FswAction.PatchBank, FswAction.PatchBankChange
                frmBankPatch_BankPatch.Selected(GetFswLayoutData(LastClickedFswIndex, False)) = True
        End Select
        frmBankPatch_BankPatch.Title = "Click MFC patch"
        frmBankPatch_BankPatch.MultiSelect = False
        frmBankPatch_BankPatch.ShowSetBank = True
        If GetFswLayoutAction(LastClickedFswIndex, False) = FswAction.PatchBankChange Then
            frmBankPatch_BankPatch.SetBank = True
        Else
            frmBankPatch_BankPatch.SetBank = False
        End If
        ' The dialog is modal. Its answers are read from frmBankPatch_BankPatch after the form
        ' variable is released on the next line.
        frmBankPatch.ShowDialog(Me)
        frmBankPatch = Nothing
        If frmBankPatch_BankPatch.Cancelled = False Then
            If frmBankPatch_BankPatch.SetBank Then
                AssignFsw(LastClickedFswIndex, 3, frmBankPatch_BankPatch.LastSelection, False, True)
            Else
                AssignFsw(LastClickedFswIndex, 2, frmBankPatch_BankPatch.LastSelection, False, True)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Reset, Up, Down and Backtrack share this handler. Each menu item's Tag holds the data byte
    ''' sent with action code 4. No And/Or hold question is asked, so bit 7 is never set here.
    ''' </summary>
    Private Sub mnuFswPatch2ndFunction_Click(sender As System.Object, e As System.EventArgs) Handles mnuFswPatch2ndReset.Click, mnuFswPatch2ndUp.Click, mnuFswPatch2ndDown.Click, mnuFswPatch2ndBacktrack.Click
        AssignFsw(LastClickedFswIndex, 4, CByte(CType(sender, System.Windows.Forms.ToolStripMenuItem).Tag), False, True)
    End Sub

    ''' <summary>
    ''' Picks an effect as the second function (action code 6). The first function's effect is
    ''' excluded from the picker, and the current second effect, if any, is preselected.
    ''' </summary>
    Private Sub MnuFswEffect2nd_Click(sender As System.Object, e As System.EventArgs) Handles mnuFswEffect2nd.Click
        Picker.ExcludeName = ""
        If GetFswLayoutAction(LastClickedFswIndex, True) = FswAction.Effect Then
            ' The excluded name is wrapped in tab characters before it goes to the picker.
            Picker.ExcludeName = vbTab & GetName(SettingsType.Effects, GetFswLayoutData(LastClickedFswIndex, True)) & vbTab
        End If
        Select Case GetFswLayoutAction(LastClickedFswIndex, False)
            Case FswAction.Effect
                ' The stored data byte may carry the And-hold flag in bit 7, so it is masked off
                ' to recover the effect index. For example, &H83 becomes index 3.
                Picker.SelectedName = GetName(SettingsType.Effects, GetFswLayoutData(LastClickedFswIndex, False) And &H7F)
                Picker.IsNone = False
            Case FswAction.None
                Picker.SelectedName = ""
                Picker.IsNone = True
            Case Else
                Picker.SelectedName = ""
                Picker.IsNone = False
        End Select
        Picker.ShowNone = False
        Picker.ShowPicklist = frmPicker_PickList.PickEffects
        frmPicker.ShowDialog(Me)
        frmPicker = Nothing
        ' An empty SelectedName means the picker returned no choice, so nothing is assigned.
        If Picker.SelectedName <> "" Then
            Dim Index As Integer = GetNameIndex(SettingsType.Effects, Picker.SelectedName)
            ' Cancelled matches neither case, so closing the And/Or dialog leaves the footswitch
            ' unchanged. For example, effect index 5 with And hold becomes CByte(5 Or 128) = 133.
            Select Case GetFsw2Type(Picker.SelectedName, FswAction.Effect)
                Case frmFsw2_FswType2Enum.AndHoldFsw2
                    AssignFsw(LastClickedFswIndex, 6, CByte(Index Or 128I), False, True)
                Case frmFsw2_FswType2Enum.OrHoldFsw2
                    AssignFsw(LastClickedFswIndex, 6, CByte(Index), False, True)
                    ' Else it's Cancelled
            End Select
        End If

    End Sub

    ''' <summary>
    ''' Same flow as the effect picker, but for a stepper stepping up, with action code 8. Only a
    ''' first function that is also StepperUp has its stepper excluded.
    ''' </summary>
    Private Sub mnuFswStepper2ndUp_Click(sender As System.Object, e As System.EventArgs) Handles mnuFswStepper2ndUp.Click
        Picker.ExcludeName = ""
        If GetFswLayoutAction(LastClickedFswIndex, True) = FswAction.StepperUp Then
            Picker.ExcludeName = vbTab & GetName(SettingsType.Steppers, GetFswLayoutData(LastClickedFswIndex, True)) & vbTab
        End If
        Picker.ShowNone = False
        Picker.ShowPicklist = frmPicker_PickList.PickSteppersUp
        Select Case GetFswLayoutAction(LastClickedFswIndex, False)
            Case FswAction.StepperUp
                Picker.SelectedName = GetName(SettingsType.Steppers, GetFswLayoutData(LastClickedFswIndex, False) And &H7F)
                Picker.IsNone = False
            Case FswAction.None
                Picker.SelectedName = ""
                Picker.IsNone = True
            Case Else
                Picker.SelectedName = ""
                Picker.IsNone = False
        End Select
        frmPicker.ShowDialog(Me)
        frmPicker = Nothing
        If Picker.SelectedName <> "" Then
            Dim Index As Integer = GetNameIndex(SettingsType.Steppers, Picker.SelectedName)
            Select Case CType(GetFsw2Type(Picker.SelectedName, FswAction.StepperUp), frmFsw2_FswType2Enum)
                Case frmFsw2_FswType2Enum.AndHoldFsw2
                    AssignFsw(LastClickedFswIndex, 8, CByte(Index Or 128I), False, True)
                Case frmFsw2_FswType2Enum.OrHoldFsw2
                    AssignFsw(LastClickedFswIndex, 8, CByte(Index), False, True)
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Mirror of the stepper-up handler for stepping down, with action code 7. The stored index is
    ''' again masked with &amp;H7F before the name lookup.
    ''' </summary>
    Private Sub mnuFswStepper2ndDown_Click(sender As System.Object, e As System.EventArgs) Handles mnuFswStepper2ndDown.Click
        Picker.ExcludeName = ""
        If GetFswLayoutAction(LastClickedFswIndex, True) = FswAction.StepperDown Then
            Picker.ExcludeName = vbTab & GetName(SettingsType.Steppers, GetFswLayoutData(LastClickedFswIndex, True)) & vbTab
        End If
        Picker.ShowNone = False
        Picker.ShowPicklist = frmPicker_PickList.PickSteppersDown
        Select Case GetFswLayoutAction(LastClickedFswIndex, False)
            Case FswAction.StepperDown
                Picker.SelectedName = GetName(SettingsType.Steppers, GetFswLayoutData(LastClickedFswIndex, False) And &H7F)
                Picker.IsNone = False
            Case FswAction.None
                Picker.SelectedName = ""
                Picker.IsNone = True
            Case Else
                Picker.SelectedName = ""
                Picker.IsNone = False
        End Select
        frmPicker.ShowDialog(Me)
        frmPicker = Nothing
        If Picker.SelectedName <> "" Then
            Dim Index As Integer = GetNameIndex(SettingsType.Steppers, Picker.SelectedName)
            Select Case GetFsw2Type(Picker.SelectedName, FswAction.StepperDown)
                Case frmFsw2_FswType2Enum.AndHoldFsw2
                    AssignFsw(LastClickedFswIndex, 7, CByte(Index Or 128I), False, True)
                Case frmFsw2_FswType2Enum.OrHoldFsw2
                    AssignFsw(LastClickedFswIndex, 7, CByte(Index), False, True)
            End Select
        End If
    End Sub

#End Region


    ''' <summary>
    ''' Decides how the two footswitch functions combine. If the first function is an effect whose
    ''' flag byte at offset 17 of its 32-byte record has bit 1 set, And hold is returned without
    ''' asking. Next, ForceOrHold can force Or hold for the pair of actions. Otherwise the user
    ''' chooses in the frmFsw2 dialog, which shows both function descriptions.
    ''' </summary>
    Private Function GetFsw2Type(ByVal Func2Text As String, ByVal Action2 As FswAction) As frmFsw2_FswType2Enum
        Dim Func1Index As Integer = GetFswBaseAddress(ModelIndexNow, PageIndexNow, LastClickedFswIndex)
        Dim Action1 As Byte = CByte(GetFswLayoutAction(LastClickedFswIndex, True))
        Select Case Action1
            Case FswAction.Effect
                Dim Data As Byte = GetFswLayoutData(LastClickedFswIndex, True)
                ' For example, effect data 2 reads DataEffect(17 + 64) = DataEffect(81). Any
                ' non-zero result of the And counts as True.
                If DataEffect(17 + (Data * 32)) And &H2 Then
                    Return frmFsw2_FswType2Enum.AndHoldFsw2
                End If
        End Select
        ' Otherwise one function is always an "Or hold" function
        If ForceOrHold(CType(Action1, FswAction), Action2) Then
            Return frmFsw2_FswType2Enum.OrHoldFsw2
        End If
        frmFsw2_FswInfo2.FswFunc1 = GetFswDesc(CType(GetFswLayoutAction(LastClickedFswIndex, True), Byte), GetFswLayoutData(LastClickedFswIndex, True), False)
        frmFsw2_FswInfo2.FswFunc2 = Func2Text
        ' The answer is preset to Cancelled, so closing the dialog without choosing returns
        ' Cancelled, and callers then assign nothing.
        frmFsw2_FswInfo2.FswType2 = frmFsw2_FswType2Enum.Cancelled
        frmFsw2.ShowDialog(Me)
        frmFsw2 = Nothing
        Return frmFsw2_FswInfo2.FswType2
    End Function

#Region " Popup Menu Handlers "

    ''' <summary>
    ''' Bank letters A to Y share this handler. The Tag is the bank index, and the menu text is used
    ''' as the second function's description in the And/Or dialog. With And hold, bit 7 is added, so
    ''' a Tag of 2 is sent as 130 with action code 5.
    ''' </summary>
    Private Sub mnuBank2nd_A_Y_Click(sender As System.Object, e As System.EventArgs) Handles mnuBank2ndA.Click, mnuBank2ndB.Click, mnuBank2ndC.Click, mnuBank2ndD.Click, mnuBank2ndE.Click, mnuBank2ndF.Click, mnuBank2ndG.Click, mnuBank2ndH.Click, mnuBank2ndI.Click, mnuBank2ndJ.Click, mnuBank2ndK.Click, mnuBank2ndL.Click, mnuBank2ndM.Click, mnuBank2ndN.Click, mnuBank2ndO.Click, mnuBank2ndP.Click, mnuBank2ndQ.Click, mnuBank2ndR.Click, mnuBank2ndS.Click, mnuBank2ndT.Click, mnuBank2ndU.Click, mnuBank2ndV.Click, mnuBank2ndW.Click, mnuBank2ndX.Click, mnuBank2ndY.Click
        Dim MnuSel As System.Windows.Forms.ToolStripMenuItem = CType(sender, System.Windows.Forms.ToolStripMenuItem)
        Dim BankIndex As Byte = CByte(MnuSel.Tag)
        Select Case GetFsw2Type(MnuSel.Text, FswAction.BankFunction)
            Case frmFsw2_FswType2Enum.AndHoldFsw2
                AssignFsw(LastClickedFswIndex, 5, CByte(BankIndex Or &H80I), False, True)
            Case frmFsw2_FswType2Enum.OrHoldFsw2
                AssignFsw(LastClickedFswIndex, 5, BankIndex, False, True)
        End Select
    End Sub

    ''' <summary>
    ''' Relative bank commands use the same action code 5 as the bank letters. Only the Tag value
    ''' sent as data tells them apart.
    ''' </summary>
    Private Sub mnuBank2nd_Click(sender As System.Object, e As System.EventArgs) Handles mnuBank2ndUp.Click, mnuBank2ndDown.Click, mnuBank2ndPrev.Click, mnuBank2ndToggle.Click, mnuBank2ndNow.Click
        Dim MnuSel As System.Windows.Forms.ToolStripMenuItem = CType(sender, System.Windows.Forms.ToolStripMenuItem)
        Select Case GetFsw2Type(CType(sender, System.Windows.Forms.ToolStripMenuItem).Text, FswAction.BankFunction)
            Case frmFsw2_FswType2Enum.AndHoldFsw2
                AssignFsw(LastClickedFswIndex, 5, CByte(CByte(MnuSel.Tag) Or &H80I), False, True)
            Case frmFsw2_FswType2Enum.OrHoldFsw2
                AssignFsw(LastClickedFswIndex, 5, CByte(MnuSel.Tag), False, True)
        End Select
    End Sub

    ''' <summary>
    ''' Page numbers and relative page commands go through the same And/Or decision, with action
    ''' code 9.
    ''' </summary>
    Private Sub mnuPage2nd_Click(sender As System.Object, e As System.EventArgs) Handles mnuPage2nd1.Click, mnuPage2nd2.Click, mnuPage2nd3.Click, mnuPage2nd4.Click, mnuPage2nd5.Click, mnuPage2nd6.Click, mnuPage2nd7.Click, mnuPage2nd8.Click, mnuPage2ndPrev.Click, mnuPage2ndUp.Click, mnuPage2ndDown.Click
        Dim MnuSel As System.Windows.Forms.ToolStripMenuItem = CType(sender, System.Windows.Forms.ToolStripMenuItem)
        Select Case GetFsw2Type(MnuSel.Text, FswAction.PageFunction)
            Case frmFsw2_FswType2Enum.AndHoldFsw2
                AssignFsw(LastClickedFswIndex, 9, CByte(CByte(MnuSel.Tag) Or &H80I), False, True)
            Case frmFsw2_FswType2Enum.OrHoldFsw2
                AssignFsw(LastClickedFswIndex, 9, CByte(MnuSel.Tag), False, True)
        End Select
    End Sub

#End Region

#Region " Overrides Handlers "

    ''' <summary>
    ''' Both radio buttons raise CheckedChanged, including the one being unchecked, so the handler
    ''' tests which is checked. In overrides mode the page name and page bank controls are disabled.
    ''' The layout and overrides menus are shown only while the first tab is selected.
    ''' </summary>
    Private Sub optFswDefault_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles optFswDefault.CheckedChanged, optFswOverrides.CheckedChanged
        If optFswDefault.Checked Then
            labQuickStart.Visible = True
            labOvrAbout.Visible = False
            pnlOverrides.Visible = False
            pnlDefault.Visible = True
            txtPageName.Enabled = True
            cmbPageBank.Enabled = True
            labOvrInfo.Visible = False
            mnuMainOverrides.Visible = False
            If tabMain.SelectedIndex = 0 Then
                mnuMainLayout.Visible = True
            End If
        ElseIf optFswOverrides.Checked Then
            labQuickStart.Visible = False
            labOvrAbout.Visible = True
            pnlOverrides.Visible = True
            pnlDefault.Visible = False
            txtPageName.Enabled = False
            cmbPageBank.Enabled = False
            labOvrInfo.Visible = True
            mnuMainLayout.Visible = False
            If tabMain.SelectedIndex = 0 Then
                mnuMainOverrides.Visible = True
            End If
            ' With no override groups yet, switching to overrides mode starts creating one. If the
            ' patch dialog was cancelled, the mode goes back to Default. That change re-enters
            ' this handler through CheckedChanged.
            If DataOverride(0) = 0 Then
                labOvrInfo.Text = "0 overrides"
                NewOverride()
                If frmBankPatch_BankPatch.Cancelled Then
                    optFswDefault.Checked = True
                End If
            End If
        End If
        ShowLayoutTab()
    End Sub

    ''' <summary>
    ''' Previous and Next share this handler. A Tag of 0 steps back and any other Tag steps forward,
    ''' then the layout is redrawn for the new index.
    ''' </summary>
    Private Sub butOverridePrev_Click(sender As System.Object, e As System.EventArgs) Handles butOverridePrev.Click, butOverrideNext.Click
        If CByte(CType(sender, Button).Tag) = 0 Then
            OvrIndexNow -= 1
        Else
            OvrIndexNow += 1
        End If
        ShowLayoutTab()
    End Sub

    Private Sub labOvrInfo_Click(sender As System.Object, e As System.EventArgs) Handles labOvrInfo.Click, labHasOverrides.Click, mnuOverrideAbout.Click
        If sender.Equals(labHasOverrides) Then
            ' From the about label, IndexNow is based on the patch (in case the patch has multiple overrides)
            frmBrowse_OvrBrowse.IndexNow = DataPatch(30 + (PatchIndexNow * 28))
        Else
            ' From the navigation controls, IndexNow is the currently showing override
            frmBrowse_OvrBrowse.IndexNow = CByte(OvrIndexNow)
        End If
        ' Holding Ctrl at the moment of the click asks the browser to show all overrides.
        frmBrowse_OvrBrowse.ShowAll = My.Computer.Keyboard.CtrlKeyDown
        ShowBrowser(frmBrowse_TabEnum.OverrideFsw)
    End Sub

    Private Sub butOverrideNew_Click(sender As System.Object, e As System.EventArgs) Handles butOverrideNew.Click, mnuOverrideNew.Click
        NewOverride()
        ShowLayoutTab()
    End Sub

    ''' <summary>
    ''' Creates a new override group from the patches the user selects. The new group takes index
    ''' DataOverride(0), the current count, so with 2 groups the new one is index 2. That index is
    ''' only kept if the dialog is confirmed.
    ''' </summary>
    Private Sub NewOverride()
        Dim IndexWas As Integer
        ' Does this whole thing with out changing OvrIndexNow until it's all done so that if there's no room we don't change the Index
        ' at all and can just go back to the display
        If Not SpaceAvailable(6) Then Exit Sub
        IndexWas = OvrIndexNow
        OvrIndexNow = DataOverride(0) ' New is always the next one (1-based for the user so the count = highest index!)
        InitBankPatch()
        If DataOverride(0) = 0 Then
            ' Initialize the Overridden patches list box
            lstOverridePatches.Items.Clear()
            labOvrForPatch.Text = "for patch:"
        End If
        ' Initialize the Patch dialog to all bank patches (can't already override an override)
        For I As Integer = 0 To (CByte(DataBank(0) * 10) - 1)
            frmBankPatch_BankPatch.Unavailable(I) = (DataPatch(30 + (I * 28)) <> &HFFI)
        Next I
        frmBankPatch_BankPatch.Title = "Select MFC Patches in this Override Group"
        frmBankPatch_BankPatch.UnavailMsg = "There is already an override for patch "
        frmBankPatch_BankPatch.MultiSelect = True
        frmBankPatch_BankPatch.ShowSetBank = False
        frmBankPatch.ShowDialog(Me)
        frmBankPatch = Nothing
        If frmBankPatch_BankPatch.Cancelled Then
            OvrIndexNow = IndexWas
        Else
            ' The count goes up, and the array grows by one. Entries after position OvrIndexNow
            ' are shifted up one, walking downward so that no entry is overwritten before it is
            ' copied. The freed slot OvrIndexNow + 1 is then set to 0. For example, with old
            ' UBound 5 and OvrIndexNow 2, entries 5, 4 and 3 move to 6, 5 and 4, and element 3
            ' becomes 0.
            DataOverride(0) += CByte(1)
            ReDim Preserve DataOverride(UBound(DataOverride) + 1)
            For Ndx As Integer = UBound(DataOverride) - 1 To OvrIndexNow + 1 Step -1
                DataOverride(Ndx + 1) = DataOverride(Ndx)
            Next Ndx
            DataOverride(OvrIndexNow + 1) = 0  ' New is always last override of fsw (so far)
            ' Now update selected patches with new Override value
            For PatchNdx As Integer = 0 To (CByte(DataBank(0) * 10) - 1)
                If frmBankPatch_BankPatch.Selected(PatchNdx) Then
                    SetData(SettingsType.Patches, 30 + (PatchNdx * 28), CByte(OvrIndexNow))
                End If
            Next PatchNdx
        End If
    End Sub

    ''' <summary>
    ''' Edits which patches belong to the current group. Members are preselected, and patches in
    ''' other groups are unavailable. On OK, newly selected patches join the group, and members that
    ''' were deselected go back to &amp;HFF.
    ''' </summary>
    Private Sub butOverrideChange_Click(sender As System.Object, e As System.EventArgs) Handles butOverrideChange.Click, mnuOverrideChange.Click
        InitBankPatch()
        For I As Integer = 0 To (CByte(DataBank(0) * 10) - 1)
            If DataPatch(30 + (I * 28)) = OvrIndexNow Then
                frmBankPatch_BankPatch.Selected(I) = True
            Else
                frmBankPatch_BankPatch.Unavailable(I) = (DataPatch(30 + (I * 28)) <> &HFFI)
            End If
        Next I
        frmBankPatch_BankPatch.Title = "Select MFC patches with Overrides"
        frmBankPatch_BankPatch.UnavailMsg = "There is already an override for patch "
        frmBankPatch_BankPatch.MultiSelect = True
        frmBankPatch_BankPatch.ShowSetBank = False
        frmBankPatch.ShowDialog(Me)
        frmBankPatch = Nothing
        If Not frmBankPatch_BankPatch.Cancelled Then
            For PatchNdx As Integer = 0 To (CByte(DataBank(0) * 10) - 1)
                If frmBankPatch_BankPatch.Selected(PatchNdx) Then
                    SetData(SettingsType.Patches, (30 + (PatchNdx * 28)), CByte(OvrIndexNow))
                ElseIf DataPatch(30 + (PatchNdx * 28)) = OvrIndexNow Then
                    SetData(SettingsType.Patches, 30 + (PatchNdx * 28), &HFF)
                End If
            Next PatchNdx
            ShowLayoutTab()
        End If
    End Sub

    ''' <summary>
    ''' Only patches that have an override can be clicked. The chosen patch's override byte becomes
    ''' the current group index, so the display jumps to that group.
    ''' </summary>
    Private Sub butOverrideFindPatch_Click(sender As System.Object, e As System.EventArgs) Handles butOverrideFindPatch.Click, mnuOverrideFind.Click
        InitBankPatch()
        For I As Integer = 0 To (CByte(DataBank(0) * 10) - 1)
            frmBankPatch_BankPatch.Unavailable(I) = (DataPatch(30 + (I * 28)) = &HFFI)
        Next I
        frmBankPatch_BankPatch.UnavailMsg = "There is no override for patch "
        frmBankPatch_BankPatch.Title = "Click MFC patch to Find"
        frmBankPatch_BankPatch.MultiSelect = False
        frmBankPatch_BankPatch.ShowSetBank = False
        frmBankPatch.ShowDialog(Me)
        frmBankPatch = Nothing
        If Not frmBankPatch_BankPatch.Cancelled Then
            OvrIndexNow = CInt(DataPatch(30 + (frmBankPatch_BankPatch.LastSelection * 28)))
            ShowLayoutTab()
        End If
    End Sub

    ''' <summary>
    ''' Ctrl-click, after a Yes, clears every patch's override byte to &amp;HFF and shrinks
    ''' DataOverride to a single element holding a count of 0. It then returns to Default mode and
    ''' marks the data as changed. A plain click deletes only the current group.
    ''' </summary>
    Private Sub butOverrideRemove_Click(sender As System.Object, e As System.EventArgs) Handles butOverrideRemove.Click, mnuOverrideRemove.Click
        If My.Computer.Keyboard.CtrlKeyDown Then
            If MsgBoxYesNo("Delete ALL override groups?", "", Nothing) = DialogResult.Yes Then
                For I As Integer = 0 To (CByte(DataBank(0) * 10) - 1)
                    DataPatch(30 + (I * 28)) = &HFFI
                Next I
                ReDim DataOverride(0)
                DataOverride(0) = 0
                OvrIndexNow -= 1
                optFswDefault.Checked = True
                SetDirtyState(True, False)
            End If
        Else
            ' When groups remain, the index steps back one unless it is already 0, so it stays
            ' within the smaller set.
            If DeleteOverrideGroup(CByte(OvrIndexNow), True) Then
                If DataOverride(0) = 0 Then
                    optFswDefault.Checked = True
                Else
                    If OvrIndexNow > 0 Then OvrIndexNow -= 1
                End If
            End If
        End If
        ShowLayoutTab()
    End Sub

#End Region

#Region " Patches Tab "

    ''' <summary>
    ''' Both the bank list and the patch number list redraw the patch tab on any selection change.
    ''' </summary>
    Private Sub lstPatchBank_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles lstPatchBank.SelectedIndexChanged, lstPatchNumber.SelectedIndexChanged
        ShowPatchTab()
    End Sub


    Private Sub butBankAdd_Click(sender As System.Object, e As System.EventArgs) Handles butBankAdd.Click, mnuBankAdd.Click
        BankAdd()
    End Sub

    ''' <summary>
    ''' Adds one bank of ten patches. The limit is 25 banks, and room for 297 must be free. The new
    ''' bank index is the updated count minus 1. It is named with Chr(65 + index), so index 0 is
    ''' "Bank A" and index 4 is "Bank E".
    ''' </summary>
    Private Sub BankAdd()
        If DataBank(0) = 25 Then
            MsgBoxInfo("There can be no more than 25 banks (which gives you 250 patches).", "", Nothing)
            Exit Sub
        End If
        If Not SpaceAvailable(297) Then Exit Sub
        SetData(SettingsType.Banks, 0, CByte(DataBank(0) + CInt(1)))
        Dim BankNdx As Byte = CByte(DataBank(0) - CInt(1))
        SetName(SettingsType.Banks, BankNdx, "Bank " & Chr(65 + BankNdx), False)
        ' Bank records are 17 bytes long and start at offset 17. Each new record stores its own
        ' index at its start, for example offset 51 for bank index 2.
        SetData(SettingsType.Banks, 17 + (BankNdx * 17), BankNdx)
        For Ndx As Integer = 0 To 9
            ' Patch names combine the bank letter with a digit, so bank index 2, patch 7 becomes
            ' "Patch C7".
            SetName(SettingsType.Patches, CByte(CByte(BankNdx * 10) + Ndx), "Patch " & Chr(65 + BankNdx) & Chr(48 + Ndx), False)
        Next
        ' The range covers exactly the new bank's ten patches, for example 20 to 29 for bank index
        ' 2. Each patch record is 28 bytes, so patch 20 starts at offset 560.
        For PatchNdx As Integer = CByte(BankNdx * 10) To CByte(DataBank(0) * 10) - 1
            DataPatch(21 + PatchNdx * 28) = 254                        ' Asgn Type = Patch
            DataPatch(22 + PatchNdx * 28) = 255                        ' asgn Num = &FF
            DataPatch(23 + PatchNdx * 28) = 255                        ' Asgn = None
            ' The default program change wraps at 128, so patch 130 sends program 2.
            DataPatch(24 + PatchNdx * 28) = CByte(PatchNdx Mod 128)    ' MIDI Change by default is PatchNdx Mod 128, MidiChan 1
            DataPatch(25 + PatchNdx * 28) = 2                          ' Light Color = Red
            MsgPatchCustomSize(PatchNdx) = 0
            SetWord(SettingsType.Patches, 26 + PatchNdx * 28, 0, False)   ' Msg On-Move = None
            SetWord(SettingsType.Patches, 28 + PatchNdx * 28, 0, False)   ' Msg On-Release = None
            DataPatch(30 + PatchNdx * 28) = &HFFI                      ' Override-for = &HFF
            DataPatch(31 + PatchNdx * 28) = &HFFI                      ' Overriden-by = &HFF
        Next
        For I As Byte = 0 To 9
            MsgPatchCustomSize(I + CByte(BankNdx * 10)) = 0
        Next I
        lstPatchBank.Items.Add(GetName(SettingsType.Banks, BankNdx))
        ' Selecting the new last entry raises SelectedIndexChanged, which redraws the patch tab
        ' for the new bank.
        lstPatchBank.SelectedIndex = lstPatchBank.Items.Count - 1
        ShowLayoutTab()
        ShowMemoryUsed()
    End Sub

    Private Sub butBankRename_Click(sender As System.Object, e As System.EventArgs) Handles butBankRename.Click, mnuBankRename.Click
        BankRename()
    End Sub

    ''' <summary>
    ''' Renames the bank selected in the list. NoDupe checks the name against the other banks,
    ''' leaving out the bank being renamed. The list text is then read back with GetName, so the
    ''' list shows the stored name.
    ''' </summary>
    Private Sub BankRename()
        If CustomInputBox(Me, "Enter Bank Name", My.Application.Info.ProductName, GetName(SettingsType.Banks, CByte(lstPatchBank.SelectedIndex)), "", 12, False, "", False) = DialogResult.OK Then
            If NoDupe(SettingsType.Banks, CustomMsgBox.InputText, CByte(lstPatchBank.SelectedIndex)) Then
                SetName(SettingsType.Banks, CByte(lstPatchBank.SelectedIndex), CustomMsgBox.InputText, False)
                lstPatchBank.Items.Item(lstPatchBank.SelectedIndex) = GetName(SettingsType.Banks, CByte(lstPatchBank.SelectedIndex))
                ShowLayoutTab()
            End If
        End If
    End Sub

    ''' <summary>
    ''' The button and the menu item both route to BankRemove.
    ''' </summary>
    Private Sub butBankRemove_Click(sender As System.Object, e As System.EventArgs) Handles butBankRemove.Click, mnuBankRemove.Click
        BankRemove()
    End Sub

#End Region

End Class
