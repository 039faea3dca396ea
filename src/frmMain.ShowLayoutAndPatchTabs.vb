' Fills the footswitch-layout tab and the patch tab of the main form from the byte arrays DataFsw,
' DataPatch, DataGlobal, DataBank and DataOverride. ShowLayoutTab sets up the model, page, bank
' and override controls, then calls ShowAssignment once per footswitch label and draws up to three
' pedals. ShowAssignment and the pedal blocks in footswitch mode both go through ShowFswAction and
' gather its ActionInfo flags into shared indicator labels. ShowPatchTab reads one 28-byte patch
' record and calls ShowDefaultPC to refresh the text of the default program-change option. Both
' tab routines save bSetData, clear it while they fill controls, and restore it at the end.
Partial Public Class frmMain
  Inherits Form

  Private Sub ShowLayoutTab()

    If bFormIsLoaded = False Then Exit Sub

    ' The caller's bSetData value is saved and restored at the end rather than set back to True,
    ' so a nested call leaves the outer state as it was.
    Dim bTemp As Boolean = bSetData
    bSetData = False

    cmbModel.SelectedIndex = ModelIndexNow
    labFswModelImage.Image = imgTbModels.Images(ModelIndexNow)
    labTbModel.Text = TbModelName(ModelIndexNow)
    labTbModelCopy.Text = TbModelName(ModelIndexNow)
    tabFswPages.SelectedIndex = PageIndexNow
    txtPageName.Text = GetName(SettingsType.Footswitches, PageIndexNow)
    ' These indicators are only ever switched on further down, by ShowAssignment and the pedal
    ' blocks, so they are cleared here first to drop any left over from the previous page.
    labAndHold.Visible = False
    labOrHold.Visible = False
    labBankChange.Visible = False
    labPedalDual.Visible = False
    ' This call comes before the assignments below, which hide labPageWarning whenever a shown
    ' action carries the PageFunction flag.
    ShowPageLayoutAlert()

    ' Populate the bank list
    cmbPageBank.Items.Clear()
    ' Item 0 is "No Change", so bank n sits at list index n + 1, which the per-model page-bank
    ' selection below relies on.
    cmbPageBank.Items.Add("No Change")
    For ii As Integer = 0 To DataBank(0) - 1
      cmbPageBank.Items.Add(GetName(SettingsType.Banks, ii))
    Next

    ' Populate override patch list if needed
    lstOverridePatches.Items.Clear()
    If optFswOverrides.Checked Then
      If OvrIndexNow >= 0 Then
        ' Scans 10 patches per bank; each patch record is 28 bytes, and byte 30 of a record is
        ' compared with the current override index to list the patches that use it.
        For ii As Integer = 0 To CByte(DataBank(0) * 10) - 1
          If DataPatch(30 + (ii * 28)) = OvrIndexNow Then lstOverridePatches.Items.Add(BankID(CByte(ii)))
        Next
      End If
    End If
    labOvrForPatch.Text = "for " & Plural(lstOverridePatches.Items.Count, "patch", "es") & ":"

    ' Update UI
    butOverridePrev.Enabled = OvrIndexNow > 0
    ' DataOverride(0) holds the override count, so the last valid index is that count minus 1 and
    ' Next is disabled on it.
    butOverrideNext.Enabled = OvrIndexNow + 1 < DataOverride(0)
    butOverrideChange.Enabled = DataOverride(0) > 0
    butOverrideFindPatch.Enabled = DataOverride(0) > 0
    butOverrideRemove.Enabled = DataOverride(0) > 0
    If OvrIndexNow >= 0 Then
      ' The per-override entry at DataOverride(1 + OvrIndexNow) is read only if the array reaches
      ' that far; for example, OvrIndexNow 2 needs an upper bound of at least 3.
      If UBound(DataOverride) < 1 + OvrIndexNow Then
        labOvrInfo.Text = ""
      Else
        labOvrInfo.Text = Plural(DataOverride(1 + OvrIndexNow), "override", "s")
      End If
    Else
      labOvrInfo.Text = "0 overrides"
    End If

    ' Retrieve the current layout data
    GetLayoutNow(ModelIndexNow, PageIndexNow, CInt(IIf(optFswOverrides.Checked, OvrIndexNow, -1)))

    ' Blank out the pedal LED
    labPedalLED.Image = Nothing

    ' GetLayoutNow, called just above with the override index or -1 when overrides are not shown,
    ' must run before these reads of FswLayoutNow and PedLayoutNow. Each case shows or hides the
    ' twelve footswitch labels for one model and gives the visible ones footswitch indices in
    ' order.
    Select Case ModelIndexNow

      ' Hidden labels get index 0, which also keeps ShowAssignment from drawing a page LED on
      ' them.
      Case 0
        ' Select the current page bank, if needed
        cmbPageBank.SelectedIndex = 0
        ' DataFsw holds eight page-bank bytes per model, starting at 1708 for model 0 with a step
        ' of 8. A value at or above the bank count keeps "No Change"; for example, a stored 2
        ' selects list item 3.
        If DataFsw(1708 + PageIndexNow) < DataBank(0) Then _
                                        cmbPageBank.SelectedIndex = DataFsw(1708 + PageIndexNow) + 1
        ' Show footswitch assignments
        ShowAssignment(labFsw01, labFsw01a, labFsw01b, False, 0)
        ShowAssignment(labFsw02, labFsw02a, labFsw02b, True, 1)
        ShowAssignment(labFsw03, labFsw03a, labFsw03b, True, 2)
        ShowAssignment(labfsw04, labFsw04a, labFsw04b, True, 3)
        ShowAssignment(labFsw05, labFsw05a, labFsw05b, False, 0)
        ShowAssignment(labFsw06, labFsw06a, labFsw06b, False, 0)
        ShowAssignment(labFsw07, labFsw07a, labFsw07b, False, 0)
        ShowAssignment(labFsw08, labFsw08a, labFsw08b, True, 4)
        ShowAssignment(labFsw09, labFsw09a, labFsw09b, False, 0)
        ShowAssignment(labFsw10, labFsw10a, labFsw10b, True, 5)
        ShowAssignment(labFsw11, labFsw11a, labFsw11b, False, 0)
        ShowAssignment(labFsw12, labFsw12a, labFsw12b, False, 0)

      Case 1
        ' Select the current page bank, if needed
        cmbPageBank.SelectedIndex = 0
        If DataFsw(1716 + PageIndexNow) < DataBank(0) Then _
                                        cmbPageBank.SelectedIndex = DataFsw(1716 + PageIndexNow) + 1
        ShowAssignment(labFsw01, labFsw01a, labFsw01b, False, 0)
        ShowAssignment(labFsw02, labFsw02a, labFsw02b, True, 1)
        ShowAssignment(labFsw03, labFsw03a, labFsw03b, True, 2)
        ShowAssignment(labfsw04, labFsw04a, labFsw04b, True, 3)
        ShowAssignment(labFsw05, labFsw05a, labFsw05b, False, 0)
        ShowAssignment(labFsw06, labFsw06a, labFsw06b, False, 0)
        ShowAssignment(labFsw07, labFsw07a, labFsw07b, False, 0)
        ShowAssignment(labFsw08, labFsw08a, labFsw08b, True, 4)
        ShowAssignment(labFsw09, labFsw09a, labFsw09b, False, 0)
        ShowAssignment(labFsw10, labFsw10a, labFsw10b, True, 5)
        ' Index 6 on model 1 is labelled "Under Pedal" by ShowAssignment instead of with a circled
        ' digit.
        ShowAssignment(labFsw11, labFsw11a, labFsw11b, True, 6)
        ShowAssignment(labFsw12, labFsw12a, labFsw12b, False, 0)

      Case 2
        ' Select the current page bank, if needed
        cmbPageBank.SelectedIndex = 0
        If DataFsw(1724 + PageIndexNow) < DataBank(0) Then _
                                        cmbPageBank.SelectedIndex = DataFsw(1724 + PageIndexNow) + 1
        ShowAssignment(labFsw01, labFsw01a, labFsw01b, False, 0)
        ShowAssignment(labFsw02, labFsw02a, labFsw02b, True, 1)
        ShowAssignment(labFsw03, labFsw03a, labFsw03b, True, 2)
        ShowAssignment(labfsw04, labFsw04a, labFsw04b, True, 3)
        ShowAssignment(labFsw05, labFsw05a, labFsw05b, True, 4)
        ShowAssignment(labFsw06, labFsw06a, labFsw06b, False, 0)
        ShowAssignment(labFsw07, labFsw07a, labFsw07b, False, 0)
        ShowAssignment(labFsw08, labFsw08a, labFsw08b, True, 5)
        ShowAssignment(labFsw09, labFsw09a, labFsw09b, True, 6)
        ShowAssignment(labFsw10, labFsw10a, labFsw10b, True, 7)
        ShowAssignment(labFsw11, labFsw11a, labFsw11b, True, 8)
        ShowAssignment(labFsw12, labFsw12a, labFsw12b, False, 0)

      ' Only labFsw06 is hidden on this model, and index 11 on labFsw11 is shown as "Under Pedal".
      Case 3
        ' Select the current page bank, if needed
        cmbPageBank.SelectedIndex = 0
        If DataFsw(1732 + PageIndexNow) < DataBank(0) Then _
                                        cmbPageBank.SelectedIndex = DataFsw(1732 + PageIndexNow) + 1
        ShowAssignment(labFsw01, labFsw01a, labFsw01b, True, 1)
        ShowAssignment(labFsw02, labFsw02a, labFsw02b, True, 2)
        ShowAssignment(labFsw03, labFsw03a, labFsw03b, True, 3)
        ShowAssignment(labfsw04, labFsw04a, labFsw04b, True, 4)
        ShowAssignment(labFsw05, labFsw05a, labFsw05b, True, 5)
        ShowAssignment(labFsw06, labFsw06a, labFsw06b, False, 0)
        ShowAssignment(labFsw07, labFsw07a, labFsw07b, True, 6)
        ShowAssignment(labFsw08, labFsw08a, labFsw08b, True, 7)
        ShowAssignment(labFsw09, labFsw09a, labFsw09b, True, 8)
        ShowAssignment(labFsw10, labFsw10a, labFsw10b, True, 9)
        ShowAssignment(labFsw11, labFsw11a, labFsw11b, True, 10)
        ShowAssignment(labFsw12, labFsw12a, labFsw12b, True, 11)

      ' Every label is visible on this model, with indices 1 to 12 in label order.
      Case 4
        ' Select the current page bank, if needed
        cmbPageBank.SelectedIndex = 0
        If DataFsw(1740 + PageIndexNow) < DataBank(0) Then _
                                        cmbPageBank.SelectedIndex = DataFsw(1740 + PageIndexNow) + 1
        ShowAssignment(labFsw01, labFsw01a, labFsw01b, True, 1)
        ShowAssignment(labFsw02, labFsw02a, labFsw02b, True, 2)
        ShowAssignment(labFsw03, labFsw03a, labFsw03b, True, 3)
        ShowAssignment(labfsw04, labFsw04a, labFsw04b, True, 4)
        ShowAssignment(labFsw05, labFsw05a, labFsw05b, True, 5)
        ShowAssignment(labFsw06, labFsw06a, labFsw06b, True, 6)
        ShowAssignment(labFsw07, labFsw07a, labFsw07b, True, 7)
        ShowAssignment(labFsw08, labFsw08a, labFsw08b, True, 8)
        ShowAssignment(labFsw09, labFsw09a, labFsw09b, True, 9)
        ShowAssignment(labFsw10, labFsw10a, labFsw10b, True, 10)
        ShowAssignment(labFsw11, labFsw11a, labFsw11b, True, 11)
        ShowAssignment(labFsw12, labFsw12a, labFsw12b, True, 12)

    End Select

    ' Is pedal assigned to the "Background pedal" in the Global/Pedals tab?
    Select Case DataGlobal(48 + (ModelIndexNow * 6))

      ' Value 2 shows the pedal as two controller assignments read from PedLayoutNow bytes 1 and
      ' 2. Any other value hides the whole pedal group.
      Case 2
        ' Pedal 0a
        Dim Ctrl As Byte = PedLayoutNow(1)
        ' The override test compares against the model's default pedal byte, so the colour can
        ' mark values that differ from the default.
        Dim bIsOverridden As Boolean = Ctrl <> GetDefPedalData(1, ModelIndexNow)
        Dim bIsUnassigned As Boolean
        ' Controller numbers 0 to 24 have names, and anything larger is shown as unassigned.
        If Ctrl > 24 Then
          labPedal0a.Text = UnassignName
          bIsUnassigned = True
        Else
          labPedal0a.Text = GetName(SettingsType.Controller, Ctrl)
          bIsUnassigned = False
        End If
        SetCtrlPedalColour(labPedal0a, optFswOverrides.Checked, bIsOverridden, bIsUnassigned)

        ' Pedal 0b
        Ctrl = PedLayoutNow(2)
        Dim bIsDual As Boolean
        ' Bit 7 marks a dual assignment unless the byte is 255. For example, &H83 becomes
        ' controller 3 shown as "+ " plus its name, and it also reveals labPedalDual.
        If ((Ctrl And &H80) <> 0 And Ctrl <> 255) Then
          bIsDual = True
          Ctrl = CByte(Ctrl And &H7F)
          labPedalDual.Visible = True
        Else
          bIsDual = False
        End If
        ' The raw byte, dual bit included, is compared with the default, so toggling only the dual
        ' bit still counts as overridden.
        bIsOverridden = PedLayoutNow(2) <> GetDefPedalData(2, ModelIndexNow)
        If Ctrl > 24 Then
          labPedal0b.Text = UnassignName
          bIsUnassigned = True
        Else
          labPedal0b.Text = CStr(IIf(bIsDual, "+ ", "")).ToString & GetName(SettingsType.Controller, Ctrl)
          bIsUnassigned = False
        End If
        SetCtrlPedalColour(labPedal0b, optFswOverrides.Checked, bIsOverridden, bIsUnassigned)

        ' Show these controls
        labPedal0.Visible = True
        labPedal0a.Visible = True
        labPedal0b.Visible = True
        labFswPedal0DescA.Visible = True
        labFswPedal0DescB.Visible = True

      Case Else  ' Doesn't use the background pedal
        labPedal0.Visible = False
        labPedal0a.Visible = False
        labPedal0b.Visible = False
        labFswPedal0DescA.Visible = False
        labFswPedal0DescB.Visible = False

    End Select

    ' Is any pedal assigned to "Pedal 1" in the Global/Pedals tab?
    Select Case DataGlobal(50 + (ModelIndexNow * 6))

      ' The same controller display as the background pedal, using PedLayoutNow bytes 4 and 5.
      ' DataGlobal has six bytes per model, with pedal 1 at offset 2 and pedal 2 at offset 4.
      Case 2
        ' Pedal 1a
        Dim Ctrl As Byte = PedLayoutNow(4)
        Dim bIsOverridden As Boolean = Ctrl <> GetDefPedalData(4, ModelIndexNow)
        Dim bIsUnassigned As Boolean
        If Ctrl > 24 Then
          labPedal1a.Text = UnassignName
          bIsUnassigned = True
        Else
          labPedal1a.Text = GetName(SettingsType.Controller, Ctrl)
          bIsUnassigned = False
        End If
        SetCtrlPedalColour(labPedal1a, optFswOverrides.Checked, bIsOverridden, bIsUnassigned)

        ' Pedal 1b
        Ctrl = PedLayoutNow(5)
        Dim bIsDual As Boolean
        If ((Ctrl And &H80) <> 0 And Ctrl <> 255) Then
          bIsDual = True
          Ctrl = CByte(Ctrl And &H7F)
          labPedalDual.Visible = True
        Else
          bIsDual = False
        End If
        bIsOverridden = PedLayoutNow(5) <> GetDefPedalData(5, ModelIndexNow)
        If Ctrl > 24 Then
          labPedal1b.Text = UnassignName
          bIsUnassigned = True
        Else
          labPedal1b.Text = CStr(IIf(bIsDual, "+ ", "")).ToString & GetName(SettingsType.Controller, Ctrl)
          bIsUnassigned = False
        End If
        SetCtrlPedalColour(labPedal1b, optFswOverrides.Checked, bIsOverridden, bIsUnassigned)
        labPedal1.Visible = True
        labPedal1a.Visible = True
        labPedal1b.Visible = True
        labFswPedal1BS2.Visible = False
        labFswPedal1DescA.Visible = True
        labFswPedal1DescA.Text = "A"
        labFswPedal1DescB.Visible = True
        labFswPedal1DescB.Text = "B"
        ' In controller mode labPedal1b takes its size and height from labPedal0b, and in
        ' footswitch mode from labPedal1a and labPedal0a, so it always matches the style of the
        ' other "b" or "a" labels.
        labPedal1b.Font = New Font(labPedal1b.Font.Name, labPedal0b.Font.Size, FontStyle.Regular)
        labPedal1b.Height = labPedal0b.Height

      ' Value 1 treats the pedal as a footswitch with index 1. Its first and second actions go to
      ' the a and b labels, marked with up and down arrows, and the final True argument to
      ' ShowFswAction marks them as pedal actions.
      Case 1
        Dim asi As ActionInfo
        asi = CType(ShowFswAction(labPedal1a, 1, True, _
                        IIf(optFswDefault.Checked, FswDisplay.ShowDefault, FswDisplay.ShowOverride), True), ActionInfo)
        If (asi And ActionInfo.BankChange) Then labBankChange.Visible = True
        If (asi And ActionInfo.PageFunction) Then labPageWarning.Visible = False
        asi = CType(ShowFswAction(labPedal1b, 1, False, _
                        IIf(optFswDefault.Checked, FswDisplay.ShowDefault, FswDisplay.ShowOverride), True), ActionInfo)
        If (asi And ActionInfo.BankChange) Then labBankChange.Visible = True
        If (asi And ActionInfo.PageFunction) Then labPageWarning.Visible = False
        labPedal1.Visible = True
        labPedal1a.Visible = True
        labPedal1b.Visible = True
        labFswPedal1BS2.Visible = True
        labFswPedal1DescA.Visible = True
        labFswPedal1DescA.Text = ChrW(&H2191)             ' ↑
        labFswPedal1DescB.Visible = True
        labFswPedal1DescB.Text = ChrW(&H2193)             ' ↓
        labPedal1b.Font = New Font(labPedal1b.Font.Name, labPedal1a.Font.Size, FontStyle.Bold)
        labPedal1b.Height = labPedal0a.Height

      Case Else
        labPedal1.Visible = False
        labPedal1a.Visible = False
        labPedal1b.Visible = False
        labFswPedal1BS2.Visible = False
        labFswPedal1DescA.Visible = False
        labFswPedal1DescB.Visible = False
        labPedal1b.Font = New Font(labPedal1b.Font.Name, labPedal0b.Font.Size, FontStyle.Regular)
        labPedal1b.Height = labPedal0b.Height

    End Select

    ' Is any pedal assigned to "Pedal 2" in the Global/Pedals tab?
    Select Case DataGlobal(52 + (ModelIndexNow * 6))

      ' Pedal 2 repeats the pedal 1 logic using PedLayoutNow bytes 7 and 8 and footswitch index 2.
      Case 2
        ' Pedal 2a
        Dim Ctrl As Byte = PedLayoutNow(7)
        Dim bIsOverridden As Boolean = Ctrl <> GetDefPedalData(7, ModelIndexNow)
        Dim bIsUnassigned As Boolean
        If Ctrl > 24 Then
          labPedal2a.Text = UnassignName
          bIsUnassigned = True
        Else
          labPedal2a.Text = GetName(SettingsType.Controller, Ctrl)
          bIsUnassigned = False
        End If
        SetCtrlPedalColour(labPedal2a, optFswOverrides.Checked, bIsOverridden, bIsUnassigned)

        ' Pedal 2b
        Ctrl = PedLayoutNow(8)
        Dim bIsDual As Boolean
        If ((Ctrl And &H80) <> 0 And Ctrl <> 255) Then
          bIsDual = True
          Ctrl = CByte(Ctrl And &H7F)
          labPedalDual.Visible = True
        Else
          bIsDual = False
        End If
        bIsOverridden = PedLayoutNow(8) <> GetDefPedalData(8, ModelIndexNow)
        If Ctrl > 24 Then
          labPedal2b.Text = UnassignName
          bIsUnassigned = True
        Else
          labPedal2b.Text = CStr(IIf(bIsDual, "+ ", "")).ToString & GetName(SettingsType.Controller, Ctrl)
          bIsUnassigned = False
        End If
        SetCtrlPedalColour(labPedal2b, optFswOverrides.Checked, bIsOverridden, bIsUnassigned)
        labPedal2.Visible = True
        labPedal2a.Visible = True
        labPedal2b.Visible = True
        labFswPedal2BS2.Visible = False
        labFswPedal2DescA.Visible = True
        labFswPedal2DescA.Text = "A"
        labFswPedal2DescB.Visible = True
        labFswPedal2DescB.Text = "B"
        labPedal2b.Font = New Font(labPedal2b.Font.Name, labPedal0b.Font.Size, FontStyle.Regular)
        labPedal2b.Height = labPedal0b.Height

      Case 1
        Dim asi As ActionInfo
        asi = CType(ShowFswAction(labPedal2a, 2, True, _
                        IIf(optFswDefault.Checked, FswDisplay.ShowDefault, FswDisplay.ShowOverride), True), ActionInfo)
        If (asi And ActionInfo.BankChange) Then labBankChange.Visible = True
        If (asi And ActionInfo.PageFunction) Then labPageWarning.Visible = False
        asi = CType(ShowFswAction(labPedal2b, 2, False, _
                        IIf(optFswDefault.Checked, FswDisplay.ShowDefault, FswDisplay.ShowOverride), True), ActionInfo)
        If (asi And ActionInfo.BankChange) Then labBankChange.Visible = True
        If (asi And ActionInfo.PageFunction) Then labPageWarning.Visible = False
        labPedal2.Visible = True
        labPedal2a.Visible = True
        labPedal2b.Visible = True
        labFswPedal2BS2.Visible = True
        labFswPedal2DescA.Visible = True
        labFswPedal2DescA.Text = ChrW(&H2191)             ' ↑
        labFswPedal2DescB.Visible = True
        labFswPedal2DescB.Text = ChrW(&H2193)             ' ↓
        labPedal2b.Font = New Font(labPedal2b.Font.Name, labPedal1a.Font.Size, FontStyle.Bold)
        labPedal2b.Height = labPedal0a.Height

      ' The font and height are reset here as well, so a pedal switched away from footswitch mode
      ' does not keep the bold style.
      Case Else
        labPedal2.Visible = False
        labPedal2a.Visible = False
        labPedal2b.Visible = False
        labFswPedal2BS2.Visible = False
        labFswPedal2DescA.Visible = False
        labFswPedal2DescB.Visible = False
        labPedal2b.Font = New Font(labPedal2b.Font.Name, labPedal0b.Font.Size, FontStyle.Regular)
        labPedal2b.Height = labPedal0b.Height

    End Select

    ' Update tab header to show whether defaults or overrides exist
    For ii As Integer = 0 To 7
      ' Bit 1 means default footswitches, bit 2 overridden ones, and bit 4 more than one. For
      ' example, status 7 gives "Page 3 •" with the tooltip about default and overridden
      ' footswitches.
      Dim PageStatus As Byte = FswExistOnPage(ModelIndexNow, CByte(ii))
      If (PageStatus And 1) <> 0 Then
        If (PageStatus And 2) <> 0 Then
          tabFswPages.TabPages(ii).Text = "Page " & (ii + 1).ToString & " •"
          If (PageStatus And 4) <> 0 Then
            tabFswPages.TabPages(ii).ToolTipText = "This page has default and overridden footswitches"
          Else
            tabFswPages.TabPages(ii).ToolTipText = "This page has a default and overridden footswitch"
          End If
        Else
          tabFswPages.TabPages(ii).Text = "Page " & (ii + 1).ToString & " •"
          If (PageStatus And 4) <> 0 Then
            tabFswPages.TabPages(ii).ToolTipText = "This page has default footswitches"
          Else
            tabFswPages.TabPages(ii).ToolTipText = "This page has a default footswitch"
          End If
        End If
      ElseIf (PageStatus And 2) <> 0 Then
        tabFswPages.TabPages(ii).Text = "Page " & (ii + 1).ToString & " •"
        If (PageStatus And 4) <> 0 Then
          tabFswPages.TabPages(ii).ToolTipText = "This page has overridden footswitches"
        Else
          tabFswPages.TabPages(ii).ToolTipText = "This page has an overridden footswitch"
        End If
      Else
        tabFswPages.TabPages(ii).Text = "Page " & (ii + 1).ToString
        tabFswPages.TabPages(ii).ToolTipText = ""
      End If
    Next ii
    ' These run after the layout is drawn so the clear-button state and the memory display match
    ' the page just shown.
    EnableFswClear()
    ShowMemoryUsed()

    ' Finished
    bSetData = bTemp
  End Sub

  ''' <summary>
  ''' Shows one footswitch number label and its first and second action labels, raises the shared
  ''' indicator labels from the returned ActionInfo flags, and draws the page LED if this footswitch
  ''' carries it.
  ''' </summary>
  Private Sub ShowAssignment(ByVal labNum As Label, ByVal labA As RoundedLabel, ByVal labB As RoundedLabel, _
                       ByVal bIsVisible As Boolean, ByVal FswIndex As Byte)

    Dim asi As ActionInfo
    labNum.Visible = bIsVisible
    labA.Visible = bIsVisible
    If bIsVisible Then
      ' The two "Under Pedal" cases are fixed model and index pairs, and they match the
      ' assignments made in ShowLayoutTab for models 1 and 3.
      If ModelIndexNow = 1 And FswIndex = 6 Then        ' UNDER PEDAL
        labNum.Text = "Under Pedal"
      ElseIf ModelIndexNow = 3 And FswIndex = 11 Then   ' UNDER PEDAL
        labNum.Text = "Under Pedal"
      Else
        ' U+2460 is the circled digit one, so index 1 shows ① and index 12 shows ⑫.
        labNum.Text = ChrW(&H2460 + FswIndex - 1)
      End If
      asi = CType(ShowFswAction(labA, FswIndex, True, _
                      IIf(optFswDefault.Checked, FswDisplay.ShowDefault, FswDisplay.ShowOverride), False), ActionInfo)
      If (asi And ActionInfo.BankChange) Then labBankChange.Visible = True
      If (asi And ActionInfo.PageFunction) Then labPageWarning.Visible = False
      ' Each footswitch takes three bytes in FswLayoutNow. A nonzero low nibble in the first byte
      ' means a second action exists, and only that action can set the AndHold2 and OrHold2
      ' indicators.
      If FswLayoutNow(FswIndex * 3) And &HF Then
        labB.Visible = True
        asi = CType(ShowFswAction(labB, FswIndex, False, _
                        IIf(optFswDefault.Checked, FswDisplay.ShowDefault, FswDisplay.ShowOverride), False), ActionInfo)
        If (asi And ActionInfo.AndHold2) Then labAndHold.Visible = True
        If (asi And ActionInfo.OrHold2) Then labOrHold.Visible = True
        If (asi And ActionInfo.BankChange) Then labBankChange.Visible = True
        If (asi And ActionInfo.PageFunction) Then labPageWarning.Visible = False
      Else
        labB.Visible = False
      End If
    Else
      labB.Visible = False
    End If

    ' Show the page LED on the footswitch that carries it
    labNum.Image = Nothing
    ' With index 0, used for hidden labels, the image is just cleared.
    If FswIndex > 0 Then
      ' The True call returns the footswitch that carries the page LED, and the False call returns
      ' its colour byte. A colour with low three bits of 0 draws nothing.
      If GetPageLED(ModelIndexNow, PageIndexNow, True) = FswIndex Then
        Dim Col As Byte = GetPageLED(ModelIndexNow, PageIndexNow, False)
        If Col And &H7 Then
          ' Maps the colour byte to an imgLED index. For example, 3 gives image 2, while &H82 has
          ' bit 7 set and gives 2 + 6 = 8.
          If Col And &H80 Then Col = CByte((Col And &H7) + 7 - 1) Else Col -= 1
          ' An LED on a pedal footswitch goes to the shared labPedalLED, which ShowLayoutTab
          ' clears before drawing the assignments.
          If IsPedalFsw(ModelIndexNow, FswIndex) Then
            labPedalLED.Image = imgLED.Images(Col)
          Else
            labNum.Image = imgLED.Images(Col)
          End If
        End If
      End If
    End If

  End Sub

  ''' <summary>
  ''' Shows the patch selected by the bank and number lists, decoding its 28-byte DataPatch record
  ''' into the MIDI, reselect and message controls.
  ''' </summary>
  Private Sub ShowPatchTab()

    If bFormIsLoaded = False Then Exit Sub

    ' Update patch MIDI PC info
    ShowDefaultPC()

    ' The default PC text is refreshed even when nothing is selected. This exit comes before
    ' bSetData is touched, so no restore is needed.
    If lstPatchBank.SelectedIndex < 0 Or lstPatchNumber.SelectedIndex < 0 Then Exit Sub
    ' Ten patches per bank. For example, bank 2 and number 3 give patch 23, whose record starts at
    ' 23 * 28 = 644.
    PatchIndexNow = (lstPatchBank.SelectedIndex * 10) + lstPatchNumber.SelectedIndex

    ' Set update flag
    Dim bTemp As Boolean = bSetData
    bSetData = False

    ' Update the UI
    ToolTip.SetToolTip(labPatchBank, Plural(lstPatchBank.Items.Count, "Bank", "s"))
    Dim ThisPatch As Integer = PatchIndexNow * 28
    ' The bank index becomes a letter and the number stays as a digit, so the example above is
    ' titled "Patch C3".
    labPatchTitle.Text = "Patch " & Chr(Asc("A") + lstPatchBank.SelectedIndex) & lstPatchNumber.SelectedIndex.ToString
    txtPatchName.Text = GetName(SettingsType.Patches, PatchIndexNow)

    ' Whether the patch changes the MIDI program change
    Select Case DataPatch(21 + ThisPatch)
      ' Byte 21 selects the program-change mode: &HFF means none, 0 to 15 is a custom channel, and
      ' any other value falls through to the defaults.
      Case &HFF  ' No change
        optMidiPcNone.Checked = True
      ' The channel is stored 0-based and shown 1-based, so stored 0 displays as 1.
      Case Is < &H10  ' Change to specific value
        optMidiPcCustom.Checked = True
        SetValidSpinValue(spnPatchChannel, DataPatch(21 + ThisPatch) + 1)
        ' Whether the patch changes the MIDI bank select (MSB)
        If DataPatch(22 + ThisPatch) < &HF0 Then
          chkPatchMSB.Checked = True
          SetValidSpinValue(spnPatchMSB, DataPatch(22 + ThisPatch))
        Else
          chkPatchMSB.Checked = False
        End If
        ' Whether the patch changes the MIDI bank select (LSB)
        If DataPatch(23 + ThisPatch) < &HF0 Then
          chkPatchLSB.Checked = True
          SetValidSpinValue(spnPatchLSB, DataPatch(23 + ThisPatch))
        Else
          chkPatchLSB.Checked = False
        End If
      Case Else  ' Default to patch index
        optMidiPcDefault.Checked = True
    End Select

    ' Bit &H20 of DataGlobal(87) switches the patch number spinner to 1-based display, so stored 0
    ' shows as 1.
    If (DataGlobal(87) And &H20) = &H20 Then
      SetValidSpinValue(spnPatchNumber, CInt(DataPatch(24 + ThisPatch)) + 1)
    Else
      SetValidSpinValue(spnPatchNumber, CInt(DataPatch(24 + ThisPatch)))
    End If

    ' What happens when the patch is reselected
    Select Case DataPatch(31 + ThisPatch)
      ' Byte 31 selects the reselect behaviour: &HFF reset, &HFE back, &HFD an effect named by
      ' byte 32, and up to &HF9 a toggle to that patch. &HFA to &HFC match no case and leave the
      ' options unchanged.
      Case &HFF  ' No change
        optPatchReset.Checked = True
        optPatchToggle.Text = "Toggle between this patch and patch ..."
        labPatchReselectEffect.RoundedBackColor = clrNone
        labPatchReselectEffect.Text = UnassignName
      Case &HFE  ' Previous patch
        optPatchBack.Checked = True
        optPatchToggle.Text = "Toggle between this patch and patch ..."
        labPatchReselectEffect.RoundedBackColor = clrNone
        labPatchReselectEffect.Text = UnassignName
      Case &HFD ' Change to specific value
        optPatchEffect.Checked = True
        labPatchReselectEffect.RoundedBackColor = clrEffectOff
        labPatchReselectEffect.Text = GetName(SettingsType.Effects, DataPatch(32 + ThisPatch))
      Case Is <= &HF9 ' Toggle
        optPatchToggle.Checked = True
        optPatchToggle.Text = "Toggle between this patch and patch " & BankID(DataPatch(31 + ThisPatch))
        labPatchReselectEffect.RoundedBackColor = clrNone
        labPatchReselectEffect.Text = UnassignName
    End Select

    ' Whether the patch displays custom messages using the defaults of the "patches" type
    If (DataPatch(25 + (PatchIndexNow * 28)) And 1) = 0 Then
      ' Bit 0 of byte 25 chooses between default and custom messages, and the message list below
      ' is filled according to that choice.
      optPatchMsgDefault.Checked = True
    Else
      optPatchMsgCustom.Checked = True
    End If
    ' SettingCode.UseDefault is passed when default messages are selected, and 0 when they are
    ' not.
    ShowMsgList(lstPatchMessages, SettingsType.Patches, _
                CByte(IIf(optPatchMsgDefault.Checked, SettingCode.UseDefault, 0)), CByte(PatchIndexNow), 0)
    ' Byte 30 is the patch's override index, and &HFF means the patch has none. This is the same
    ' byte ShowLayoutTab matches when it lists override patches.
    labHasOverrides.Visible = If(DataPatch(30 + (PatchIndexNow * 28)) = &HFF, False, True)
    ShowNoMsgWarning(SettingsType.Patches)
    ShowMemoryUsed()

    ' Finished
    bSetData = bTemp
  End Sub

  ''' <summary>
  ''' Builds the default option's text from DataGlobal bytes 16 to 18. For example, 0, &amp;HFF and
  ''' 5 give "Use defaults (Channel 1, no MSB, LSB = 5)".
  ''' </summary>
  Private Sub ShowDefaultPC()
    ' Update default patch change info
    optMidiPcDefault.Text = "Use defaults (Channel " & (DataGlobal(16) + 1).ToString & ", " & _
                            CStr(IIf(DataGlobal(17) = &HFF, "no MSB", "MSB = " & _
                            DataGlobal(17).ToString)).ToString & ", " & _
                            CStr(IIf(DataGlobal(18) = &HFF, "no LSB", "LSB = " & _
                            DataGlobal(18).ToString)).ToString & ")"
  End Sub

End Class
