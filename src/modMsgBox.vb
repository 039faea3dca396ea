' Every message, custom-button and input dialog is routed through one module-wide CustomMsgBox
' record. Each public entry point writes its arguments into that record, then LaunchMsgBox shows
' frmMsgBox modally and returns the DialogResult found in the record afterwards. Because the
' record is shared, each call overwrites the previous call's values, and any field an entry point
' does not assign keeps whatever the last call left there. The MsgBox* helpers wrap CustomMessage
' with fixed buttons and icons and turn a None result into a fixed answer. SetMsgBoxMaxSize and
' SetMsgBoxFont adjust the size and font fields in the same record, clamping them to the limits
' set in its initializer.
Option Explicit On
Option Strict On
Option Infer Off

Friend Module modMsgBox

    ''' <summary>
    ''' Starting size and font settings. The limits here bound what SetMsgBoxMaxSize accepts (40 to
    ''' 90 percent) and what SetMsgBoxFont accepts (8 to 18 points), while every dialog-specific
    ''' field starts at its type default.
    ''' </summary>
    Public CustomMsgBox As CustomMsgBoxData = New CustomMsgBoxData With {
        .SizeLimitLow = 40,
        .SizeLimitHigh = 90,
        .FontLimitLow = 8,
        .FontLimitHigh = 18,
        .MaxWidthPct = 50,
        .MaxHeightPct = 60,
        .FontName = "Calibri",
        .FontSize = 11}

    ''' <summary>
    ''' Carries both the request to frmMsgBox and the reply back: callers fill the message, button
    ''' and input fields, and after the dialog closes DialogResult and InputText are read from this
    ''' same record.
    ''' </summary>
    Public Structure CustomMsgBoxData
        Dim Type As CustomMsgBoxType
        Dim Message As String
        Dim Title As String
        Dim Sound As Boolean
        Dim DefaultButton As CustomButtonIndex
        Dim CheckboxLabel As String
        Dim CheckboxState As CustomCheckboxType
        'message specific fields below
        Dim Buttons As MessageBoxButtons
        Dim MsgIcon As MessageBoxIcon
        ''' <summary>
        ''' Defaults to 0 in both entry points that accept it, and CustomInputBox always stores 0.
        ''' </summary>
        Dim CountdownSecs As Byte
        Dim CountdownButton As CustomButtonIndex
        'button specific fields below
        Dim ButtonText1 As String
        Dim ButtonText2 As String
        Dim ButtonText3 As String
        'input box specific fields below
        Dim InputText As String
        Dim DefaultText As String
        Dim MaxLength As Short
        'dialog result below
        Dim DialogResult As DialogResult
        'form size limits below: low & high limits, plus default %
        Dim SizeLimitLow As Byte
        Dim SizeLimitHigh As Byte
        Dim FontLimitLow As Single
        Dim FontLimitHigh As Single
        Dim MaxWidthPct As Byte
        Dim MaxHeightPct As Byte
        Dim FontName As String
        Dim FontSize As Single
    End Structure
    'Get Message Enums
    Public Enum CustomMsgBoxType
        Message = 0
        Buttons = 1
        Input = 2
    End Enum
    Public Enum CustomButtonIndex As Integer
        First = 1
        Second = 2
        Last = 3
    End Enum
    Public Enum CustomCheckboxType As Integer
        ''' <summary>
        ''' CustomInputBox maps its Boolean to Checked or Unchecked only, so UncheckedDisable can
        ''' reach the dialog only through CustomMessage or CustomMsgButtons.
        ''' </summary>
        UncheckedDisable = -1
        Unchecked = 0
        Checked = 1
    End Enum

    ''' <summary>
    ''' Sets up a standard message with a system button set. The ButtonText and input fields are not
    ''' assigned, so they still hold any earlier call's values.
    ''' </summary>
    Public Function CustomMessage(ByVal frmOwner As Form, ByVal sMessage As String, ByVal sTitle As String,
                                  ByVal MsgButtons As MessageBoxButtons, ByVal MsgIcon As MessageBoxIcon,
                                  Optional ByVal UseSound As Boolean = False,
                                  Optional ByVal DefaultButton As CustomButtonIndex = CustomButtonIndex.First,
                                  Optional ByVal CountdownSecs As Byte = 0,
                                  Optional ByVal CountdownButton As CustomButtonIndex = CustomButtonIndex.Last,
                                  Optional ByVal CheckboxLabel As String = "",
                                  Optional ByVal CheckboxState As CustomCheckboxType = CustomCheckboxType.Unchecked) As DialogResult
        'set global message type to standard message
        CustomMsgBox.Type = CustomMsgBoxType.Message
        'set individual message characteristics
        CustomMsgBox.Message = sMessage
        CustomMsgBox.Title = sTitle
        CustomMsgBox.Sound = UseSound
        CustomMsgBox.DefaultButton = DefaultButton
        CustomMsgBox.Buttons = MsgButtons
        CustomMsgBox.MsgIcon = MsgIcon
        CustomMsgBox.CountdownSecs = CountdownSecs
        CustomMsgBox.CountdownButton = CountdownButton
        CustomMsgBox.CheckboxLabel = CheckboxLabel
        CustomMsgBox.CheckboxState = CheckboxState
        'call frmMsgBox to get user response
        Return LaunchMsgBox(frmOwner)
    End Function
    ''' <summary>
    ''' Sets up a dialog with up to three caller-named buttons, where an empty string is the default
    ''' for the second and third. The Buttons field is not assigned here, so it keeps the last value
    ''' stored by CustomMessage.
    ''' </summary>
    Public Function CustomMsgButtons(ByVal frmOwner As Form, ByVal sMessage As String, ByVal sTitle As String,
                                     ByVal MsgIcon As MessageBoxIcon, ByVal sButton1 As String,
                                     Optional ByVal sButton2 As String = "", Optional ByVal sButton3 As String = "",
                                     Optional ByVal UseSound As Boolean = False,
                                     Optional ByVal DefaultButton As CustomButtonIndex = CustomButtonIndex.First,
                                     Optional ByVal CountdownSecs As Byte = 0,
                                     Optional ByVal CountdownButton As CustomButtonIndex = CustomButtonIndex.Last,
                                     Optional ByVal CheckboxLabel As String = "",
                                     Optional ByVal CheckboxState As CustomCheckboxType = CustomCheckboxType.Unchecked) As DialogResult
        'set global message type to custom buttons
        CustomMsgBox.Type = CustomMsgBoxType.Buttons
        'set individual message characteristics
        CustomMsgBox.Message = sMessage
        CustomMsgBox.Title = sTitle
        CustomMsgBox.Sound = UseSound
        CustomMsgBox.DefaultButton = DefaultButton
        CustomMsgBox.MsgIcon = MsgIcon
        CustomMsgBox.CountdownSecs = CountdownSecs
        CustomMsgBox.CountdownButton = CountdownButton
        CustomMsgBox.CheckboxLabel = CheckboxLabel
        CustomMsgBox.CheckboxState = CheckboxState
        CustomMsgBox.ButtonText1 = sButton1
        CustomMsgBox.ButtonText2 = sButton2
        CustomMsgBox.ButtonText3 = sButton3
        'call frmMsgBox to get user response
        Return LaunchMsgBox(frmOwner)
    End Function
    ''' <summary>
    ''' DefaultButton is fixed to Last and the countdown to 0, and the Boolean CheckboxState becomes
    ''' Checked or Unchecked. The entered text comes back through CustomMsgBox.InputText, which is
    ''' where MsgBoxInputText reads it.
    ''' </summary>
    Public Function CustomInputBox(ByVal frmOwner As Form, ByVal sPrompt As String, ByVal sTitle As String,
                                   Optional ByVal sInputText As String = "", Optional ByVal sDefaultText As String = "",
                                   Optional ByVal MaxLength As Short = 0, Optional ByVal UseSound As Boolean = False,
                                   Optional ByVal CheckboxLabel As String = "", Optional ByVal CheckboxState As Boolean = False) As DialogResult
        'set global message type to custom input box
        CustomMsgBox.Type = CustomMsgBoxType.Input
        'set individual message characteristics
        CustomMsgBox.Message = sPrompt
        CustomMsgBox.Title = sTitle
        CustomMsgBox.Sound = UseSound
        CustomMsgBox.DefaultButton = CustomButtonIndex.Last
        CustomMsgBox.CountdownSecs = 0
        CustomMsgBox.CountdownButton = CustomButtonIndex.Last
        CustomMsgBox.CheckboxLabel = CheckboxLabel
        If CheckboxState Then
            CustomMsgBox.CheckboxState = CustomCheckboxType.Checked
        Else
            CustomMsgBox.CheckboxState = CustomCheckboxType.Unchecked
        End If
        CustomMsgBox.InputText = sInputText
        CustomMsgBox.DefaultText = sDefaultText
        CustomMsgBox.MaxLength = MaxLength
        'call frmMsgBox to get user response
        Return LaunchMsgBox(frmOwner)
    End Function
    ''' <summary>
    ''' Shows the dialog owned by frmOwner when one is given, otherwise unowned. Disposing the
    ''' default instance afterwards means the next call gets a newly created form. The result is
    ''' whatever CustomMsgBox.DialogResult holds once ShowDialog returns, and ShowDialog's own
    ''' return value is ignored.
    ''' </summary>
    Private Function LaunchMsgBox(ByVal frmOwner As Form) As DialogResult
        If IsNothing(frmOwner) Then
            frmMsgBox.ShowDialog()
        Else
            frmMsgBox.ShowDialog(frmOwner)
        End If
        frmMsgBox.Dispose()
        Return CustomMsgBox.DialogResult
    End Function
    'ok
    Public Sub MsgBoxInfo(ByVal sMsg As String, Optional ByVal sTitle As String = "", Optional ByVal frmOwner As Form = Nothing)
        CustomMessage(frmOwner, sMsg, sTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub
    'ok
    Public Sub MsgBoxWarning(ByVal sMsg As String, Optional ByVal sTitle As String = "", Optional ByVal frmOwner As Form = Nothing)
        CustomMessage(frmOwner, sMsg, sTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
    End Sub
    'ok
    Public Sub MsgBoxError(ByVal sMsg As String, Optional ByVal sTitle As String = "", Optional ByVal frmOwner As Form = Nothing)
        CustomMessage(frmOwner, sMsg, sTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Sub
    ''' <summary>
    ''' None is mapped to No and any other result passes through unchanged.
    ''' </summary>
    Public Function MsgBoxYesNo(ByVal sMsg As String, Optional ByVal sTitle As String = "", Optional ByVal frmOwner As Form = Nothing) As DialogResult
        Dim iResult As DialogResult = CustomMessage(frmOwner, sMsg, sTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If iResult = DialogResult.None Then
            Return DialogResult.No
        Else
            Return iResult
        End If
    End Function
    ''' <summary>
    ''' None counts as Cancel, as it also does in the two wrappers that follow.
    ''' </summary>
    Public Function MsgBoxOkCancel(ByVal sMsg As String, Optional ByVal sTitle As String = "", Optional ByVal frmOwner As Form = Nothing) As DialogResult
        Dim iResult As DialogResult = CustomMessage(frmOwner, sMsg, sTitle, MessageBoxButtons.OKCancel, MessageBoxIcon.Question)
        If iResult = DialogResult.None Then
            Return DialogResult.Cancel
        Else
            Return iResult
        End If
    End Function
    Public Function MsgBoxYesNoCancel(ByVal sMsg As String, Optional ByVal sTitle As String = "", Optional ByVal frmOwner As Form = Nothing) As DialogResult
        Dim iResult As DialogResult = CustomMessage(frmOwner, sMsg, sTitle, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
        If iResult = DialogResult.None Then
            Return DialogResult.Cancel
        Else
            Return iResult
        End If
    End Function
    Public Function MsgBoxRetryCancel(ByVal sMsg As String, Optional ByVal sTitle As String = "", Optional ByVal frmOwner As Form = Nothing) As DialogResult
        Dim iResult As DialogResult = CustomMessage(frmOwner, sMsg, sTitle, MessageBoxButtons.RetryCancel, MessageBoxIcon.Question)
        If iResult = DialogResult.None Then
            Return DialogResult.Cancel
        Else
            Return iResult
        End If
    End Function
    ''' <summary>
    ''' None counts as Abort, not Retry or Ignore.
    ''' </summary>
    Public Function MsgBoxAbortRetryIgnore(ByVal sMsg As String, Optional ByVal sTitle As String = "", Optional ByVal frmOwner As Form = Nothing) As DialogResult
        Dim iResult As DialogResult = CustomMessage(frmOwner, sMsg, sTitle, MessageBoxButtons.AbortRetryIgnore, MessageBoxIcon.Question)
        If iResult = DialogResult.None Then
            Return DialogResult.Abort
        Else
            Return iResult
        End If
    End Function
    ''' <summary>
    ''' Returns the entered text only on OK, and any other result gives "", so a cancel and an empty
    ''' entry look the same to the caller. sDefaultText and MaxLength keep their defaults.
    ''' </summary>
    Public Function MsgBoxInputText(ByVal sPrompt As String, Optional ByVal sTitle As String = "", Optional ByVal sInputText As String = "", Optional ByVal frmOwner As Form = Nothing) As String
        If CustomInputBox(frmOwner, sPrompt, sTitle, sInputText) = DialogResult.OK Then
            Return CustomMsgBox.InputText
        Else
            Return ""
        End If
    End Function
    ''' <summary>
    ''' Clamps each percentage independently to SizeLimitLow..SizeLimitHigh. For example (30, 95)
    ''' stores width 40 and height 90, while (70, 60) is kept as given.
    ''' </summary>
    Public Sub SetMsgBoxMaxSize(ByVal WidthPct As Byte, ByVal HeightPct As Byte)
        If WidthPct < CustomMsgBox.SizeLimitLow Then
            CustomMsgBox.MaxWidthPct = CustomMsgBox.SizeLimitLow
        ElseIf WidthPct > CustomMsgBox.SizeLimitHigh Then
            CustomMsgBox.MaxWidthPct = CustomMsgBox.SizeLimitHigh
        Else
            CustomMsgBox.MaxWidthPct = WidthPct
        End If
        If HeightPct < CustomMsgBox.SizeLimitLow Then
            CustomMsgBox.MaxHeightPct = CustomMsgBox.SizeLimitLow
        ElseIf HeightPct > CustomMsgBox.SizeLimitHigh Then
            CustomMsgBox.MaxHeightPct = CustomMsgBox.SizeLimitHigh
        Else
            CustomMsgBox.MaxHeightPct = HeightPct
        End If
    End Sub
    ''' <summary>
    ''' Matches the trimmed FontName case-insensitively against the installed font families and
    ''' stores the family's own capitalisation. The size is clamped to 8..18 only when a family
    ''' matched. If nothing matches, neither the name nor the size changes and False is returned.
    ''' </summary>
    Public Function SetMsgBoxFont(ByVal FontName As String, ByVal FontSize As Single) As Boolean
        Dim bFont As Boolean = False
        Dim f As FontFamily
        'set font name
        For Each f In FontFamily.Families
            If f.Name.ToLower = FontName.Trim.ToLower Then
                CustomMsgBox.FontName = f.Name
                bFont = True
                Exit For
            End If
        Next
        'set font size
        If bFont Then
            If FontSize < CustomMsgBox.FontLimitLow Then
                CustomMsgBox.FontSize = CustomMsgBox.FontLimitLow
            ElseIf FontSize > CustomMsgBox.FontLimitHigh Then
                CustomMsgBox.FontSize = CustomMsgBox.FontLimitHigh
            Else
                CustomMsgBox.FontSize = FontSize
            End If
        End If
        Return bFont
    End Function

End Module
