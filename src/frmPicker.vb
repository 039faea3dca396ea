''' <summary>
''' Picks one effect, stepper or controller name for the caller. The list, the names to leave out
''' and the preselection come in Picker; the result goes back there: the exact name, NoneSelected
''' for the None entry, or Cancelled with an empty name.
''' </summary>
Public Class frmPicker

    ''' <summary>
    ''' True when the first list entry is the None entry rather than a name.
    ''' </summary>
    Private bHasNone As Boolean

    Private Sub FrmPicker_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        SetChildForm(Me)

        butOK.BackColor = Me.BackColor
        butCancel.BackColor = Me.BackColor

        Dim SetType As SettingsType, Count As Integer
        Select Case Picker.ShowPicklist
            Case frmPicker_PickList.PickSteppers
                SetType = SettingsType.Steppers : Count = DataStepper(0) : Me.Text = "Select Stepper"
            Case frmPicker_PickList.PickSteppersUp
                SetType = SettingsType.Steppers : Count = DataStepper(0) : Me.Text = "Select Stepper Up"
            Case frmPicker_PickList.PickSteppersDown
                SetType = SettingsType.Steppers : Count = DataStepper(0) : Me.Text = "Select Stepper Down"
            Case frmPicker_PickList.PickControllerA, frmPicker_PickList.PickControllerB, frmPicker_PickList.PickControllerMsg
                SetType = SettingsType.Controller : Count = DataCtrl(0) : Me.Text = "Select Controller"
            Case Else
                SetType = SettingsType.Effects : Count = DataEffect(0) : Me.Text = "Select Effect"
        End Select

        bHasNone = Picker.ShowNone
        If bHasNone Then lstPicker.Items.Add(UnassignName)
        For i As Integer = 0 To Count - 1
            Dim sName As String = GetName(SetType, i)
            ' Every excluded name sits between two tabs.
            If InStr(Picker.ExcludeName, vbTab & sName & vbTab) = 0 Then lstPicker.Items.Add(sName)
        Next

        ' The preselected name may be missing from the list; then nothing starts selected. The
        ' search starts after the None entry, so only a real name matches.
        If bHasNone And Picker.IsNone Then
            lstPicker.SelectedIndex = 0
        ElseIf Picker.SelectedName <> "" Then
            For i As Integer = CInt(IIf(bHasNone, 1, 0)) To lstPicker.Items.Count - 1
                If lstPicker.Items(i).ToString = Picker.SelectedName Then
                    lstPicker.SelectedIndex = i
                    Exit For
                End If
            Next
        End If

        ' Preset so closing by Escape or the title bar reports Cancelled. The inputs the callers do
        ' not always set are cleared so they do not carry over into the next call.
        Picker.SelectedName = ""
        Picker.Cancelled = True
        Picker.NoneSelected = False
        Picker.IsNone = False
        Picker.ExcludeName = ""
    End Sub

    Private Sub lstPicker_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstPicker.SelectedIndexChanged
        butOK.Enabled = (lstPicker.SelectedIndex >= 0)
    End Sub

    Private Sub lstPicker_DoubleClick(sender As Object, e As EventArgs) Handles lstPicker.DoubleClick
        ChooseSelected()
    End Sub

    Private Sub ButOK_Click(sender As Object, e As EventArgs) Handles butOK.Click
        ChooseSelected()
    End Sub

    Private Sub ChooseSelected()
        If lstPicker.SelectedIndex < 0 Then Exit Sub
        If bHasNone And lstPicker.SelectedIndex = 0 Then
            Picker.NoneSelected = True
            Picker.SelectedName = ""
        Else
            Picker.SelectedName = lstPicker.SelectedItem.ToString
        End If
        Picker.Cancelled = False
        Me.Close()
    End Sub

    Private Sub ButCancel_Click(sender As Object, e As EventArgs) Handles butCancel.Click
        Picker.SelectedName = ""
        Picker.NoneSelected = False
        Picker.Cancelled = True
        Me.Close()
    End Sub

    Private Sub Button_MouseEnter(sender As Object, e As EventArgs) Handles butOK.MouseEnter, butCancel.MouseEnter
        CType(sender, Button).FlatStyle = FlatStyle.Standard
    End Sub

    Private Sub Button_MouseLeave(sender As Object, e As EventArgs) Handles butOK.MouseLeave, butCancel.MouseLeave
        CType(sender, Button).FlatStyle = FlatStyle.Popup
    End Sub
End Class
