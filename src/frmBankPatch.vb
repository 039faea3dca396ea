''' <summary>
''' Shows a grid with one row per bank and ten clickable patch cells in each row, so the user can
''' pick one patch or a set of patches. The form reads its settings from frmBankPatch_BankPatch and
''' writes the result back to it, using the shared Title, Unavailable, Selected, MultiSelect,
''' SetBank, LastSelection and Cancelled values. Load builds the labels and sets Cancelled to True,
''' so closing the form without a choice counts as a cancel. The label and button handlers change
''' Selected and repaint the cells, then call EnableOK, which enables OK only while at least one
''' cell is selected. In single-select mode, one click on an available cell records that cell and
''' closes the form.
''' </summary>
Public Class frmBankPatch

    Private clrUnavailFore As Color = Color.Gray
    Private clrAvailFore As Color = Color.Black
    Private clrUnselectedBack As Color = Color.Transparent
    Private clrSelectedBack As Color = Color.FromArgb(255, 255, 0)

    ''' <summary>
    ''' Patch names are indexed by cell index bank*10+patch and padded with three spaces; the hover
    ''' handlers show them in the status strip.
    ''' </summary>
    Private sPatchName(0 To 249) As String


    Private Sub frmBankPatch_Load(sender As Object, e As EventArgs) Handles Me.Load

        SetChildForm(Me)

        'colours affected by skin change
        butOK.BackColor = Me.BackColor
        butCancel.BackColor = Me.BackColor
        butAll.BackColor = Me.BackColor
        butNone.BackColor = Me.BackColor
        tssPatchName.BackColor = BackColorDark

        ' The cell index j is a Byte, and sPatchName has 250 slots, so it stays in range while
        ' DataBank(0) is 25 or less.
        Dim j As Byte

        For i As Integer = 0 To DataBank(0) - 1
            ' The bank-name label sits at x 12, and rows are 25 px apart starting at y 60; the
            ' value 255 marks it as a caption rather than a cell.
            AddLabel(12, i * 25 + 60, GetName(SettingsType.Banks, i), 255)
            For m As Integer = 0 To 9
                j = i * 10 + m
                ' For bank i=2 and patch m=3, j is 23, the caption is "C3" (Chr(67)) and x is 205.
                AddLabel(m * 35 + 100, i * 25 + 60, Chr(i + 65) & m.ToString, j)
                sPatchName(j) = GetName(SettingsType.Patches, j) & "   "
            Next
        Next

        ' The client area is sized to fit the rows plus the status strip plus 72 px; for example,
        ' 4 banks give 100 px of rows.
        Me.Height = Me.Height - Me.ClientSize.Height + DataBank(0) * 25 + StatusStrip.Height + 72

        Me.Text = frmBankPatch_BankPatch.Title

        tssPatchName.Text = ""
        tssPatchName.Width = Me.ClientSize.Width

        chkSetBank.Visible = frmBankPatch_BankPatch.ShowSetBank
        chkSetBank.Checked = frmBankPatch_BankPatch.SetBank

        butOK.Visible = frmBankPatch_BankPatch.MultiSelect
        butAll.Visible = frmBankPatch_BankPatch.MultiSelect
        butNone.Visible = frmBankPatch_BankPatch.MultiSelect
        ' Moves butAll onto butNone's row, aligned with the left edge of chkSetBank.
        butAll.Top = butNone.Top
        butAll.Left = chkSetBank.Left
        EnableOK()

        ' Stays True unless OK or a single-select click clears it before the form closes.
        frmBankPatch_BankPatch.Cancelled = True

    End Sub

    Private Sub AddLabel(x As Integer, y As Integer, txt As String, ind As Integer)

        Dim myLabel As New Label
        With myLabel
            ' A cell gets its index as a string Tag and three mouse handlers; the bank-name label
            ' gets neither.
            If ind <> 255 Then
                .Size = New Size(30, 20)
                .TextAlign = ContentAlignment.MiddleCenter
                .Tag = ind.ToString
                ' Unavailable cells are grey, plain and borderless; available cells are bold with
                ' a border, and they start yellow if they are already selected.
                If frmBankPatch_BankPatch.Unavailable(ind) Then
                    .ForeColor = clrUnavailFore
                    .BorderStyle = BorderStyle.None
                    .Font = New Font(myLabel.Font, FontStyle.Regular)
                    .BackColor = clrUnselectedBack
                Else
                    .ForeColor = clrAvailFore
                    .BorderStyle = BorderStyle.FixedSingle
                    .Font = New Font(myLabel.Font, FontStyle.Bold)
                    If frmBankPatch_BankPatch.Selected(ind) Then
                        .BackColor = clrSelectedBack
                    Else
                        .BackColor = clrUnselectedBack
                    End If
                End If
            Else
                .Size = New Size(80, 20)
                .ForeColor = clrAvailFore
                .BackColor = clrUnselectedBack
                .TextAlign = ContentAlignment.MiddleRight
                .BorderStyle = BorderStyle.None
                .Font = New Font(myLabel.Font, FontStyle.Regular)
            End If
            .Location = New Point(x, y)
            .Text = txt
            .Enabled = True
        End With
        If ind <> 255 Then
            AddHandler myLabel.MouseEnter, AddressOf MyLabel_MouseEnter
            AddHandler myLabel.MouseLeave, AddressOf MyLabel_MouseLeave
            AddHandler myLabel.Click, AddressOf MyLabel_MouseClick
        End If
        Me.Controls.Add(myLabel)

    End Sub

    Private Sub MyLabel_MouseEnter(sender As Object, e As EventArgs)

        Dim myLabel As Label = sender

        Dim ind As Byte = 0
        If ObjIsByte(myLabel.Tag, ind) Then
            ' The hover highlight is only a preview: it never changes Selected, and MouseLeave
            ' removes it unless the cell really is selected.
            If Not frmBankPatch_BankPatch.Unavailable(ind) And Not frmBankPatch_BankPatch.Selected(ind) Then
                myLabel.BackColor = clrSelectedBack
            End If
            tssPatchName.Text = sPatchName(ind)
        End If

    End Sub

    Private Sub MyLabel_MouseLeave(sender As Object, e As EventArgs)

        Dim myLabel As Label = sender

        Dim ind As Byte = 0
        If ObjIsByte(myLabel.Tag, ind) Then
            ' Only Selected decides whether the highlight stays, so an unavailable cell keeps its
            ' transparent back colour.
            If Not frmBankPatch_BankPatch.Selected(ind) Then
                myLabel.BackColor = clrUnselectedBack
            End If
            tssPatchName.Text = ""
        End If

    End Sub

    Private Sub MyLabel_MouseClick(sender As Object, e As EventArgs)

        Dim myLabel As Label = sender
        Dim ind As Byte = 0

        If Not ObjIsByte(myLabel.Tag, ind) Then
            Exit Sub
        End If

        Dim inBank As Boolean = Not frmBankPatch_BankPatch.Unavailable(ind)
        Dim selected As Boolean = frmBankPatch_BankPatch.Selected(ind)
        Dim ctrlDown As Boolean = My.Computer.Keyboard.CtrlKeyDown
        Dim shiftDown As Boolean = My.Computer.Keyboard.ShiftKeyDown

        Dim checkInd As Byte = 0

        ' In multi-select mode, Ctrl-click selects or clears the whole column (cells with the same
        ' patch number, Mod 10) and Shift-click the whole row (same bank, \ 10). Each matching
        ' available cell takes the opposite of the clicked cell's old state. For example, a
        ' Ctrl-click on 23 sets 3, 13, 23 and so on, a Shift-click sets 20 to 29, and holding both
        ' keys applies both.
        If frmBankPatch_BankPatch.MultiSelect And (ctrlDown Or shiftDown) And inBank Then
            ' Cells are found by checking the Tag of every control on the form, since they are not
            ' kept in a list.
            For Each obj As Control In Me.Controls 'search for labels (need to do this to update tags correctly)
                If TypeOf obj Is Label Then
                    If ObjIsByte(obj.Tag, checkInd) Then
                        If ctrlDown And (checkInd Mod 10 = ind Mod 10) Then
                            If Not frmBankPatch_BankPatch.Unavailable(checkInd) Then
                                frmBankPatch_BankPatch.Selected(checkInd) = Not selected
                                obj.BackColor = IIf(selected, clrUnselectedBack, clrSelectedBack)
                            End If
                        End If
                        If shiftDown And (checkInd \ 10 = ind \ 10) Then
                            If Not frmBankPatch_BankPatch.Unavailable(checkInd) Then
                                frmBankPatch_BankPatch.Selected(checkInd) = Not selected
                                obj.BackColor = IIf(selected, clrUnselectedBack, clrSelectedBack)
                            End If
                        End If
                    End If
                End If
            Next

        ElseIf frmBankPatch_BankPatch.Unavailable(ind) Then
            ' The caption of the clicked cell, for example "C3", is appended to the caller's
            ' message.
            MsgBoxInfo(frmBankPatch_BankPatch.UnavailMsg & myLabel.Text, "", Nothing)

        ElseIf Not frmBankPatch_BankPatch.MultiSelect Then
            ' In single-select mode the click also stores the Set Bank checkbox and the chosen
            ' index, then closes the form as not cancelled.
            frmBankPatch_BankPatch.Selected(ind) = True
            frmBankPatch_BankPatch.SetBank = chkSetBank.Checked
            frmBankPatch_BankPatch.LastSelection = ind
            frmBankPatch_BankPatch.Cancelled = False
            Me.Close()

        Else
            ' A plain multi-select click selects or clears only this cell.
            frmBankPatch_BankPatch.Selected(ind) = Not selected
            If frmBankPatch_BankPatch.Selected(ind) Then
                myLabel.BackColor = clrSelectedBack
            Else
                myLabel.BackColor = clrUnselectedBack
            End If
        End If

        EnableOK()

    End Sub

    Private Sub butOK_Click(sender As Object, e As EventArgs) Handles butOK.Click

        frmBankPatch_BankPatch.Cancelled = False
        Me.Close()

    End Sub

    Private Sub butCancel_Click(sender As Object, e As EventArgs) Handles butCancel.Click

        frmBankPatch_BankPatch.Cancelled = True
        Me.Close()

    End Sub

    ''' <summary>
    ''' Buttons look raised while hovered; OK and Cancel go back to Popup, and All and None go back
    ''' to Flat.
    ''' </summary>
    Private Sub butOK_MouseEnter(sender As Object, e As EventArgs) Handles butOK.MouseEnter, butCancel.MouseEnter, butNone.MouseEnter, butAll.MouseEnter
        Dim myButton As Button = sender
        myButton.FlatStyle = FlatStyle.Standard
    End Sub

    Private Sub butOK_MouseLeave(sender As Object, e As EventArgs) Handles butOK.MouseLeave, butCancel.MouseLeave
        Dim myButton As Button = sender
        myButton.FlatStyle = FlatStyle.Popup
    End Sub

    Private Sub butAllNone_MouseLeave(sender As Object, e As EventArgs) Handles butAll.MouseLeave, butNone.MouseLeave
        Dim myButton As Button = sender
        myButton.FlatStyle = FlatStyle.Flat
    End Sub

    Private Sub butAllNone_Click(sender As Object, e As EventArgs) Handles butAll.Click, butNone.Click

        Dim myButton As Button = sender
        Dim tag As String = ""

        If ObjIsString(myButton.Tag, tag) Then
            ' A Tag of "All" selects every available cell, and any other string clears them;
            ' unavailable cells are never touched.
            Dim bSelected As Boolean = tag = "All"
            Dim ind As Byte = 0
            For Each obj As Control In Me.Controls
                If TypeOf obj Is Label Then
                    If ObjIsByte(obj.Tag, ind) Then
                        If Not frmBankPatch_BankPatch.Unavailable(ind) Then
                            frmBankPatch_BankPatch.Selected(ind) = bSelected
                            obj.BackColor = IIf(bSelected, clrSelectedBack, clrUnselectedBack)
                        End If
                    End If
                End If
            Next

            EnableOK()
        End If

    End Sub

    Private Sub EnableOK()

        ' Scans cells 0 to banks*10-1 and stops at the first selected one; it focuses OK if it
        ' finds one and Cancel if not.
        butOK.Enabled = False
        butCancel.Focus()
        For i As Byte = 0 To (DataBank(0) * 10) - 1
            If frmBankPatch_BankPatch.Selected(i) Then
                butOK.Enabled = True
                butOK.Focus()
                Exit For
            End If
        Next

    End Sub

End Class
