''' <summary>
''' Dialog where the user ticks which effects, steppers, controllers and relays have a particular
''' flag bit set, plus two global option bits. On load it reads that bit from each item's record in
''' the shared data arrays into a checked list, and stores the record index in the item's Tag. The
''' All, None and Defaults buttons only change check marks. OK writes every check back through
''' SetDataBit, while Cancel closes without writing, so the arrays change only on OK.
''' </summary>
Public Class frmBacktrack

    Private Sub frmBacktrack_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Dim Item As ListViewItem

        SetChildForm(Me)

        butOK.BackColor = BackColorGradient
        butCancel.BackColor = BackColorGradient
        butAll.BackColor = BackColorGradient
        butDefaults.BackColor = BackColorGradient
        butNone.BackColor = BackColorGradient

        labInfo.ForeColor = ForeColorDark
        labEffects.ForeColor = ForeColorDark
        labSteppers.ForeColor = ForeColorDark
        labControllers.ForeColor = ForeColorDark
        labRelays.ForeColor = ForeColorDark
        labAxeFX.ForeColor = ForeColorDark

        ' hide axe fx for non-axe users
        If DataGlobal(107) = 0 Then
            labAxeFX.Visible = False
            ' The hidden tempo checkbox is still loaded and saved, so OK writes its bit back
            ' unchanged unless All or None is used.
            chkTempoBacktrack.Visible = False
        End If

        ' DataEffect(0) is the record count and each effect record is 32 bytes, so effect 3 reads
        ' bit 2 of DataEffect(18 + 96) = DataEffect(114).
        For i As Integer = 0 To DataEffect(0) - 1
            Item = New ListViewItem
            Item.Text = GetName(SettingsType.Effects, i)
            Item.Checked = ((DataEffect(18 + (i * 32)) And 2) <> 0)
            Item.Tag = i
            lvwEffects.Items.Add(Item)
        Next

        ' Stepper records are 70 bytes, and the flag is bit 2 of byte 17 in each record.
        For i As Integer = 0 To DataStepper(0) - 1
            Item = New ListViewItem
            Item.Text = GetName(SettingsType.Steppers, i)
            Item.Checked = ((DataStepper(17 + (i * 70)) And 2) <> 0)
            Item.Tag = i
            lvwSteppers.Items.Add(Item)
        Next

        ' Controller records are 24 bytes, and this flag is the top bit (128) of byte 22.
        For i As Integer = 0 To DataCtrl(0) - 1
            Item = New ListViewItem
            Item.Text = GetName(SettingsType.Controller, i)
            Item.Checked = ((DataCtrl(22 + (i * 24)) And 128) <> 0)
            Item.Tag = i
            lvwControllers.Items.Add(Item)
        Next

        For i As Integer = 0 To 3
            Item = New ListViewItem
            Item.Text = "Relay " + (i + 1).ToString
            ' Relays 1 to 4 map to bits 16, 32, 64 and 128, the upper nibble of DataGlobal(40).
            ' The shift stays within a byte because i is at most 3.
            Item.Checked = (DataGlobal(40) And CByte(16 << (i And &H7))) <> 0
            Item.Tag = i
            lvwRelays.Items.Add(Item)
        Next

        chkInLayout.Checked = ((DataGlobal(41) And 2) <> 0)
        chkTempoBacktrack.Checked = ((DataGlobal(108) And 4) <> 0)
    End Sub
 
    Private Sub butAll_Click(sender As Object, e As EventArgs) Handles butAll.Click

        For i As Integer = 0 To lvwEffects.Items.Count - 1
            lvwEffects.Items(i).Checked = True
        Next

        For i As Integer = 0 To lvwSteppers.Items.Count - 1
            lvwSteppers.Items(i).Checked = True
        Next

        For i As Integer = 0 To lvwControllers.Items.Count - 1
            lvwControllers.Items(i).Checked = True
        Next

        For i As Integer = 0 To 3
            lvwRelays.Items(i).Checked = True
        Next
    End Sub

    ''' <summary>
    ''' Defaults come from other bits than the ones OK writes, so they are only proposed in the
    ''' lists until OK is pressed; the two checkboxes are left alone.
    ''' </summary>
    Private Sub butDefaults_Click(sender As Object, e As EventArgs) Handles butDefaults.Click

        Dim Index As Integer

        For i As Integer = 0 To lvwEffects.Items.Count - 1
            ' The Tag set at load gives the record index, so the right record is read even if the
            ' list order differs from record order.
            If ObjIsInt(lvwEffects.Items(i).Tag, Index) Then
                lvwEffects.Items(i).Checked = ((DataEffect(18 + (Index * 32)) And 1) <> 0)
            End If
        Next

        For i As Integer = 0 To lvwSteppers.Items.Count - 1
            If ObjIsInt(lvwSteppers.Items(i).Tag, Index) Then
                ' If bit 1 of stepper byte 17 is set, the default comes from bit 1 of byte 29,
                ' otherwise from bit 1 of byte 18.
                If (DataStepper(17 + (Index * 70)) And 1) <> 0 Then
                    lvwSteppers.Items(i).Checked = ((DataStepper(29 + (Index * 70)) And 1) <> 0)
                Else
                    lvwSteppers.Items(i).Checked = ((DataStepper(18 + (Index * 70)) And 1) <> 0)
                End If
            End If
        Next

        For i As Integer = 0 To lvwControllers.Items.Count - 1
            If ObjIsInt(lvwControllers.Items(i).Tag, Index) Then
                ' A controller defaults to checked if either of its two low bits is set (mask 3).
                lvwControllers.Items(i).Checked = ((DataCtrl(22 + (Index * 24)) And 3) <> 0)
            End If
        Next

        For i As Integer = 0 To 3
            ' Relay defaults use the same upper-nibble layout, but read from DataGlobal(21)
            ' instead of DataGlobal(40).
            lvwRelays.Items(i).Checked = (DataGlobal(21) And CByte(16 << (i And &H7))) <> 0
        Next

    End Sub

    Private Sub butNone_Click(sender As Object, e As EventArgs) Handles butNone.Click

        For i As Integer = 0 To lvwEffects.Items.Count - 1
            lvwEffects.Items(i).Checked = False
        Next

        For i As Integer = 0 To lvwSteppers.Items.Count - 1
            lvwSteppers.Items(i).Checked = False
        Next

        For i As Integer = 0 To lvwControllers.Items.Count - 1
            lvwControllers.Items(i).Checked = False
        Next

        For i As Integer = 0 To 3
            lvwRelays.Items(i).Checked = False
        Next

    End Sub

    ''' <summary>
    ''' Hovering switches a button to the standard raised look, and leaving restores Popup.
    ''' </summary>
    Private Sub button_MouseEnter(sender As Object, e As EventArgs) Handles butOK.MouseEnter, butNone.MouseEnter, butDefaults.MouseEnter, butAll.MouseEnter
        Dim b As Button = DirectCast(sender, Button)
        b.FlatStyle = FlatStyle.Standard
    End Sub
    Private Sub button_MouseLeave(sender As Object, e As EventArgs) Handles butOK.MouseLeave, butNone.MouseLeave, butDefaults.MouseLeave, butAll.MouseLeave
        Dim b As Button = DirectCast(sender, Button)
        b.FlatStyle = FlatStyle.Popup
    End Sub

    Private Sub butOK_Click(sender As Object, e As EventArgs) Handles butOK.Click

        Dim Index As Integer

        For i As Integer = 0 To lvwEffects.Items.Count - 1
            If ObjIsInt(lvwEffects.Items(i).Tag, Index) Then
                SetDataBit(SettingsType.Effects, 18 + (Index * 32), 2, lvwEffects.Items(i).Checked)
            End If
        Next

        For i As Integer = 0 To lvwSteppers.Items.Count - 1
            If ObjIsInt(lvwSteppers.Items(i).Tag, Index) Then
                SetDataBit(SettingsType.Steppers, 17 + (Index * 70), 2, lvwSteppers.Items(i).Checked)
            End If
        Next

        For i As Integer = 0 To lvwControllers.Items.Count - 1
            If ObjIsInt(lvwControllers.Items(i).Tag, Index) Then
                SetDataBit(SettingsType.Controller, 22 + (Index * 24), 128, lvwControllers.Items(i).Checked)
            End If
        Next

        For i As Integer = 0 To 3
            ' Each relay bit is set or cleared on its own, so the lower nibble of DataGlobal(40)
            ' is not touched.
            SetDataBit(SettingsType.Globals, 40, CByte(16 << (i And &H7)), lvwRelays.Items(i).Checked)
        Next

        SetDataBit(SettingsType.Globals, 41, 2, chkInLayout.Checked)
        SetDataBit(SettingsType.Globals, 108, 4, chkTempoBacktrack.Checked)
    End Sub

    Private Sub frmBacktrack_Resize(sender As Object, e As EventArgs) Handles MyBase.Resize
        ' Each single column is sized to its list width minus the scroll bar and 2 pixels, so no
        ' horizontal scroll bar appears.
        colEffects.Width = lvwEffects.Width - 2 - SystemInformation.VerticalScrollBarWidth
        colSteppers.Width = lvwSteppers.Width - 2 - SystemInformation.VerticalScrollBarWidth
        colControllers.Width = lvwControllers.Width - 2 - SystemInformation.VerticalScrollBarWidth
        colRelays.Width = lvwRelays.Width - 2 - SystemInformation.VerticalScrollBarWidth
    End Sub

    ''' <summary>
    ''' Clicking anywhere on a row toggles its check mark, then the selection is cleared. The
    ''' deselection fires this event again, but then no item is selected and the loop does nothing.
    ''' Exit For makes sure only one item is toggled per event.
    ''' </summary>
    Private Sub lvwEffects_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lvwEffects.SelectedIndexChanged, lvwSteppers.SelectedIndexChanged, lvwControllers.SelectedIndexChanged, lvwRelays.SelectedIndexChanged

        Dim lv As ListView = DirectCast(sender, ListView)

        For i As Integer = 0 To lv.Items.Count - 1
            If lv.Items(i).Selected Then
                lv.Items(i).Checked = Not lv.Items(i).Checked
                lv.Items(i).Selected = False
                Exit For
            End If
        Next

    End Sub

    Private Sub butCancel_Click(sender As Object, e As EventArgs) Handles butCancel.Click
        ' Closes without calling SetDataBit, so ticks made since loading are discarded.
        Me.Close()
    End Sub

End Class
