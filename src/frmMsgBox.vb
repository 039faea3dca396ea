' Shows a custom message, input or button-choice dialog whose settings and results are held in
' shared CustomMsgBox fields. The Load handler renders the message as HTML in a web browser
' control. It binary-searches the narrowest width that keeps the text's height, sizes the form to
' fit the screen limits, and lays out the buttons, input box, checkbox and countdown bar. Each
' closing path writes DialogResult and sets bSelectedAction before calling Close, so FormClosing
' knows whether to report None. If the screen is too small, Load hands the request to the standard
' InputBox or MessageBox instead.
Imports System.Media
Imports System.ComponentModel

Public Class frmMsgBox

    ''' <summary>
    ''' Limits come as percentages of the screen's working area and are stored as fractions, so 80
    ''' becomes 0.8.
    ''' </summary>
    Private MAX_FORM_WIDTH As Double = CustomMsgBox.MaxWidthPct / 100
    Private MAX_FORM_HEIGHT As Double = CustomMsgBox.MaxHeightPct / 100
    ''' <summary>
    ''' Set by every path that chooses a result; when it is still False, FormClosing overwrites the
    ''' result with DialogResult.None.
    ''' </summary>
    Private bSelectedAction As Boolean = False

    Private Sub frmMsgBox_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Icon = Drawing.Icon.ExtractAssociatedIcon(Application.ExecutablePath)
        Try
            ' If the font cannot be created, the form keeps its designer font, and htmHeightMin
            ' below is then based on that font's height.
            Font = New Drawing.Font(CustomMsgBox.FontName, CustomMsgBox.FontSize, FontStyle.Regular)
            mnuMsgCopy.Font = New Drawing.Font(CustomMsgBox.FontName, CustomMsgBox.FontSize, FontStyle.Regular)
            mnuEdit.Font = New Drawing.Font(CustomMsgBox.FontName, CustomMsgBox.FontSize, FontStyle.Regular)

        Catch ex As Exception
            'Can't be sure the requested font exists!
        End Try

        ' The message is written back so that TextToHtml, which reads the first character, and the
        ' fallback boxes always get non-empty text.
        If IsNothing(CustomMsgBox.Message) Then
            CustomMsgBox.Message = "(no message)"
        ElseIf CustomMsgBox.Message.Trim = "" Then
            CustomMsgBox.Message = "(no message)"
        End If

        If IsNothing(CustomMsgBox.Title) Then
            CustomMsgBox.Title = My.Application.Info.ProductName
        ElseIf CustomMsgBox.Title.Trim = "" Then
            CustomMsgBox.Title = My.Application.Info.ProductName
        End If

        ' The form's border and title bar (widthDelta, heightDelta) and the margins right of and
        ' below butMsg3 are measured from the designer layout, so later sizes can be built from
        ' the message area outward.
        Dim scrSize As Drawing.Size = My.Computer.Screen.WorkingArea.Size
        Dim cliSize As Drawing.Size = ClientSize
        Dim widthDelta As Integer = Me.Width - cliSize.Width
        Dim heightDelta As Integer = Me.Height - cliSize.Height
        Dim captionLeftInset As Integer = cliSize.Width - butMsg3.Left - butMsg3.Width
        Dim captionTopInset As Integer = cliSize.Height - butMsg3.Top - butMsg3.Height

        Dim htmWidthMin As Integer = htmMsg.Width
        ' An input prompt needs at least two text lines and other messages three, because the text
        ' box takes room below it.
        Dim htmHeightMin As Integer = CInt(IIf(CustomMsgBox.Type = CustomMsgBoxType.Input, 2, 3)) * Font.Height

        ' The room left for the message is the screen fraction minus the border and minus the
        ' client space not used by the browser. For example, 1920 × 0.5 = 960, less 16 for the
        ' border and 100 for margins, gives 844.
        Dim lMaxWidth As Integer = CInt(scrSize.Width * MAX_FORM_WIDTH) - widthDelta - (cliSize.Width - htmMsg.Width)
        Dim lMaxHeight As Integer = CInt(scrSize.Height * MAX_FORM_HEIGHT) - heightDelta - (cliSize.Height - htmMsg.Height)
        ' Reserve a row for the input text box plus one margin.
        If CustomMsgBox.Type = CustomMsgBoxType.Input Then lMaxHeight = lMaxHeight - (txtInput.Height + captionTopInset)

        ' Even a minimum-sized message does not fit, so the standard dialogs are used and this
        ' form closes before it is shown.
        If lMaxWidth < htmWidthMin Or lMaxHeight < htmHeightMin Then
            'Not sufficient screen space so show a standard message box if the requested font size...
            If CustomMsgBox.Type = CustomMsgBoxType.Input Then
                CustomMsgBox.InputText = InputBox(CustomMsgBox.Message, CustomMsgBox.Title, CustomMsgBox.InputText)
                ' The standard InputBox returns an empty string when cancelled, so an empty entry
                ' is reported as Cancel.
                If CustomMsgBox.InputText = "" Then
                    CustomMsgBox.DialogResult = DialogResult.Cancel
                Else
                    CustomMsgBox.DialogResult = DialogResult.OK
                End If
            Else
                CustomMsgBox.DialogResult = MessageBox.Show(CType(Me, IWin32Window), CustomMsgBox.Message, CustomMsgBox.Title,
                                                            CustomMsgBox.Buttons, CustomMsgBox.MsgIcon)
            End If
            ' Marks the result as chosen so FormClosing keeps the fallback dialog's answer.
            bSelectedAction = True
            Close()
            Exit Sub

        End If

        ' Beep is the default sound for messages whose icon does not match a case below.
        Dim msgSound As SystemSound = SystemSounds.Beep

        If CustomMsgBox.Type = CustomMsgBoxType.Input Then
            msgSound = SystemSounds.Question
            labIcon.ImageIndex = 0
            ' A MaxLength of zero or less keeps the text box's own limit, and the preset text is
            ' cut to that limit.
            If CustomMsgBox.MaxLength > 0 Then txtInput.MaxLength = CustomMsgBox.MaxLength
            txtInput.Text = Strings.Left(CustomMsgBox.InputText, txtInput.MaxLength)
            txtInput.SelectAll()
        ElseIf CustomMsgBox.MsgIcon = MessageBoxIcon.None Then
            labIcon.Visible = False
        Else
            Try
                ' MessageBoxIcon values are multiples of 16, so shifting right by four gives an
                ' image index; for example, Question (32) gives 2 and selects the Question sound.
                ' An index the image list rejects hides the icon.
                labIcon.ImageIndex = CustomMsgBox.MsgIcon >> 4
                Select Case labIcon.ImageIndex
                    Case 1
                        msgSound = SystemSounds.Asterisk
                    Case 2
                        msgSound = SystemSounds.Question
                    Case 3
                        msgSound = SystemSounds.Exclamation
                    Case 4
                        msgSound = SystemSounds.Beep
                End Select
            Catch ex As Exception
                labIcon.Visible = False
            End Try
        End If

        Text = CustomMsgBox.Title
        labIcon.Text = ""
        ' Buttons must be set before sizing because GetOrdinalButton and the layout depend on
        ' which buttons are visible.
        SetButtons()

        'Get the width required for one line:
        htmMsg.Width = lMaxWidth
        ' Rendered at the widest allowed width, the message wraps least, and the height measured
        ' there becomes the target the search below must keep.
        htmMsg.DocumentText = TextToHtml(CustomMsgBox.Message)

        ' The scroll rectangle is only meaningful once the document has finished loading, so
        ' messages are pumped until it has.
        While htmMsg.ReadyState <> WebBrowserReadyState.Complete
            Application.DoEvents()
        End While

        Dim lBot As Integer = htmWidthMin
        Dim lTop As Integer = lMaxWidth
        Dim lTest As Integer = (lBot + lTop) >> 1
        Dim htmlHeight As Integer = htmMsg.Document.Body.ScrollRectangle.Size.Height
        ' Binary search for the narrowest width that does not add lines: a test width that
        ' increases the height becomes the new lower bound, otherwise the new upper bound. With
        ' bounds 200 and 800 it tries 500, then 350 or 650, and stops when the bounds differ by
        ' less than 2, leaving lTop as the fitting width.
        Do While lTop - lBot >= 2
            htmMsg.Width = lTest
            If htmMsg.Document.Body.ScrollRectangle.Size.Height > htmlHeight Then
                lBot = lTest
            Else
                lTop = lTest
            End If
            lTest = (lBot + lTop) >> 1
        Loop

        'Will need this later when resetting width
        Dim idealWidth As Integer = lTop

        'Now check what title, input text and scrollbar(s) need and resize if necessary:
        Dim lMsgWidth As Integer = TextRenderer.MeasureText(CustomMsgBox.Title, SystemFonts.CaptionFont).Width _
            + 64 + htmMsg.Width - Me.Width
        ' Only a non-empty default input can widen the box, with two pixels added so the text is
        ' not clipped.
        If CustomMsgBox.Type = CustomMsgBoxType.Input And CustomMsgBox.InputText <> "" Then
            Dim lInputWidth As Integer = TextRenderer.MeasureText(CustomMsgBox.InputText, txtInput.Font).Width + 2
            If lInputWidth > lMsgWidth Then lMsgWidth = lInputWidth
        End If
        ' The caption width needed is converted from form width to message width by subtracting
        ' the form's extra width over the browser, and then clamped to the maximum.
        If lMsgWidth > lMaxWidth Then lMsgWidth = lMaxWidth
        ' The caption or the default input text can widen the message beyond the search result,
        ' but never past lMaxWidth or below htmWidthMin.
        If lMsgWidth > idealWidth Then idealWidth = lMsgWidth
        If idealWidth < htmWidthMin Then idealWidth = htmWidthMin
        htmMsg.Width = idealWidth

        ' Measured again because the final width can be wider than the searched width.
        htmlHeight = htmMsg.Document.Body.ScrollRectangle.Size.Height
        ' When the content fits, the browser is sized to it, but no smaller than the minimum
        ' height, and no scrollbar is needed.
        If htmlHeight <= lMaxHeight Then
            If htmlHeight < htmHeightMin Then
                htmMsg.Height = htmHeightMin
            Else
                htmMsg.Height = htmlHeight
            End If
            ' A panel covers the browser's vertical scrollbar column, which is not needed when the
            ' whole message fits.
            pnlMask.Location = New Point(htmMsg.Left + htmMsg.Width - SystemInformation.VerticalScrollBarWidth, htmMsg.Top)
            pnlMask.Size = New Size(SystemInformation.VerticalScrollBarWidth, htmMsg.Height)
            pnlMask.Visible = True
            pnlMask.BringToFront()

        Else
            ' Too tall for the screen, so the height is capped and the browser's own scrollbar
            ' lets the rest be reached.
            htmMsg.Height = lMaxHeight
            If htmMsg.Width > lMaxWidth Then
                htmMsg.Width = lMaxWidth
            ElseIf htmMsg.Width < htmWidthMin Then
                'The rectangle returned by Me.Document.Body.ScrollRectangle.Size is wrong by a few
                'pixels while htmWidthMin is seen to be the scrollRectangle size when the form 
                'is created in the WebBrowser Visual Control property pages.
                'The difference could be something to do with word-wrapping.
                htmMsg.Width = htmWidthMin
            End If
        End If

        ' The input box sits one margin below the message and is narrowed by a scrollbar width
        ' when the mask is shown, so it lines up with the visible text rather than the hidden
        ' column.
        If CustomMsgBox.Type = CustomMsgBoxType.Input Then
            AcceptButton = butMsg2
            txtInput.Left = htmMsg.Left
            txtInput.Top = htmMsg.Top + htmMsg.Height + captionTopInset
            txtInput.Width = htmMsg.Width - CInt(IIf(pnlMask.Visible, SystemInformation.VerticalScrollBarWidth, 0))
            txtInput.Visible = True
        End If

        'Set width - white space around message:
        Me.Width = widthDelta + (htmMsg.Left + htmMsg.Width) + captionLeftInset
        'Set height - allow extra line between message & buttons if an input box is displayed:
        Me.Height = heightDelta + (htmMsg.Top + htmMsg.Height) + butMsg3.Height _
                        + 2 * captionTopInset + CInt(IIf(CustomMsgBox.Type = CustomMsgBoxType.Input, txtInput.Height + captionTopInset, 0))

        ' Integer division centres the form in the working area, and the working area's origin is
        ' added so the form lands on the right spot when the taskbar or screen does not start at
        ' zero.
        Me.Left = (scrSize.Width - Me.Width) \ 2 + My.Computer.Screen.WorkingArea.Left
        Me.Top = (scrSize.Height - Me.Height) \ 2 + My.Computer.Screen.WorkingArea.Top

        'Add OnClick handler for each HTML link 
        Try
            ' Links get a click handler so LinkClicked can open them; if the document has no
            ' usable link collection, the form still shows.
            For Each link As HtmlElement In htmMsg.Document.Links
                link.AttachEventHandler("onclick", AddressOf LinkClicked)
            Next

        Catch ex As Exception

        End Try

        ' The checkbox goes below the input box or the message and adds two checkbox heights to
        ' the form to leave a gap above the buttons.
        If CustomMsgBox.CheckboxLabel.Trim <> "" Then
            chkPrompt.Visible = True
            chkPrompt.Text = CustomMsgBox.CheckboxLabel
            ' Only Checked starts ticked, so an UncheckedDisable state starts unticked and
            ' EnableCheckboxButton then disables the relevant button.
            chkPrompt.Checked = CustomMsgBox.CheckboxState = CustomCheckboxType.Checked
            If CustomMsgBox.Type = CustomMsgBoxType.Input Then
                chkPrompt.Top = txtInput.Top + txtInput.Height + chkPrompt.Height \ 2
            Else
                chkPrompt.Top = htmMsg.Top + htmMsg.Height + chkPrompt.Height \ 2
            End If
            chkPrompt.Left = htmMsg.Left
            Me.Height = Me.Height + chkPrompt.Height * 2

            EnableCheckboxButton()

        Else
            chkPrompt.Visible = False
        End If

        ' The status bar adds its height to the form, and the buttons are moved up by the same
        ' amount because they sit on the bottom edge.
        If CustomMsgBox.CountdownSecs <> 0 Then
            stbMain.Visible = True
            Me.Height = Me.Height + stbMain.Height
            'Move the buttons up so they're ALWAYS visible!
            butMsg1.Top = butMsg1.Top - stbMain.Height
            butMsg2.Top = butMsg2.Top - stbMain.Height
            butMsg3.Top = butMsg3.Top - stbMain.Height
            ' Shows the starting count before the first timer tick.
            ShowCountdownText(CustomMsgBox.CountdownSecs)
            timCountdown.Enabled = True
        Else
            stbMain.Visible = False
        End If

        If CustomMsgBox.Sound Then
            My.Computer.Audio.PlaySystemSound(msgSound)
        End If

    End Sub

    Private Sub ShowCountdownText(ByVal Countdown As Byte)
        ' The caption shows the target button's text, including any ampersand, and the count; for
        ' example, "[&OK] in 5 seconds", with no "s" when the count is 1.
        stbMessage.Text = "  [" & GetOrdinalButton(CustomMsgBox.CountdownButton).Text
        stbMessage.Text += "] in " & Countdown.ToString & " second" & IIf(Countdown > 1, "s", "").ToString
    End Sub

    Private Sub LinkClicked(sender As Object, e As EventArgs)
        Try
            ' The clicked link is found as the document's active element, since the attached
            ' handler receives no element argument.
            Dim link As HtmlElement = htmMsg.Document.ActiveElement
            Cursor = Cursors.AppStarting
            ' See if we're navigating to a link...
            StartUrl(link.GetAttribute("href"))

        Catch ex As Exception
            ' Any failure opening the link is shown to the user instead of being thrown from the
            ' event.
            MessageBox.Show(CType(Me, IWin32Window), ex.Message, My.Application.Info.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
        Cursor = Cursors.Default
    End Sub

    Private Function TextToHtml(ByVal sText As String) As String
        ' Text that does not start with "<" is treated as plain text. CR-LF is replaced before
        ' lone CR and LF so that each line break gives one <br/>, not two.
        If sText.Substring(0, 1) <> "<" Then
            sText = sText.Replace(vbCrLf, "<br/>") 'vbCrLf
            sText = sText.Replace(vbCr, "<br/>")
            sText = sText.Replace(vbLf, "<br/>")
            sText = sText.Replace(vbTab, "&nbsp; &nbsp; &nbsp;")
            sText = "<p>" & sText & "</p>"
        End If
        ' The system text and window colours are written as six hex digits padded with zeros, so
        ' black (0) becomes "000000", and the CSS matches the form's font and theme.
        Dim iWinColor As Integer = ColorTranslator.ToWin32(SystemColors.WindowText)
        Dim fntColor As String = Strings.Right("000000" & Hex(iWinColor), 6)
        iWinColor = ColorTranslator.ToWin32(SystemColors.Window)
        Dim bkgColor As String = Strings.Right("000000" & Hex(iWinColor), 6)
        Return "<head><style>body{font-family:" & CustomMsgBox.FontName & ";font-size:" & CustomMsgBox.FontSize.ToString _
                    & "pt;color:#" & fntColor & ";background-color:#" & bkgColor & "}</style></head>" _
                    & "<body>" & sText & "</body></html>"
    End Function
    ''' <summary>
    ''' Focus is set on Shown rather than Load because controls cannot take focus before the form is
    ''' visible. An input dialog focuses the text box with OK as the Enter key action.
    ''' </summary>
    Private Sub frmMsgBox_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        If txtInput.Visible Then
            txtInput.Focus()
            AcceptButton = butMsg2
        Else
            GetOrdinalButton(CustomMsgBox.DefaultButton).Focus()
        End If
    End Sub

    ''' <summary>
    ''' butMsg3 is the rightmost button and is always used, and butMsg2 and butMsg1 are made visible
    ''' to its left as more buttons are needed. Tags hold the value to return when each is clicked.
    ''' </summary>
    Private Sub SetButtons()
        Select Case CustomMsgBox.Type
            Case CustomMsgBoxType.Message
                Select Case CustomMsgBox.Buttons
                    Case MessageBoxButtons.AbortRetryIgnore
                        butMsg1.Visible = True
                        butMsg1.Text = "&Abort"
                        butMsg1.Tag = DialogResult.Abort
                        butMsg2.Visible = True
                        butMsg2.Text = "&Retry"
                        butMsg2.Tag = DialogResult.Retry
                        butMsg3.Text = "&Cancel"
                        butMsg3.Tag = DialogResult.Cancel
                        'Form default handler relays parent/owner form cancel click to button3
                        'so when the form is closed, return value is cancel:
                    Case MessageBoxButtons.OKCancel
                        butMsg2.Visible = True
                        butMsg2.Text = "&OK"
                        butMsg2.Tag = DialogResult.OK
                        butMsg3.Text = "&Cancel"
                        butMsg3.Tag = DialogResult.Cancel
                    Case MessageBoxButtons.RetryCancel
                        butMsg2.Visible = True
                        butMsg2.Text = "&Retry"
                        butMsg2.Tag = DialogResult.Retry
                        butMsg3.Text = "&Cancel"
                        butMsg3.Tag = DialogResult.Cancel
                    Case MessageBoxButtons.YesNo
                        butMsg2.Visible = True
                        butMsg2.Text = "&Yes"
                        butMsg2.Tag = DialogResult.Yes
                        butMsg3.Text = "&No"
                        butMsg3.Tag = DialogResult.No
                    Case MessageBoxButtons.YesNoCancel
                        butMsg1.Visible = True
                        butMsg1.Text = "&Yes"
                        butMsg1.Tag = DialogResult.Yes
                        butMsg2.Visible = True
                        butMsg2.Text = "&No"
                        butMsg2.Tag = DialogResult.No
                        butMsg3.Text = "&Cancel"
                        butMsg3.Tag = DialogResult.Cancel
                    Case Else
                        butMsg3.Text = "&OK"
                        butMsg3.Tag = DialogResult.OK
                End Select
            ' Custom buttons return their position among the given texts, 1 to 3. Texts are used
            ' in order until the first blank one, so a blank second text gives a single button
            ' even if a third is given.
            Case CustomMsgBoxType.Buttons
                If CustomMsgBox.ButtonText1.Trim = "" Then
                    butMsg3.Text = "&OK"
                    butMsg3.Tag = 1
                ElseIf CustomMsgBox.ButtonText2.Trim = "" Then
                    butMsg3.Text = CustomMsgBox.ButtonText1.Trim
                    butMsg3.Tag = 1
                ElseIf CustomMsgBox.ButtonText3.Trim = "" Then
                    butMsg2.Visible = True
                    butMsg2.Text = CustomMsgBox.ButtonText1.Trim
                    butMsg2.Tag = 1
                    butMsg3.Text = CustomMsgBox.ButtonText2.Trim
                    butMsg3.Tag = 2
                Else
                    butMsg1.Visible = True
                    butMsg1.Text = CustomMsgBox.ButtonText1.Trim
                    butMsg1.Tag = 1
                    butMsg2.Visible = True
                    butMsg2.Text = CustomMsgBox.ButtonText2.Trim
                    butMsg2.Tag = 2
                    butMsg3.Text = CustomMsgBox.ButtonText3.Trim
                    butMsg3.Tag = 3
                End If
            Case CustomMsgBoxType.Input
                'Input box which can include a title, prompt msg, default input text, max input length and
                'OK / Cancel buttons with the form's default cancel button being Cancel.
                'In addition, a Default button can be included with its behaviour set as
                'returning focus to the text box and selecting all its text without closing the form.
                If CustomMsgBox.DefaultText.Trim <> "" Then
                    butMsg1.Visible = True
                    butMsg1.Text = "&Default"
                    ' A tag of -1 makes butMsg_Click reset the text instead of closing.
                    butMsg1.Tag = -1
                End If
                butMsg2.Visible = True
                butMsg2.Text = "&OK"
                butMsg2.Tag = DialogResult.OK
                butMsg3.Text = "&Cancel"
                butMsg3.Tag = DialogResult.Cancel
        End Select
    End Sub

    Private Sub butMsg_Click(sender As Object, e As EventArgs) Handles butMsg1.Click, butMsg2.Click, butMsg3.Click
        ' Tags are either DialogResult values or plain integers, and ObjIsInteger turns both into
        ' an Integer; a button without a numeric tag does nothing.
        Dim butMsg As Button = sender
        Dim ObjTag As Integer = 0
        If ObjIsInteger(butMsg.Tag, ObjTag) Then
            If ObjTag = -1 Then
                'Guarantee the specified input default text isn't longer than the specified input maximum!
                txtInput.Text = Strings.Left(CustomMsgBox.DefaultText, txtInput.MaxLength)
                txtInput.SelectionStart = 0
                txtInput.SelectionLength = Len(txtInput.Text)
                txtInput.Focus()
            Else
                ' DialogResult.OK has the value 1, so typed text is saved only when OK closes an
                ' input dialog.
                If CustomMsgBox.Type = CustomMsgBoxType.Input And ObjTag = 1 Then CustomMsgBox.InputText = txtInput.Text
                If chkPrompt.Checked Then
                    CustomMsgBox.CheckboxState = CustomCheckboxType.Checked
                Else
                    CustomMsgBox.CheckboxState = CustomCheckboxType.Unchecked
                End If
                ' The checkbox state is recorded on every closing click, replacing an
                ' UncheckedDisable setting with Checked or Unchecked.
                CustomMsgBox.DialogResult = ObjTag
                bSelectedAction = True
                Close()
            End If
        End If
    End Sub

    Private Sub frmMsgBox_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Closing from the title bar or the system menu gives None, so callers can tell that no
        ' button was chosen.
        If Not bSelectedAction Then CustomMsgBox.DialogResult = DialogResult.None

    End Sub

    Private Sub mnuCopy_Click(sender As Object, e As EventArgs) Handles mnuCopyHtml.Click
        CopyHtml()
    End Sub

    Private Sub mnuHtmlSelectAll_Click(sender As Object, e As EventArgs) Handles mnuSelectAllHtml.Click
        SelectAllHtml()
    End Sub

    Private Sub mnuEditUndo_Click(sender As Object, e As EventArgs) Handles mnuEditUndo.Click
        txtInput.Undo()
    End Sub

    Private Sub mnuEditCut_Click(sender As Object, e As EventArgs) Handles mnuEditCut.Click
        ' Cut and Copy only act when text is selected, so the clipboard is not replaced by an
        ' empty selection.
        If txtInput.SelectedText <> "" Then txtInput.Cut()
    End Sub

    Private Sub mnuEditCopy_Click(sender As Object, e As EventArgs) Handles mnuEditCopy.Click
        If txtInput.SelectedText <> "" Then txtInput.Copy()
    End Sub

    Private Sub mnuEditPaste_Click(sender As Object, e As EventArgs) Handles mnuEditPaste.Click
        txtInput.Paste()
    End Sub

    Private Sub mnuEditDelete_Click(sender As Object, e As EventArgs) Handles mnuEditDelete.Click
        txtInput.SelectedText = ""
    End Sub

    Private Sub mnuEditSelectAll_Click(sender As Object, e As EventArgs) Handles mnuEditSelectAll.Click
        txtInput.SelectAll()
    End Sub

    ''' <summary>
    ''' Menu items are enabled just before the menu opens, based on the current selection, clipboard
    ''' and undo state.
    ''' </summary>
    Private Sub mnuEdit_Opening(sender As Object, e As CancelEventArgs) Handles mnuEdit.Opening
        mnuEditCut.Enabled = txtInput.SelectionLength > 0
        mnuEditCopy.Enabled = txtInput.SelectionLength > 0
        mnuEditPaste.Enabled = Clipboard.ContainsText
        mnuEditUndo.Enabled = txtInput.CanUndo
        mnuEditSelectAll.Enabled = txtInput.Text <> ""
    End Sub

    Private Sub timCountdown_Tick(sender As Object, e As EventArgs) Handles timCountdown.Tick
        ' Static keeps the number of elapsed ticks between calls; the displayed remaining count is
        ' CountdownSecs minus that number.
        Static countdown As Byte = 0
        countdown += 1
        ' When time runs out, the countdown button's tag becomes the result and the checkbox state
        ' is saved as on a click, but the text box is not copied to InputText.
        If CustomMsgBox.CountdownSecs = countdown Then
            timCountdown.Enabled = False
            Dim ObjTag As Integer = 0
            If ObjIsInteger(GetOrdinalButton(CustomMsgBox.CountdownButton).Tag, ObjTag) Then
                CustomMsgBox.DialogResult = ObjTag
                If chkPrompt.Checked Then
                    CustomMsgBox.CheckboxState = CustomCheckboxType.Checked
                Else
                    CustomMsgBox.CheckboxState = CustomCheckboxType.Unchecked
                End If
                bSelectedAction = True
                Close()
            End If
        Else
            ShowCountdownText(CustomMsgBox.CountdownSecs - countdown)
        End If
    End Sub

    ''' <summary>
    ''' Maps a logical position to a control by skipping hidden buttons on the left. With OK/Cancel
    ''' only butMsg2 and butMsg3 are shown, so First gives butMsg2 (OK), and Second and Third give
    ''' butMsg3.
    ''' </summary>
    Private Function GetOrdinalButton(ByVal OrdIndex As CustomButtonIndex) As Button
        'Determine the real form button control from the ordinal button index
        If OrdIndex = CustomButtonIndex.First Then
            If butMsg1.Visible Then
                Return butMsg1
            ElseIf butMsg2.Visible Then
                Return butMsg2
            Else
                Return butMsg3
            End If
        ElseIf OrdIndex = CustomButtonIndex.Second Then
            If butMsg1.Visible Then
                Return butMsg2
            Else
                Return butMsg3
            End If
        Else
            Return butMsg3
        End If
    End Function

    Private Sub chkPrompt_CheckedChanged(sender As Object, e As EventArgs) Handles chkPrompt.CheckedChanged
        EnableCheckboxButton()
    End Sub

    Private Sub EnableCheckboxButton()
        ' With UncheckedDisable, OK in an input dialog, or the default button otherwise, stays
        ' disabled until the box is ticked, and is disabled again if it is unticked.
        If CustomMsgBox.CheckboxLabel.Trim <> "" And CustomMsgBox.CheckboxState = CustomCheckboxType.UncheckedDisable Then
            If CustomMsgBox.Type = CustomMsgBoxType.Input Then
                butMsg2.Enabled = chkPrompt.Checked
            Else
                GetOrdinalButton(CustomMsgBox.DefaultButton).Enabled = chkPrompt.Checked
            End If
        End If
    End Sub

    Private Sub mnuMsgCopy_Opening(sender As Object, e As CancelEventArgs) Handles mnuMsgCopy.Opening
        ' Copy is offered only while message text is selected.
        mnuCopyHtml.Enabled = HtmlTextIsSelected()
    End Sub

    Private Function HtmlTextIsSelected() As Boolean
        Try
            ' The browser's DOM document is reached through late binding, so selection,
            ' createRange and text are resolved at run time.
            Dim myIHTMLDocument2 As Object = htmMsg.Document.DomDocument
            Dim myIHTMLSelectionObject As Object = myIHTMLDocument2.selection
            If myIHTMLSelectionObject Is Nothing Then Return False
            Dim myIHTMLTxtRange As Object = myIHTMLSelectionObject.createRange
            If myIHTMLTxtRange Is Nothing Then Return False
            ' A selection of only whitespace counts as no selection.
            If Trim(myIHTMLTxtRange.text) = "" Then Return False

        Catch ex As Exception
            'myIHTMLSelectionObject may not be an IHTMLTxtRange!

        End Try
        ' Reached also when the late-bound calls throw, so Copy stays enabled when the selection
        ' cannot be inspected.
        Return True
    End Function

    Private Sub frmMsgBox_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' Keys are handled both on the form and in the browser's preview event, because the
        ' browser control takes keystrokes before the form sees them.
        HtmlKeyDown(e.KeyCode)
    End Sub

    Private Sub htmMsg_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs) Handles htmMsg.PreviewKeyDown
        HtmlKeyDown(e.KeyCode)
    End Sub

    Private Sub HtmlKeyDown(HtmlKey As Keys)
        ' Skipped while the input box has focus so that Ctrl+C and Ctrl+A keep their usual meaning
        ' in the text box.
        If Not txtInput.Focused And My.Computer.Keyboard.CtrlKeyDown Then
            Select Case HtmlKey
                Case Keys.Insert, Keys.C
                    CopyHtml()
                Case Keys.A
                    SelectAllHtml()
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Mono does not implement ExecCommand, so outside Windows the message's text is put on the
    ''' clipboard, and Select All leaves the text as it is.
    ''' </summary>
    Private Sub CopyHtml()
        ' Nothing is copied unless some message text is selected.
        If Not HtmlTextIsSelected() Then Exit Sub
        If Environment.OSVersion.Platform = PlatformID.Unix Then
            Clipboard.SetText(htmMsg.Document.Body.InnerText)
        Else
            htmMsg.Document.ExecCommand("Copy", False, Nothing)
        End If
    End Sub

    Private Sub SelectAllHtml()
        If Environment.OSVersion.Platform <> PlatformID.Unix Then htmMsg.Document.ExecCommand("SelectAll", False, Nothing)
    End Sub


    ''' <summary>
    ''' Returns True and sets int when CInt can convert the object, which includes enum values such
    ''' as DialogResult. Otherwise it returns False and leaves int as it was.
    ''' </summary>
    Private Function ObjIsInteger(ByVal obj As Object, ByRef int As Integer) As Boolean
        If IsNothing(obj) Then
            Return False
        Else
            Try
                int = CInt(obj)
            Catch ex As Exception
                Return False
            End Try
            Return True
        End If
    End Function
End Class
