' Handles the form's Axe-FX settings, footswitch LED groups and effects-list tab, turning control
' events into byte writes on the shared settings arrays (DataGlobal, DataEffect, DataStepper,
' DataPatch, DataCtrl) and the parallel MsgEffectSize/MsgEffectData message tables. Each effect
' occupies a 32-byte record after the count byte DataEffect(0), so record j's field n lives at n +
' j*32. Handlers write through SetData or SetDataBit and then call the Show* routines to redraw
' dependent tabs from the stored data. The bSetData and bFormIsShown flags separate user edits
' from screen refreshes, and EffectIndexNow holds the record index of the effect being edited.
Option Strict On

Partial Public Class frmMain
    Inherits Form
    Implements IMessageFilter

    Private Sub cmbAxeFxModel_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbAxeFxModel.SelectedIndexChanged
        If cmbAxeFxModel.SelectedIndex < 0 Then Return
        ' Captures the previously stored model before SetData overwrites byte 107, so the old
        ' model can be compared with the new selection.
        Dim model As AxeFxModel = CType(DataGlobal(107), AxeFxModel)
        Dim bDelData As Boolean                  'whether to undefine steppers and effects
        Dim bTicked As Boolean = False            'whether we've ticked any warning boxes
        SetData(SettingsType.Globals, 107, CByte(cmbAxeFxModel.SelectedIndex))
        LoadDisplayCombos(True)
        ' Model index 0 means no Axe-FX, 1 to 3 form one group and 4 upward another. Channels and
        ' effect links are cleared only when the choice crosses between these groups. For example,
        ' going from stored model 2 to index 5 gives CByte(2) < 4, so everything is cleared, while
        ' going from 1 to 3 keeps it all.
        If DataGlobal(107) = 0 Then
            chkAxeFxShowTuner.Enabled = False
            chkAxeFxShowTempo.Enabled = False
            chkAxeFxTempoBacktrack.Enabled = False
            chkAxeFxDisplayPreset1.Enabled = False
            chkAxeFxAutoSync.Enabled = False
            labAxeFxInfo.Enabled = False
            cmbAxeFxEffectOff.Enabled = False
            bDelData = (model <> AxeFxModel.None)
        ElseIf DataGlobal(107) < 4 Then
            chkAxeFxShowTuner.Enabled = True
            chkAxeFxShowTempo.Enabled = True
            chkAxeFxTempoBacktrack.Enabled = True
            chkAxeFxDisplayPreset1.Enabled = True
            chkAxeFxAutoSync.Enabled = True
            labAxeFxInfo.Enabled = True
            cmbAxeFxEffectOff.Enabled = True
            bDelData = (model = AxeFxModel.None Or CByte(model) >= 4)
        Else
            chkAxeFxShowTuner.Enabled = True
            chkAxeFxShowTempo.Enabled = True
            chkAxeFxTempoBacktrack.Enabled = True
            chkAxeFxDisplayPreset1.Enabled = True
            chkAxeFxAutoSync.Enabled = True
            labAxeFxInfo.Enabled = True
            cmbAxeFxEffectOff.Enabled = True
            bDelData = (CByte(model) < 4)
        End If
        ' Byte 31 of each 32-byte effect record and byte 34 of each 70-byte stepper record hold
        ' the Axe-FX link; zeroing them unlinks that item. The warning appears only if at least
        ' one link was actually cleared.
        If bDelData Then                                                'clear Axe-FX channels and effects assigned to Axe-FX blocks.
            'effects first
            For i As Integer = 0 To DataEffect(0) - 1
                If DataEffect(31 + i * 32) <> 0 Then
                    SetData(SettingsType.Effects, 31 + i * 32, CByte(0))
                    bTicked = True
                End If
            Next
            'then steppers
            For i As Integer = 0 To DataStepper(0) - 1
                If DataStepper(34 + i * 70) <> 0 Then
                    SetData(SettingsType.Steppers, 34 + i * 70, CByte(0))
                    bTicked = True
                End If
            Next
            If bTicked Then WarnAxeFxModelChange()
            ' The effects and stepper tabs are redrawn even when nothing was ticked, so they
            ' reflect the new model.
            ShowEffectsTab()
            ShowStepperTab()
        End If
    End Sub

    Private Sub chkAxeFxShowTuner_CheckedChanged(sender As Object, e As EventArgs) Handles chkAxeFxShowTuner.CheckedChanged
        ' Byte 108 is a bit field shared by the five checkboxes here (bits 1, 2, 4, 8, 16) and the
        ' effect-off colour combo (bits 64 and 128); each handler changes only its own bit.
        SetDataBit(SettingsType.Globals, 108, 1, chkAxeFxShowTuner.Checked)
    End Sub

    Private Sub chkAxeFxShowTempo_CheckedChanged(sender As Object, e As EventArgs) Handles chkAxeFxShowTempo.CheckedChanged
        SetDataBit(SettingsType.Globals, 108, 2, chkAxeFxShowTempo.Checked)
    End Sub

    Private Sub chkAxeFxTempoBacktrack_CheckedChanged(sender As Object, e As EventArgs) Handles chkAxeFxTempoBacktrack.CheckedChanged
        SetDataBit(SettingsType.Globals, 108, 4, chkAxeFxTempoBacktrack.Checked)
    End Sub

    Private Sub ChkAxeFxDisplayPreset1_CheckedChanged(sender As Object, e As EventArgs) Handles chkAxeFxDisplayPreset1.CheckedChanged
        SetDataBit(SettingsType.Globals, 108, 8, chkAxeFxDisplayPreset1.Checked)
    End Sub

    Private Sub ChkAxeFxAutoSync_CheckedChanged(sender As Object, e As EventArgs) Handles chkAxeFxAutoSync.CheckedChanged
        SetDataBit(SettingsType.Globals, 108, 16, chkAxeFxAutoSync.Checked)
    End Sub

    Private Sub cmbAxeFxEffectOff_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbAxeFxEffectOff.SelectedIndexChanged
        ' The combo index is stored in bits 64 and 128 of byte 108, with bit 64 set for odd
        ' indexes and bit 128 for indexes 2 and 3. For example, index 3 sets both bits and adds
        ' 192, while index 0 clears both.
        Select Case cmbAxeFxEffectOff.SelectedIndex
            Case 0
                'use LED FSW as global, not red or yellow
                SetDataBit(SettingsType.Globals, 108, 64, False)
                SetDataBit(SettingsType.Globals, 108, 128, False)
            Case 1
                'use RED global
                SetDataBit(SettingsType.Globals, 108, 64, True)
                SetDataBit(SettingsType.Globals, 108, 128, False)
            Case 2
                'use GREEN global, not an option
                SetDataBit(SettingsType.Globals, 108, 64, False)
                SetDataBit(SettingsType.Globals, 108, 128, True)
                WarnAxeFxOffGreen()
            Case 3
                'use YELLOW global
                SetDataBit(SettingsType.Globals, 108, 64, True)
                SetDataBit(SettingsType.Globals, 108, 128, True)
        End Select
    End Sub

    Private Sub labAxeFxMessages_Click(sender As Object, e As EventArgs) Handles labAxeFxInfo.Click
        ' Builds an HTML-formatted help text and hands it to MsgBoxInfo; nothing here touches the
        ' settings data.
        Dim sMsg As String = "<p><b>Axe-FX Synchronisation</b></p>"
        sMsg += "<p>If you check the option to Automatically Synchronise, the MFC requests additional information from your Axe-FX <br />after a MFC patch change:</p>"
        sMsg += "<ul><li>Axe-FX block information if you use block bypass states and/or channels to synchronise any effects or steppers</li>"
        sMsg += "<li>Axe-FX tempo if you use Tempo Backtacking</li>"
        sMsg += "<li>Axe-FX preset name & number if you display the Axe-FX preset name on your MFC display</li>"
        sMsg += "<li>Axe-FX scene name & number if you display or use the Axe-FX scene name/number</li></ul>"
        sMsg += "<p>The MFC also requests information from your Axe-FX after using effects or steppers that synchronise with your Axe-FX:</p>"
        sMsg += "<ul><li>Using an effect or stepper that synchronises block off/on state or block channel requests block information</li>"
        sMsg += "<li>Using an effect or stepper that synchronises scene number requests scene information<br />"
        sMsg += "and also block information if any *other* effect or stepper synchronises block state or channel</li>"
        sMsg += "<li>Using an effect or stepper that synchronises a looper mode requests looper mode information</li></ul>"
        sMsg += "<p>If you don't check the option to Automatically Synchronise, you can still add Axe-FX information requests to any of <br />your messages with a MFC Axe-FX command.</p>"
        sMsg += "<p><br /><b> Effect Off LED Colour</b></p>"
        sMsg += "<p>When you use Axe-FX Block requests to synchronise MFC effects, you can set a colour to show if an effect is available<br />"
        sMsg += "in the Axe-FX, but bypassed (off).  The effect-OFF LED colour will show on main footswitch effects that have no hold<br />"
        sMsg += "footswitch assigned, or if 'Hold Footswitch LEDs' is set to 'None'.</p>"
        MsgBoxInfo(sMsg, "Axe-FX Information", Nothing)
    End Sub

    Private Sub cmbGroupLEDs_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbGroupLEDs.SelectedIndexChanged
        ' bSetData is cleared while the radio buttons are set from stored data, and its earlier
        ' value is restored afterwards. Code that checks the flag during the CheckedChanged events
        ' raised by ShowLedGroup therefore sees a refresh, not a user edit.
        Dim bTemp As Boolean = bSetData
        bSetData = False
        ' Group colours are stored one byte per group from DataGlobal(110) upward, indexed by the
        ' combo position.
        ShowLedGroup(DataGlobal(110 + cmbGroupLEDs.SelectedIndex))
        bSetData = bTemp
    End Sub

    Private Sub LabShowGroupFx_Click(sender As Object, e As EventArgs) Handles labShowGroupFx.Click
        ' The combo is zero-based while ShowFxGroupInfo takes a group number starting at 1, unlike
        ' cmbEffectGroup, where index 0 means no group.
        ShowFxGroupInfo(CByte(cmbGroupLEDs.SelectedIndex + 1), True)
    End Sub

    ''' <summary>
    ''' The three radio buttons share this handler. Each one raises CheckedChanged when it loses the
    ''' check as well as when it gains it, so only the newly checked one writes data.
    ''' </summary>
    Private Sub OptGroupLED_CheckedChanged(sender As Object, e As EventArgs) Handles optGroupYellow.CheckedChanged, optGroupGreen.CheckedChanged, optGroupRed.CheckedChanged
        Dim rad As RadioButton = CType(sender, RadioButton)
        If Not rad.Checked Then Return
        ' Each radio button's Tag holds the colour byte it stores, and ShowLedGroup decodes these
        ' values as 1 red, 2 green and 3 yellow.
        Dim ind As Byte = CByte(rad.Tag)
        SetData(SettingsType.Globals, 110 + cmbGroupLEDs.SelectedIndex, ind)
        ShowLedGroup(ind)
    End Sub

    Private Sub LabGroupRed_Click(sender As Object, e As EventArgs) Handles labGroupRed.Click
        optGroupRed.Checked = True
    End Sub

    Private Sub LabGroupYellow_Click(sender As Object, e As EventArgs) Handles labGroupYellow.Click
        optGroupYellow.Checked = True
    End Sub

    Private Sub LabGroupGreen_Click(sender As Object, e As EventArgs) Handles labGroupGreen.Click
        optGroupGreen.Checked = True
    End Sub

    ''' <summary>
    ''' Any value other than 1 or 3 checks the green radio button, but only value 2 lights the green
    ''' label. For example, a stored 0 checks green while all three labels show image 14, the image
    ''' used for an unlit colour.
    ''' </summary>
    Private Sub ShowLedGroup(ByVal ind As Byte)
        Select Case ind
            Case 1
                optGroupRed.Checked = True
            Case 3
                optGroupYellow.Checked = True
            Case Else
                optGroupGreen.Checked = True
        End Select
        labGroupRed.ImageIndex = CInt(IIf(ind = 1, 0, 14))
        labGroupGreen.ImageIndex = CInt(IIf(ind = 2, 1, 14))
        labGroupYellow.ImageIndex = CInt(IIf(ind = 3, 2, 14))
    End Sub

    Private Sub optHoldLedNone_CheckedChanged(sender As Object, e As EventArgs) Handles optHoldLedNone.CheckedChanged, optHoldLedFlash.CheckedChanged
        ' Both hold-LED radio buttons use this handler, and bit 16 of global byte 41 simply
        ' mirrors the Flash option, so either event leaves the bit correct.
        SetDataBit(SettingsType.Globals, 41, 16, optHoldLedFlash.Checked)
    End Sub

    Private Sub labFswLeds_Click(sender As Object, e As EventArgs) Handles labFswLeds.Click
        Dim sMsg As String = "<p>Each footswitch can have a main function and a hold function.</p>"
        sMsg += "<p><b>If you're NOT showing hold LEDs:</b></p>"
        sMsg += "<ul><li>If the main function is OFF, the LED is OFF</li>"
        sMsg += "<li>If the main function is ON, the LED is ON</li></ul>"
        sMsg += "<p><b>If you show flashing LEDs for footswitch hold functions:</b></p>"
        sMsg += "<ul><li>If both main and hold functions are OFF, the LED is OFF</li>"
        sMsg += "<li>If the main function is ON and the hold function is OFF, the LED is ON</li>"
        sMsg += "<li>If the main function is OFF and the hold function is ON, the LED flashes slowly</li>"
        sMsg += "<li>If both main and hold functions are ON, the LED flashes quickly</li></ul>"
        MsgBoxInfo(sMsg, "", Nothing)
    End Sub

    Private Sub lstEffects_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstEffects.SelectedIndexChanged
        SelectEffect()
    End Sub

    Private Sub SelectEffect()
        ' The list's selected position is kept only when no item is selected (-1). Otherwise it is
        ' replaced by the record index found from the item's name.
        EffectIndexNow = lstEffects.SelectedIndex
        If EffectIndexNow >= 0 Then
            'make sure we get the actual effect index, to allow for sort order
            Dim eff As Integer = GetNameIndex(SettingsType.Effects, lstEffects.SelectedItem.ToString)
            ' If the name is not found, EffectIndexNow keeps the list position instead of a record
            ' index.
            If eff < 0 Then Return
            EffectIndexNow = eff
            ShowEffectsTab()
        End If
    End Sub

    Private Sub butEffectNew_Click(sender As Object, e As EventArgs) Handles butEffectNew.Click, mnuEffectAdd.Click
        EffectAdd()
    End Sub

    Private Sub EffectAdd()
        ' The record count in DataEffect(0) is capped at 100, and SpaceAvailable is asked for room
        ' for one more 32-byte record.
        If DataEffect(0) >= 100 Then
            MsgBoxInfo("There can be no more than " & (100).ToString & " effects.", "", Nothing)
            Return
        End If
        If SpaceAvailable(32) Then
            frmName_NameEntry.Title = "New Effect"
            frmName_NameEntry.Text = ""
            frmName_NameEntry.DataSet = SettingsType.Effects
            frmName_NameEntry.CcNumber = 1
            frmName_NameEntry.CCValueOn = DataGlobal(20)
            frmName_NameEntry.CCValueOff = DataGlobal(19)
            ' frmName is shown as a modal default form instance and then reset to Nothing, so the
            ' next use starts with a fresh form; the results are read from frmName_NameEntry,
            ' which outlives the form.
            frmName.ShowDialog(Me)
            frmName = Nothing
            If Not frmName_NameEntry.Cancelled Then
                ' m is taken from the old count before it is incremented, so it is the offset of
                ' the new record. For example, with 3 effects m = 96 and the new effect's type
                ' byte lands at 17 + 96 = 113.
                Dim m As Integer = DataEffect(0) * 32
                ' The count must go up before SetName, which addresses the new effect as count -
                ' 1.
                SetData(SettingsType.Effects, 0, CByte(DataEffect(0) + 1))         '1 more effect
                SetName(SettingsType.Effects, CByte(DataEffect(0) - 1), frmName_NameEntry.Text, False)
                SetData(SettingsType.Effects, 17 + m, 1)  'temporary ON/OFF toggle
                SetData(SettingsType.Effects, 18 + m, 2)
                SetData(SettingsType.Effects, 19 + m, 0)  'default OFF
                SetData(SettingsType.Effects, 20 + m, 2)
                SetData(SettingsType.Effects, 21 + m, 255)   'no short press effect
                SetData(SettingsType.Effects, 22 + m, 0)    'no group
                SetData(SettingsType.Effects, 23 + m, 0)
                ' Byte 24 takes the character code of the first non-blank character of the entered
                ' name.
                SetData(SettingsType.Effects, 24 + m, CByte(Asc(Strings.Left(Trim(frmName_NameEntry.Text), 1))))
                SetWord(SettingsType.Effects, 25 + m, 1024, False)
                SetData(SettingsType.Effects, 31 + m, 0)    'no Axe-FX message

                ' Message table index 1 holds ON messages and index 0 OFF messages. Each default
                ' is one 3-byte MIDI Control Change, status &HB0 with the low nibble taken from
                ' DataGlobal(16), which in MIDI is the channel. For example, 2, CC 1 and value 127
                ' give B2 01 7F.
                MsgEffectSize(1, DataEffect(0) - 1) = 3
                MsgEffectData(1, DataEffect(0) - 1, 0) = CByte(DataGlobal(16) Or &HB0)
                MsgEffectData(1, DataEffect(0) - 1, 1) = frmName_NameEntry.CcNumber
                MsgEffectData(1, DataEffect(0) - 1, 2) = frmName_NameEntry.CCValueOn
                ' A CCValueOff of &HFF means no OFF message, so that table entry is left as it
                ' was.
                If frmName_NameEntry.CCValueOff <> &HFF Then
                    MsgEffectSize(0, DataEffect(0) - 1) = 3
                    MsgEffectData(0, DataEffect(0) - 1, 0) = CByte(DataGlobal(16) Or &HB0)
                    MsgEffectData(0, DataEffect(0) - 1, 1) = frmName_NameEntry.CcNumber
                    MsgEffectData(0, DataEffect(0) - 1, 2) = frmName_NameEntry.CCValueOff
                End If
                lstEffects.Items.Add(frmName_NameEntry.Text)
                lstEffects.SelectedItem = frmName_NameEntry.Text
                ShowEffectsTab()
            End If
        End If
    End Sub

    Private Sub butEffectRename_Click(sender As Object, e As EventArgs) Handles butEffectRename.Click, mnuEffectRename.Click
        EffectRename()
    End Sub

    Private Sub EffectRename()
        If CustomInputBox(Me, "Enter Effect Name", My.Application.Info.ProductName, GetName(SettingsType.Effects, EffectIndexNow),
                          "", 12, False, "", False) <> DialogResult.OK Then Return
        ' The rename is applied only if NoDupe accepts the new name for this effect index. The
        ' list entry is then removed and the new name appended at the end, and it is reselected by
        ' text so SelectEffect resolves the record index again.
        If NoDupe(SettingsType.Effects, CustomMsgBox.InputText, CByte(EffectIndexNow)) Then
            SetName(SettingsType.Effects, CByte(EffectIndexNow), CustomMsgBox.InputText, False)
            lstEffects.Items.RemoveAt(lstEffects.SelectedIndex)
            lstEffects.Items.Add(CustomMsgBox.InputText)
            lstEffects.SelectedItem = CustomMsgBox.InputText
            ShowAllSettings()
        End If
    End Sub

    Private Sub butEffectRemove_Click(sender As Object, e As EventArgs) Handles butEffectRemove.Click, mnuEffectRemove.Click
        EffectRemove()
    End Sub

    Private Sub EffectRemove()
        ' The record index comes from the item's name because the list order can differ from the
        ' record order.
        Dim ind As Integer = GetNameIndex(SettingsType.Effects, lstEffects.SelectedItem.ToString)   'so we get the actual effect
        If ind < 0 Then Return
        ' Record 0 is the TAP effect and is kept in every configuration, so removal starts at
        ' index 1.
        If ind = 0 Then
            MsgBoxInfo("The TAP effect cannot be removed.", "", Nothing)
            Return
        End If
        If MsgBoxOkCancel("Remove effect: " & lstEffects.SelectedItem.ToString & "?", "", Nothing) <> DialogResult.OK Then Return
        'ok shunt all settings data down a notch
        For j As Integer = ind To DataEffect(0) - 2
            For k As Integer = 0 To 31
                SetData(SettingsType.Effects, 1 + k + j * 32, DataEffect(1 + k + (j + 1) * 32))
            Next
        Next
        'and excess settings
        For j As Integer = ind To DataEffect(0) - 2
            ' The ON and OFF message tables, 255 bytes each, are shifted the same way so they stay
            ' aligned with the records.
            For l As Byte = 0 To 1
                MsgEffectSize(l, j) = MsgEffectSize(l, j + 1)
                For m As Integer = 0 To 254
                    MsgEffectData(l, j, m) = MsgEffectData(l, j + 1, m)
                Next
            Next
        Next
        'and delete the last effect (empty)
        For l As Byte = 0 To 1
            ' The last slot is emptied before the count is reduced, because it is addressed with
            ' the old count - 1.
            MsgEffectSize(l, DataEffect(0) - 1) = 0
            For m As Integer = 0 To 254
                MsgEffectData(l, DataEffect(0) - 1, m) = 0
            Next
        Next
        SetData(SettingsType.Effects, 0, CByte(DataEffect(0) - 1))                    'one less effect
        'and we must also delete any settings that used this effect
        RemoveMatchingRangeFsw(FswAction.Effect, FswAction.Effect, CByte(ind), CByte(ind))
        RemoveMatchingRangeBS2(FswAction.Effect, FswAction.Effect, CByte(ind), CByte(ind))
        RemoveMatchingRangeOverride(FswAction.Effect, FswAction.Effect, CByte(ind), CByte(ind), False, 192)
        'now remove from any patches
        For j As Integer = 0 To CByte(DataBank(0) * 10) - 1
            If DataPatch(31 + j * 28) = 253 Then
                If DataPatch(32 + j * 28) = ind Then
                    SetData(SettingsType.Patches, 31 + j * 28, 255)
                    SetData(SettingsType.Patches, 32 + j * 28, 255)
                ElseIf DataPatch(32 + j * 28) > ind Then
                    SetData(SettingsType.Patches, 32 + j * 28, CByte(DataPatch(32 + j * 28) - 1))
                End If
            End If
        Next
        'and any other sequences
        For j As Integer = 0 To DataEffect(0) - 1
            ' Byte 21 is the second (short-press) effect index, where 255 means none. References
            ' to the removed effect become none, and later ones drop by one. For example, with ind
            ' 2 a stored 4 becomes 3.
            Select Case CInt(DataEffect(21 + j * 32))
                Case 255
                Case ind
                    SetData(SettingsType.Effects, 21 + j * 32, CByte(255))
                Case Is > ind
                    SetData(SettingsType.Effects, 21 + j * 32, CByte(DataEffect(21 + j * 32) - 1))
            End Select
        Next
        'and any other controllers
        For j As Integer = 0 To DataCtrl(0) - 1
            ' Controller records are 24 bytes long, and byte 23 follows the same 255 / equal /
            ' greater rule as the effect links.
            Select Case CInt(DataCtrl(23 + j * 24))
                Case 255
                Case ind
                    SetData(SettingsType.Controller, 23 + j * 24, CByte(255))
                Case Is > ind
                    SetData(SettingsType.Controller, 23 + j * 24, CByte(DataCtrl(23 + j * 24) - 1))
            End Select
        Next

        Dim ctMaxEffectGroups As Byte = 8
        ' k takes only the values 0 and 8, visiting two 8-slot lists at globals 91-98 and 99-106.
        ' A slot holding the removed effect is closed up by moving the earlier slots one place
        ' later and writing 255 into the first slot. For example, 255,3,5,7 with 5 removed becomes
        ' 255,255,3,6, where 7 becomes 6 through the decrement case.
        For k As Byte = 0 To ctMaxEffectGroups Step ctMaxEffectGroups
            For l As Integer = 0 To ctMaxEffectGroups - 1
                Select Case CInt(DataGlobal(91 + l + k))
                    Case 255
                    Case ind
                        For ll As Integer = l To 1 Step -1
                            SetData(SettingsType.Globals, 91 + ll + k, DataGlobal(90 + ll + k))
                        Next
                        SetData(SettingsType.Globals, 91 + k, CByte(255))
                    Case ind + 1 To 99         'must also sort out effects LED in calibration, 100+
                        SetData(SettingsType.Globals, 91 + l + k, CByte(DataGlobal(91 + l + k) - 1))
                End Select
            Next
        Next

        'and finally, any messages in MsgEffect and MsgExtra and DataGlobal References will be off-set, so we must renumber that, also warm footswitches with just an off
        'we don't need anything onscreen for this, though.
        RemoveMatchingRangeMessage(MfcMsg.EffectOff, MfcMsg.EffectOn, CByte(ind), True)
        ' The old list position is kept, or the last item is selected if the removed item was
        ' last, so the selection stays inside the shortened list.
        Dim tmp As Integer = lstEffects.SelectedIndex       'now refresh
        lstEffects.Items.RemoveAt(lstEffects.SelectedIndex)
        lstEffects.SelectedIndex = CInt(IIf(tmp >= lstEffects.Items.Count, lstEffects.Items.Count - 1, tmp))
        ShowAllSettings()
    End Sub

    Private Sub mnuEffectOrder_Click(sender As Object, e As EventArgs) Handles mnuEffectOrder.Click
        frmItemOrder.ShowDialog(Me)
        frmItemOrder = Nothing
        ShowAllSettings()
        ' After reordering, the selected item's name is mapped to a record index again, because
        ' its record index may have changed.
        SelectEffect()
    End Sub

    ''' <summary>
    ''' Type byte 17 takes 1 for toggle, 0 for select, 2 for momentary and 3 for toggle-as-momentary
    ''' (set elsewhere). The three radio buttons share this handler, and unchecked events are
    ''' ignored.
    ''' </summary>
    Private Sub optEffectFswType_CheckedChanged(sender As Object, e As EventArgs) Handles optEffectToggle.CheckedChanged, optEffectMomentary.CheckedChanged, optEffectSelect.CheckedChanged
        Dim rad As RadioButton = CType(sender, RadioButton)
        If Not rad.Checked Then Return
        ' The check runs only for user edits, when the form is shown and bSetData is set, not
        ' while settings are loaded onto the screen.
        If optEffectMomentary.Checked And bFormIsShown And bSetData Then
            ' This first call only decides whether to warn: a result of 0 goes straight on. If the
            ' user answers No, the type byte has not been written yet, so ShowEffectsTab redraws
            ' the previous type from stored data.
            Dim result As Byte = ValidateMomentaryEffect(CByte(EffectIndexNow), False, True, True)            'fix if needed: fix both FSW and MSG
            If result = 0 Then
            ElseIf WarnChangeToMomentary_M(result) = DialogResult.No Then
                ShowEffectsTab()
                Return
            End If
        End If

        If optEffectToggle.Checked Then
            SetData(SettingsType.Effects, 17 + EffectIndexNow * 32, 1)
        ElseIf optEffectSelect.Checked Then
            SetData(SettingsType.Effects, 17 + EffectIndexNow * 32, 0)
        ElseIf optEffectMomentary.Checked Then
            SetData(SettingsType.Effects, 17 + EffectIndexNow * 32, 2)
            ' A momentary effect always starts OFF, and checking this radio button runs its
            ' handler, which also writes start byte 19 as 0.
            optEffectStartOff.Checked = True
        End If
        If optEffectMomentary.Checked Then
            labEffectMsgOn.Text = "ON Messages (footswitch press)"
            labEffectMsgOff.Text = "OFF Messages (footswitch release)"
            ' The second call, with the third argument False, follows the write of type 2 and is
            ' again limited to user edits.
            If bFormIsShown And bSetData Then ValidateMomentaryEffect(CByte(EffectIndexNow), False, False, True)            'fix if needed: fix both FSW and MSG
        Else
            labEffectMsgOn.Text = "ON Messages"
            labEffectMsgOff.Text = "OFF Messages"
        End If
        ShowFswMainOnly()
        ShowOffMessage()
        ShowEffectsTab()
        ShowLayoutTab()
        ShowPatchTab()
        ShowGlobalDisplayTab()                  'in case minified
    End Sub

    Private Sub ShowOffMessage()
        Dim bShow As Boolean
        ' An OFF message applies to toggle and momentary effects, and to select effects only when
        ' they belong to a group (combo index above 0). An ungrouped select effect shows the
        ' explanatory label instead.
        bShow = optEffectToggle.Checked Or optEffectMomentary.Checked Or (optEffectSelect.Checked And cmbEffectGroup.SelectedIndex > 0)
        pnlOffMessages.Visible = bShow
        labOffMessage.Visible = Not bShow
    End Sub

    Private Sub ShowEffect2()
        Dim bShow As Boolean
        ' The second-effect controls need a momentary or select effect and at least one other
        ' effect to link to.
        bShow = (optEffectMomentary.Checked Or optEffectSelect.Checked) And DataEffect(0) > 1
        chkEffectPressCount.Visible = bShow
        spnEffectPressCount.Visible = bShow
        labEffectPressCount.Visible = bShow
        labFxEffect2nd.Visible = bShow
        lab2ndEffectInfo.Visible = bShow And chkEffectPressCount.Checked
    End Sub

    Private Sub chkEffectToggleAsMomentary_CheckedChanged(sender As Object, e As EventArgs) Handles chkEffectToggleAsMomentary.CheckedChanged
        ' Only a toggle effect can switch between type 1 and toggle-as-momentary type 3, so the
        ' box is ignored for other types.
        If optEffectToggle.Checked Then
            If chkEffectToggleAsMomentary.Checked Then      'is this Effect Toggle as Momentary
                If bFormIsShown And bSetData Then           'if not loading settings
                    ' Same two-step use as the momentary path: the first call's nonzero result
                    ' brings up the warning, and answering No redraws the stored state before
                    ' anything is written.
                    Dim result As Byte = ValidateMomentaryEffect(CByte(EffectIndexNow), True, True, True)
                    If result <> 0 Then
                        If WarnChangeToMomentary_T() = DialogResult.No Then
                            ShowEffectsTab()
                            Return
                        End If
                    End If
                End If                                              'fix both FSW and MSG
                SetData(SettingsType.Effects, 17 + EffectIndexNow * 32, 3)
                ValidateMomentaryEffect(CByte(EffectIndexNow), True, False, True)               'this fixes both msg and fsw
            Else
                SetData(SettingsType.Effects, 17 + EffectIndexNow * 32, 1)
            End If
        End If
        ShowFswMainOnly()
        ShowLayoutTab()
    End Sub

    Private Sub ChkEffectOffIsOn_CheckedChanged(sender As Object, e As EventArgs) Handles chkEffectOffIsOn.CheckedChanged
        ' Bit 4 of flags byte 18 holds this option, and the group combo keeps it clear for grouped
        ' effects.
        SetDataBit(SettingsType.Effects, 18 + EffectIndexNow * 32, 4, chkEffectOffIsOn.Checked)
    End Sub

    Private Sub chkEffectPressCount_CheckedChanged(sender As Object, e As EventArgs) Handles chkEffectPressCount.CheckedChanged
        spnEffectPressCount.Enabled = chkEffectPressCount.Checked
        lab2ndEffectInfo.Visible = chkEffectPressCount.Checked
        ShowFswMainOnly()
        ' The picker opens or the link is cleared only for user edits. Clearing writes 255 (none)
        ' to byte 21.
        If bSetData Then
            If chkEffectPressCount.Checked Then
                SelectEffect2()
            Else
                SetData(SettingsType.Effects, 21 + EffectIndexNow * 32, CByte(&HFF))
            End If
            ShowEffectsTab()
        End If
    End Sub

    Private Sub spnEffectPressCount_ValueChanged(sender As Object, e As EventArgs) Handles spnEffectPressCount.ValueChanged
        ' Byte 20 stores the number of short presses, and the label adds the plural ending for any
        ' value other than 1.
        SetData(SettingsType.Effects, 20 + EffectIndexNow * 32, CByte(spnEffectPressCount.Value))
        labEffectPressCount.Text = "short press" & IIf(spnEffectPressCount.Value = 1, "*", "es*").ToString
    End Sub

    Private Sub labFxEffect2nd_Click(sender As Object, e As EventArgs) Handles labFxEffect2nd.Click
        If chkEffectPressCount.Checked Then
            SelectEffect2()
        Else
            ' Checking the box raises chkEffectPressCount_CheckedChanged, which opens the picker
            ' itself, so the picker is not called directly here.
            chkEffectPressCount.Checked = True
        End If
    End Sub

    Private Sub SelectEffect2()
        ' The exclusion list is tab-separated, with a leading and trailing tab so every name sits
        ' between two tabs. It excludes this effect and every momentary (type 2) effect.
        Picker.ExcludeName = vbTab & GetName(SettingsType.Effects, EffectIndexNow)
        For i As Integer = 0 To DataEffect(0) - 1
            If DataEffect(17 + i * 32) = 2 Then
                Picker.ExcludeName &= vbTab & GetName(SettingsType.Effects, i)
            End If
        Next
        Picker.ExcludeName &= vbTab
        Picker.ShowNone = True
        Picker.ShowPicklist = frmPicker_PickList.PickEffects
        ' A stored 255 opens the picker with None preselected, and any other value preselects that
        ' effect's name.
        Select Case DataEffect(21 + EffectIndexNow * 32)
            Case 255
                Picker.SelectedName = ""
                Picker.IsNone = True
            Case Else
                Picker.SelectedName = GetName(SettingsType.Effects, DataEffect(21 + EffectIndexNow * 32))
                Picker.IsNone = False
        End Select
        frmPicker.ShowDialog(Me)
        frmPicker = Nothing
        ' Picking None writes 255 and unticks the box. While bSetData is true, the untick runs
        ' chkEffectPressCount_CheckedChanged, which writes 255 again and redraws.
        If Picker.NoneSelected Then
            SetData(SettingsType.Effects, 21 + EffectIndexNow * 32, CByte(&HFF))
            chkEffectPressCount.Checked = False
            ShowEffectsTab()
            ShowLayoutTab()
        ElseIf Not Picker.SelectedName = "" Then
            'get ind by entry in list (in case of sorts)
            Dim ind As Integer = GetNameIndex(SettingsType.Effects, Picker.SelectedName)
            If ind >= 0 Then SetData(SettingsType.Effects, 21 + EffectIndexNow * 32, CByte(ind))
            ShowEffectsTab()
            ShowLayoutTab()
        End If
    End Sub

    Private Sub cmbEffectGroup_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbEffectGroup.SelectedIndexChanged
        ' Byte 22 holds the group, with 0 meaning no group, and LabShowGroupEffects passes this
        ' value as the group number.
        SetData(SettingsType.Effects, 22 + EffectIndexNow * 32, CByte(cmbEffectGroup.SelectedIndex))
        labShowGroupEffects.Visible = cmbEffectGroup.SelectedIndex > 0 And (optEffectToggle.Checked Or optEffectSelect.Checked)
        ShowOffMessage()
        ShowLayoutTab()
        ' Off-is-on is allowed only for an ungrouped effect. Setting Checked here raises
        ' ChkEffectOffIsOn_CheckedChanged when the state changes, so choosing a group also writes
        ' bit 4 of byte 18 as clear.
        chkEffectOffIsOn.Enabled = cmbEffectGroup.SelectedIndex = 0
        If EffectIndexNow >= 0 Then
            chkEffectOffIsOn.Checked = (DataEffect(18 + EffectIndexNow * 32) And &H4) <> 0 And cmbEffectGroup.SelectedIndex = 0
        Else
            chkEffectOffIsOn.Checked = False
        End If
    End Sub

    Private Sub LabShowGroupEffects_Click(sender As Object, e As EventArgs) Handles labShowGroupEffects.Click
        ShowFxGroupInfo(CByte(cmbEffectGroup.SelectedIndex), True)
    End Sub

    Private Sub optEffectStartOff_CheckedChanged(sender As Object, e As EventArgs) Handles optEffectStartOff.CheckedChanged
        If optEffectStartOff.Checked Then
            ' Byte 19 is the start state, 0 for OFF and 1 for ON. Choosing a fixed start also
            ' zeroes Axe-FX link byte 31 and resets the Axe-FX option's caption.
            SetData(SettingsType.Effects, 19 + EffectIndexNow * 32, CByte(0))
            SetData(SettingsType.Effects, 31 + EffectIndexNow * 32, CByte(0))
            optEffectStartAxeFx.Text = "Set by Axe-FX ..."
            CheckValidAxeFxAndCc()
            chkEffectSendAfterPC.Text = "Send OFF messages with patch change"
        End If
        ' Both start handlers run when the radio selection moves. The send-with-patch-change
        ' option is enabled only while a fixed start state is checked.
        chkEffectSendAfterPC.Enabled = optEffectStartOff.Checked
    End Sub

    Private Sub optEffectStartOn_CheckedChanged(sender As Object, e As EventArgs) Handles optEffectStartOn.CheckedChanged
        If optEffectStartOn.Checked Then
            SetData(SettingsType.Effects, 19 + EffectIndexNow * 32, CByte(1))
            SetData(SettingsType.Effects, 31 + EffectIndexNow * 32, CByte(0))
            optEffectStartAxeFx.Text = "Set by Axe-FX ..."
            CheckValidAxeFxAndCc()
            chkEffectSendAfterPC.Text = "Send ON messages with patch change"
        End If
        chkEffectSendAfterPC.Enabled = optEffectStartOn.Checked
    End Sub

End Class
