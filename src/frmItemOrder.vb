' Lets the user reorder one kind of item (footswitch pages, patch banks, effects, steppers or
' pedals), chosen by the main form's selected tab, and on OK rewrites the shared configuration
' arrays to match. The load handler fills lstItems and records the kind in SrcList. Drag-and-drop
' and the up/down buttons only rearrange list entries, so no data array changes until butOK_Click
' calls the matching Move routine. Each Move routine builds Seq, which maps every item's old index
' to its new index from the final list order. It then moves the fixed-size records through a
' temporary copy and rewrites every stored reference to the moved items (footswitch actions, pedal
' actions, action overrides and 0xF9 messages) through Seq. For effects, list index 0 is held in
' place by every move path, and Cancel closes without touching the data.
Option Explicit On

Imports System.Drawing.Drawing2D

Public Class frmItemOrder
    'work out what item we have. There are five types of ordering - pages, banks, effects, steppers and pedals.
    Private Enum SrcListEnum
        Pages
        Banks
        Effects
        Steppers
        Pedals
    End Enum

    ''' <summary>
    ''' Indexes into DataGlobal: the pedal types (2 bytes a pedal, 6 a model), the page up/down
    ''' bits (one byte a model) and the 16 LCD abbreviation slots.
    ''' </summary>
    Private Enum DataGlobalIndex
        ''' <summary>
        ''' MovePages, MoveEffects and MoveSteppers touch a pedal only when its PedFsw entry is 1,
        ''' and MovePedals only when it is 2; the entry for model m and pedal p is at PedFsw + p*2 +
        ''' m*6.
        ''' </summary>
        PedFsw = 48
        ''' <summary>
        ''' FswPage + model holds one bit per page; MovePages moves each set bit to its page's new
        ''' position.
        ''' </summary>
        FswPage = 78
        ''' <summary>
        ''' SceneCurrent starts 16 consecutive bytes, and MoveEffects remaps each of them that is
        ''' below 100 through Seq.
        ''' </summary>
        SceneCurrent = 91
    End Enum

    ''' <summary>
    ''' Set once in the load handler and read by OK and every list handler. For Effects it raises
    ''' the lowest movable index from 0 to 1.
    ''' </summary>
    Private SrcList As SrcListEnum

    ''' <summary>
    ''' Tab 0 gives pages, 1 banks, 3 steppers and 4 pedals; any other tab index, including 2, falls
    ''' to the effects case.
    ''' </summary>
    Private Sub frmFxOrder_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        SetChildForm(Me)
        butOK.BackColor = Me.BackColor
        butCancel.BackColor = Me.BackColor
        labTapInfo.ForeColor = ForeColorDark
        labTapInfo.Visible = False

        ' The buttons' own text is blanked because butUpDown_Paint draws each button's Tag string
        ' instead.
        butUp.Text = ""
        butDown.Text = ""

        lstItems.Items.Clear()

        'work out what item we have.

        Select Case frmMain.tabMain.SelectedIndex

            'SET ORDER
            Case 0 'footswitches
                SrcList = SrcListEnum.Pages
                labMoveInfo.Text = vbLf &
                                   "This sets the order of footswitch layout pages." & vbLf & vbLf
                labMoveInfo.Text += "Note that the MFC starts on the first page, so make sure that page has footswitches assigned." & vbLf & vbLf
                labMoveInfo.Text += "Drag a page name to the location you want to move the page BEFORE.  Or drag a page name below the last page to place it at the END."

                'source list
                Dim strItem, strName As String
                ' There are always eight pages. Each entry starts with "Page N" (one digit, 1 to
                ' 8) and gets " - name" only when the stored name differs, so page 3 named Solo
                ' shows "Page 3 - Solo" while a default name shows just "Page 3". MovePages reads
                ' that digit back at character index 5, so this prefix must stay.
                For i As Byte = 0 To 7
                    strItem = "Page " & (i + 1).ToString()
                    strName = GetName(SettingsType.Footswitches, i)
                    If strItem <> strName Then strItem &= " - " & strName
                    lstItems.Items.Add(strItem)
                Next i

                lstItems.SelectedIndex = 0

            ' The bank count comes from DataBank(0). The entries are the plain names, because
            ' MoveBanks finds each bank's old index by comparing the list text with these names.
            Case 1 'banks
                SrcList = SrcListEnum.Banks
                labMoveInfo.Text = vbLf & "This sets the order of patch banks." & vbLf & vbLf
                labMoveInfo.Text += "Note that default bank and patch names will be re-labelled in alphabetic order." & vbLf & vbLf
                labMoveInfo.Text += "Drag a bank name to the location you want to move the bank BEFORE.  Or drag a bank name below the last bank to place it at the END."

                'source list
                For i As Integer = 0 To DataBank(0) - 1
                    lstItems.Items.Add(GetName(SettingsType.Banks, i))
                Next i
                ' With no banks nothing is selected, which leaves both move buttons disabled.
                If lstItems.Items.Count > 0 Then lstItems.SelectedIndex = 0

            ' The steppers come from DataStepper(0). Their names are later matched back to old
            ' indexes in MoveSteppers, so the list text must equal GetName's output.
            Case 3 'steppers
                SrcList = SrcListEnum.Steppers
                labMoveInfo.Text = "This sets the order of stepper resets after MFC patch selection and backtracking." & vbLf & vbLf
                labMoveInfo.Text += "Normally this order doesn't matter, but if you have some steppers that depend on other steppers, you may wish to change stepper order." & vbLf & vbLf
                labMoveInfo.Text += "Drag a stepper to the location you want to move the stepper BEFORE.  Or drag a stepper below the last stepper to place it at the END."

                'source list
                For i As Integer = 0 To DataStepper(0) - 1
                    lstItems.Items.Add(GetName(SettingsType.Steppers, i))
                Next i

                ' With no steppers the selection is -1, and EnableUpDown then disables both move
                ' buttons.
                If lstItems.Items.Count > 0 Then
                    lstItems.SelectedIndex = 0
                Else
                    lstItems.SelectedIndex = -1
                End If

            ' The pedal list is built from DataCtrl(0) and the Controller names; MovePedals
            ' matches on the same names.
            Case 4 'pedals
                SrcList = SrcListEnum.Pedals
                labMoveInfo.Text = "This sets the order of pedal resets after MFC patch selection and backtracking." & vbLf & vbLf
                labMoveInfo.Text += "Normally this order doesn't matter, but if you have some pedals that depend on other pedals, you may wish to change pedal order." & vbLf & vbLf
                labMoveInfo.Text += "Drag a pedal to the location you want to move the pedal BEFORE.  Or drag a pedal below the last pedal to place it at the END."

                'source list
                For i As Integer = 0 To DataCtrl(0) - 1
                    lstItems.Items.Add(GetName(SettingsType.Controller, i))
                Next i

                If lstItems.Items.Count > 0 Then
                    lstItems.SelectedIndex = 0
                Else
                    lstItems.SelectedIndex = -1
                End If

            ' Any tab not listed above lands here, so the effects list is the default.
            Case Else 'effects
                SrcList = SrcListEnum.Effects
                labMoveInfo.Text = "This sets the order of effect resets after MFC patch selection and backtracking." & vbLf & vbLf
                labMoveInfo.Text += "Normally this order doesn't matter, but if you have some effects that depend on other effects, you may wish to change effect order." & vbLf & vbLf
                labMoveInfo.Text += "Drag an effect to the location you want to move the effect BEFORE.  Or drag an effect below the last effect to place it at the END."
                ' labTapInfo is shown only in this case, the one kind where the first entry is
                ' locked.
                labTapInfo.Visible = True

                'source list
                For i As Integer = 0 To DataEffect(0) - 1
                    lstItems.Items.Add(GetName(SettingsType.Effects, i))
                Next i
                ' Index 0 cannot move, so the first movable entry, index 1, is selected. With one
                ' effect or none, nothing is selected.
                If lstItems.Items.Count > 1 Then
                    lstItems.SelectedIndex = 1
                Else
                    lstItems.SelectedIndex = -1
                End If

        End Select
    End Sub

    ''' <summary>
    ''' All four buttons switch to Standard while hovered. The two leave handlers restore different
    ''' styles.
    ''' </summary>
    Private Sub button_MouseEnter(sender As Object, e As EventArgs) Handles butUp.MouseEnter, butDown.MouseEnter, butCancel.MouseEnter, butOK.MouseEnter
        Dim cButton As Button = sender
        cButton.FlatStyle = System.Windows.Forms.FlatStyle.Standard
    End Sub
    ''' <summary>
    ''' OK and Cancel go back to Popup when the mouse leaves.
    ''' </summary>
    Private Sub button_MouseLeave(sender As Object, e As EventArgs) Handles butCancel.MouseLeave, butOK.MouseLeave
        Dim cButton As Button = sender
        cButton.FlatStyle = System.Windows.Forms.FlatStyle.Popup
    End Sub
    ''' <summary>
    ''' Despite the handler's name, it handles only MouseLeave and returns the up/down buttons to
    ''' Flat.
    ''' </summary>
    Private Sub button_UpDown(sender As Object, e As EventArgs) Handles butUp.MouseLeave, butDown.MouseLeave
        Dim cButton As Button = sender
        cButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    End Sub

    ''' <summary>
    ''' Closing here discards any reordering, since the data arrays change only in the Move routines
    ''' called from OK.
    ''' </summary>
    Private Sub butCancel_Click(sender As Object, e As EventArgs) Handles butCancel.Click
        Close()
    End Sub

    ''' <summary>
    ''' The drag always starts from the selected item (see MouseDown), so srcIndex is the dragged
    ''' item's position; the inserted text comes from the drag data.
    ''' </summary>
    Private Sub lstEffects_DragDrop(sender As Object, e As DragEventArgs) Handles lstItems.DragDrop
        'Returns the location of the mouse pointer in the ListBox.
        Dim srcIndex As Integer = lstItems.SelectedIndex
        ' e.X and e.Y are screen coordinates, so they are converted to list coordinates before the
        ' hit test.
        Dim p As Point = lstItems.PointToClient(New Point(e.X, e.Y))

        'Obtain the item that is located at the specified location.
        Dim destIndex As Integer = lstItems.IndexFromPoint(p)
        ' A drop below the last item returns -1 and becomes Count, which appends. For effects, a
        ' drop onto the locked index 0 is moved to 1.
        If destIndex < 0 Then
            destIndex = lstItems.Items.Count
        ElseIf destIndex = 0 And SrcList = SrcListEnum.Effects Then
            destIndex = 1
        End If

        ' The code inserts first and then removes the original, whose index has shifted by one if
        ' the insert landed before it. With A B C D, dragging B (1) onto D (3) gives A B C B D,
        ' removing index 1 gives A C B D, and the selection becomes 3-1=2. Dragging D (3) onto B
        ' (1) gives A D B C D, removing index 4 gives A D B C, and the selection is 1.
        If destIndex <> srcIndex Then
            lstItems.Items.Insert(destIndex, e.Data.GetData(DataFormats.Text))
            lstItems.Items.RemoveAt(srcIndex + CInt(IIf(destIndex < srcIndex, 1, 0)))
            lstItems.SelectedIndex = destIndex - CInt(IIf(destIndex > srcIndex, 1, 0))
        End If
    End Sub

    ''' <summary>
    ''' Every drag over the list is accepted as a move, including a drop in the empty area below the
    ''' last item.
    ''' </summary>
    Private Sub lstEffects_DragOver(sender As Object, e As DragEventArgs) Handles lstItems.DragOver
        e.Effect = DragDropEffects.Move
    End Sub

    ''' <summary>
    ''' No drag starts when nothing is selected (-1) or from the locked effect at index 0.
    ''' DoDragDrop returns only after the drop finishes, so EnableUpDown then reflects the new
    ''' selection.
    ''' </summary>
    Private Sub lstEffects_MouseDown(sender As Object, e As MouseEventArgs) Handles lstItems.MouseDown
        If lstItems.SelectedIndex < CInt(IIf(SrcList = SrcListEnum.Effects, 1, 0)) Then Exit Sub
        lstItems.DoDragDrop(lstItems.Text, (DragDropEffects.Move Or DragDropEffects.Scroll))
        EnableUpDown()
    End Sub

    ''' <summary>
    ''' Keeps the up/down buttons in step with every selection change, including those made by the
    ''' move handlers themselves.
    ''' </summary>
    Private Sub lstEffects_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstItems.SelectedIndexChanged
        EnableUpDown()
    End Sub

    ''' <summary>
    ''' The floor is 1 for effects and 0 otherwise. Up needs the selection above the floor. Down
    ''' needs it at or above the floor and not on the last item. With five effects, selection 1
    ''' gives Up off and Down on, and selection 4 gives Up on and Down off. A selection of -1
    ''' disables both.
    ''' </summary>
    Private Sub EnableUpDown()
        butUp.Enabled = (lstItems.SelectedIndex > CInt(IIf(SrcList = SrcListEnum.Effects, 1, 0)))
        butDown.Enabled = (lstItems.SelectedIndex < lstItems.Items.Count - 1) And
            (lstItems.SelectedIndex >= CInt(IIf(SrcList = SrcListEnum.Effects, 1, 0)))
    End Sub

    ''' <summary>
    ''' Stops at or below the floor, so nothing can be swapped into the locked effect slot. Removing
    ''' the item and inserting it at i puts it one place higher: with C selected in A B C D, the
    ''' list becomes A C B D and C stays selected.
    ''' </summary>
    Private Sub ButUp_Click(sender As Object, e As EventArgs) Handles butUp.Click
        If lstItems.SelectedIndex <= CInt(IIf(SrcList = SrcListEnum.Effects, 1, 0)) Then Exit Sub
        Dim i As Integer = lstItems.SelectedIndex - 1
        Dim item As String = lstItems.Text
        If i < 0 Then Exit Sub

        lstItems.Items.RemoveAt(lstItems.SelectedIndex)
        lstItems.Items.Insert(i, item)
        lstItems.SelectedIndex = i
    End Sub

    ''' <summary>
    ''' The last item and anything below the floor are left alone. Removing first shortens the list,
    ''' so inserting at the old index + 1 lands one place lower: with A selected in A B C, the list
    ''' becomes B A C.
    ''' </summary>
    Private Sub ButDown_Click(sender As Object, e As EventArgs) Handles butDown.Click
        If lstItems.SelectedIndex >= lstItems.Items.Count - 1 Or lstItems.SelectedIndex < CInt(IIf(SrcList = SrcListEnum.Effects, 1, 0)) Then Exit Sub
        Dim i As Integer = lstItems.SelectedIndex + 1
        Dim item As String = lstItems.Text
        If i > lstItems.Items.Count - 1 Then Exit Sub

        lstItems.Items.RemoveAt(lstItems.SelectedIndex)
        lstItems.Items.Insert(i, item)
        lstItems.SelectedIndex = i
    End Sub

    ''' <summary>
    ''' Draws the Tag string centred on each up/down button, black when enabled and BackColorDarker
    ''' when disabled. Nothing is drawn when ObjIsString returns False. The brush and the format are
    ''' disposed on every paint either way.
    ''' </summary>
    Private Sub butUpDown_Paint(sender As Object, e As PaintEventArgs) Handles butDown.Paint, butUp.Paint
        Dim cButton As Button = sender
        Dim brush As Brush

        If cButton.Enabled Then
            brush = New SolidBrush(Color.Black)
        Else
            brush = New SolidBrush(BackColorDarker)
        End If

        Dim sf As New StringFormat() With {
            .Alignment = StringAlignment.Center,
            .LineAlignment = StringAlignment.Center
        }

        Dim strBtn As String = ""
        If ObjIsString(cButton.Tag, strBtn) Then
            ' The clip rectangle is used as the layout box, so the glyph is centred within the
            ' area being repainted.
            e.Graphics.SmoothingMode = SmoothingMode.AntiAlias
            e.Graphics.DrawString(strBtn, cButton.Font, brush, CType(e.ClipRectangle, RectangleF), sf)
        End If
        brush.Dispose()
        sf.Dispose()
    End Sub

    ''' <summary>
    ''' Runs the Move routine that matches SrcList, which compares the final list order with the
    ''' stored data. The form then closes whether or not anything changed.
    ''' </summary>
    Private Sub butOK_Click(sender As Object, e As EventArgs) Handles butOK.Click

        Select Case SrcList
            Case SrcListEnum.Pages
                MovePages()
            Case SrcListEnum.Banks
                MoveBanks()
            Case SrcListEnum.Steppers
                MoveSteppers()
            Case SrcListEnum.Pedals
                MovePedals()
            Case Else
                MoveEffects()
        End Select

        Me.Close()
    End Sub

    ''' <summary>
    ''' Reorders the eight footswitch pages of the current model (ModelIndexNow) only: page blocks,
    ''' the page bit mask, per-page pairs, footswitch blocks, and every page-number reference in
    ''' messages, footswitches, pedals and overrides.
    ''' </summary>
    Private Sub MovePages()

        'get the sequence of pages
        Dim Seq(7) As Byte, Src As Byte
        Dim blnDirty As Boolean = False
        ' Seq(old page) = new page. For a list reading Page 3, Page 1, Page 2, Page 4 to 8, Dest 0
        ' yields Src 2, so Seq(2)=0, Seq(0)=1, Seq(1)=2, and Seq(j)=j for the rest.
        For Dest As Byte = 0 To 7
            ' Substring(5, 1) is the single digit after "Page ", so this relies on the list format
            ' built at load. Subtracting 1 turns the 1-based label into the old index.
            Src = CByte(lstItems.Items(Dest).ToString.Substring(5, 1)) - 1
            Seq(Src) = Dest
            If Src <> Dest Then blnDirty = True
        Next Dest

        ' When no page moved, nothing is written and the user is told so.
        If blnDirty Then

            SetDirtyState(True, False)

            Dim strOldname As String
            Dim fswBase As Integer
            Dim octTemp() As Byte
            Dim s As Byte
            Dim x As Byte
            Dim y As Byte

            ''MFC STARTUP:	0xF9	0x09	<Footswitch number>
            If MsgStartupSize >= 3 Then
                For j As Integer = 0 To MsgStartupSize - 3
                    If MsgStartupData(j) = 249 Then 'footswitch message
                        x = MsgStartupData(j + 1)
                        If x = 9 Then 'action assign 
                            x = MsgStartupData(j + 2)
                            If x < 8 Then
                                MsgStartupData(j + 2) = Seq(x)

                                'bump counter to avoid this parameter
                                j += 2
                            End If
                        End If
                    End If
                Next j
            End If

            ''PATCH DEFAULT:	0xF9	0x09	<Footswitch number>
            If MsgPatchDefaultSize >= 3 Then
                ' The patch default message gets the same scan-and-rewrite rule.
                For j As Integer = 0 To MsgPatchDefaultSize - 3
                    If MsgPatchDefaultData(j) = 249 Then 'footswitch message
                        x = MsgPatchDefaultData(j + 1)
                        If x = 9 Then 'action assign 
                            x = MsgPatchDefaultData(j + 2)
                            If x < 8 Then
                                MsgPatchDefaultData(j + 2) = Seq(x)
                                'bump counter to avoid this parameter
                                j += 2
                            End If
                        End If
                    End If
                Next j
            End If

            ''PATCH CUSTOM:	0xF9	0x09	<Footswitch number>
            For bank As Integer = 0 To (CByte(DataBank(0) * 10) - 1)
                If MsgPatchCustomSize(bank) >= 3 Then
                    For j As Integer = 0 To MsgPatchCustomSize(bank) - 3
                        If MsgPatchCustomData(bank, j) = 249 Then 'footswitch message
                            x = MsgPatchCustomData(bank, j + 1)
                            If x = 9 Then 'action assign 
                                x = MsgPatchCustomData(bank, j + 2)
                                If x < 8 Then
                                    MsgPatchCustomData(bank, j + 2) = Seq(x)

                                    'bump counter to avoid this parameter
                                    j += 2
                                End If
                            End If
                        End If
                    Next j
                End If
            Next bank

            ''EFFECT POWER ON: 0xF9	0x09	<Footswitch number>
            ''EFFECT POWER OFF: 0xF9	0x09	<Footswitch number>
            For i As Integer = 0 To DataEffect(0) - 1
                For j As Byte = 0 To 1
                    If MsgEffectSize(j, i) >= 3 Then
                        For k As Integer = 0 To MsgEffectSize(j, i) - 3
                            If MsgEffectData(j, i, k) = 249 Then 'footswitch message
                                x = MsgEffectData(j, i, k + 1)
                                If x = 9 Then 'action assign 
                                    x = MsgEffectData(j, i, k + 2)
                                    If x < 8 Then
                                        MsgEffectData(j, i, k + 2) = Seq(x)
                                        'bump counter to avoid this parameter
                                        k += 2
                                    End If
                                End If
                            End If
                        Next k
                    End If
                Next j
            Next i

            ''MFC STEPPER:  0xF9	0x09	<Footswitch number>
            For i As Integer = 0 To DataStepper(0) - 1
                ' The default message of every stepper is scanned the same way.
                If MsgStepDefaultSize(i) >= 3 Then
                    For j As Integer = 0 To MsgStepDefaultSize(i) - 3
                        If MsgStepDefaultData(i, j) = 249 Then 'footswitch message
                            x = MsgStepDefaultData(i, j + 1)
                            If x = 9 Then 'action assign 
                                x = MsgStepDefaultData(i, j + 2)
                                If x < 8 Then
                                    MsgStepDefaultData(i, j + 2) = Seq(x)
                                    'bump counter to avoid this parameter
                                    j += 2
                                End If
                            End If
                        End If
                    Next j
                End If
            Next i


            ''CUSTOM STEPPER:  0xF9	0x09	<Footswitch number>

            For i As Integer = 0 To DataStepper(0) - 1
                ' Custom stepper messages are scanned in slots 0 to 13 of every stepper.
                For j As Integer = 0 To 13
                    If MsgStepCustomSize(j, i) >= 3 Then
                        For k As Integer = 0 To MsgStepCustomSize(j, i) - 3
                            If MsgStepCustomData(j, i, k) = 249 Then 'footswitch message
                                x = MsgStepCustomData(j, i, k + 1)
                                If x = 9 Then 'action assign 
                                    x = MsgStepCustomData(j, i, k + 2)
                                    If x < 8 Then
                                        MsgStepCustomData(j, i, k + 2) = Seq(x)
                                        'bump counter to avoid this parameter
                                        k += 2
                                    End If
                                End If
                            End If
                        Next k
                    End If
                Next j
            Next i

            ''FOOTSWITCHES
            ''move pages set
            s = DataGlobal(DataGlobalIndex.FswPage + ModelIndexNow)
            ' s already holds the old page bits, so the byte is cleared first. Each set bit j is
            ' then set at bit Seq(j): 00000101 (pages 0 and 2) with Seq(0)=1 and Seq(2)=0 becomes
            ' 00000011.
            SetData(SettingsType.Globals, DataGlobalIndex.FswPage + ModelIndexNow, 0)
            For j As Byte = 0 To 7
                If (s And (1 << j)) <> 0 Then SetDataBit(SettingsType.Globals, DataGlobalIndex.FswPage + ModelIndexNow, CByte(1 << Seq(j)), True)
            Next j

            ''move pages defined
            ReDim octTemp(127)
            ' The current model's 128-byte area holds 16 bytes per page. Copying from the octTemp
            ' snapshot lets each block move to Seq(j)*16 without overwriting a block that has not
            ' been read yet.
            Array.Copy(DataFsw, ModelIndexNow * 128, octTemp, 0, 128)
            For j As Byte = 0 To 7
                Array.Copy(octTemp, j * 16, DataFsw, ModelIndexNow * 128 + Seq(j) * 16, 16)
            Next

            ''move names
            For j As Byte = 0 To 7
                ' Every slot whose name is exactly six characters starting "Page " is set to "Page
                ' " plus its own 1-based slot number; a slot 0 named "Page 3" becomes "Page 1".
                ' Other names stay in their slots.
                strOldname = GetName(SettingsType.Footswitches, j)
                If strOldname.Length = 6 Then
                    If strOldname.Substring(0, 5) = "Page " Then SetName(SettingsType.Footswitches, j, "Page " & (j + 1).ToString(), True)
                End If
            Next

            ''move stored action: 0xF9	0x09	<Footswitch number>
            'Defaults	
            'Defaults.Action.Target	0x1748+d*FSWpageN+n*2	1
            'Defaults.Action.Param	0x1748+d*FSWpageN+n*2+1	1

            Dim PageName As Byte(,) = New Byte(7, 1) {}
            ' Each page has two bytes, 16 per model, from offset 1748 in DataFsw. They are read
            ' into PageName first so that writing to Seq(n) cannot overwrite a pair still to be
            ' read.
            For n As Byte = 0 To 7
                For m As Byte = 0 To 1
                    PageName(n, m) = DataFsw(1748 + ModelIndexNow * 16 + n * 2 + m)
                Next
            Next
            For n As Byte = 0 To 7
                For m As Byte = 0 To 1
                    DataFsw(1748 + ModelIndexNow * 16 + Seq(n) * 2 + m) = PageName(n, m)
                Next
            Next

            ''move footswitches
            Dim fswCount As Byte = GetFswCount(CType(ModelIndexNow, TbModel))
            ReDim octTemp(fswCount * 3 * 8 - 1)
            fswBase = GetFswBaseAddress(CType(ModelIndexNow, TbModel), 0, 1)
            Array.Copy(DataFsw, fswBase, octTemp, 0, fswCount * 3 * 8)
            For j As Byte = 0 To 7
                Array.Copy(octTemp, j * fswCount * 3, DataFsw, fswBase + Seq(j) * fswCount * 3, fswCount * 3)
            Next

            ''move references by number 
            For page As Byte = 0 To 7
                ' This runs after the block move, so it sees footswitches in their new pages. The
                ' low nibble of byte 0 is the action type for byte 1 and the high nibble for byte
                ' 2, and type 9 marks a page number.
                For fsw As Byte = 1 To GetFswCount(CType(ModelIndexNow, TbModel))
                    'get base of first footswitch
                    fswBase = GetFswBaseAddress(CType(ModelIndexNow, TbModel), page, fsw)

                    x = DataFsw(fswBase + 0)

                    If (x And &HF) = 9 Then
                        s = DataFsw(fswBase + 1)
                        If s < 8 Then SetData(SettingsType.Footswitches, fswBase + 1, Seq(s))
                    End If

                    If (x >> 4) = 9 Then
                        s = DataFsw(fswBase + 2)
                        ' Byte 2 keeps its top bit and only its low seven bits are remapped: 0x82
                        ' with Seq(2)=0 becomes 0x80.
                        If (s And &H7F) < 8 Then SetData(SettingsType.Footswitches, fswBase + 2, CByte(Seq(s And &H7F) Or (s And &H80)))
                    End If
                Next fsw
            Next page

            ''move pedals
            For pedal As Byte = 0 To 2
                ' Only pedals whose PedFsw entry for this model is 1 are checked. Their three
                ' bytes are read with GetDefPedalData at pedal*3 and written at
                ' GetPedalBaseAddress + 1 or + 2, using the same nibble and top-bit rules as
                ' footswitches.
                If DataGlobal(DataGlobalIndex.PedFsw + pedal * 2 + ModelIndexNow * 6) = 1 Then
                    x = GetDefPedalData(CByte(0 + pedal * 3), ModelIndexNow)
                    If (x And &HF) = 9 Then
                        s = GetDefPedalData(CByte(1 + pedal * 3), ModelIndexNow)
                        If s < 8 Then SetData(SettingsType.Footswitches, GetPedalBaseAddress(CType(ModelIndexNow, TbModel), pedal) + 1, Seq(s))
                    End If

                    If (x >> 4) = 9 Then
                        s = GetDefPedalData(CByte(2 + pedal * 3), ModelIndexNow)
                        If (s And &H7F) < 8 Then SetData(SettingsType.Footswitches, GetPedalBaseAddress(CType(ModelIndexNow, TbModel), pedal) + 2, CByte(Seq(s And &H7F) Or (s And &H80)))
                    End If
                End If
            Next pedal

            ''move action overrides
            y = DataOverride(0)
            ' In DataOverride, byte 0 is the group count y and bytes 1 to y hold each group's
            ' record count. Five-byte records follow from offset 1+y, group after group. OvrNum
            ' totals the records of earlier groups, so o addresses record l of group j. With y=2
            ' and counts 3 and 1, group 0's records sit at 3, 8 and 13, and group 1's single
            ' record at 18.
            Dim OvrNum As Integer = 0
            For j As Integer = 0 To y - 1
                Dim k As Byte = DataOverride(j + 1)
                For l As Integer = 0 To k - 1
                    Dim o As Integer = 1 + y + OvrNum * 5 + l * 5
                    Dim p As Byte = DataOverride(o + 0)
                    ' Only records whose byte 0 high nibble equals ModelIndexNow are touched,
                    ' since only this model's pages moved. A low nibble of 8 marks a pedal record.
                    ' Any other low nibble is remapped as a page number while the model nibble is
                    ' kept: 0x23 on model 2 with Seq(3)=5 becomes 0x25.
                    If (p >> 4) = ModelIndexNow Then
                        If (p And &HF) = 8 Then
                            Dim cWhichPedal As Byte = CByte(DataOverride(o + 1) And &H3F)
                            ' PedFsw has three pedals per model, so a pedal number above 2 (from
                            ' byte 1's low six bits) skips the record.
                            If cWhichPedal > 2 Then Continue For
                            If DataGlobal(DataGlobalIndex.PedFsw + cWhichPedal * 2 + ModelIndexNow * 6) = 1 Then
                                x = DataOverride(o + 2)
                                If (x And &HF) = 9 Then
                                    s = DataOverride(o + 3)
                                    If s < 8 Then SetData(SettingsType.Override, o + 3, Seq(s))
                                End If

                                If (x >> 4) = 9 Then
                                    s = DataOverride(o + 4)
                                    If (s And &H7F) < 8 Then SetData(SettingsType.Override, o + 4, CByte(Seq(s And &H7F) Or (s And &H80)))
                                End If
                            End If
                        Else
                            SetData(SettingsType.Override, o + 0, CByte(p And &HF0 Or Seq(p And &HF)))

                            ' Byte 2 holds the action types for bytes 3 and 4, checked with the
                            ' same nibble and top-bit rules as footswitches.
                            If (DataOverride(o + 2) And &HF) = 9 Then
                                s = DataOverride(o + 3)
                                If s < 8 Then SetData(SettingsType.Override, o + 3, Seq(s))
                            End If

                            If (DataOverride(o + 2) >> 4) = 9 Then
                                s = DataOverride(o + 4)
                                If (s And &H7F) < 8 Then SetData(SettingsType.Override, o + 4, CByte(Seq(s And &H7F) Or (s And &H80)))
                            End If
                        End If
                    End If
                Next l
                ' Advances past this group's records using its stored count, so the next group's
                ' offsets start after them.
                OvrNum += DataOverride(1 + j)
            Next j
        Else
            'confirm to user if nothing has changed
            MsgBoxInfo("No pages changed order", "", Nothing)
        End If

    End Sub

    ''' <summary>
    ''' Reorders banks (seq has room for 25), their patch blocks and their custom patch messages.
    ''' </summary>
    Private Sub MoveBanks()

        'get the sequence of banks
        Dim blnDirty As Boolean = False
        Dim seq(24) As Byte
        Dim BankNum As Byte = DataBank(0)
        ' seq(old bank) = new bank, found by matching each list entry to the stored bank names.
        ' Each entry matches the first bank with that name, so a correct mapping needs unique
        ' names.
        For j As Integer = 0 To BankNum - 1
            For k As Integer = 0 To BankNum - 1
                If lstItems.Items(j).ToString = GetName(SettingsType.Banks, k) Then
                    seq(k) = CByte(j)
                    If k <> j Then blnDirty = True
                    Exit For
                End If
            Next k
        Next j

        If blnDirty Then

            SetDirtyState(True, False)

            ' The snapshots are needed because records are written straight into their new slots,
            ' which may not have been read yet.
            Dim DataBankTmp(425) As Byte
            Dim DataPatchTmp(7004) As Byte
            Array.Copy(DataBank, 0, DataBankTmp, 0, 425)
            Array.Copy(DataPatch, 0, DataPatchTmp, 0, 7004)

            'Reorder the banks and their patches
            For j As Integer = 0 To DataBank(0) - 1
                ' Bank records are 17 bytes from offset 1, so old bank j goes to 1 + seq(j)*17.
                Array.Copy(DataBankTmp, 1 + j * 17, DataBank, 1 + seq(j) * 17, 17)
            Next

            ' Each bank's patch block is 280 bytes from offset 5 (ten of the 28-byte patch records
            ' stepped in MoveEffects), so old bank b moves to 5 + seq(b)*280.
            Dim PatchLen As Integer = 5 * 56
            For b As Integer = 0 To DataBank(0) - 1
                Array.Copy(DataPatchTmp, 5 + b * PatchLen, DataPatch, 5 + seq(b) * PatchLen, PatchLen)
            Next b

            ''PATCH CUSTOM:	0xF9	0x10	<Bank>	    <Patch>
            Dim bankCount As Byte = CByte(DataBank(0) * 10)
            Dim octCustomSize() As Byte
            Dim octCustomData As Byte(,)

            ' Custom patch messages are indexed bank*10 + patch, with up to 255 bytes each. After
            ' they are copied aside, patch p of old bank b lands in slot seq(b)*10 + p, so
            ' seq(2)=0 moves slots 20 to 29 to 0 to 9.
            ReDim octCustomSize(bankCount - 1)
            ReDim octCustomData(bankCount - 1, 254)
            Array.Copy(MsgPatchCustomSize, 0, octCustomSize, 0, bankCount)

            For a As Integer = 0 To bankCount - 1
                For b As Integer = 0 To 254
                    octCustomData(a, b) = MsgPatchCustomData(a, b)
                Next
            Next

            Dim s1, s2 As Byte
            For bank As Integer = 0 To DataBank(0) - 1
                For patch As Integer = 0 To 9
                    s1 = CByte(bank * 10 + patch)
                    s2 = CByte(seq(bank) * 10 + patch)
                    MsgPatchCustomSize(s2) = octCustomSize(s1)
                    For l As Integer = 0 To 254
                        MsgPatchCustomData(s2, l) = octCustomData(s1, l)
                    Next
                Next
            Next

            'reverse re-order the banks
            ReorderBankIndexes(False)
        Else
            'confirm to user if nothing has changed
            MsgBoxInfo("No banks changed order", "", Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Reorders effect records and rewrites effect numbers in all five models' footswitches and
    ''' pedals, all overrides, patches, controller records, scene bytes and messages. Seq(old) = new
    ''' comes from matching list text to names, as in MoveBanks. Index 0 never leaves the top of the
    ''' list, so Seq(0) is 0.
    ''' </summary>
    Private Sub MoveEffects()
        Dim s As Byte
        Dim x As Byte
        Dim y As Byte
        Dim EffectMaxNum As Byte = DataEffect(0)

        Dim Seq(EffectMaxNum - 1) As Byte
        Dim blnDirty As Boolean = False
        For Dest As Integer = 0 To EffectMaxNum - 1
            For Src As Integer = 0 To EffectMaxNum - 1
                If lstItems.Items(Dest).ToString = GetName(SettingsType.Effects, Src) Then
                    Seq(Src) = CByte(Dest)
                    If Src <> Dest Then blnDirty = True
                    Exit For
                End If
            Next
        Next

        If blnDirty Then

            SetDirtyState(True, False)

            Const EffectLen As Integer = 32
            Dim DataEffectTmp(3200) As Byte
            ' DataEffect is snapshotted so that each 32-byte record, starting at offset 1, can be
            ' written straight to slot Seq(j).
            Array.Copy(DataEffect, 0, DataEffectTmp, 0, 3200)

            'Reorder the effects
            For j As Integer = 0 To EffectMaxNum - 1
                Array.Copy(DataEffectTmp, 1 + j * EffectLen, DataEffect, 1 + Seq(j) * EffectLen, EffectLen)
                ' Offset 21 inside each moved record holds another effect number. It is remapped
                ' after the copy when it is below the count, so a value of 3 becomes Seq(3).
                If DataEffect(21 + Seq(j) * EffectLen) < EffectMaxNum Then DataEffect(21 + Seq(j) * EffectLen) = Seq(DataEffect(21 + Seq(j) * EffectLen))
            Next

            ''copy the msg data
            Dim msgSizeTmp(1, EffectMaxNum - 1) As Byte
            ' Both message slots of each effect and their sizes are copied aside, then written to
            ' Seq(i), so the messages follow their effect's record.
            Dim msgDataTmp(1, EffectMaxNum - 1, 254) As Byte
            For i As Integer = 0 To EffectMaxNum - 1
                msgSizeTmp(0, i) = MsgEffectSize(0, i)
                msgSizeTmp(1, i) = MsgEffectSize(1, i)
                For j As Integer = 0 To 254
                    msgDataTmp(0, i, j) = MsgEffectData(0, i, j)
                    msgDataTmp(1, i, j) = MsgEffectData(1, i, j)
                Next j
            Next
            For i As Integer = 0 To EffectMaxNum - 1
                MsgEffectSize(0, Seq(i)) = msgSizeTmp(0, i)
                MsgEffectSize(1, Seq(i)) = msgSizeTmp(1, i)
                For j As Integer = 0 To 254
                    MsgEffectData(0, Seq(i), j) = msgDataTmp(0, i, j)
                    MsgEffectData(1, Seq(i), j) = msgDataTmp(1, i, j)
                Next j
            Next

            ''Global Parameters

            'Scene current
            For i As Integer = 0 To 15
                ' Values of 100 and above are left as they are; lower values are passed through
                ' Seq.
                If DataGlobal(DataGlobalIndex.SceneCurrent + i) >= 100 Then Continue For
                DataGlobal(DataGlobalIndex.SceneCurrent + i) = Seq(DataGlobal(DataGlobalIndex.SceneCurrent + i))
            Next i
            ''Footswitches
            ''0x00	Nothing
            ''0x01	MFC Control Change/Program Change
            ''0x02	MFC Control Change/Program Change by name
            ''0x03	MFC Program Change Bank Up
            ''0x04	MFC Program Change Bank Down
            ''0x05	MFC Program Change	number
            ''0x06	Effect                      0x06 <EffectNumber> <0x00=Off,0x01=On,0x7F=Toggle>
            ''0x07	Stepper                     0x07 <StepperNumber> <00=Off,01=On,02=Up,03=Down,7F=Toggle>
            ''0x08	Assign			                0x08 <ForEachNumber> <Action assignment	index>

            For i As Integer = 0 To 4
                ' Every model from 0 to 4 is scanned, not only the current one. On each model's
                ' eight pages, footswitch action type 6 marks an effect number, using the same
                ' nibble and top-bit rules as in MovePages.
                Dim FswModel As TbModel = CType(i, TbModel)
                For j As Byte = 0 To 7
                    Dim fswCount As Byte = GetFswCount(FswModel)
                    For k As Byte = 1 To fswCount
                        Dim FswBaseAddress = GetFswBaseAddress(FswModel, j, k)
                        x = DataFsw(FswBaseAddress + 0)
                        If (x And &HF) = 6 Then
                            s = DataFsw(FswBaseAddress + 1)
                            If s < EffectMaxNum Then SetData(SettingsType.Footswitches, FswBaseAddress + 1, Seq(s))
                        End If
                        If (x >> 4) = 6 Then
                            s = DataFsw(FswBaseAddress + 2)
                            If (s And &H7F) < EffectMaxNum Then SetData(SettingsType.Footswitches, FswBaseAddress + 2, CByte(Seq(s And &H7F) Or (s And &H80)))
                        End If
                    Next
                Next

                'Pedals
                For j As Byte = 0 To 2
                    ' Only pedals whose PedFsw entry for model i is 1 are checked, with action
                    ' type 6 in either nibble.
                    If DataGlobal(DataGlobalIndex.PedFsw + j * 2 + i * 6) = 1 Then
                        x = GetDefPedalData(CByte(0 + j * 3), CByte(i))
                        If (x And &HF) = 6 Then
                            s = GetDefPedalData(CByte(1 + j * 3), CByte(i))
                            If s < EffectMaxNum Then SetData(SettingsType.Footswitches, GetPedalBaseAddress(FswModel, j) + 1, Seq(s))
                        End If
                        If (x >> 4) = 6 Then
                            s = GetDefPedalData(CByte(2 + j * 3), CByte(i))
                            If (s And &H7F) < EffectMaxNum Then SetData(SettingsType.Footswitches, GetPedalBaseAddress(FswModel, j) + 2, CByte(Seq(s And &H7F) Or (s And &H80)))
                        End If
                    End If
                Next
            Next

            ''Action Overrides - Action assign
            ''0x08	<Model>	1	<Controller assignment>	0x00	nn	{0-15}	0x06	<EffectNumber>	nn	<Action assignment index>
            y = DataOverride(0)
            ' The override layout is the same as in MovePages, but records of every model are
            ' rewritten. Pedal records (low nibble 8) change only when that record's model has the
            ' pedal's PedFsw entry at 1, while other records are always checked. Type 6 in byte 2
            ' marks effect numbers in bytes 3 and 4.
            Dim OvrNum As Integer
            OvrNum = 0
            For Ovr As Integer = 0 To y - 1
                Dim activeCount As Byte = DataOverride(Ovr + 1)
                For i As Integer = 0 To activeCount - 1
                    Dim s1 As Integer = 1 + y + OvrNum * 5 + i * 5
                    Dim x1 As Byte = DataOverride(s1 + 0)
                    Dim fswModel As Byte = x1 >> 4
                    If (x1 And &HF) = 8 Then
                        'Pedals
                        Dim WhichPedal As Byte = CByte(DataOverride(s1 + 1) And &H3F)
                        If WhichPedal > 2 Then Continue For
                        If DataGlobal(DataGlobalIndex.PedFsw + WhichPedal * 2 + fswModel * 6) = 1 Then
                            x = DataOverride(s1 + 2)
                            If (x And &HF) = 6 Then
                                s = DataOverride(s1 + 3)
                                If s < EffectMaxNum Then SetData(SettingsType.Override, s1 + 3, Seq(s))
                            End If

                            If (x >> 4) = 6 Then
                                s = DataOverride(s1 + 4)
                                If (s And &H7F) < EffectMaxNum Then SetData(SettingsType.Override, s1 + 4, CByte(Seq(s And &H7F) Or (s And &H80)))
                            End If
                        End If
                    Else
                        If (DataOverride(s1 + 2) And &HF) = 6 Then
                            s = DataOverride(s1 + 3)
                            If s < EffectMaxNum Then SetData(SettingsType.Override, s1 + 3, Seq(s))
                        End If

                        If (DataOverride(s1 + 2) >> 4) = 6 Then
                            s = DataOverride(s1 + 4)
                            If (s And &H7F) < EffectMaxNum Then SetData(SettingsType.Override, s1 + 4, CByte(Seq(s And &H7F) Or (s And &H80)))
                        End If
                    End If
                Next i
                OvrNum += DataOverride(1 + Ovr)
            Next Ovr

            ''PATCHES

            '1	0x1F		-Fav.		0x00..0x7F		0x00..0x7F, Favorite number; Indexed from 0, meaning nn=00 is displayed on Screen as Fav.01
            For patch As Integer = 0 To CByte(DataBank(0) * 10) - 1
                ' Each patch is 28 bytes, and byte 32 + patch*28 is remapped when it is below the
                ' effect count.
                If DataPatch(32 + patch * 28) < EffectMaxNum Then DataPatch(32 + patch * 28) = Seq(DataPatch(32 + patch * 28))
            Next patch

            ''PEDALS

            'Action EffNum.	0x2F	Action Effect Num.	0x00..0x3F	00..3F, Which effect to execute.
            For pedal As Integer = 0 To DataCtrl(0) - 1
                ' Controller records are 24 bytes, and byte 23 + pedal*24 is remapped the same
                ' way.
                If DataCtrl(23 + pedal * 24) < EffectMaxNum Then DataCtrl(23 + pedal * 24) = Seq(DataCtrl(23 + pedal * 24))
            Next pedal


            ''MSG AUDIT

            ''MFC STARTUP:	0xF9	0x0D	1	<Effect number>, 0xF9	0x0E	1	<Effect number>
            If MsgStartupSize >= 3 Then
                ' Messages 0xF9 0x0D and 0xF9 0x0E (13 and 14) carry an effect number in the low
                ' seven bits of the third byte, and the top bit is kept. 0x83 with Seq(3)=1
                ' becomes 0x81.
                For j As Integer = 0 To MsgStartupSize - 3
                    If MsgStartupData(j) = 249 Then 'effect message
                        x = MsgStartupData(j + 1)
                        If x = 13 Or x = 14 Then 'action assign 
                            x = CByte(MsgStartupData(j + 2) And &H7F)
                            If x < EffectMaxNum Then
                                MsgStartupData(j + 2) = CByte(Seq(x) Or (MsgStartupData(j + 2) And &H80))

                                'bump counter to avoid this parameter
                                j += 2
                            End If
                        End If
                    End If
                Next j
            End If

            ''PATCH DEFAULT:	0xF9	0x0D	1	<Effect number>, 0xF9	0x0E	1	<Effect number>
            If MsgPatchDefaultSize >= 3 Then
                ' The patch default message gets the same effect-number rewrite.
                For j As Integer = 0 To MsgPatchDefaultSize - 3
                    If MsgPatchDefaultData(j) = 249 Then 'effect message
                        x = MsgPatchDefaultData(j + 1)
                        If x = 13 Or x = 14 Then 'action assign 
                            x = CByte(MsgPatchDefaultData(j + 2) And &H7F)
                            If x < EffectMaxNum Then
                                MsgPatchDefaultData(j + 2) = CByte(Seq(x) Or (MsgPatchDefaultData(j + 2) And &H80))
                                'bump counter to avoid this parameter
                                j += 2
                            End If
                        End If
                    End If
                Next j
            End If

            ''PATCH CUSTOM:	0xF9	0x0D	1 	<Effect number>, 0xF9	0x0E	1	<Effect number>
            For bank As Integer = 0 To (CByte(DataBank(0) * 10) - 1)
                ' Every patch's custom message is scanned, DataBank(0)*10 slots in all.
                If MsgPatchCustomSize(bank) >= 3 Then
                    For j As Integer = 0 To MsgPatchCustomSize(bank) - 3
                        If MsgPatchCustomData(bank, j) = 249 Then 'effect message
                            x = MsgPatchCustomData(bank, j + 1)
                            If x = 13 Or x = 14 Then 'action assign 
                                x = CByte(MsgPatchCustomData(bank, j + 2) And &H7F)
                                If x < EffectMaxNum Then
                                    MsgPatchCustomData(bank, j + 2) = CByte(Seq(x) Or (MsgPatchCustomData(bank, j + 2) And &H80))
                                    'bump counter to avoid this parameter
                                    j += 2
                                End If
                            End If
                        End If
                    Next j
                End If
            Next bank

            ''EFFECT POWER ON: 0xF9	0x0D	1	<Effect number>
            ''EFFECT POWER OFF: 0xF9	0x0D	1	<Effect number>
            For i As Integer = 0 To EffectMaxNum - 1
                ' This runs after the messages moved, so each effect's own power messages are
                ' scanned at their new slots.
                For j As Byte = 0 To 1
                    If MsgEffectSize(j, i) >= 3 Then
                        For k As Integer = 0 To MsgEffectSize(j, i) - 3
                            If MsgEffectData(j, i, k) = 249 Then 'effect message
                                x = MsgEffectData(j, i, k + 1)
                                If x = 13 Or x = 14 Then 'action assign 
                                    x = CByte(MsgEffectData(j, i, k + 2) And &H7F)
                                    If x < EffectMaxNum Then
                                        MsgEffectData(j, i, k + 2) = CByte(Seq(x) Or (MsgEffectData(j, i, k + 2) And &H80))
                                        'bump counter to avoid this parameter
                                        k += 2
                                    End If
                                End If
                            End If
                        Next k
                    End If
                Next j
            Next i

            ''MFC STEPPER:  0xF9	0x0D	<Effect number>
            For i As Integer = 0 To DataStepper(0) - 1
                ' Both the default message and custom slots 0 to 13 of every stepper are scanned.
                If MsgStepDefaultSize(i) >= 3 Then
                    For j As Integer = 0 To MsgStepDefaultSize(i) - 3
                        If MsgStepDefaultData(i, j) = 249 Then 'effect message
                            x = MsgStepDefaultData(i, j + 1)
                            If x = 13 Or x = 14 Then 'action assign 
                                x = CByte(MsgStepDefaultData(i, j + 2) And &H7F)
                                If x < EffectMaxNum Then
                                    MsgStepDefaultData(i, j + 2) = CByte(Seq(x) Or (MsgStepDefaultData(i, j + 2) And &H80))
                                    'bump counter to avoid this parameter
                                    j += 2
                                End If
                            End If
                        End If
                    Next j
                End If

                'CUSTOM STEPPER:  0xF9	0x0D	<Effect number>
                For j As Integer = 0 To 13
                    If MsgStepCustomSize(j, i) >= 3 Then
                        For k As Integer = 0 To MsgStepCustomSize(j, i) - 3
                            If MsgStepCustomData(j, i, k) = 249 Then 'effect message
                                x = MsgStepCustomData(j, i, k + 1)
                                If x = 13 Or x = 14 Then 'action assign 
                                    x = CByte(MsgStepCustomData(j, i, k + 2) And &H7F)
                                    If x < EffectMaxNum Then
                                        MsgStepCustomData(j, i, k + 2) = CByte(Seq(x) Or (MsgStepCustomData(j, i, k + 2) And &H80))
                                        'bump counter to avoid this parameter
                                        k += 2
                                    End If
                                End If
                            End If
                        Next k
                    End If
                Next j
            Next i
        Else
            'confirm to user if nothing has changed
            MsgBoxInfo("No effects changed order", "", Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Follows the MoveEffects pattern for 70-byte stepper records, their default messages and
    ''' their custom message slots. It rewrites stepper numbers on every model, in all overrides and
    ''' in 0xF9 0x0C messages.
    ''' </summary>
    Private Sub MoveSteppers()
        Dim s As Byte
        Dim x As Byte
        Dim SteppersNum As Byte = DataStepper(0)

        Dim Seq(SteppersNum - 1) As Byte
        Dim blnDirty As Boolean = False
        For Dest As Integer = 0 To SteppersNum - 1
            For Src As Integer = 0 To SteppersNum - 1
                If lstItems.Items(Dest).ToString = GetName(SettingsType.Steppers, Src) Then
                    Seq(Src) = CByte(Dest)
                    If Src <> Dest Then blnDirty = True
                    Exit For
                End If
            Next
        Next

        If blnDirty Then

            SetDirtyState(True, False)

            Const StepperLen As Integer = 70
            Dim DataStepperTmp(1750) As Byte
            Array.Copy(DataStepper, 0, DataStepperTmp, 0, 1750)

            'Reorder the steppers
            For j As Integer = 0 To SteppersNum - 1
                ' Each 70-byte record, starting at offset 1, goes from the snapshot to slot
                ' Seq(j).
                Array.Copy(DataStepperTmp, 1 + j * StepperLen, DataStepper, 1 + Seq(j) * StepperLen, StepperLen)
            Next

            ''copy the msg data
            Dim msgSizeTmp(SteppersNum - 1) As Byte
            ' The default message and its size move with their stepper to slot Seq(i).
            Dim msgDataTmp(SteppersNum - 1, 254) As Byte
            For i As Integer = 0 To SteppersNum - 1
                msgSizeTmp(i) = MsgStepDefaultSize(i)
                For j As Integer = 0 To 254
                    msgDataTmp(i, j) = MsgStepDefaultData(i, j)
                Next j
            Next
            For i As Integer = 0 To SteppersNum - 1
                MsgStepDefaultSize(Seq(i)) = msgSizeTmp(i)
                For j As Integer = 0 To 254
                    MsgStepDefaultData(Seq(i), j) = msgDataTmp(i, j)
                Next j
            Next

            ''copy custom msg data
            Dim msgSizeTmpC(14, SteppersNum - 1) As Byte
            ' Custom messages in slots 0 to 14 of each stepper move with it the same way.
            Dim msgDataTmpC(14, SteppersNum - 1, 254) As Byte
            For i As Integer = 0 To SteppersNum - 1
                For k As Integer = 0 To 14
                    msgSizeTmpC(k, i) = MsgStepCustomSize(k, i)
                    For j As Integer = 0 To 254
                        msgDataTmpC(k, i, j) = MsgStepCustomData(k, i, j)
                    Next j
                Next
            Next
            For i As Integer = 0 To SteppersNum - 1
                For k As Integer = 0 To 14
                    MsgStepCustomSize(k, Seq(i)) = msgSizeTmpC(k, i)
                    For j As Integer = 0 To 254
                        MsgStepCustomData(k, Seq(i), j) = msgDataTmpC(k, i, j)
                    Next j
                Next
            Next

            ''FOOTSWITCHES
            ''0x00	Nothing
            ''0x01	MFC Control Change/Program Change
            ''0x02	MFC Control Change/Program Change by name
            ''0x03	MFC Program Change Bank Up
            ''0x04	MFC Program Change Bank Down
            ''0x05	MFC Program Change	number
            ''0x06	Effect                      0x06 <EffectNumber> <0x00=Off,0x01=On,0x7F=Toggle>
            ''0x07	Stepper                     0x07 <StepperNumber> <00=Off,01=On,02=Up,03=Down,7F=Toggle>
            ''0x08	Assign			                0x08 <ForEachNumber> <Action assignment	index>

            For i As Integer = 0 To 4
                Dim FswModel As TbModel = CType(i, TbModel)
                For j As Byte = 0 To 7
                    Dim fswCount As Byte = GetFswCount(FswModel)
                    For k As Byte = 1 To fswCount
                        Dim FswBaseAddress As Integer = GetFswBaseAddress(FswModel, j, k)
                        x = DataFsw(FswBaseAddress + 0)
                        ' Footswitch action types 7 and 8 both have their parameter remapped
                        ' through Seq, on every model's eight pages.
                        If (x And &HF) = 7 Or (x And &HF) = 8 Then
                            s = DataFsw(FswBaseAddress + 1)
                            If s < SteppersNum Then SetData(SettingsType.Footswitches, FswBaseAddress + 1, Seq(s))
                        End If
                        If (x >> 4) = 7 Or (x >> 4) = 8 Then
                            s = DataFsw(FswBaseAddress + 2)
                            If (s And &H7F) < SteppersNum Then SetData(SettingsType.Footswitches, FswBaseAddress + 2, CByte(Seq(s And &H7F) Or (s And &H80)))
                        End If
                    Next
                Next

                'Pedals
                For j As Byte = 0 To 2
                    If DataGlobal(DataGlobalIndex.PedFsw + j * 2 + i * 6) = 1 Then
                        x = GetDefPedalData(CByte(0 + j * 3), CByte(i))
                        ' Only pedals whose PedFsw entry for model i is 1 are checked, for types 7
                        ' and 8 in either nibble.
                        If (x And &HF) = 7 Or (x And &HF) = 8 Then
                            s = GetDefPedalData(CByte(1 + j * 3), CByte(i))
                            If s < SteppersNum Then SetData(SettingsType.Footswitches, GetPedalBaseAddress(FswModel, j) + 1, Seq(s))
                        End If
                        If (x >> 4) = 7 Or (x >> 4) = 8 Then
                            s = GetDefPedalData(CByte(2 + j * 3), CByte(i))
                            If (s And &H7F) < SteppersNum Then SetData(SettingsType.Footswitches, GetPedalBaseAddress(FswModel, j) + 2, CByte(Seq(s And &H7F) Or (s And &H80)))
                        End If
                    End If
                Next
            Next

            ''Action Overrides - Action assign
            ''0x08	<Model>	1	<Controller assignment>	0x00	nn	{0-15}	0x07	<StepperNumber>	nn	<Action assignment index>
            Dim y As Byte = DataOverride(0)
            ' The override layout is the same as in MovePages, checking types 7 and 8 in byte 2.
            ' Pedal records change only when their model has PedFsw 1 for that pedal.
            Dim OvrNum As Integer = 0
            For Ovr As Integer = 0 To y - 1
                Dim activeCount As Byte = DataOverride(Ovr + 1)
                For i As Integer = 0 To activeCount - 1
                    Dim s1 As Integer = 1 + y + OvrNum * 5 + i * 5
                    Dim x1 As Byte = DataOverride(s1 + 0)
                    Dim fswModel As Byte = x1 >> 4
                    If (x1 And &HF) = 8 Then
                        'Pedals
                        Dim WhichPedal As Byte = CByte(DataOverride(s1 + 1) And &H3F)
                        If WhichPedal > 2 Then Continue For
                        If DataGlobal(DataGlobalIndex.PedFsw + WhichPedal * 2 + fswModel * 6) = 1 Then
                            x = DataOverride(s1 + 2)
                            If (x And &HF) = 7 Or (x And &HF) = 8 Then
                                s = DataOverride(s1 + 3)
                                If s < SteppersNum Then SetData(SettingsType.Override, s1 + 3, Seq(s))
                            End If

                            If (x >> 4) = 7 Or (x >> 4) = 8 Then
                                s = DataOverride(s1 + 4)
                                If (s And &H7F) < SteppersNum Then SetData(SettingsType.Override, s1 + 4, CByte(Seq(s And &H7F) Or (s And &H80)))
                            End If
                        End If
                    Else
                        If (DataOverride(s1 + 2) And &HF) = 7 Or (DataOverride(s1 + 2) And &HF) = 8 Then
                            s = DataOverride(s1 + 3)
                            If s < SteppersNum Then SetData(SettingsType.Override, s1 + 3, Seq(s))
                        End If

                        If (DataOverride(s1 + 2) >> 4) = 7 Or (DataOverride(s1 + 2) >> 4) = 8 Then
                            s = DataOverride(s1 + 4)
                            If (s And &H7F) < SteppersNum Then SetData(SettingsType.Override, s1 + 4, CByte(Seq(s And &H7F) Or (s And &H80)))
                        End If
                    End If
                Next i
                OvrNum += DataOverride(1 + Ovr)
            Next Ovr

            ''MSG AUDIT

            ''MFC STARTUP:	0xF9	0x0C	<Stepper number>
            If MsgStartupSize >= 3 Then
                ' Message 0xF9 0x0C (12) keeps the stepper number in the low five bits, and the
                ' top three bits are kept. 0x43 with Seq(3)=1 becomes 0x41.
                For j As Integer = 0 To MsgStartupSize - 3
                    If MsgStartupData(j) = 249 Then 'stepper message
                        x = MsgStartupData(j + 1)
                        If x = 12 Then 'action assign 
                            x = CByte(MsgStartupData(j + 2) And &H1F)
                            If x < SteppersNum Then
                                MsgStartupData(j + 2) = CByte(Seq(x) Or (MsgStartupData(j + 2) And &HE0))
                                'bump counter to avoid this parameter
                                j += 2
                            End If
                        End If
                    End If
                Next j
            End If

            ''PATCH DEFAULT:	0xF9	0x0C	<Stepper number>
            If MsgPatchDefaultSize >= 3 Then
                ' The patch default message gets the same rewrite.
                For j As Integer = 0 To MsgPatchDefaultSize - 3
                    If MsgPatchDefaultData(j) = 249 Then 'stepper message
                        x = MsgPatchDefaultData(j + 1)
                        If x = 12 Then 'action assign 
                            x = CByte(MsgPatchDefaultData(j + 2) And &H1F)
                            If x < SteppersNum Then
                                MsgPatchDefaultData(j + 2) = CByte(Seq(x) Or (MsgPatchDefaultData(j + 2) And &HE0))
                                'bump counter to avoid this parameter
                                j += 2
                            End If
                        End If
                    End If
                Next j
            End If

            ''PATCH CUSTOM:	0xF9	0x0C	<Stepper number>
            For bank As Integer = 0 To (CByte(DataBank(0) * 10) - 1)
                ' Every patch's custom message is scanned, DataBank(0)*10 slots in all.
                If MsgPatchCustomSize(bank) >= 3 Then
                    For j As Integer = 0 To MsgPatchCustomSize(bank) - 3
                        If MsgPatchCustomData(bank, j) = 249 Then 'stepper message
                            x = MsgPatchCustomData(bank, j + 1)
                            If x = 12 Then 'action assign 
                                x = CByte(MsgPatchCustomData(bank, j + 2) And &H1F)
                                If x < SteppersNum Then
                                    MsgPatchCustomData(bank, j + 2) = CByte(Seq(x) Or (MsgPatchCustomData(bank, j + 2) And &HE0))
                                    'bump counter to avoid this parameter
                                    j += 2
                                End If
                            End If
                        End If
                    Next j
                End If
            Next bank

            ''EFFECT POWER ON: 0xF9	0x0C	<Stepper number>
            ''EFFECT POWER OFF: 0xF9	0x0C	<Stepper number>
            For i As Integer = 0 To DataEffect(0) - 1
                ' Both message slots of every effect are scanned for stepper numbers.
                For j As Byte = 0 To 1
                    If MsgEffectSize(j, i) >= 3 Then
                        For k As Integer = 0 To MsgEffectSize(j, i) - 3
                            If MsgEffectData(j, i, k) = 249 Then 'stepper message
                                x = MsgEffectData(j, i, k + 1)
                                If x = 12 Then 'action assign 
                                    x = CByte(MsgEffectData(j, i, k + 2) And &H1F)
                                    If x < SteppersNum Then
                                        MsgEffectData(j, i, k + 2) = CByte(Seq(x) Or (MsgEffectData(j, i, k + 2) And &HE0))
                                        'bump counter to avoid this parameter
                                        k += 2
                                    End If
                                End If
                            End If
                        Next k
                    End If
                Next j
            Next i

            ''MFC STEPPER:  0xF9	0x0C	<Stepper number>
            For i As Integer = 0 To DataStepper(0) - 1
                ' This runs after the move, so each stepper's default message and custom slots 0
                ' to 13 are scanned at their new positions.
                If MsgStepDefaultSize(i) >= 3 Then
                    For j As Integer = 0 To MsgStepDefaultSize(i) - 3
                        If MsgStepDefaultData(i, j) = 249 Then 'stepper message
                            x = MsgStepDefaultData(i, j + 1)
                            If x = 12 Then 'action assign 
                                x = CByte(MsgStepDefaultData(i, j + 2) And &H1F)
                                If x < SteppersNum Then
                                    MsgStepDefaultData(i, j + 2) = CByte(Seq(x) Or (MsgStepDefaultData(i, j + 2) And &HE0))
                                    'bump counter to avoid this parameter
                                    j += 2
                                End If
                            End If
                        End If
                    Next j
                End If

                'CUSTOM STEPPER:  0xF9	0x0C	<Stepper number>
                For j As Integer = 0 To 13
                    If MsgStepCustomSize(j, i) >= 3 Then
                        For k As Integer = 0 To MsgStepCustomSize(j, i) - 3
                            If MsgStepCustomData(j, i, k) = 249 Then 'stepper message
                                x = MsgStepCustomData(j, i, k + 1)
                                If x = 12 Then 'action assign 
                                    x = CByte(MsgStepCustomData(j, i, k + 2) And &H1F)
                                    If x < SteppersNum Then
                                        MsgStepCustomData(j, i, k + 2) = CByte(Seq(x) Or (MsgStepCustomData(j, i, k + 2) And &HE0))
                                        'bump counter to avoid this parameter
                                        k += 2
                                    End If
                                End If
                            End If
                        Next k
                    End If
                Next j
            Next i
        Else
            'confirm to user if nothing has changed
            MsgBoxInfo("No steppers changed order", "", Nothing)
        End If

    End Sub

    ''' <summary>
    ''' Reorders 24-byte controller records and rewrites pedal numbers wherever a PedFsw entry is 2,
    ''' plus the 0xF9 0x0F messages. Unlike the other routines, a PedFsw pedal's bytes 1 and 2 are
    ''' remapped without checking an action-type nibble.
    ''' </summary>
    Private Sub MovePedals()
        Dim pedalNum As Byte = DataCtrl(0)
        Dim Seq(pedalNum - 1) As Byte
        Dim s As Byte
        Dim blnDirty As Boolean = False

        ' Seq(old) = new is built by name matching, as in MoveBanks.
        For j As Integer = 0 To pedalNum - 1
            For k As Integer = 0 To pedalNum - 1
                If lstItems.Items(j).ToString = GetName(SettingsType.Controller, k) Then
                    Seq(k) = CByte(j)
                    If k <> j Then blnDirty = True
                    Exit For
                End If
            Next k
        Next j

        If blnDirty Then

            SetDirtyState(True, False)

            Const pedalLen As Integer = 24
            Dim DataPedalTmp(600) As Byte
            Array.Copy(DataCtrl, 0, DataPedalTmp, 0, 600)

            For j As Integer = 0 To pedalNum - 1
                ' Each record, starting at offset 1, goes from the 600-byte snapshot to 1 +
                ' Seq(j)*24.
                Array.Copy(DataPedalTmp, 1 + j * pedalLen, DataCtrl, 1 + Seq(j) * pedalLen, pedalLen)
            Next

            ''FOOTSWITCHES

            For i As Integer = 0 To 4
                ' Covers every model from 0 to 4 and its three pedal slots.
                For fsw As Byte = 0 To 2 'footswitch
                    If DataGlobal(DataGlobalIndex.PedFsw + fsw * 2 + i * 6) = 2 Then
                        Dim FswBase As Integer = GetPedalBaseAddress(CType(i, TbModel), CByte(fsw))

                        s = DataFsw(FswBase + 1)
                        If s < pedalNum Then
                            SetData(SettingsType.Footswitches, FswBase + 1, Seq(s))
                        End If

                        s = DataFsw(FswBase + 2)
                        ' Byte 2 keeps its top bit, and its low seven bits are remapped when they
                        ' are below the pedal count.
                        If (s And &H7F) < pedalNum Then SetData(SettingsType.Footswitches, FswBase + 2, CByte(Seq(s And &H7F) Or (s And &H80)))
                    End If
                Next
            Next


            ''Action Overrides - Action assign
            ''0x08	<Model>	1	<Controller assignment>	0x00	nn	{0-15}	0x08	1	<ControllerNumber>	nn	<Action assignment index>
            Dim octOvrCount As Byte = DataOverride(0)
            ' Only pedal records (low nibble 8) whose model has PedFsw 2 for that pedal are
            ' rewritten. Bytes 3 and 4 are remapped with no type check, and byte 4 keeps its top
            ' bit.
            Dim OvrNum As Integer = 0
            For Ovr As Integer = 0 To octOvrCount - 1
                Dim activeCount As Byte = DataOverride(Ovr + 1)
                For i As Integer = 0 To activeCount - 1
                    Dim s1 As Integer = 1 + octOvrCount + OvrNum * 5 + i * 5
                    s = DataOverride(s1 + 0)
                    Dim fswModel As Byte = s >> 4
                    If (s And &HF) = 8 Then
                        'Pedals
                        Dim WhichPedal As Byte = CByte(DataOverride(s1 + 1) And &H3F)
                        If WhichPedal > 2 Then Continue For
                        If DataGlobal(DataGlobalIndex.PedFsw + WhichPedal * 2 + fswModel * 6) = 2 Then
                            s = DataOverride(s1 + 3)
                            If s < pedalNum Then
                                SetData(SettingsType.Override, s1 + 3, Seq(s))
                            End If

                            s = DataOverride(s1 + 4)
                            If (s And &H7F) < pedalNum Then SetData(SettingsType.Override, s1 + 4, CByte(Seq(s And &H7F) Or (s And &H80)))
                        End If
                    End If
                Next i
                OvrNum += DataOverride(1 + Ovr)
            Next Ovr

            ''MSG AUDIT

            ''MFC STARTUP:	0xF9	0x0F	1  <Pedal number>
            If MsgStartupSize >= 3 Then
                For j As Integer = 0 To MsgStartupSize - 3
                    If MsgStartupData(j) = 249 Then 'pedal message
                        s = MsgStartupData(j + 1)
                        If s = 15 Then 'action assign 
                            s = MsgStartupData(j + 2)
                            ' Third bytes of 192 and above (both top bits set) are left alone.
                            ' Below that, the low six bits are the pedal number and the top two
                            ' bits are kept: 0x45 with Seq(5)=0 becomes 0x40.
                            If s < 192 Then 'infrared data
                                s = CByte(s And &H3F)
                                If s < pedalNum Then
                                    MsgStartupData(j + 2) = CByte(Seq(s) Or (MsgStartupData(j + 2) And &HC0))
                                    'bump counter to avoid this parameter
                                    j += 2
                                End If
                            End If
                        End If
                    End If
                Next j
            End If

            ''PATCH DEFAULT:	0xF9	0x0F	1	<Pedal number>
            If MsgPatchDefaultSize >= 3 Then
                ' The patch default message gets the same rewrite.
                For j As Integer = 0 To MsgPatchDefaultSize - 3
                    If MsgPatchDefaultData(j) = 249 Then 'pedal message
                        s = MsgPatchDefaultData(j + 1)
                        If s = 15 Then 'action assign 
                            s = MsgPatchDefaultData(j + 2)
                            If s < 192 Then 'infrared data
                                s = CByte(s And &H3F)
                                If s < pedalNum Then
                                    MsgPatchDefaultData(j + 2) = CByte(Seq(s) Or (MsgPatchDefaultData(j + 2) And &HC0))
                                    'bump counter to avoid this parameter
                                    j += 2
                                End If
                            End If
                        End If
                    End If
                Next j
            End If

            ''PATCH CUSTOM:	0xF9	0x0F	1	<Pedal number>
            For bank As Integer = 0 To (CByte(DataBank(0) * 10) - 1)
                ' Every patch's custom message is scanned, DataBank(0)*10 slots in all.
                If MsgPatchCustomSize(bank) >= 3 Then
                    For j As Integer = 0 To MsgPatchCustomSize(bank) - 3
                        If MsgPatchCustomData(bank, j) = 249 Then 'pedal message
                            s = MsgPatchCustomData(bank, j + 1)
                            If s = 15 Then 'action assign 
                                s = MsgPatchCustomData(bank, j + 2)
                                If s < 192 Then 'infrared data
                                    s = CByte(s And &H3F)
                                    If s < pedalNum Then
                                        MsgPatchCustomData(bank, j + 2) = CByte(Seq(s) Or (MsgPatchCustomData(bank, j + 2) And &HC0))
                                        'bump counter to avoid this parameter
                                        j += 2
                                    End If
                                End If
                            End If
                        End If
                    Next j
                End If
            Next bank

            ''EFFECT POWER ON: 0xF9	0x0F	1	<Pedal number>
            ''EFFECT POWER OFF: 0xF9	0x0F	1	<Pedal number>
            For i As Integer = 0 To DataEffect(0) - 1
                ' Both message slots of every effect are scanned for pedal numbers.
                For j As Byte = 0 To 1
                    If MsgEffectSize(j, i) >= 3 Then
                        For k As Integer = 0 To MsgEffectSize(j, i) - 3
                            If MsgEffectData(j, i, k) = 249 Then 'pedal message
                                s = MsgEffectData(j, i, k + 1)
                                If s = 15 Then 'action assign 
                                    s = MsgEffectData(j, i, k + 2)
                                    If s < 192 Then 'infrared data
                                        s = CByte(s And &H3F)
                                        If s < pedalNum Then
                                            MsgEffectData(j, i, k + 2) = CByte(Seq(s) Or (MsgEffectData(j, i, k + 2) And &HC0))
                                            'bump counter to avoid this parameter
                                            k += 2
                                        End If
                                    End If
                                End If
                            End If
                        Next k
                    End If
                Next j
            Next i

            ''MFC STEPPER:  0xF9	0x0F	1	<Pedal number>
            For i As Integer = 0 To DataStepper(0) - 1
                ' Each stepper's default message is scanned, then its custom slots 0 to 13.
                If MsgStepDefaultSize(i) >= 3 Then
                    For j As Integer = 0 To MsgStepDefaultSize(i) - 3
                        If MsgStepDefaultData(i, j) = 249 Then 'pedal message
                            s = MsgStepDefaultData(i, j + 1)
                            If s = 15 Then 'action assign 
                                s = MsgStepDefaultData(i, j + 2)
                                If s < 192 Then 'infrared data
                                    s = CByte(s And &H3F)
                                    If s < pedalNum Then
                                        MsgStepDefaultData(i, j + 2) = CByte(Seq(s) Or (MsgStepDefaultData(i, j + 2) And &HC0))
                                        'bump counter to avoid this parameter
                                        j += 2
                                    End If
                                End If
                            End If
                        End If
                    Next j
                End If

                'CUSTOM STEPPER:  0xF9	0x0F	1	<Pedal number>
                For fsw As Integer = 0 To 13
                    ' The loop variable named fsw here is only the custom message slot index.
                    If MsgStepCustomSize(fsw, i) >= 3 Then
                        For k As Integer = 0 To MsgStepCustomSize(fsw, i) - 3
                            If MsgStepCustomData(fsw, i, k) = 249 Then 'pedal message
                                s = MsgStepCustomData(fsw, i, k + 1)
                                If s = 15 Then 'action assign 
                                    s = MsgStepCustomData(fsw, i, k + 2)
                                    If s < 192 Then 'infrared data
                                        s = CByte(s And &H3F)
                                        If s < pedalNum Then
                                            MsgStepCustomData(fsw, i, k + 2) = CByte(Seq(s) Or (MsgStepCustomData(fsw, i, k + 2) And &HC0))
                                            'bump counter to avoid this parameter
                                            k += 2
                                        End If
                                    End If
                                End If
                            End If
                        Next k
                    End If
                Next fsw
            Next i
        Else
            'confirm to user if nothing has changed
            MsgBoxInfo("No pedals changed order", "", Nothing)
        End If
    End Sub

End Class
