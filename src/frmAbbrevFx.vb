''' <summary>
''' The result goes to frmAbbrevFx_SelectedAbbrevFx, with 255 for none, and the dialog closes after
''' a single choice.
''' </summary>
Public Class frmAbbrevFx
    ' list of possible abbreviation characters.  avoid use of these characters:
    '           " , (space)
    ' allowed, in numerical order: ! # $ % & ' ( ) * + - . / 0 123 4 56 789 : ; < = > ? @ ABC D E F ... WX Y Z [ \ ] ^ _ ` a b c ... w xy z { | } ~

    Private clrAvailFore As System.Drawing.Color = Color.Black
    Private clrUnselectedBack As System.Drawing.Color = Color.Transparent    ' set the background to the same color as this dialog
    Private clrSelectedBack As System.Drawing.Color = System.Drawing.Color.FromArgb(255, 255, 0)    ' yellow

    ' mylabel dims
    Private MyLabelWidth As Integer = 30
    Private MyLabelHeight As Integer = 24

    Private Sub FrmAbbrevFx_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' set spacing and label heights (to allow room for a box at top for the selected char)
        Const AvailFxLblTop As Integer = 24 * 2 + 16                        ' the row of header labels
        Const AvailFxLblSpacingVert As Integer = 35                         ' the vertical line spacing for the mylbl text
        Const AvailFxLblSpacingHoriz As Integer = 35                         ' the horizontal line spacing for the mylbl text

        ' set the cursor and get abbreviation or cancel

        SetChildForm(Me)

        butCancel.BackColor = Me.BackColor

        ' place the ABC's and (0-9) in the letter boxes (these chars are only allowed for setting fx Abbreviations)
        For i = 0 To 25
            ' Column i sits at x = (i + 1) * 35, e.g. 35 for 'A' and 910 for 'Z'. With labels 30
            ' wide this leaves a 5 pixel gap between columns.
            AddLabel(i * AvailFxLblSpacingHoriz + AvailFxLblSpacingHoriz, AvailFxLblTop, Asc("A") + i)
            AddLabel(i * AvailFxLblSpacingHoriz + AvailFxLblSpacingHoriz, AvailFxLblTop + AvailFxLblSpacingVert, Asc("a") + i)
        Next i
        For i = 0 To 4
            AddLabel(i * AvailFxLblSpacingHoriz + AvailFxLblSpacingHoriz, AvailFxLblTop + AvailFxLblSpacingVert * 2, Asc("0") + i)
        Next i
        For i = 0 To 4
            AddLabel(i * AvailFxLblSpacingHoriz + AvailFxLblSpacingHoriz, AvailFxLblTop + AvailFxLblSpacingVert * 3, Asc("5") + i)
        Next i

        ' shift up past blank column
        For i = 0 To 14
            ' Columns 5 to 9 stay empty, so this run starts at column 10 and covers the 15
            ' consecutive codes from '!' on, leaving the columns of " and , empty. Column 25 of this row takes the backslash below.
            If Asc("!") + i <> Asc("""") And Asc("!") + i <> Asc(",") Then AddLabel((i + 10) * AvailFxLblSpacingHoriz + AvailFxLblSpacingHoriz, AvailFxLblTop + AvailFxLblSpacingVert * 2, Asc("!") + i)
        Next i

        ' fill in backslash at the end of the row
        AddLabel(25 * AvailFxLblSpacingHoriz + AvailFxLblSpacingHoriz, AvailFxLblTop + AvailFxLblSpacingVert * 2, Asc("\"))

        ' shift up past blank column
        For i = 0 To 2
            AddLabel((i + 10) * AvailFxLblSpacingHoriz + AvailFxLblSpacingHoriz, AvailFxLblTop + AvailFxLblSpacingVert * 3, Asc(":") + i)
        Next i

        ' fill in > = ? @
        AddLabel(13 * AvailFxLblSpacingHoriz + AvailFxLblSpacingHoriz, AvailFxLblTop + AvailFxLblSpacingVert * 3, Asc(">"))
        ' On screen '>' sits in column 13 before '=' in column 14, so this part of the grid is not
        ' in code order.
        AddLabel(14 * AvailFxLblSpacingHoriz + AvailFxLblSpacingHoriz, AvailFxLblTop + AvailFxLblSpacingVert * 3, Asc("="))
        For i = 0 To 1
            AddLabel((i + 15) * AvailFxLblSpacingHoriz + AvailFxLblSpacingHoriz, AvailFxLblTop + AvailFxLblSpacingVert * 3, Asc("?") + i)
        Next i

        ' fill in [ ] ^ _ `
        AddLabel(17 * AvailFxLblSpacingHoriz + AvailFxLblSpacingHoriz, AvailFxLblTop + AvailFxLblSpacingVert * 3, Asc("["))
        For i = 0 To 3
            AddLabel((i + 18) * AvailFxLblSpacingHoriz + AvailFxLblSpacingHoriz, AvailFxLblTop + AvailFxLblSpacingVert * 3, Asc("]") + i)
        Next i

        ' fill in { } | ~
        AddLabel(22 * AvailFxLblSpacingHoriz + AvailFxLblSpacingHoriz, AvailFxLblTop + AvailFxLblSpacingVert * 3, Asc("{"))
        AddLabel(23 * AvailFxLblSpacingHoriz + AvailFxLblSpacingHoriz, AvailFxLblTop + AvailFxLblSpacingVert * 3, Asc("}"))
        AddLabel(24 * AvailFxLblSpacingHoriz + AvailFxLblSpacingHoriz, AvailFxLblTop + AvailFxLblSpacingVert * 3, Asc("|"))
        AddLabel(25 * AvailFxLblSpacingHoriz + AvailFxLblSpacingHoriz, AvailFxLblTop + AvailFxLblSpacingVert * 3, Asc("~"))

        ' shift the cancel button
        butCancel.Left = (26 * AvailFxLblSpacingHoriz) + MyLabelWidth - butCancel.Width

        ' size the form to fit the labels
        Me.Width = Me.Width - Me.ClientSize.Width + AvailFxLblSpacingHoriz * 28 - (AvailFxLblSpacingHoriz - MyLabelWidth)

        ' Client height is 64 + 35 * 4 + 8 = 212; the last row starts at 169 and ends at 193,
        ' leaving a bottom margin of 19.
        Me.Height = Me.Height - Me.ClientSize.Height + AvailFxLblTop + AvailFxLblSpacingVert * 4 + 8

        ' set the message in the info header
        labInfo.Text = "Select an effect abbreviation for " & frmAbbrevFx_AbbrevFxName

    End Sub

    Private Sub AddLabel(x As Integer, y As Integer, ind As Integer)

        ' create and place one mylabel

        Dim LL As New System.Windows.Forms.Label
        With LL
            .Size = New System.Drawing.Size(MyLabelWidth, MyLabelHeight)
            .TextAlign = ContentAlignment.MiddleCenter
            .Tag = ind.ToString()
            .ForeColor = clrAvailFore
            .BorderStyle = BorderStyle.FixedSingle
            .Font = New System.Drawing.Font(Me.Font, System.Drawing.FontStyle.Bold)
            .UseMnemonic = False                                                        ' allow an ampersand actual display -- otherwise default Mnemonic=true will show the letter following subsequent to a (lookup) invisible first ampersand char -- http://msdn.microsoft.com/en-us/library/system.windows.forms.control.usemnemonic(v=vs.71).aspx
            ' Marks the current selection when the dialog opens. 255 matches none of the codes 33
            ' to 126, so with no choice no label starts highlighted.
            If ind = frmAbbrevFx_SelectedAbbrevFx Then
                .BackColor = clrSelectedBack
            Else
                .BackColor = clrUnselectedBack
            End If
            .Location = New System.Drawing.Point(x, y)
            .Text = Chr(ind)
            .Enabled = True
        End With

        ' handlers
        AddHandler LL.MouseEnter, AddressOf MyLabel_MouseEnter
        AddHandler LL.MouseLeave, AddressOf MyLabel_MouseLeave
        AddHandler LL.Click, AddressOf MyLabel_MouseClick

        ' add to the form
        Me.Controls.Add(LL)

    End Sub

    Private Sub MyLabel_MouseEnter(sender As Object, e As System.EventArgs)
        Dim LL As System.Windows.Forms.Label = CType(sender, System.Windows.Forms.Label)
        ' Hover uses the same yellow as the selection mark.
        LL.BackColor = clrSelectedBack    ' background color change
    End Sub

    Private Sub MyLabel_MouseLeave(sender As Object, e As System.EventArgs)
        Dim LL As System.Windows.Forms.Label = CType(sender, System.Windows.Forms.Label)
        ' set background color
        If frmAbbrevFx_SelectedAbbrevFx <> Asc(LL.Text) Then LL.BackColor = clrUnselectedBack
    End Sub

    Private Sub MyLabel_MouseClick(sender As Object, e As System.EventArgs)

        ' get the char and convert to equivalent byte
        Dim LL As System.Windows.Forms.Label = CType(sender, System.Windows.Forms.Label)
        ' Choosing the character that is already selected clears it to 255, the value for no
        ' abbreviation, the same as on the keyboard path.
        If frmAbbrevFx_SelectedAbbrevFx = Asc(LL.Text) Then
            ' de-select
            frmAbbrevFx_SelectedAbbrevFx = 255
        Else
            ' select
            frmAbbrevFx_SelectedAbbrevFx = CByte(Asc(LL.Text))
        End If

        Me.Close()          ' close this dialog

    End Sub

    Private Sub ButCancel_Click(sender As Object, e As EventArgs) Handles butCancel.Click

        ' Escape also ends up here, since butCancel is the form's CancelButton.
        frmAbbrevFx_SelectedAbbrevFx = 255
        Me.Close()                                                      ' close this dialog

    End Sub

    Private Sub button_MouseEnter(sender As Object, e As EventArgs) Handles butCancel.MouseEnter

        ' change the button to draw 3d by changing the flat style from popup to standard, restore to popup on mouseleave
        CType(sender, Button).FlatStyle = FlatStyle.Standard

    End Sub

    Private Sub button_MouseLeave(sender As Object, e As EventArgs) Handles butCancel.MouseLeave

        ' change the button to draw flat instead of 3d by changing the flat style from standard to popup, restore on mouseEnter
        CType(sender, Button).FlatStyle = FlatStyle.Popup

    End Sub

    Private Sub frmAbbrevFx_KeyPress(sender As Object, e As KeyPressEventArgs) Handles MyBase.KeyPress

        Dim ChVal As Integer = Asc(e.KeyChar)
        ' Codes 33 to 126 are the printable ASCII range without space; " and , are excluded. Any other key leaves the
        ' choice unchanged and the dialog open.
        If ChVal >= 33 And ChVal <= 126 And ChVal <> Asc("""") And ChVal <> Asc(",") Then
            ' within char range
            If frmAbbrevFx_SelectedAbbrevFx = ChVal Then
                ' de-select
                frmAbbrevFx_SelectedAbbrevFx = 255
            Else
                ' select
                frmAbbrevFx_SelectedAbbrevFx = CByte(ChVal)
            End If
            Me.Close()          ' close this dialog
        End If

    End Sub

    Private Sub frmAbbrevFx_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown

        ' do not process a space-bar click, as this will activate the mylabel while it has an active entry
        If e.KeyCode = Keys.Space Then
            ' Labels cannot take focus, so the focused control is normally butCancel, and with
            ' KeyPreview on the form sees the key first. Suppressing space keeps it from pressing
            ' Cancel and clearing the choice.
            e.SuppressKeyPress = True
            Exit Sub
        End If

    End Sub

End Class
