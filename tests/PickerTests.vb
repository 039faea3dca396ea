''' <summary>The picker dialogs, each through the main window's own handler that shows it.</summary>
Public Class PickerTests

    <Fact>
    Public Sub Picker_SecondEffect_LeavesOutExcludedAndChoosesNone()
        OnUi(Sub()
                 Dim f = MainForm()
                 CallPrivate(f, "NewFile")
                 ' Effect 1 (Delay) is edited; effect 0 (Tap) is momentary, so both are left out.
                 SetPrivate(f, "EffectIndexNow", 1)
                 ' Effects take 32 bytes each; byte 21 of effect 1 is the value SelectEffect2
                 ' rewrites, here 2, which the picker preselects as Overdrive.
                 DataEffect(21 + 1 * 32) = 2
                 Dim Items As New List(Of String), Preselected As String = ""
                 WhenShown(Of frmPicker)(Sub(p)
                                             Items.AddRange(p.lstPicker.Items.Cast(Of Object).Select(Function(o) o.ToString))
                                             Preselected = p.lstPicker.SelectedItem.ToString
                                             ' Index 0 is the unassign entry, so choosing it sets
                                             ' NoneSelected and writes 255.
                                             p.lstPicker.SelectedIndex = 0
                                             ClickButton(p, "OK")
                                         End Sub)
                 CallPrivate(f, "SelectEffect2")

                 Assert.Equal(New String() {UnassignName, "Overdrive"}, Items.ToArray)
                 Assert.Equal("Overdrive", Preselected)
                 Assert.True(Picker.NoneSelected)
                 Assert.Equal(CByte(255), DataEffect(21 + 1 * 32))
                 ' The appended exclusions do not carry over into the next call.
                 Assert.Equal("", Picker.ExcludeName)
             End Sub)
    End Sub

    <Fact>
    Public Sub Picker_AutoEffect_CancelKeepsAndNameWrites()
        OnUi(Sub()
                 Dim f = MainForm()
                 CallPrivate(f, "NewFile")
                 SetPrivate(f, "CtrlIndexNow", 0)
                 ' Byte 23 of control 0 is the auto effect the handler writes; setting it to 1
                 ' first shows that a cancelled pick leaves it.
                 DataCtrl(23) = 1
                 ' Cancel sets Picker.Cancelled and clears SelectedName, and the handler writes
                 ' nothing.
                 WhenShown(Of frmPicker)(Sub(p) ClickButton(p, "Cancel"))
                 CallPrivate(f, "labPedalAutoEffect_Click", Nothing, EventArgs.Empty)
                 Assert.True(Picker.Cancelled)
                 Assert.Equal("", Picker.SelectedName)
                 Assert.Equal(CByte(1), DataCtrl(23))

                 WhenShown(Of frmPicker)(Sub(p)
                                             p.lstPicker.SelectedItem = "Overdrive"
                                             ClickButton(p, "OK")
                                         End Sub)
                 ' A second run with Overdrive chosen writes its number, 2, and Cancelled reads
                 ' False again.
                 CallPrivate(f, "labPedalAutoEffect_Click", Nothing, EventArgs.Empty)
                 Assert.False(Picker.Cancelled)
                 Assert.Equal(CByte(2), DataCtrl(23))
             End Sub)
    End Sub

    <Fact>
    Public Sub Fsw2_HoldEffect_AndHoldSetsFlagCancelKeeps()
        OnUi(Sub()
                 Dim f = MainForm()
                 CallPrivate(f, "NewFile")
                 SetPrivate(f, "LastClickedFswIndex", 1)
                 ' Footswitch 1 is given action Effect with data 1 (Delay), and the last-clicked
                 ' index tells the menu handler which switch it edits.
                 CallPrivate(f, "AssignFsw", CByte(1), CByte(FswAction.Effect), CByte(1), True, True)
                 Dim Info As String = "", Items As New List(Of String)
                 WhenShown(Of frmPicker)(Sub(p)
                                             Items.AddRange(p.lstPicker.Items.Cast(Of Object).Select(Function(o) o.ToString))
                                             p.lstPicker.SelectedItem = "Overdrive"
                                             ClickButton(p, "OK")
                                         End Sub)
                 WhenShown(Of frmFsw2)(Sub(d)
                                           Info = d.labInfo1.Text
                                           d.optAndHold.PerformClick()
                                       End Sub)
                 ' The handler shows the picker, then the second-function dialog, whose info names
                 ' both effects; And hold stores effect 2 with bit 7 set, 130, read with False.
                 CallPrivate(f, "MnuFswEffect2nd_Click", Nothing, EventArgs.Empty)

                 Assert.DoesNotContain("Delay", Items)
                 Assert.Contains("Delay", Info)
                 Assert.Contains("Overdrive", Info)
                 Assert.Equal(FswAction.Effect, GetFswLayoutAction(1, False))
                 Assert.Equal(CByte(2 Or 128), GetFswLayoutData(1, False))

                 WhenShown(Of frmPicker)(Sub(p)
                                             p.lstPicker.SelectedItem = "Tap"
                                             ClickButton(p, "OK")
                                         End Sub)
                 ' Tap is picked but the second dialog is cancelled, so the stored 130 stays.
                 WhenShown(Of frmFsw2)(Sub(d) ClickButton(d, "Cancel"))
                 CallPrivate(f, "MnuFswEffect2nd_Click", Nothing, EventArgs.Empty)
                 Assert.Equal(CByte(2 Or 128), GetFswLayoutData(1, False))
             End Sub)
    End Sub

    <Fact>
    Public Sub Fallback_TopRowChoiceWritesBottomRowCancelKeeps()
        OnUi(Sub()
                 Dim f = MainForm()
                 CallPrivate(f, "NewFile")
                 ' The top line keeps its low value 2 beside the bank-name fallback flag, so the
                 ' dialog opens with the bank-name option ticked.
                 DataGlobal(dgLcdTop) = 2 Or DisplayLcd0.FallbackBankName
                 DataGlobal(dgLcdBottom) = 1 Or DisplayLcd1.FallbackPatchName
                 Dim WasChecked As Boolean
                 WhenShown(Of frmFallback)(Sub(d)
                                               WasChecked = d.optBankName.Checked
                                               ' Choosing page name replaces only the fallback
                                               ' bits, so 2 becomes 2 Or &HC0.
                                               d.optPageName.PerformClick()
                                           End Sub)
                 CallPrivate(f, "butDisplayTopFallback_Click", Nothing, EventArgs.Empty)
                 Assert.True(WasChecked)
                 Assert.Equal(CByte(2 Or &HC0), DataGlobal(dgLcdTop))

                 ' Cancelling the bottom dialog leaves the byte as set above, which the assertion
                 ' shows as 1 Or &H80.
                 WhenShown(Of frmFallback)(Sub(d) ClickButton(d, "Cancel"))
                 CallPrivate(f, "butDisplayBottomFallback_Click", Nothing, EventArgs.Empty)
                 Assert.Equal(CByte(1 Or &H80), DataGlobal(dgLcdBottom))
             End Sub)
    End Sub
End Class
