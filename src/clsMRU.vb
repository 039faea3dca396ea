' Keeps a most-recently-used file list whose paths are stored in My.Settings, with one setting per
' menu item named after that item's Name. Callers register menu items in order with ItemDefine and
' may add a separator with SeparatorDefine. The registration order sets the list index, and index
' 0 holds the newest file. The default Filename property reads and writes those settings, ItemNow
' pushes a file to the front, and ItemRemove closes gaps. ShowMruList refreshes captions and
' visibility from the stored paths, and all of these share _MenuItem and _MruLimit.
Imports System.IO

' ==============================================================
' Class to store the last used MRU files in a leading MenuItem
' ==============================================================

Public Class clsMRU
    Private _MenuItem() As ToolStripMenuItem
    ''' <summary>
    ''' The last valid index into _MenuItem, or -1 when none are registered, so every 0 To _MruLimit
    ''' loop then runs zero times.
    ''' </summary>
    Private _MruLimit As Integer = -1
    Private _MruMenuSeparator As ToolStripSeparator = Nothing
    Private _NumberFiles As Boolean = True

    Public Sub New()
        ReDim _MenuItem(0)
    End Sub

    ''' <summary>
    ''' Hides items and resets their captions, and can also blank their stored paths. It then
    ''' forgets every registered item and the separator, so ItemDefine must be called again.
    ''' </summary>
    Public Sub Clear(ByVal ClearMySettingsMRUs As Boolean)
        Dim i As Integer

        For i = 0 To _MruLimit
            _MenuItem(i).Visible = False
            _MenuItem(i).Text = "MRU " & (i + 1).ToString
            If ClearMySettingsMRUs Then Me(i) = ""
        Next
        If Not IsNothing(_MruMenuSeparator) Then _MruMenuSeparator.Visible = False
        ReDim _MenuItem(0)
        _MruLimit = -1
        _MruMenuSeparator = Nothing
    End Sub

    Public Sub SeparatorDefine(ByRef MruMenuSeparator As ToolStripSeparator)
        _MruMenuSeparator = MruMenuSeparator
    End Sub

    Public Sub ItemDefine(ByRef tsMenuItem As ToolStripMenuItem)
        ' Remembers the HResult of the last error shown, so repeated failures of the same kind
        ' produce one message box across calls.
        Static x As Integer = 0
        Dim i As Integer
        Dim msg As String

        For i = 0 To _MruLimit
            If _MenuItem(i).Equals(tsMenuItem) Then
                MessageBox.Show("MRU item '" & tsMenuItem.Name & "' has already been defined", "MRU ItemDefine() Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
        Next
        ' The item is appended before its setting is read, so the Catch below can undo the append
        ' if no usable setting exists.
        _MruLimit += 1
        ReDim Preserve _MenuItem(_MruLimit)
        _MenuItem(_MruLimit) = tsMenuItem
        Try
            msg = My.Settings.Item(tsMenuItem.Name).ToString
        Catch ex As Exception
            If ex.HResult <> x Then
                MessageBox.Show("For menu item " & tsMenuItem.Name & ":" & vbLf & ex.Message, "MRU ItemDefine() Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                x = ex.HResult
            End If
            _MruLimit -= 1
            ReDim Preserve _MenuItem(_MruLimit)
        End Try
    End Sub

    Public Sub ShowMruList()
        Dim i As Integer
        Dim Shown As Boolean = False
        Dim s As String

        For i = 0 To _MruLimit
            ' Only the part after the last backslash is shown, and ampersands are doubled so they
            ' display literally instead of marking an access key.
            s = NoPath(Me(i)).Replace("&", "&&")
            If s <> "" Then
                ' Only the first nine entries get &1 to &9 access keys, e.g. index 0 holding
                ' "C:\a\b.txt" shows as "&1   b.txt".
                If i < 9 And _NumberFiles Then
                    _MenuItem(i).Text = "&" & (i + 1).ToString & "   " & s
                Else
                    _MenuItem(i).Text = s
                End If
                _MenuItem(i).Visible = True
                Shown = True
            Else
                _MenuItem(i).Visible = False
            End If
        Next

        If Not IsNothing(_MruMenuSeparator) Then _MruMenuSeparator.Visible = Shown
    End Sub

    ''' <summary>
    ''' Finds the index of the given menu item and returns its stored path only if that file exists.
    ''' For a missing file it offers to remove the entry and returns an empty string.
    ''' </summary>
    Public Function GetFilename(ByRef tsMenuItem As ToolStripMenuItem) As String
        Dim i As Integer = -1
        Dim j As Integer
        Dim path As String

        For j = 0 To _MruLimit
            If _MenuItem(j).Equals(tsMenuItem) Then
                i = j
                Exit For
            End If
        Next

        If i >= 0 Then
            path = Me(i)
            If path = "" Then
                GetFilename = ""
            ElseIf File.Exists(path) Then
                GetFilename = path
            Else
                If MsgBoxYesNo("Cannot find file:" & vbLf & Me(i) & vbLf & vbLf & "Remove it from the recent file list?", "", Nothing) = DialogResult.Yes Then ItemRemove(i)
                GetFilename = ""
            End If
        Else
            GetFilename = ""
        End If
    End Function

    Public Property ItemNow() As String
        Get
            If _MruLimit >= 0 Then ItemNow = Me(0) Else ItemNow = ""
        End Get
        Set(ByVal Value As String)
            Dim i As Integer
            ' j starts at the last index, so a new file pushes the oldest entry out. A
            ' case-insensitive match instead stops the shift at that entry, e.g. A,B,C then B
            ' gives B,A,C, while A,B,C then D gives D,A,B.
            Dim j As Integer = _MruLimit

            For i = 0 To _MruLimit
                If Value.ToLower = Me(i).ToLower Then
                    j = i
                    Exit For
                End If
            Next
            For i = j To 1 Step -1
                Me(i) = Me(i - 1)
            Next
            Me(0) = Value
            ShowMruList()
        End Set
    End Property

    ''' <summary>
    ''' Shifts later entries up by one and blanks the last one. An index out of range is ignored.
    ''' </summary>
    Public Sub ItemRemove(ByVal Index As Integer)

        Dim i As Integer

        If Index >= 0 And Index <= _MruLimit Then
            For i = Index To _MruLimit - 1
                Me(i) = Me(i + 1)
            Next
            Me(_MruLimit) = ""
            ShowMruList()
        End If
    End Sub

    ''' <summary>
    ''' Counts leading non-empty entries up to the first blank, which relies on ItemNow and
    ''' ItemRemove keeping entries packed at the front.
    ''' </summary>
    Public ReadOnly Property CountShown As Integer
        Get
            Dim i As Integer

            For i = 0 To _MruLimit
                If Me(i) = "" Then Return i
            Next
            Return _MruLimit + 1
        End Get
    End Property

    Public ReadOnly Property CountDefined As Integer
        Get
            Return _MruLimit + 1
        End Get
    End Property

    Default Public Property Filename(ByVal Index As Integer) As String
        Get
            ' An out-of-range index or a failed settings read yields an empty string, and the
            ' setter ignores out-of-range indexes and failed writes.
            If Index < 0 Or Index > _MruLimit Then
                Return ""
            Else
                Try
                    Return My.Settings.Item(_MenuItem(Index).Name).ToString
                Catch ex As Exception
                    Return ""
                End Try
            End If
        End Get
        Set(ByVal Value As String)
            If Index >= 0 And Index <= _MruLimit Then
                Try
                    My.Settings.Item(_MenuItem(Index).Name) = Value
                Catch ex As Exception

                End Try
            End If
        End Set
    End Property

    Public Property NumberFiles As Boolean
        Get
            Return _NumberFiles
        End Get
        Set(value As Boolean)
            _NumberFiles = value
            ShowMruList()
        End Set
    End Property

    ''' <summary>
    ''' Returns the text after the last backslash, e.g. "C:\docs\a.txt" gives "a.txt". A name with
    ''' no backslash comes back unchanged.
    ''' </summary>
    Private Function NoPath(ByVal PathFilename As String) As String
        Dim i As Integer

        If PathFilename = "" Then Return ""
        i = InStrRev(PathFilename, "\")
        If i = 0 Then
            Return PathFilename
        Else
            Return Mid(PathFilename, i + 1)
        End If
    End Function
End Class
