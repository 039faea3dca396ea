Public Class frmAbbrev

    ''' <summary>
    ''' Slots 0-7 are the top row and 8-15 the bottom row; only these 16 are used. 255 marks an
    ''' empty slot. A value with bit 128 set is a group, with the group number in the low 7 bits.
    ''' Any other value is an effect index. Each row is kept packed to the right, so a row is full
    ''' exactly when its leftmost slot (0 or 8) is used.
    ''' </summary>
    Private AbbrevMap(25) As Byte                   'LCD (holder) of abbrevs
    Private Const sTopName As String = "Bank-Name-Sample"
    Private Const sBotName As String = "PatchName-Sample"
    ''' <summary>
    ''' Set by whichever MouseDown started the drag. The drop handler reads this instead of
    ''' inspecting the dragged data.
    ''' </summary>
    Private SrcType As AbbrevSrcType = AbbrevSrcType.None

    Private Enum AbbrevSrcType As Integer
        None = 0
        IsEffect = 1
        IsGroup = 2
        IsAbbrev = 3
    End Enum

    Private Sub Form_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        SetChildForm(Me)
        butOK.BackColor = Me.BackColor
        butCancel.BackColor = Me.BackColor
        Dim lab As Label, i As Integer

        'COPY TOP & BOTTOM NAME BANKS TO DISPLAY
        For i = 0 To 7
            ' Each 16-character row is split in two. The left eight characters go to the fixed
            ' labels (numbers 16-31) and the right eight go to the abbreviation slots (0-15). For
            ' example, character 9 of sTopName lands in slot 0.
            lab = GetLabelName(i + 16)
            lab.Text = Mid$(sTopName, i + 1, 1)
            lab = GetLabelName(i)
            lab.Text = Mid$(sTopName, i + 9, 1)
            lab = GetLabelName(i + 24)
            lab.Text = Mid$(sBotName, i + 1, 1)
            lab = GetLabelName(i + 8)
            lab.Text = Mid$(sBotName, i + 9, 1)
        Next

        'CREATE A MAP OF EFFECT ABBREVIATIONS
        For i = 0 To 15
            ' Edits work on a copy of global bytes 91-106. Nothing is stored until OK, so Cancel
            ' discards every change.
            AbbrevMap(i) = DataGlobal(91 + i)
        Next

        'FILL EFFECT NAMES FOR ABBREV ASSIGNMENT
        For i = 0 To DataEffect(0) - 1
            ' Effect records are 32 bytes each and DataEffect(0) holds the count. Records whose
            ' byte 17 is 2 are not offered.
            If DataEffect(17 + i * 32) <> 2 Then
                lstEffects.Items.Add(GetName(SettingsType.Effects, i))
            End If
        Next

        'IF NO EFFECTS TYPES EXIST, SAY SO
        If lstEffects.Items.Count = 0 Then
            labEffectInfo.Visible = True
            lstEffects.Visible = False
        Else
            labEffectInfo.Visible = False
            lstEffects.Visible = True
            lstEffects.SelectedIndex = 0  'AUTOSELECT EFFECT NAME SO THAT GROUP NAMES ALWAYS APPEAR ON THE LCD
        End If

        'CHECK WHICH EFFECT GROUPS ARE IN USE, ADD TO LIST
        Dim GroupOn(25) As Boolean
        For i = 0 To 25                                                     'SCRATCH ARRAY - ASSUME NO GROUPS ON
            GroupOn(i) = False
        Next
        For i = 0 To DataEffect(0) - 1                                      'LOOP THROUGH ALL EFFECT (MACROS)
            ' The group number at byte 22 must be 0-25 or this indexing throws. Group 0 is never
            ' listed because the next loop starts at 1.
            GroupOn(DataEffect(22 + i * 32)) = True                         'MARK THIS GROUP AS BEING IN USE
        Next
        For i = 1 To 25
            If GroupOn(i) Then
                ' Group 1 is shown as "Group A". The drop and info handlers read this trailing
                ' letter back.
                lstGroups.Items.Add("Group " & Chr(i + 64))
            End If
        Next

        'IF NO GROUPS EXIST, SAY SO
        If lstGroups.Items.Count = 0 Then
            labGroupInfo.Visible = True
            lstGroups.Visible = False
        Else
            labGroupInfo.Visible = False
            lstGroups.Visible = True
            lstGroups.SelectedIndex = 0  'AUTOSELECT GROUP NAME SO THAT GROUP NAMES ALWAYS APPEAR ON THE LCD
        End If

        'SHOW DROP ZONES WITH IDS
        ShowDropZones()

        'SHOW GROUP INFO ICON
        ShowGroupInfoIcon()

    End Sub

    Private Sub lstEffects_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstEffects.MouseDown
        'START DRAG-N-DROP OPERATION
        SrcType = AbbrevSrcType.IsEffect
        ' Only slot drags may end in the bin, since a list item dropped there has no slot to
        ' remove.
        labBin.AllowDrop = False  'DISABLE DELETION WHEN EFFECT INITIATED
        Dim Index As Integer = GetNameIndex(SettingsType.Effects, lstEffects.SelectedItem.ToString)
        If Index >= 0 Then
            Dim s As String = Chr(DataEffect(24 + Index * 32))
            ' The dragged text is not read on drop; LCD_DragDrop looks the effect up again from
            ' the list selection.
            lstEffects.DoDragDrop(s, DragDropEffects.Copy)
        End If
    End Sub

    Private Sub lstGroups_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstGroups.MouseDown
        'START DRAG-N-DROP OPERATION
        SrcType = AbbrevSrcType.IsGroup
        labBin.AllowDrop = False  'DISABLE DELETION WHEN EFFECT INITIATED
        Dim s As String = Microsoft.VisualBasic.Right(lstGroups.Text, 1)
        lstGroups.DoDragDrop(s, DragDropEffects.Copy)
        ' DoDragDrop blocks until the drop ends, so the icon is refreshed after the drag has
        ' finished.
        ShowGroupInfoIcon()
    End Sub

    Private Sub LCD_DragOver(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles lab8.DragOver, lab9.DragOver, labA.DragOver, labB.DragOver, labC.DragOver, labD.DragOver, labE.DragOver, labF.DragOver, lab0.DragOver, lab1.DragOver, lab2.DragOver, lab3.DragOver, lab4.DragOver, lab5.DragOver, lab6.DragOver, lab7.DragOver
        If CType(sender, Label).AllowDrop Then e.Effect = (DragDropEffects.Copy Or DragDropEffects.Move)
    End Sub

    Private Sub LCD_DragDrop(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles lab8.DragDrop, lab9.DragDrop, labA.DragDrop, labB.DragDrop, labC.DragDrop, labD.DragDrop, labE.DragDrop, labF.DragDrop, lab0.DragDrop, lab1.DragDrop, lab2.DragDrop, lab3.DragDrop, lab4.DragDrop, lab5.DragDrop, lab6.DragDrop, lab7.DragDrop

        'PERFORM DATA HANDSHAKE
        Dim sTarget As Label = sender
        Dim DestIndex As Byte = 0
        ' Only the abbreviation slots carry a numeric Tag (0-15); any other sender is ignored.
        If Not ObjIsByte(sTarget.Tag, DestIndex) Then Exit Sub
        Dim NewAbbrev As Byte = 255                                     'INIT TO NO TARGET ABBREV SPECIFIED
        Dim SwapAbbrev As Byte = 255                                    'INIT TO NO ABBREV SWAP SPECIFIED
        Dim SrcIndex As Byte                                            'IF DROP IS AN ABBREV, USE THIS
        ' Read at drop time, so pressing Ctrl after the drag has started still counts.
        Dim CtrlKeyIsDown As Boolean = My.Computer.Keyboard.CtrlKeyDown
        Dim InsertAbbrev As Boolean = False

        'IF SOURCE IS AN EFFECT OR A GROUP, FIND ITS ABBREVIATION
        Select Case SrcType
            Case AbbrevSrcType.IsEffect
                Dim SrcFxIndex As Integer = GetNameIndex(SettingsType.Effects, lstEffects.SelectedItem.ToString)
                If SrcFxIndex < 0 Then Exit Sub
                ' Stored as the raw effect index. It reads back as an effect only while it is
                ' below 128.
                NewAbbrev = SrcFxIndex

            Case AbbrevSrcType.IsGroup
                ' This sets bit 128: "Group A" gives Asc("A") + 64 = 129, which is 128 Or 1.
                NewAbbrev = Asc(Microsoft.VisualBasic.Right(lstGroups.SelectedItem.ToString, 1)) + 64

            Case AbbrevSrcType.IsAbbrev
                ' The data is the source slot's Tag string, e.g. "5", converted to a slot number.
                SrcIndex = e.Data.GetData(DataFormats.Text)     'INDEX OF SOURCE ABBREV
                NewAbbrev = AbbrevMap(SrcIndex)                 'GET ABBREV OF SOURCE
                SwapAbbrev = AbbrevMap(DestIndex)               'GET ABBREV OF DEST, IN CASE IT IS BEING OVERWRITTEN OR SWAPPED
                InsertAbbrev = ((SrcIndex \ 8) <> (DestIndex \ 8)) 'CAN ONLY BE TRUE IF INDICES ARE ACROSS TOP-BOTTOM ROWS
        End Select

        'DISALLOW DUPLICATE EFFECT IDS WHEN DRAGGING EFFECTS OR GROUPS
        If SrcType = AbbrevSrcType.IsEffect Or SrcType = AbbrevSrcType.IsGroup Then
            For i As Integer = 0 To 15
                ' Keeps each effect and group on the display at most once. Moving an existing
                ' abbreviation skips this check.
                If AbbrevMap(i) = NewAbbrev Then
                    MsgBoxWarning("There is already an abbreviation showing this " & IIf(SrcType = AbbrevSrcType.IsGroup, "group.", "effect.").ToString, "", Nothing)
                    Exit Sub
                End If
            Next

            'VERIFY THAT INCOMING ABBREVIATION FITS INTO THIS ROW ON THE DISPLAY
            'WITH THE CONTROL KEY DOWN THE EFFECT REPLACES THE TARGET, SO NO ROOM CHECK IS NEEDED
            If Not CtrlKeyIsDown Then
                ' Filling an empty slot or inserting both add one entry to the row, so a full row
                ' is refused. RowFull shows the warning itself.
                If RowFull(DestIndex) Then Exit Sub
            End If

        ElseIf SrcType = AbbrevSrcType.IsAbbrev And Not CtrlKeyIsDown And InsertAbbrev Then
            'CHECK TO SEE IF INSERTING THIS ABBREV INTO TOP-BOT ROW WILL OVERFLOW LOCATION
            If RowFull(DestIndex) Then Exit Sub
        End If

        'UPDATE ABBREV MAP & VALIDATE MAXIMUM NUMBER OF PER-ROW ABBREVS
        If SrcType = AbbrevSrcType.IsAbbrev Then

            'STANDARD ABBREV MOVE - NO CHANGES IF DROP IS ON SELF
            If (SrcIndex <> DestIndex) Then

                'MOVING A TO B WITH CONTROL KEY SWAPS THEM
                If CtrlKeyIsDown Then
                    'CHECK EXISTING ABBREV W/IN DROP TARGET.  IF NONE, JUST APPEND, OTHERWISE SWAP
                    If (NewAbbrev <> 255) And (SwapAbbrev <> 255) Then      'IF TARGET & DROP-TARGET NOT BLANK, THEN SWAP
                        ' A swap leaves both rows' counts unchanged, so no room check or
                        ' compaction is needed.
                        AbbrevMap(SrcIndex) = SwapAbbrev
                        AbbrevMap(DestIndex) = NewAbbrev

                    ElseIf (NewAbbrev <> 255) And SwapAbbrev = 255 Then  'DROP TARGET IS BLANK, JUST MOVE IT TO THIS LOC
                        AbbrevMap(DestIndex) = NewAbbrev
                        ' Dest is written before the source is removed; the removal then closes
                        ' the gap in the source row.
                        RemoveAbbrev(SrcIndex)
                    End If


                ElseIf Not CtrlKeyIsDown Then
                    'MOVING ABBREV W/O CONTROL KEY HELD DOWN
                    'DROP TARGET IS BLANK, JUST MOVE IT TO THIS LOC
                    If (NewAbbrev <> 255) And SwapAbbrev = 255 Then
                        AbbrevMap(DestIndex) = NewAbbrev
                        RemoveAbbrev(SrcIndex)

                        'USER IS DRAGGING ACROSS TOP AND BOTTOM ROW
                        'COMPRESS THE ABBREVS TO THE LEFT, INSERT SRC AT DEST
                    ElseIf InsertAbbrev Then
                        'IF INSERTION INTO TOP-BOT ROW, SHIFT IS LEFT OR RIGHT E.G. FROM INDEX TO 0 OR INDEX TO EOL
                        If DestIndex <= 7 Then
                            ' Shifting slots 0..DestIndex-1 one place left overwrites slot 0,
                            ' which RowFull has already found empty. Example: [-,-,-,-,-,A,B,C]
                            ' with X dropped on B (slot 6) becomes [-,-,-,-,A,B,X,C].
                            For i As Integer = 0 To DestIndex - 1
                                AbbrevMap(i) = AbbrevMap(i + 1)
                            Next
                        Else
                            For i As Integer = 8 To DestIndex - 1
                                AbbrevMap(i) = AbbrevMap(i + 1)
                            Next
                        End If
                        'PLACE AT DEST, REMOVE FROM SOURCE
                        AbbrevMap(DestIndex) = NewAbbrev
                        ' Removal comes after placement because the source is in the other row,
                        ' and its compaction cannot move the new entry.
                        RemoveAbbrev(SrcIndex)

                        'ELSE, INSERTING WITHIN THE TOP OR BOTTOM ROW UNDER 8 COLS
                    Else
                        ' Within one row the source is removed first. This frees the leftmost slot
                        ' so the shift below loses nothing. Example: [-,-,-,-,-,A,B,C] with C
                        ' dropped on A gives [-,-,-,-,-,C,A,B].
                        RemoveAbbrev(SrcIndex)
                        'IF INSERTION INTO TOP-BOT ROW, SHIFT IS LEFT OR RIGHT E.G. FROM INDEX TO 0 OR INDEX TO EOL
                        If DestIndex <= 7 Then
                            For i As Integer = 0 To DestIndex - 1
                                AbbrevMap(i) = AbbrevMap(i + 1)
                            Next
                        Else
                            For i As Integer = 8 To DestIndex - 1
                                AbbrevMap(i) = AbbrevMap(i + 1)
                            Next
                        End If
                        AbbrevMap(DestIndex) = NewAbbrev
                    End If
                End If
            End If

        ElseIf CtrlKeyIsDown Or AbbrevMap(DestIndex) = 255 Then
            'EFFECT OR GROUP REPLACES EXISTING ABBREV
            AbbrevMap(DestIndex) = NewAbbrev

        Else
            'INSERT ABBREV AS NEW ABBREV BASED ON TOP OR BOTTOM ROW
            If DestIndex <= 7 Then
                ' Relies on the RowFull check above having found slot 0 empty, so the shift drops
                ' nothing.
                For i As Integer = 0 To DestIndex - 1
                    AbbrevMap(i) = AbbrevMap(i + 1)
                Next
                AbbrevMap(DestIndex) = NewAbbrev
            Else
                ' Same rule for the bottom row, with slot 8 as the leftmost slot.
                For i As Integer = 8 To DestIndex - 1
                    AbbrevMap(i) = AbbrevMap(i + 1)
                Next
                AbbrevMap(DestIndex) = NewAbbrev
            End If
        End If

        ShowDropZones()

    End Sub

    ''' <summary>
    ''' SrcIndex must be 0-15. The entries left of SrcIndex move one slot right and the row's
    ''' leftmost slot becomes empty. Example: [-,-,-,-,-,A,B,C] with slot 6 removed gives
    ''' [-,-,-,-,-,-,A,C].
    ''' </summary>
    Private Sub RemoveAbbrev(ByVal SrcIndex As Byte)

        'REMOVE CURRENT ABBREV AND COMPRESS DATA
        If SrcIndex <= 7 Then
            For i As Integer = SrcIndex To 1 Step -1
                AbbrevMap(i) = AbbrevMap(i - 1)
            Next
            AbbrevMap(0) = 255
        Else
            For i As Integer = SrcIndex To 9 Step -1
                AbbrevMap(i) = AbbrevMap(i - 1)
            Next
            AbbrevMap(8) = 255
        End If

    End Sub

    Private Function RowFull(ByVal DestIndex As Byte) As Boolean
        ' Because rows are packed to the right, a used leftmost slot means the row already holds 8
        ' entries.
        If ((DestIndex <= 7 And AbbrevMap(0) <> 255) Or (DestIndex >= 8 And AbbrevMap(8) <> 255)) Then
            MsgBoxWarning("No more room for abbreviations in this row." & vbLf & "Each row has a maximum of 8 abbreviations.", "", Nothing)
            Return True
        End If
        Return False
    End Function

    Private Sub LCD_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lab8.MouseDown, lab9.MouseDown, labA.MouseDown, labB.MouseDown, labC.MouseDown, labD.MouseDown, labE.MouseDown, labF.MouseDown, lab0.MouseDown, lab1.MouseDown, lab2.MouseDown, lab3.MouseDown, lab4.MouseDown, lab5.MouseDown, lab6.MouseDown, lab7.MouseDown
        Dim lab As Label = sender
        Dim Index As Byte = 0
        If Not ObjIsByte(lab.Tag, Index) Then Exit Sub 'SHOULD NEVER TRAP
        ' The drag carries the slot's Tag, so the target knows which slot it came from.
        If AbbrevMap(Index) <> 255 Then 'NO EFFECT DO NOT DRAG, NO EFFECT DO COPY
            SrcType = AbbrevSrcType.IsAbbrev
            ' Enabled only here, so the bin accepts slot drags and nothing from the lists.
            labBin.AllowDrop = True
            lab.DoDragDrop(lab.Tag, DragDropEffects.Move) 'SIGNAL DRAG DROP BEGIN
        End If
    End Sub

    Private Sub labBin_DragOver(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles labBin.DragOver
        ' Reached only while labBin.AllowDrop is on, which is during a slot drag.
        e.Effect = DragDropEffects.Move 'MOVE TO BIN
    End Sub

    Private Sub labBin_DragDrop(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles labBin.DragDrop
        'REMOVE THE ABBREV UPON DRAG-N-DROP TO THE BIN
        RemoveAbbrev(e.Data.GetData(DataFormats.Text))
        ShowDropZones()
    End Sub

    Private Sub ShowDropZones()

        'SHOW DROP ZONES, 'Bank-Name-Sample' & 'PatchName-Sample'
        If AbbrevMap(0) <> 255 Then
            ' When the row is full, the fixed character just left of the slots shows a space;
            ' otherwise it shows its sample character.
            lab_7.Text = " "
        Else
            lab_7.Text = Mid$(sTopName, 8, 1)
        End If
        If AbbrevMap(8) <> 255 Then
            lab_F.Text = " "
        Else
            lab_F.Text = Mid$(sBotName, 8, 1)
        End If

        Dim lab As Label
        For h As Integer = 0 To 8 Step 8
            For i As Integer = 0 To 7
                'IF NEXT ONE IS EMPTY THEN PLACE ONLY LEAD-IN ID, OTHERWISE ERASE DROP ZONE
                lab = GetLabelName(i + h)
                ' Slots 0-6 become drop zones only when directly left of the row's first entry;
                ' slot 7 is a drop zone whenever it is empty. This matches the packing rule, since
                ' entries can only join at the left edge or fill an empty row from the right.
                If i < 7 Then
                    If AbbrevMap(i + h) = 255 Then 'EMPTY DROP ZONE
                        lab.ForeColor = Color.White
                        If AbbrevMap(i + h + 1) <> 255 Then  'NEXT IS NOT EMPTY
                            lab.AllowDrop = True
                            lab.BackColor = Color.DeepPink
                            lab.Text = " "
                        Else
                            lab.AllowDrop = False
                            lab.BackColor = Color.RoyalBlue
                            If h = 0 Then
                                lab.Text = Mid$(sTopName, i + 9, 1)
                            Else
                                lab.Text = Mid$(sBotName, i + 9, 1)
                            End If
                        End If
                    End If
                ElseIf AbbrevMap(i + h) = 255 Then       'END OF LINE ZONE BLANK
                    lab.AllowDrop = True
                    lab.BackColor = Color.DeepPink
                    lab.ForeColor = Color.White
                    If h = 0 Then
                        lab.Text = Mid$(sTopName, i + 9, 1)
                    Else
                        lab.Text = Mid$(sBotName, i + 9, 1)
                    End If
                End If

                'SHOW EFFECTS, ABBREVS & GROUPS
                If AbbrevMap(i + h) <> 255 Then 'NO EFFECT DO NOT DRAG, NO EFFECT DO COPY
                    lab.AllowDrop = True
                    lab.BackColor = Color.DeepPink
                    ' Effects show the abbreviation byte at offset 24 of their record, in white.
                    ' Groups show their letter in black; for example, 129 gives "A".
                    If (AbbrevMap(i + h) And 128) = 0 Then
                        lab.Text = Microsoft.VisualBasic.Chr(DataEffect(24 + AbbrevMap(i + h) * 32))
                        lab.ForeColor = Color.White
                    Else
                        lab.Text = Microsoft.VisualBasic.Chr((AbbrevMap(i + h) And 127) + 64)
                        lab.ForeColor = Color.Black
                    End If
                End If

            Next
        Next
    End Sub

    ''' <summary>
    ''' Numbers 0-15 are the abbreviation slots and 16-31 the fixed left halves of both rows. Any
    ''' other number returns labInfo.
    ''' </summary>
    Private Function GetLabelName(ByVal n As Integer) As Label
        'GET LABEL NAMES FOR SORTING THROUGH ABBREV MAP
        Select Case n
            Case 0 : Return lab0
            Case 1 : Return lab1
            Case 2 : Return lab2
            Case 3 : Return lab3
            Case 4 : Return lab4
            Case 5 : Return lab5
            Case 6 : Return lab6
            Case 7 : Return lab7
            Case 8 : Return lab8
            Case 9 : Return lab9
            Case 10 : Return labA
            Case 11 : Return labB
            Case 12 : Return labC
            Case 13 : Return labD
            Case 14 : Return labE
            Case 15 : Return labF
            Case 16 : Return lab_0
            Case 17 : Return lab_1
            Case 18 : Return lab_2
            Case 19 : Return lab_3
            Case 20 : Return lab_4
            Case 21 : Return lab_5
            Case 22 : Return lab_6
            Case 23 : Return lab_7
            Case 24 : Return lab_8
            Case 25 : Return lab_9
            Case 26 : Return lab_A
            Case 27 : Return lab_B
            Case 28 : Return lab_C
            Case 29 : Return lab_D
            Case 30 : Return lab_E
            Case 31 : Return lab_F
            Case Else : Return labInfo
        End Select
    End Function

    Private Sub butCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butCancel.Click
        Me.Close()
    End Sub

    Private Sub butOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butOK.Click
        For i As Integer = 0 To 15
            ' Writes back to the same global bytes 91-106 read at load. Entries 16-25 of AbbrevMap
            ' are never stored.
            SetData(SettingsType.Globals, 91 + i, AbbrevMap(i))
        Next
        Me.Close()
    End Sub

    Private Sub LabBin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles labBin.Click

        'CASE: USER CLICKS ON BIN TO REMOVE ALL ABBREVS

        'CHECK IF EVEN ONE ABBREV EXIST
        Dim AbbrevExists As Boolean = False
        For i As Integer = 0 To 15
            If AbbrevMap(i) <> 255 Then      'AN ABBREV EXISTS, AT LEAST ONE
                AbbrevExists = True
                Exit For
            End If
        Next

        If Not AbbrevExists Then Exit Sub   'NO POINT IN CLEARING WHEN NOTHING IS THERE

        'WORTH CLEARING, BUT CONFIRM
        If MsgBoxYesNo("Clear all abbreviations?", "", Nothing) <> System.Windows.Forms.DialogResult.Yes Then Exit Sub

        For i As Integer = 0 To 15
            AbbrevMap(i) = 255
        Next
        ShowDropZones()

    End Sub

    Private Sub butOK_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles butOK.MouseEnter, butCancel.MouseEnter
        CType(sender, Button).FlatStyle = FlatStyle.Standard
    End Sub

    Private Sub butOK_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles butOK.MouseLeave, butCancel.MouseLeave
        CType(sender, Button).FlatStyle = FlatStyle.Popup
    End Sub

    Private Sub LabShowGroupFx_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles labShowGroupFx.Click
        If (lstGroups.Visible) And (lstGroups.SelectedIndex >= 0) Then
            ' Unlike the map encoding, this is the plain group number without bit 128: "Group C"
            ' gives 3.
            Dim GroupID As Byte = Asc(Microsoft.VisualBasic.Right(lstGroups.Text, 1)) - 64
            ShowFxGroupInfo(GroupID, False)
        End If
    End Sub

    Private Sub ShowGroupInfoIcon()
        labShowGroupFx.Visible = (lstGroups.Visible) And (lstGroups.SelectedIndex >= 0)
    End Sub

    Private Sub LstGroups_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstGroups.SelectedIndexChanged
        ShowGroupInfoIcon()
    End Sub

    Private Sub labAbbrevHelp_Click(sender As Object, e As EventArgs) Handles labAbbrevHelp.Click
        ShowGuide(GuideTopic.DisplayAbbreviations)
    End Sub

    'SHOW DESCRIPTION OF EFFECT BOX GOING TO
    Private Sub labTop_MouseEnter(sender As Object, e As EventArgs) _
      Handles lab0.MouseEnter, lab1.MouseEnter, lab2.MouseEnter, lab3.MouseEnter, lab4.MouseEnter, lab5.MouseEnter, lab6.MouseEnter, lab7.MouseEnter
        Dim b As Label = CType(sender, Label)
        Dim i As Byte = 0 'THE KEY ITEM BEING HOVERED

        ' If the hovered slot is empty, the description stays hidden, because MouseLeave already
        ' hid it.
        If ObjIsByte(b.Tag, i) Then
            If AbbrevMap(i) <> 255 Then
                If (AbbrevMap(i) And 128) = 0 Then
                    labDescTop.Text = GetName(SettingsType.Effects, AbbrevMap(i))
                Else
                    labDescTop.Text = "Group " & Microsoft.VisualBasic.Chr((AbbrevMap(i) And 127) + 64)
                End If
                labDescTop.Visible = True
            End If
        End If
    End Sub

    Private Sub labTop_MouseLeave(sender As Object, e As EventArgs) _
        Handles lab0.MouseLeave, lab1.MouseLeave, lab2.MouseLeave, lab3.MouseLeave, lab4.MouseLeave, lab5.MouseLeave, lab6.MouseLeave, lab7.MouseLeave

        labDescTop.Visible = False
    End Sub

    Private Sub labBottom_MouseEnter(sender As Object, e As EventArgs) Handles lab8.MouseEnter, lab9.MouseEnter, labA.MouseEnter, labB.MouseEnter, labC.MouseEnter, labD.MouseEnter, labE.MouseEnter, labF.MouseEnter
        Dim b As Label = CType(sender, Label)
        Dim i As Byte = 0 'THE KEY ITEM BEING HOVERED

        If ObjIsByte(b.Tag, i) Then
            If AbbrevMap(i) <> 255 Then
                If (AbbrevMap(i) And 128) = 0 Then
                    labDescBottom.Text = GetName(SettingsType.Effects, AbbrevMap(i))
                Else
                    labDescBottom.Text = "Group " & Microsoft.VisualBasic.Chr((AbbrevMap(i) And 127) + 64)
                End If
                labDescBottom.Visible = True
            End If
        End If
    End Sub

    Private Sub labBottom_MouseLeave(sender As Object, e As EventArgs) Handles lab8.MouseLeave, lab9.MouseLeave, labA.MouseLeave, labB.MouseLeave, labC.MouseLeave, labD.MouseLeave, labE.MouseLeave, labF.MouseLeave
        labDescBottom.Visible = False
    End Sub


End Class
