' Shows advisory dialogs about edits the user makes, using the MsgBox helpers. Most warnings first
' check their own OnceWarning flag and the module-wide bOpeningFile switch, so they stay silent
' while that switch is set and do not reappear once their flag is set. WarnChangeToMomentary_M and
' WarnChangeToMomentary_T return a DialogResult so the caller can decide whether to go on, and
' both answer Yes without asking while bOpeningFile is set.
Option Explicit On
Option Strict On
Option Infer Off

Module modWarnings

    ''' <summary>
    ''' While True, every warning here except WarnPedalPageLedOff returns at once, and the two
    ''' momentary checks return Yes.
    ''' </summary>
    Public bOpeningFile As Boolean = False

    ''' <summary>
    ''' Holds only Shared flags, so it works as a group of process-wide once-only switches and never
    ''' needs an instance.
    ''' </summary>
    Public Structure OnceWarning
        Public Shared bInconsistentChar As Boolean = False
        Public Shared bAfxSetTempo As Boolean = False
        Public Shared bDefaultPcMessages As Boolean = False
        Public Shared bChangeToMomentary_T As Boolean = False
        Public Shared bReorderBanks As Boolean = False
        Public Shared bAxeFxModelChange As Boolean = False
        Public Shared bAxeFxOffGreen As Boolean = False
        Public Shared bPedalPageLedOff As Boolean = False
    End Structure
    ''' <summary>
    ''' Bit values the caller combines. For example 5 (PatchHold + Effect2) adds two list items in
    ''' WarnChangeToMomentary_M.
    ''' </summary>
    Public Enum MomentaryChangeFlagsEnum As Byte
        None = 0
        PatchHold = 1
        AndHold = 2
        Effect2 = 4
        PatchEffect = 8
        Abbrev = 16
    End Enum

#Region " Event Warnings "
    ''' <summary>
    ''' Scans each character for a backslash or a code above 122 (lower-case z). The first hit shows
    ''' the notice and sets the flag, so text without such a character leaves the flag clear and
    ''' later texts are still checked. Nothing or an empty string gives Len 0 and no iterations.
    ''' </summary>
    Public Sub WarnInconsistentChar(ByVal strText As String)
        If OnceWarning.bInconsistentChar Or bOpeningFile Then Exit Sub
        Dim sChar As String
        For i As Integer = 0 To Len(strText) - 1
            sChar = strText.Substring(i, 1)
            If sChar = "\" Or Asc(sChar) > 122 Then
                Dim strMsg As String = "Some special characters may not display as expected." & vbLf
                strMsg += "Check your LCD after loading these settings into your MFC."
                MsgBoxInfo(strMsg)
                OnceWarning.bInconsistentChar = True
                Exit For
            End If
        Next
    End Sub
    Public Sub WarnSetAxeFxTempo()
        If OnceWarning.bAfxSetTempo Or bOpeningFile Then Exit Sub
        ' The flag is set before the dialog opens, so the notice appears once however it is
        ' dismissed; the warnings below follow the same order.
        OnceWarning.bAfxSetTempo = True
        Dim strMsg As String = "Make sure you have the correct Axe-FX model selected" & vbLf
        strMsg += "on the main MIDI tab when using this function."
        MsgBoxInfo(strMsg)
    End Sub
    Public Sub WarnAxeFxOffGreen()
        If OnceWarning.bAxeFxOffGreen Or bOpeningFile Then Exit Sub
        OnceWarning.bAxeFxOffGreen = True
        Dim strMsg As String = "Normally you wouldn't use green for an effect-OFF LED, because effect-ON is green." & vbLf
        strMsg += "But grouped effects can use a different effect-ON colour, so green can be used with care."
        MsgBoxInfo(strMsg)
    End Sub
    Public Sub WarnDefaultPcMessages()
        If OnceWarning.bDefaultPcMessages Or bOpeningFile Then Exit Sub
        OnceWarning.bDefaultPcMessages = True
        MsgBoxWarning("Changes to default PC messages will affect" & vbLf & "EVERY patch that uses default messages.")
    End Sub
    Public Sub WarnReorderBanks()
        If OnceWarning.bReorderBanks Or bOpeningFile Then Exit Sub
        OnceWarning.bReorderBanks = True
        MsgBoxInfo("Default bank and patch names will be re-labelled in alphabetic order.")
    End Sub
#End Region

#Region " Changes between effect types "
    ''' <summary>
    ''' Not once-only: the HTML list is rebuilt from the flag bits on every call, and with flags 0
    ''' only the heading and the question remain.
    ''' </summary>
    Public Function WarnChangeToMomentary_M(ByVal MomentaryChangeFlags As Byte) As DialogResult
        If bOpeningFile Then Return DialogResult.Yes
        Dim sMsg As String = "<p>Changing an effect type to momentary can make changes, including:</p><ul>"
        If (MomentaryChangeFlags And MomentaryChangeFlagsEnum.PatchHold) <> 0 Then sMsg += "<li>If the effect is assigned as a default main footswitch with a patch hold footswitch, the patch assignment will be removed</li>"
        If (MomentaryChangeFlags And MomentaryChangeFlagsEnum.AndHold) <> 0 Then sMsg += "<li>If the effect is assigned as a default main footswitch, any default or override hold footswitch will be set to 'and hold'</li>"
        If (MomentaryChangeFlags And MomentaryChangeFlagsEnum.Effect2) <> 0 Then sMsg += "<li>This effect will be removed as a 2nd effect from other effects</li>"
        If (MomentaryChangeFlags And MomentaryChangeFlagsEnum.PatchEffect) <> 0 Then sMsg += "<li>This effect will be removed as a patch re-select effect</li>"
        If (MomentaryChangeFlags And MomentaryChangeFlagsEnum.Abbrev) <> 0 Then sMsg += "<li>If this effect shows an abbreviation in the LCD display, the abbreviation will be removed</li>"
        sMsg += "</ul><p>Do you want to continue?</p>"
        Return MsgBoxYesNo(sMsg)
    End Function
    Public Function WarnChangeToMomentary_T() As DialogResult
        ' The first answer is not remembered: after the first showing, later calls return Yes
        ' without asking.
        If OnceWarning.bChangeToMomentary_T Or bOpeningFile Then Return DialogResult.Yes
        OnceWarning.bChangeToMomentary_T = True
        Dim sMsg As String = "<p>Changing a toggle effect to allow momentary hold can make several changes, including:</p><ul>"
        sMsg += "<li>If the effect is assigned as a default main footswitch with a patch hold footswitch, the patch assignment will be removed</li>"
        sMsg += "<li>If the effect is assigned as a default main footswitch, any default or override hold footswitch will be set to 'and hold'</li></ul>"
        sMsg += "<p>Do you want to continue?</p>"
        Return MsgBoxYesNo(sMsg)
    End Function
#End Region

#Region " Axe-FX Model Change "
    Public Sub WarnAxeFxModelChange()
        If OnceWarning.bAxeFxModelChange Or bOpeningFile Then Exit Sub
        OnceWarning.bAxeFxModelChange = True
        Dim strMsg As String = "Changing Axe-FX model modifies effect & stepper" & vbLf
        strMsg += "settings for 'When Selecting a MFC Patch'" & vbLf
        strMsg += vbLf
        strMsg += " Please check your effects and steppers."
        MsgBoxWarning(strMsg)
    End Sub
#End Region

#Region " Pedal Page LED off "
    Public Sub WarnPedalPageLedOff()
        ' Unlike the other warnings, this one ignores bOpeningFile, so it can appear while a file
        ' is being opened.
        If OnceWarning.bPedalPageLedOff Then Exit Sub
        OnceWarning.bPedalPageLedOff = True
        Dim strMsg As String = "Turning the Pedal Page LED colour off still shows the pedal position with blue LEDs." & vbLf & vbLf
        strMsg += "You can set a page LED colour on the pedal or any other footswitch that doesn't require a LED indicator."
        MsgBoxWarning(strMsg)
    End Sub
#End Region

End Module
