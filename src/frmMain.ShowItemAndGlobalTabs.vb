' Fills the form's editor tabs from flat byte arrays and redraws the form's gradient background.
' The tabs cover effects, steppers, control pedals, global defaults, global pedals and global
' display. Each effect, stepper or pedal is a fixed-size record inside its array (32, 70 and 24
' bytes), and DataGlobal holds a 6-byte block per model. Every Show*Tab routine saves
' modSettingsData.bSetData, clears it while it sets the controls, and restores the saved value at
' the end. Nested calls therefore leave the flag as they found it. The spin-box key handlers pass
' keys to the shared SpinFix routines, and the paint handlers draw horizontal gradients between
' BackColorSkin and BackColorGradient.
Imports System.Drawing.Drawing2D
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form
    Implements IMessageFilter
    Private Sub ShowEffectsTab()
        ' Sub to show effects tab for the effect indexed by EffectIndexNow
        If Not bFormIsLoaded Then Return
        ' Both a list selection and a non-negative EffectIndexNow are needed, because the index is
        ' used to work out a record offset.
        If lstEffects.SelectedIndex = -1 Or EffectIndexNow < 0 Then Return
        Dim bSetData As Boolean = modSettingsData.bSetData
        modSettingsData.bSetData = False
        ' Each effect record is 32 bytes, so effect 3 starts at offset 96 and its abbreviation
        ' byte (offset 24) sits at DataEffect(120).
        Dim ind As Integer = EffectIndexNow * 32
        labEffectTitle.Text = GetName(SettingsType.Effects, EffectIndexNow)
        If bShowDebug Then ToolTip.SetToolTip(labEffectTitle, "Index " & EffectIndexNow.ToString) Else ToolTip.SetToolTip(labEffectTitle, "")
        labFswMainOnly.Text = "* Applies when the " & labEffectTitle.Text & " effect is assigned as a main footswitch (not a hold footswitch)"
        ToolTip.SetToolTip(labEffectHeader, Plural(lstEffects.Items.Count, "Effect", "s"))
        Dim byt As Byte = DataEffect(24 + ind)
        ' Only printable characters from 33 to 127 are shown as the abbreviation; space, control
        ' codes and high bytes show "*" instead.
        If byt >= 33 And byt <= 127 Then
            butAbbrevFx.Text = Chr(byt)
        Else
            butAbbrevFx.Text = "*"
        End If
        labEffectAbbrev.Visible = (optEffectToggle.Checked Or optEffectSelect.Checked)
        butAbbrevFx.Visible = (optEffectToggle.Checked Or optEffectSelect.Checked)
        Dim bToggleOrSelect As Boolean = False
        ' Byte 17 is the effect type: 0 is select, 1 is toggle, 3 is toggle with held-on
        ' momentary, and any other value is momentary. Only select and toggle use a start state,
        ' pedal A/B and a group.
        Select Case DataEffect(17 + ind)
            Case 0
                optEffectSelect.Checked = True
                chkEffectToggleAsMomentary.Checked = False ' No alert!
                bToggleOrSelect = True
            Case 1
                optEffectToggle.Checked = True
                chkEffectToggleAsMomentary.Checked = False
                bToggleOrSelect = True
            Case 3
                optEffectToggle.Checked = True
                chkEffectToggleAsMomentary.Checked = True
                bToggleOrSelect = True
            Case Else ' 2 is momentary
                optEffectMomentary.Checked = True
                chkEffectToggleAsMomentary.Checked = False ' No alert!
                bToggleOrSelect = False
        End Select
        ' Effect index 0 keeps its type fixed, so the type options are enabled only for later
        ' effects. The tap info label is shown only for index 0.
        optEffectToggle.Enabled = (EffectIndexNow > 0)
        optEffectSelect.Enabled = (EffectIndexNow > 0)
        optEffectMomentary.Enabled = (EffectIndexNow > 0)
        optEffectStartOn.Enabled = bToggleOrSelect
        optEffectStartOff.Enabled = bToggleOrSelect
        optEffectStartPersistent.Enabled = bToggleOrSelect
        optEffectStartAxeFx.Enabled = bToggleOrSelect
        cmbEffectPedalAB.Visible = bToggleOrSelect
        labEffectPedalXYa.Visible = bToggleOrSelect
        labEffectPedalXYb.Visible = bToggleOrSelect
        chkEffectToggleAsMomentary.Visible = optEffectToggle.Checked
        cmbEffectGroup.Visible = bToggleOrSelect
        labEffectGroup.Visible = bToggleOrSelect
        ' Byte 22 is used directly as the group combo index, so 0 means no group.
        cmbEffectGroup.SelectedIndex = CInt(DataEffect(22 + ind))
        labShowGroupEffects.Visible = bToggleOrSelect And (cmbEffectGroup.SelectedIndex > 0)
        chkEffectOffIsOn.Visible = optEffectToggle.Checked
        ' Bit value 4 of flag byte 18 counts as "off is on" only when the effect has no group.
        chkEffectOffIsOn.Checked = ((DataEffect(18 + ind) And 4) <> 0) And (cmbEffectGroup.SelectedIndex = 0)
        labTapInfo.Visible = (EffectIndexNow = 0)
        ' DataEffect(0) is compared as the effect count, so a 2nd-effect index below it counts as
        ' assigned. The unassigned value 255 is never below a byte count.
        chkEffectPressCount.Checked = (DataEffect(21 + ind) < DataEffect(0))
        chkEffectSendAfterPC.Checked = ((DataEffect(18 + ind) And 1) <> 0)
        SetValidSpinValue(spnEffectPressCount, DataEffect(20 + ind))
        ' 255 in byte 21 marks no 2nd effect, and the label then shows the unassigned name in the
        ' no-colour style.
        If DataEffect(21 + ind) = 255 Then
            labFxEffect2nd.RoundedBackColor = clrNone
            labFxEffect2nd.Text = UnassignName
        Else
            labFxEffect2nd.RoundedBackColor = clrEffectOff
            labFxEffect2nd.Text = GetName(SettingsType.Effects, DataEffect(21 + ind))
        End If
        ShowEffect2()
        optEffectStartAxeFx.Visible = (DataGlobal(107) <> AxeFxModel.None)
        ' Byte 31 holds Axe-FX start-state flags, tested in order: 1 is scene, 2 is block channel,
        ' 4 is block state and 8 is looper mode. Looper mode counts only when a model is set. The
        ' first set bit wins. With none set, byte 19 gives the plain start state.
        If (DataEffect(31 + ind) And &H1) <> 0 Then
            optEffectStartAxeFx.Checked = True
            optEffectStartAxeFx.Text = "Set by Axe-FX Scene Number"
        ElseIf (DataEffect(31 + ind) And 2) <> 0 Then
            optEffectStartAxeFx.Checked = True
            ' Model values below 4 get generic text. From 4 upward, the block is named from the
            ' word at offset 25 through Afx3BlockDesc.
            If DataGlobal(107) < 4 Then
                optEffectStartAxeFx.Text = "Set by Axe-FX Block Channel"
            Else
                optEffectStartAxeFx.Text = "Set by Axe-FX " & Afx3BlockDesc(GetWord(SettingsType.Effects, 25 + ind)) & " Block Channel"
            End If
        ElseIf (DataEffect(31 + ind) And 4) <> 0 Then
            optEffectStartAxeFx.Checked = True
            If DataGlobal(107) < 4 Then
                optEffectStartAxeFx.Text = "Set by Axe-FX Block State"
            Else
                optEffectStartAxeFx.Text = "Set by Axe-FX " & Afx3BlockDesc(GetWord(SettingsType.Effects, 25 + ind)) & " Block State"
            End If
        ElseIf (DataEffect(31 + ind) And 8) <> 0 And DataGlobal(107) <> AxeFxModel.None Then
            optEffectStartAxeFx.Checked = True
            optEffectStartAxeFx.Text = "Set by Axe-FX Looper Mode "
            If DataGlobal(107) < 4 Then
                ' The looper mode name comes from the word at offset 25. It is appended only when
                ' that word is within the model's table, otherwise the text ends at "Looper Mode
                ' ".
                If GetWord(SettingsType.Effects, 25 + ind) <= LooperModesAFX2.GetUpperBound(0) Then optEffectStartAxeFx.Text += LooperModesAFX2(CInt(GetWord(SettingsType.Effects, 25 + ind)))
            Else
                If GetWord(SettingsType.Effects, 25 + ind) <= LooperModesAFX3.GetUpperBound(0) Then optEffectStartAxeFx.Text += LooperModesAFX3(CInt(GetWord(SettingsType.Effects, 25 + ind)))
            End If
        Else
            ' Byte 19 start state: 1 is on, 2 is persistent, and any other value is off.
            Select Case DataEffect(19 + ind)
                Case 1
                    optEffectStartOn.Checked = True
                Case 2
                    optEffectStartPersistent.Checked = True
                Case Else
                    optEffectStartOff.Checked = True
            End Select
        End If
        CheckValidAxeFxAndCc()
        cmbEffectPedalAB.SelectedIndex = CInt(DataEffect(23 + ind))
        butEffectRemove.Enabled = (EffectIndexNow > 0)
        mnuEffectRemove.Enabled = (EffectIndexNow > 0)
        ' Reordering only makes sense with more than one effect, counted in DataEffect(0).
        mnuEffectOrder.Enabled = (DataEffect(0) > 1)
        ' The same effect's message lists are filled with list selector 1 for the on messages and
        ' 0 for the off messages.
        ShowMsgList(lstEffectOn, SettingsType.Effects, 1, CByte(EffectIndexNow), 0)
        ShowMsgList(lstEffectOff, SettingsType.Effects, 0, CByte(EffectIndexNow), 0)
        chkEffectToggleAsMomentary.Visible = optEffectToggle.Checked
        ShowFswMainOnly()
        ShowNoMsgWarning(SettingsType.Effects)
        ShowMemoryUsed()
        modSettingsData.bSetData = bSetData
    End Sub
    ''' <summary>
    ''' The warning appears only once the form is shown and some Axe-FX flag is set in byte 31. It
    ''' shows when EffectOnIsCc reports that the on messages lack the needed CC.
    ''' </summary>
    Private Sub CheckValidAxeFxAndCc()
        If Not bFormIsShown Then
            labNoCcForOnMsg.Visible = False
        ElseIf DataEffect(31 + EffectIndexNow * 32) <> 0 Then
            labNoCcForOnMsg.Visible = Not EffectOnIsCc(CByte(EffectIndexNow))
        Else
            labNoCcForOnMsg.Visible = False
        End If
    End Sub
    Private Sub ShowFswMainOnly()
        ' And binds tighter than Or, so the note shows for a toggle with held-on momentary, or for
        ' a non-toggle with a press count. The asterisks tie both captions to labFswMainOnly.
        If chkEffectToggleAsMomentary.Checked And optEffectToggle.Checked Or chkEffectPressCount.Checked And Not optEffectToggle.Checked Then
            labFswMainOnly.Visible = True
            chkEffectToggleAsMomentary.Text = "Toggle held ON acts as momentary*"
            ' A press count of 1 gives "short press*", and 3 gives "short presses*".
            labEffectPressCount.Text = "short press" & CStr(IIf(spnEffectPressCount.Value = 1, "*", "es*"))
        Else
            labFswMainOnly.Visible = False
            chkEffectToggleAsMomentary.Text = "Toggle held ON acts as momentary"
            labEffectPressCount.Text = "short press" & CStr(IIf(spnEffectPressCount.Value = 1, "", "es"))
        End If
    End Sub
    Private Sub lab2ndEffectInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lab2ndEffectInfo.Click
        ' A detailed explanation about the "2nd Effect" setting
        Dim str As String = "<p>You can short-press a footswitch for the " & labEffectTitle.Text & " effect " & CStr(IIf(spnEffectPressCount.Value = 1, "once", spnEffectPressCount.Value.ToString & " times")) & " to turn on the " & labFxEffect2nd.Text & " effect.<br />"
        str &= "A short-press is when you press and release the footswitch before your hold time.</p>"
        str &= "<p>For this to work:<br />"
        str &= "&bull; &nbsp;The " & labEffectTitle.Text & " effect must be assigned as a main footswitch (not a hold footswitch)<br />"
        str &= "&bull; &nbsp;The presses must be in succession - pressing any other footswitch resets the count</p>"
        MsgBoxInfo(str, "", Nothing)
    End Sub
    Private Sub ShowStepperTab()
        ' Sub to show stepper tab for the stepper name indexed by StepperIndexNow
        If Not bFormIsLoaded Then Return
        If lstSteppers.SelectedIndex = -1 Or StepperIndexNow < 0 Then Return
        Dim bSetData As Boolean = modSettingsData.bSetData
        modSettingsData.bSetData = False
        ' Stepper records are 70 bytes, so stepper 2 starts at offset 140.
        Dim ind As Integer = StepperIndexNow * 70
        labStepperTitle.Text = GetName(SettingsType.Steppers, StepperIndexNow)
        If bShowDebug Then ToolTip.SetToolTip(labStepperTitle, "Index " & StepperIndexNow.ToString) Else ToolTip.SetToolTip(labStepperTitle, "")
        ToolTip.SetToolTip(labStepperHeader, Plural(lstSteppers.Items.Count, "Stepper", "s"))
        ' DataStepper(0) is the stepper count, so the last remaining stepper cannot be removed or
        ' reordered.
        butStepperRemove.Enabled = (DataStepper(0) > 1)
        mnuStepperRemove.Enabled = (DataStepper(0) > 1)
        mnuStepperOrder.Enabled = (DataStepper(0) > 1)
        optStepperAxeFX.Visible = (DataGlobal(107) <> AxeFxModel.None)
        ' Byte 34 bit 1 selects Axe-FX scene. Bit 2 selects block channel, but only for model
        ' values 4 and up. Otherwise the PC behaviour is bit 8 of flag byte 18 for CC steppers or
        ' of flag byte 29 for message steppers, chosen by bit 0 of byte 17.
        If (DataStepper(34 + ind) And &H1) <> 0 Then
            optStepperAxeFX.Checked = True
            optStepperAxeFX.Text = "Set by Axe-FX Scene Number"
        ElseIf (DataStepper(34 + ind) And 2) <> 0 And DataGlobal(107) >= 4 Then
            optStepperAxeFX.Checked = True
            optStepperAxeFX.Text = "Set by Axe-FX " & Afx3BlockDesc(GetWord(SettingsType.Steppers, 35 + ind)) & " Block Channel"
        ElseIf (DataStepper(17 + ind) And 1) = 0 Then
            If (DataStepper(18 + ind) And 8) <> 0 Then
                optStepperPcCurrent.Checked = True
            Else
                optStepperPcStart.Checked = True
            End If
        Else
            If (DataStepper(29 + ind) And 8) <> 0 Then
                optStepperPcCurrent.Checked = True
            Else
                optStepperPcStart.Checked = True
            End If
        End If
        labWarnMinCcZero.Visible = False
        ' Bit 0 of byte 17 clear means a CC stepper, using bytes 19 to 24. The channel is stored
        ' from 0 and shown from 1, so a stored 0 displays as channel 1.
        If (DataStepper(17 + ind) And 1) = 0 Then
            optStepTypeCc.Checked = True
            SetValidSpinValue(spnStepperChannel, DataStepper(19 + ind) + 1)
            SetValidSpinValue(spnStepCcNumber, DataStepper(20 + ind))
            SetValidSpinValue(spnStepLimitDown, DataStepper(21 + ind))
            SetValidSpinValue(spnStepLimitUp, DataStepper(22 + ind))
            SetValidSpinValue(spnStepAmount, DataStepper(23 + ind))
            SetValidSpinValue(spnStepStart, DataStepper(24 + ind))
            chkStepPcSendStart.Checked = ((DataStepper(18 + ind) And 1) <> 0)
            chkStepWrap.Checked = ((DataStepper(18 + ind) And 2) <> 0)
            chkStepCcPlus1.Checked = ((DataStepper(18 + ind) And 4) <> 0)
            ShowMsgList(lstStepperMessages, SettingsType.Steppers, 254, CByte(StepperIndexNow), 0)
            ' The warning shows when the Axe-FX option is chosen but the lower limit (byte 21) is
            ' not 0.
            labWarnMinCcZero.Visible = (optStepperAxeFX.Checked And DataStepper(21 + ind) <> 0)
        Else
            ' A message stepper always steps by 1 from 1. Byte 31 gives the number of steps (the
            ' upper limit) and byte 33 the start step, and flags come from byte 29 instead of byte
            ' 18.
            optStepTypeMsg.Checked = True
            SetValidSpinValue(spnStepLimitDown, 1)
            SetValidSpinValue(spnStepLimitUp, DataStepper(31 + ind))
            SetValidSpinValue(spnStepAmount, 1)
            SetValidSpinValue(spnStepStart, DataStepper(33 + ind))
            chkStepPcSendStart.Checked = ((DataStepper(29 + ind) And 1) <> 0)
            chkStepWrap.Checked = ((DataStepper(29 + ind) And 2) <> 0)
            SetCustomStepperRange(DataStepper(31 + ind))
            ' CC steppers show their list with selector 254, while message steppers show the list
            ' for the step chosen in lstStepperMsgIndex.
            ShowMsgList(lstStepperMessages, SettingsType.Steppers, CByte(lstStepperMsgIndex.SelectedIndex), CByte(StepperIndexNow), 0)
        End If
        EnableMessageControls(SettingsType.Steppers)
        ShowNoMsgWarning(SettingsType.Steppers)
        ShowMemoryUsed()
        modSettingsData.bSetData = bSetData
    End Sub
    Private Sub ShowPedalsTab()
        ' Sub to show pedals tab for control pedal indexed by CtrlIndexNow
        If Not bFormIsLoaded Then Return
        If lstPedals.SelectedIndex = -1 Or CtrlIndexNow < 0 Then Return
        Dim bSetData As Boolean = modSettingsData.bSetData
        modSettingsData.bSetData = False
        ' Control pedal records are 24 bytes, holding channel, CC, toe, heel and reset values at
        ' offsets 17 to 21.
        Dim ind As Integer = CtrlIndexNow * 24
        labPedalTitle.Text = GetName(SettingsType.Controller, CtrlIndexNow)
        If bShowDebug Then ToolTip.SetToolTip(labPedalTitle, "Index " & CtrlIndexNow.ToString) Else ToolTip.SetToolTip(labPedalTitle, "")
        ToolTip.SetToolTip(labPedalHeader, Plural(lstPedals.Items.Count, "Control Pedal", "s"))
        butCtrlRemove.Enabled = (DataCtrl(0) > 1)
        mnuPedalRemove.Enabled = (DataCtrl(0) > 1)
        mnuPedalOrder.Enabled = (DataCtrl(0) > 1)
        SetValidSpinValue(spnPedalChannel, DataCtrl(17 + ind) + 1)
        SetValidSpinValue(spnPedalCcNumber, DataCtrl(18 + ind))
        SetValidSpinValue(spnPedalValueToe, DataCtrl(19 + ind))
        SetValidSpinValue(spnPedalValueHeel, DataCtrl(20 + ind))
        SetValidSpinValue(spnPedalResetValue, DataCtrl(21 + ind))
        ' Flag byte 22: bit 1 resets on PC, bit 2 keeps the current value, and neither means none.
        ' Bits 4 and 8 drive the two reset check boxes.
        optCtrlPcReset.Checked = ((DataCtrl(22 + ind) And 1) <> 0)
        optCtrlPcCurrent.Checked = ((DataCtrl(22 + ind) And 2) <> 0)
        optCtrlPcNone.Checked = Not (optCtrlPcReset.Checked Or optCtrlPcCurrent.Checked)
        chkCtrlDisableReset.Checked = ((DataCtrl(22 + ind) And 4) <> 0)
        chkCtrlResetSwitch.Checked = ((DataCtrl(22 + ind) And 8) <> 0)
        ' Byte 23 is the auto effect, and 255 means none. Without one, the auto-off toe/heel
        ' choices have nothing to act on and are disabled.
        If DataCtrl(23 + ind) = 255 Then
            labPedalAutoEffect.RoundedBackColor = clrNone
            labPedalAutoEffect.Text = UnassignName
            optCtrlAutoOffToeDown.Enabled = False
            optCtrlAutoOffHeelDown.Enabled = False
        Else
            labPedalAutoEffect.RoundedBackColor = clrEffectOff
            labPedalAutoEffect.Text = GetName(SettingsType.Effects, DataCtrl(23 + ind))
            optCtrlAutoOffToeDown.Enabled = True
            optCtrlAutoOffHeelDown.Enabled = True
        End If
        ShowMemoryUsed()
        modSettingsData.bSetData = bSetData
    End Sub
    Private Sub ShowGlobalDefaultsTab()
        If Not bFormIsLoaded Then Return
        Dim bSetData As Boolean = modSettingsData.bSetData
        modSettingsData.bSetData = False
        SetValidSpinValue(spnDefaultChannel, DataGlobal(16) + 1)
        ' MSB and LSB values of 128 and above mean "not sent", so the box is unchecked and the
        ' spin keeps its previous value.
        If DataGlobal(17) >= 128 Then
            chkDefaultMSB.Checked = False
        Else
            chkDefaultMSB.Checked = True
            SetValidSpinValue(spnDefaultMSB, DataGlobal(17))
        End If
        If DataGlobal(18) >= 128 Then
            chkDefaultLSB.Checked = False
        Else
            chkDefaultLSB.Checked = True
            SetValidSpinValue(spnDefaultLSB, DataGlobal(18))
        End If
        SetValidSpinValue(spnDefaultCcOff, DataGlobal(19))
        SetValidSpinValue(spnDefaultCcOn, DataGlobal(20))
        SetValidSpinValue(spnDefaultPcPause, DataGlobal(32))
        ' Bit &H20 of display flags byte 87 chooses the PC numbering style shown in the combo.
        If (DataGlobal(87) And &H20) <> 0 Then cmbPcNumbers.SelectedIndex = 1 Else cmbPcNumbers.SelectedIndex = 0
        ShowRelaySettings(DataGlobal(21), lstRelay1, lstRelay2, lstRelay3, lstRelay4)
        chkBacktrackCustom.Checked = (DataGlobal(40) And &H8) <> 0
        chkBacktrackEffects.Checked = (DataGlobal(40) And &H1) <> 0
        chkBacktrackPedals.Checked = (DataGlobal(40) And &H2) <> 0
        chkBacktrackBanks.Checked = (DataGlobal(40) And &H4) <> 0
        ' The byte is scaled by 32.75 and rounded to tenths. For a byte of 30: 30*32.75=982.5, Int
        ' gives 982, +50 gives 1032, /100 gives 10.32, Int gives 10, and /10 gives 1.0 second.
        Dim dbl As Double = DataGlobal(43)
        dbl = Int(dbl * 32.75)
        dbl += 50
        dbl = Int(dbl / 100)
        dbl = dbl / 10 ' Gives X.X values
        ' Values outside the spin's range fall back to 1 second rather than raising an error.
        If dbl >= spnHoldSecs.Minimum And dbl <= spnHoldSecs.Maximum Then spnHoldSecs.Value = CDec(dbl) Else spnHoldSecs.Value = 1
        chkGeneralBankPatch.Checked = (DataGlobal(41) And &H1) <> 0
        chkResetInLayout.Checked = (DataGlobal(41) And &H2) <> 0
        chkGlobalPatchUpDownChangeBank.Checked = (DataGlobal(41) And &H4) <> 0
        chkGlobalLimitPatches.Checked = (DataGlobal(41) And &H8) <> 0
        Dim btSelPat As Byte = 0
        ' There are ten patches per bank in 28-byte records, and bit 2 of byte 25 marks a patch in
        ' the limited up/down set. With 3 banks, patches 0 to 29 are counted.
        For i As Integer = 0 To CByte(DataBank(0) * 10) - 1
            If (DataPatch(25 + i * 28) And &H2) <> 0 Then btSelPat += 1
        Next i
        butLimitPatchUpDown.Text = Plural(btSelPat, "Selected Patch", "es") & " ..."
        ShowMsgList(lstStartupMessages, SettingsType.Globals, 0, 0, 0)
        modSettingsData.bSetData = bSetData
    End Sub
    Private Sub ShowGlobalPedalTab()
        If Not bFormIsLoaded Then Return
        Dim bSetData As Boolean = modSettingsData.bSetData
        modSettingsData.bSetData = False
        labFswModelImageCopy.Image = imgTbModels.Images(ModelIndexNow)
        ' Each model has a 6-byte block starting at global byte 49: onboard pads, then type and
        ' pads for pedals 1 and 2.
        Dim ind As Integer = ModelIndexNow * 6
        grpPedalOnboardGlobal.Visible = HasOnboardPedal(CType(ModelIndexNow, TbModel))
        ' Pad bytes pack toe into the high nibble and heel into the low nibble, so &H52 gives toe
        ' 5 and heel 2.
        SetValidSpinValue(spnPedal0ToePad, CByte(DataGlobal(49 + ind) >> 4))
        SetValidSpinValue(spnPedal0HeelPad, DataGlobal(49 + ind) And &HF)
        ' Type byte: 2 is control pedal, 1 is BS2 and 0 is none. Other values leave the radio
        ' buttons as they were.
        Select Case DataGlobal(50 + ind)
            Case 2
                optPedal1Control.Checked = True
            Case 1
                optPedal1BS2.Checked = True
            Case 0
                optPedal1None.Checked = True
        End Select
        SetValidSpinValue(spnPedal1ToePad, CByte(DataGlobal(51 + ind) >> 4))
        SetValidSpinValue(spnPedal1HeelPad, DataGlobal(51 + ind) And &HF)
        ' The panels follow the radio state just set, so they match the stored type.
        pnlPedal1.Visible = optPedal1Control.Checked
        labPedal1BS2.Visible = optPedal1BS2.Checked
        Select Case DataGlobal(52 + ind)
            Case 2
                optPedal2Control.Checked = True
            Case 1
                optPedal2BS2.Checked = True
            Case 0
                optPedal2None.Checked = True
        End Select
        SetValidSpinValue(spnPedal2ToePad, CByte(DataGlobal(53 + ind) >> 4))
        SetValidSpinValue(spnPedal2HeelPad, DataGlobal(53 + ind) And &HF)
        pnlPedal2.Visible = optPedal2Control.Checked
        labPedal2BS2.Visible = optPedal2BS2.Checked
        ' Byte 78 plus the model index holds one bit per page, &H1 for page 1 up to &H80 for page
        ' 8.
        chkPageUpDown1.Checked = (DataGlobal(78 + ModelIndexNow) And &H1) <> 0
        chkPageUpDown2.Checked = (DataGlobal(78 + ModelIndexNow) And &H2) <> 0
        chkPageUpDown3.Checked = (DataGlobal(78 + ModelIndexNow) And &H4) <> 0
        chkPageUpDown4.Checked = (DataGlobal(78 + ModelIndexNow) And &H8) <> 0
        chkPageUpDown5.Checked = (DataGlobal(78 + ModelIndexNow) And &H10) <> 0
        chkPageUpDown6.Checked = (DataGlobal(78 + ModelIndexNow) And &H20) <> 0
        chkPageUpDown7.Checked = (DataGlobal(78 + ModelIndexNow) And &H40) <> 0
        chkPageUpDown8.Checked = (DataGlobal(78 + ModelIndexNow) And &H80) <> 0
        ShowDiffPageNamesAll()
        modSettingsData.bSetData = bSetData
    End Sub
    Private Sub ShowDiffPageNamesAll()
        ShowDiffPageName(0, labPageName1)
        ShowDiffPageName(1, labPageName2)
        ShowDiffPageName(2, labPageName3)
        ShowDiffPageName(3, labPageName4)
        ShowDiffPageName(4, labPageName5)
        ShowDiffPageName(5, labPageName6)
        ShowDiffPageName(6, labPageName7)
        ShowDiffPageName(7, labPageName8)
    End Sub
    Private Sub ShowDiffPageName(ind As Integer, lab As Label)
        Dim str As String = GetName(SettingsType.Footswitches, ind)
        ' Only a name that differs from the default "Page N" is shown, so page 0 named "Page 1"
        ' leaves the label blank.
        If str <> "Page " & (ind + 1).ToString Then lab.Text = str Else lab.Text = ""
    End Sub
    Private Sub ShowGlobalDisplayTab()
        If Not bFormIsLoaded Then Return
        Dim bSetData As Boolean = modSettingsData.bSetData
        modSettingsData.bSetData = False
        chkDisplayPageNumber.Checked = (DataGlobal(87) And &H1) <> 0
        chkDisplayBankID.Checked = (DataGlobal(87) And &H2) <> 0
        chkDisplayPatchID.Checked = (DataGlobal(87) And &H10) <> 0
        LoadDisplayCombos(False)
        ' The low nibble of byte 89 selects the top display item, and a value past the combo's
        ' item count falls back to item 0.
        If (DataGlobal(89) And &HF) < cmbDisplayTop.Items.Count Then cmbDisplayTop.SelectedIndex = DataGlobal(89) And &HF Else cmbDisplayTop.SelectedIndex = 0
        ' A fallback applies only to top items 2 and up. Its kind is the top two bits: 0 is
        ' nothing, &H40 bank, &H80 patch, &HC0 page.
        If (DataGlobal(89) And &HF) >= 2 Then
            Select Case DataGlobal(89) And &HF0
                Case 0
                    butDisplayTopFallback.Text = "(Or nothing)"
                Case &H40
                    butDisplayTopFallback.Text = "(Or MFC Bank Name)"
                Case &H80
                    butDisplayTopFallback.Text = "(Or MFC Patch Name)"
                Case &HC0
                    butDisplayTopFallback.Text = "(Or MFC Page Name)"
            End Select
            butDisplayTopFallback.Visible = True
        Else
            butDisplayTopFallback.Visible = False
        End If
        If (DataGlobal(90) And &HF) < cmbDisplayBottom.Items.Count Then cmbDisplayBottom.SelectedIndex = DataGlobal(90) And &HF Else cmbDisplayBottom.SelectedIndex = 0
        ' The bottom line takes a fallback from item 1 upward, with the same bit coding in byte
        ' 90.
        If (DataGlobal(90) And &HF) >= 1 Then
            Select Case DataGlobal(90) And &HF0
                Case 0
                    butDisplayBottomFallback.Text = "(Or nothing)"
                Case &H40
                    butDisplayBottomFallback.Text = "(Or MFC Bank Name)"
                Case &H80
                    butDisplayBottomFallback.Text = "(Or MFC Patch Name)"
                Case &HC0
                    butDisplayBottomFallback.Text = "(Or MFC Page Name)"
            End Select
            butDisplayBottomFallback.Visible = True
        Else
            butDisplayBottomFallback.Visible = False
        End If
        ' Byte 107 is the Axe-FX model and is used directly as the combo index. Elsewhere 4 and
        ' above is treated as the newer block-naming models.
        cmbAxeFxModel.SelectedIndex = CInt(DataGlobal(107))
        chkAxeFxShowTuner.Checked = (DataGlobal(108) And &H1) <> 0
        chkAxeFxShowTempo.Checked = (DataGlobal(108) And &H2) <> 0
        chkAxeFxTempoBacktrack.Checked = (DataGlobal(108) And &H4) <> 0
        chkAxeFxDisplayPreset1.Checked = (DataGlobal(108) And &H8) <> 0
        chkAxeFxAutoSync.Checked = (DataGlobal(108) And &H10) <> 0
        ' Bits 6 and 7 of byte 108 give the effect-off style, so &HC0 shifted right by 6 selects
        ' item 3.
        cmbAxeFxEffectOff.SelectedIndex = CInt((DataGlobal(108) And &HC0) >> 6)
        If (DataGlobal(41) And &H10) <> 0 Then
            optHoldLedFlash.Checked = True
        Else
            optHoldLedNone.Checked = True
        End If
        ' The LED group combo is reset to its first entry before ShowLedGroup applies the setting
        ' in byte 110.
        cmbGroupLEDs.SelectedIndex = 0
        ShowLedGroup(DataGlobal(110))
        modSettingsData.bSetData = bSetData
    End Sub
    ''' <summary>
    ''' One handler serves all listed spin boxes and passes each key to SpinFix_KeyDown.
    ''' </summary>
    Private Sub spn_KeyDown(sender As Object, e As KeyEventArgs) Handles spnPatchNumber.KeyDown, spnPatchLSB.KeyDown, spnPatchMSB.KeyDown, spnDefaultCcOn.KeyDown, spnDefaultCcOff.KeyDown, spnDefaultLSB.KeyDown, spnDefaultMSB.KeyDown, spnDefaultPcPause.KeyDown, spnPedal1ToePad.KeyDown, spnPedal1HeelPad.KeyDown, spnEffectPressCount.KeyDown, spnStepStart.KeyDown, spnStepAmount.KeyDown, spnStepLimitDown.KeyDown, spnStepLimitUp.KeyDown, spnStepCcNumber.KeyDown, spnPedalResetValue.KeyDown, spnPedalCcNumber.KeyDown, spnPedal2ToePad.KeyDown, spnPedal2HeelPad.KeyDown, spnPedal0ToePad.KeyDown, spnPedal0HeelPad.KeyDown, spnPatchChannel.KeyDown, spnDefaultChannel.KeyDown, spnHoldSecs.KeyDown
        SpinFix_KeyDown(sender, e)
    End Sub
    Private Sub spn_KeyUp(sender As Object, e As KeyEventArgs) Handles spnPatchNumber.KeyUp, spnPatchLSB.KeyUp, spnPatchMSB.KeyUp, spnDefaultCcOn.KeyUp, spnDefaultCcOff.KeyUp, spnDefaultLSB.KeyUp, spnDefaultMSB.KeyUp, spnDefaultPcPause.KeyUp, spnPedal1ToePad.KeyUp, spnPedal1HeelPad.KeyUp, spnEffectPressCount.KeyUp, spnStepStart.KeyUp, spnStepAmount.KeyUp, spnStepLimitDown.KeyUp, spnStepLimitUp.KeyUp, spnStepCcNumber.KeyUp, spnPedalResetValue.KeyUp, spnPedalCcNumber.KeyUp, spnPedal2ToePad.KeyUp, spnPedal2HeelPad.KeyUp, spnPedal0ToePad.KeyUp, spnPedal0HeelPad.KeyUp, spnPatchChannel.KeyUp, spnDefaultChannel.KeyUp, spnHoldSecs.KeyUp
        ' The matching key-up handler for the same spin boxes passes each key to SpinFix_KeyUp.
        SpinFix_KeyUp(sender, e)
    End Sub
    Private Sub FrmMain_Paint(sender As Object, e As PaintEventArgs) Handles Me.Paint
        ' Ensures background gradient, e.g. when icons slide apart on switching tabs
        Dim g As Graphics = e.Graphics
        ' The brush is anchored to the full client width while only the clip rectangle is filled,
        ' so partial repaints line up with the rest of the gradient.
        Dim p1 As Point = Me.ClientRectangle.Location
        Dim p2 As New Point(Me.ClientRectangle.Right, Me.ClientRectangle.Top)
        Using lgb As New LinearGradientBrush(p1, p2, BackColorSkin, BackColorGradient)
            g.FillRectangle(lgb, e.ClipRectangle)
        End Using
    End Sub
    Private Sub FrmMain_ResizeEnd(sender As Object, e As EventArgs) Handles Me.ResizeEnd
        ' After a resize the whole form is invalidated so the gradient is redrawn across the new
        ' width.
        Invalidate()
    End Sub
    Private Sub grpLayout_Paint(sender As Object, e As PaintEventArgs) Handles grpLayout.Paint
        Dim grp As Control = CType(sender, Control)
        ' The group box gets its own gradient sized to its own width, drawn from its top-left
        ' corner.
        Dim rectSize As New Rectangle(0, 0, grp.Width, grp.Height)
        Using brushInside As Brush = New LinearGradientBrush(rectSize, BackColorSkin, BackColorGradient, LinearGradientMode.Horizontal)
            e.Graphics.FillRectangle(brushInside, rectSize)
        End Using
    End Sub
End Class
