Module modUtility


    Public Sub SetChildForm(ByVal frm As Form)
        frm.Icon = frmMain.Icon
        frm.Font = frmMain.Font
        frm.ForeColor = frmMain.ForeColor
        frm.BackColor = frmMain.BackColor
    End Sub

    Public Sub SpinFix_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
        'This avoids an error message when entering a value manually on an NumericUpDown control.
        If e.KeyCode = Keys.Enter Then e.SuppressKeyPress = True
        'Mono takes the first typed change of a box whose text it never changed as its own and does
        'not read it back, so outside Windows the key marks the box's text as the user's edit.
        If Environment.OSVersion.Platform = PlatformID.Unix Then
            GetType(UpDownBase).GetProperty("UserEdit", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).SetValue(sender, True, Nothing)
        End If
    End Sub
    Public Sub SpinFix_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs)
        'This fixes a bug with the arrow-type NumericUpDown controls - when using the manual entry and then
        'the up/down arrows to change the value, the internal value doesn't get updated.
        Dim spn As NumericUpDown = CType(sender, NumericUpDown)
        If IsNumeric(e.KeyValue) Then spn.Focus()
    End Sub
    Public Sub SetValidSpinValue(ByVal spn As NumericUpDown, ByVal NewValue As Integer)
        ' Out-of-range values are ignored and the control keeps its current value, because
        ' assigning them to Value would throw.
        If NewValue >= spn.Minimum And NewValue <= spn.Maximum Then spn.Value = NewValue
    End Sub

    ''' <summary>
    ''' Channel 32 is never returned. Landing on 32 from below gives 33 and from anywhere else gives
    ''' 31, so 31-&gt;32 gives 33 and 33-&gt;32 gives 31.
    ''' </summary>
    Public Function NoCC32(ByVal CheckVal As Integer, ByVal LastVal As Integer) As Integer
        If CheckVal <> 32 Then
            NoCC32 = CheckVal
        Else
            'If it was 31 before, then skip to 33.
            'If 33 or anything else before, then use 31 (so 33 to 31, or up or down).
            NoCC32 = If(LastVal < 32, 33, 31)
        End If
    End Function

    Public Function Plural(ByVal val As Integer, ByVal sSingle As String, _
                           ByVal sPluralExt As String) As String
        'The plural extension is used unless the value is 1.
        Plural = val.ToString & " " & sSingle & IIf(val = 1, "", sPluralExt).ToString
    End Function

    Public Function BankID(ByVal PatchNum As Byte) As String
        'Return the bank ID based on specified patch number
        BankID = Chr(65 + (PatchNum \ 10)) & CByte(PatchNum Mod 10).ToString
    End Function

    Public Function FileFromPath(ByVal sPath As String) As String
        'Returns everything from the right-most folder to the end
        Dim iSlash As Integer = InStrRev(sPath, "\")
        If iSlash = 0 Then
            FileFromPath = sPath
        Else
            ' InStrRev is 1-based and Substring is 0-based, so this starts just after the slash.
            ' "C:\a\b.syx" gives 5 and returns "b.syx". A trailing slash returns "".
            FileFromPath = sPath.Substring(iSlash)
        End If
    End Function

    Public Function StringMid(ByVal str As String, ByVal iPosition As Integer, _
                              ByVal iLength As Integer, ByVal sNewText As String) As String
        'Inserts a string into another (replaces text)
        '(uses VB's 1-based identification)
        StringMid = Left(str, iPosition - 1) & sNewText & Mid(str, iPosition + iLength)
    End Function

    Public Sub LoadRelayList(ByVal lst As ComboBox)
        lst.Items.Clear()
        ' The item order fixes the indices used by ShowRelaySettings and GetRelayValue: 0 = No
        ' Change, 1 = OFF, 2 = ON.
        lst.Items.Add("No Change")
        lst.Items.Add("OFF")
        lst.Items.Add("ON")
        lst.SelectedIndex = 0
    End Sub

    Public Sub ShowRelaySettings(ByVal val As Byte, ByVal r1 As ComboBox, ByVal r2 As ComboBox, _
                                 ByVal r3 As ComboBox, ByVal r4 As ComboBox)
        'First determine if bit is set (0=No Changed if not set), next state of bit (1=On)
        If (val And &H10) = 0 Then r1.SelectedIndex = 0 Else r1.SelectedIndex = If((val And &H1) = 0, 1, 2)
        ' The high nibble holds one enable bit per relay and the low nibble the matching state
        ' bit. &H31 shows relay 1 ON, relay 2 OFF and relays 3 and 4 No Change.
        If (val And &H20) = 0 Then r2.SelectedIndex = 0 Else r2.SelectedIndex = If((val And &H2) = 0, 1, 2)
        If (val And &H40) = 0 Then r3.SelectedIndex = 0 Else r3.SelectedIndex = If((val And &H4) = 0, 1, 2)
        If (val And &H80) = 0 Then r4.SelectedIndex = 0 Else r4.SelectedIndex = If((val And &H8) = 0, 1, 2)
    End Sub

    Public Function GetRelayValue(ByVal r1 As ComboBox, ByVal r2 As ComboBox, _
                                  ByVal r3 As ComboBox, ByVal r4 As ComboBox) As Byte
        'First determine if selection was not "No Change", next state of bit (index 2=Set)
        'Return the packed value
        Dim val As Byte = 0
        ' In a single-line If, every statement after the colon belongs to the Then part, so a
        ' state bit is only set together with its enable bit. Index -1 (no selection) sets the
        ' enable bit with the state OFF.
        If r1.SelectedIndex <> 0 Then val = val Or &H10 : If r1.SelectedIndex = 2 Then val = val Or &H1
        If r2.SelectedIndex <> 0 Then val = val Or &H20 : If r2.SelectedIndex = 2 Then val = val Or &H2
        If r3.SelectedIndex <> 0 Then val = val Or &H40 : If r3.SelectedIndex = 2 Then val = val Or &H4
        If r4.SelectedIndex <> 0 Then val = val Or &H80 : If r4.SelectedIndex = 2 Then val = val Or &H8
        Return val
    End Function

    Public Sub PlaceMe(ByVal frm As Form, ByVal DefaultLeft As Integer, ByVal DefaultTop As Integer)
        'This mimics MsgBox - show a form in the center of the screen the mouse
        'cursor is currently (or was last) on.
        Dim r As Rectangle
        ' If the cursor is on no screen, the form is not moved at all.
        For Each scr As Screen In Screen.AllScreens
            If scr.Bounds.Contains(Cursor.Position) Then
                'Place where defined initially, then check for adjustment.
                frm.Top = DefaultTop
                frm.Left = DefaultLeft
                r = New Rectangle(frm.Left, frm.Top, frm.Width, frm.Height)
                If Not scr.WorkingArea.Contains(r) Then
                    'Move up or over if needed - called after form is shown (to get correct centering but also may have been moved)
                    If frm.Top + frm.Height > scr.WorkingArea.Bottom Then frm.Top = scr.WorkingArea.Bottom - frm.Height
                    If frm.Top < scr.WorkingArea.Top Then frm.Top = scr.WorkingArea.Top
                    If frm.Left + frm.Width > scr.WorkingArea.Right Then frm.Left = scr.WorkingArea.Right - frm.Width
                    If frm.Left < scr.WorkingArea.Left Then frm.Left = scr.WorkingArea.Left
                End If
                Exit For
            End If
        Next
    End Sub

    Public Sub ShowFxGroupInfo(ByVal GroupIndex As Byte, ByVal AllowMainReturn As Boolean)
        'Displays info on Group (index 0 = No Group, always ignore that)
        frmBrowse_GroupIndex = GroupIndex
        ' Index 0 means no group, so no dialog is shown and the shared frmBrowse_ values other
        ' than the index are left as they were.
        If frmBrowse_GroupIndex > 0 Then
            frmBrowse_ReturnTab = frmMain_MainTabs.NoChange
            frmBrowse_Tab = frmBrowse_TabEnum.FxGroups
            frmBrowse_AllowMainReturn = AllowMainReturn
            frmBrowse.ShowDialog()
            frmBrowse = Nothing
            ' ShowDialog blocks, so this only runs after the browse dialog has closed.
            If AllowMainReturn Then BrowseToMain()
        End If
    End Sub


    Public Sub OpenEmail(ByVal frm As Form, ByVal address As String, ByVal subject As String)
        'Open default email client with the desired address
        Try
            frm.Cursor = Cursors.AppStarting
            StartUrl( _
              String.Format("mailto:{0}?subject={1}", _
              Trim(address), _
              Trim(subject)))
        Catch ex As Exception
            MsgBoxWarning(ex.Message, "", Nothing)
        End Try
        ' This runs after both success and the caught failure, so the busy cursor is always
        ' cleared.
        frm.Cursor = Cursors.Default
    End Sub


    Public Sub OpenWebPage(ByVal frm As Form, ByVal sURL As String)
        Try
            frm.Cursor = Cursors.AppStarting
            StartUrl(sURL)
        Catch ex As Exception
            MsgBoxWarning(ex.Message, "", Nothing)
        End Try
        frm.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Opens a URL or mailto: address with the desktop's handler. Mono's Process.Start does not
    ''' start that handler itself, so outside Windows it is called by name.
    ''' </summary>
    Public Sub StartUrl(ByVal sURL As String)
        If Environment.OSVersion.Platform = PlatformID.Unix Then
            Process.Start("xdg-open", """" & sURL & """")
        Else
            Process.Start(sURL)
        End If
    End Sub

    Public Sub ShowInFileExplorer(ByVal sPathFile As String)
        'Open File Explorer and select folder containing the specified file.
        If sPathFile <> "" Then
            If IO.File.Exists(sPathFile) Then
                Try
                    ' The quotes keep paths with spaces intact. "/select," opens the containing
                    ' folder with the file highlighted.
                    Process.Start("explorer.exe", "/select, """ & sPathFile & """")
                Catch ex As Exception
                    MsgBoxWarning(ex.Message, "", Nothing)
                End Try
            End If
        End If
    End Sub

    Public Function NoQuotes(ByVal str As String) As String
        'Return text without outer double-quotes, if any
        NoQuotes = Trim(str)
        ' The length must exceed 2, so a bare "" pair is returned unchanged. A quoted "  x  "
        ' becomes x.
        If NoQuotes.Length > 2 Then
            If Left(NoQuotes, 1) = """" And Right(NoQuotes, 1) = """" Then
                NoQuotes = Trim(Mid(NoQuotes, 2, NoQuotes.Length - 2))
            End If
        End If
    End Function


    Public Function ObjIsString(ByVal obj As Object, ByRef str As String) As Boolean
        'Returns TRUE if the object passed is a string.
        Dim tc As TypeCode
        If IsNothing(obj) Then Return False
        tc = System.Type.GetTypeCode(obj.GetType)
        If tc = TypeCode.String Then
            ' str is only assigned on success, otherwise the caller's value is left unchanged.
            str = obj.ToString
            Return True
        Else
            Return False
        End If
    End Function


    Public Function ObjIsInt(ByVal obj As Object, ByRef [int] As Integer) As Boolean
        'Returns TRUE if the object passed can be converted to Integer.
        If IsNothing(obj) Then Return False
        Try
            ' CInt rounds half to even, so 2.5 gives 2, and numeric strings such as "12" convert.
            ' On failure [int] is left unchanged.
            [int] = CInt(obj)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Function ObjIsByte(ByVal obj As Object, ByRef byt As Byte) As Boolean
        'Returns TRUE if the object passed can be converted to Byte.
        If IsNothing(obj) Then Return False
        Try
            Dim val As Integer = CInt(obj)
            ' The range is checked before CByte, so 256 or -1 return False instead of overflowing.
            If val >= Byte.MinValue And val <= Byte.MaxValue Then
                byt = CByte(val)
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function

End Module

Public Enum SettingsType As Byte
    Globals
    Footswitches
    Banks
    Patches
    Effects
    Steppers
    Controller
    Override
End Enum

Public Enum frmMain_GlobalTabs
    Defaults
    PedalsPages
    DisplayAxeFx
End Enum

Public Enum frmMain_MainTabs
    ''' <summary>
    ''' NoChange is -1, so the remaining tabs number from 0.
    ''' </summary>
    NoChange = -1
    Layout
    Patches
    Effects
    Steppers
    Pedals
    Globals
    Notes
End Enum
