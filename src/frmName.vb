''' <summary>
''' A dialog for editing a name, and optionally a CC number and on/off effect values, held in the
''' shared frmName_NameEntry record. Load copies the record into the controls and sizes the form to
''' show or hide the effects panel. Edits to the name and CC number are written back to the record
''' as they happen. OK trims the name and checks it against reserved names and the existing items of
''' the chosen data set before closing. Cancelled is set True on load and cleared only when OK
''' accepts a name not already in use.
''' </summary>
Public Class frmName

  Private StartName As String

  Public Sub New()
    ' Captured before the form loads so that OK can tell an unchanged name from a clash with
    ' another item.
    StartName = frmName_NameEntry.Text
    ' This call is required by the designer.
    InitializeComponent()

    ' Add any initialization after the InitializeComponent() call.

  End Sub

  Private Sub frmName_Load(sender As Object, e As EventArgs) Handles MyBase.Load
    SetChildForm(Me)
    butOK.BackColor = Me.BackColor
    butCancel.BackColor = Me.BackColor
    Me.Text = frmName_NameEntry.Title
    txtName.MaxLength = 12
    ' only show CC effects if there is a valid CC number
    labCcNumber.Visible = (frmName_NameEntry.CcNumber <> 255)
    spnCcNumber.Visible = (frmName_NameEntry.CcNumber <> 255)
    ' A value of 255 hides the CC controls on the line above.
    SetValidSpinValue(spnCcNumber, frmName_NameEntry.CcNumber)
    If frmName_NameEntry.CCValueOn <> 255 Then
      pnlEffects.Visible = True
      SetValidSpinValue(spnEffectOn, frmName_NameEntry.CCValueOn)
      SetValidSpinValue(spnEffectOff, frmName_NameEntry.CCValueOff)
      ' the panel is on
      Me.Height = Me.Height - Me.ClientSize.Height + pnlEffects.Top + pnlEffects.Height
    Else
      pnlEffects.Visible = False
      ' Outer height minus client height is the border and title size, so the client area now ends
      ' at the panel's top and the hidden panel is cut off.
      Me.Height = Me.Height - Me.ClientSize.Height + pnlEffects.Top
    End If
    txtName.Text = frmName_NameEntry.Text
    txtName.SelectionStart = 0
    txtName.SelectionLength = Len(txtName.Text)
    ' Closing the window by any route other than an accepted OK therefore reports a cancel.
    frmName_NameEntry.Cancelled = True
  End Sub

  Private CcNumberPrev As Integer
  Private Sub spnCcNumber_ValueChanged(sender As Object, e As EventArgs) Handles spnCcNumber.ValueChanged
    ' The result of NoCC32, given the new and previous values, replaces the spinner value.
    ' CcNumberPrev keeps it for the next change.
    spnCcNumber.Value = NoCC32(CInt(spnCcNumber.Value), CcNumberPrev)
    CcNumberPrev = CInt(spnCcNumber.Value)
    frmName_NameEntry.CcNumber = CByte(spnCcNumber.Value)
  End Sub
  Private Sub spnCcNumber_KeyDown(sender As Object, e As KeyEventArgs) Handles spnCcNumber.KeyDown, spnEffectOff.KeyDown, spnEffectOn.KeyDown
    SpinFix_KeyDown(sender, e)
  End Sub
  Private Sub spnCcNumber_KeyUp(sender As Object, e As KeyEventArgs) Handles spnCcNumber.KeyUp, spnEffectOff.KeyUp, spnEffectOn.KeyUp
    SpinFix_KeyUp(sender, e)
  End Sub

  Private Sub txtName_TextChanged(sender As Object, e As EventArgs) Handles txtName.TextChanged
    WarnInconsistentChar(txtName.Text)
    frmName_NameEntry.Text = txtName.Text
    ' Names that are blank or only whitespace cannot be confirmed.
    butOK.Enabled = (Trim(txtName.Text) <> "")
  End Sub

  Private Sub txtName_KeyDown(sender As Object, e As KeyEventArgs) Handles txtName.KeyDown
    Select Case e.KeyCode
      ' Both keys are consumed here and never reach the text box.
      Case Keys.Enter, Keys.Escape
        e.Handled = True
        e.SuppressKeyPress = True
    End Select
  End Sub

  Private Sub butOK_Click(sender As Object, e As EventArgs) Handles butOK.Click
    Dim I As Integer, NameExists As Boolean, Old_Max As Integer
    frmName_NameEntry.Text = Trim(frmName_NameEntry.Text)
    ' The name is wrapped in tabs so that only a whole entry of the tab-separated list matches.
    ' For example, "Foo" is searched as tab, "foo", tab, with case ignored.
    If InStr(ReservedNames.ToLower, vbTab & frmName_NameEntry.Text.ToLower & vbTab) > 0 Then
      MsgBoxError("Sorry, " & frmName_NameEntry.Text & " is a reserved name.", "", Nothing)
      Return
    End If
    Select Case frmName_NameEntry.DataSet
      Case SettingsType.Banks
        Old_Max = DataBank(0) - 1
      Case SettingsType.Effects
        Old_Max = DataEffect(0) - 1
      Case SettingsType.Steppers
        Old_Max = DataStepper(0) - 1
      Case SettingsType.Controller
        Old_Max = DataCtrl(0) - 1
      Case Else
        ' An unknown data set gives -1, so the loop below runs zero times and the name counts as
        ' new.
        Old_Max = -1
    End Select
    NameExists = False
    For I = 0 To Old_Max
      If Trim(frmName_NameEntry.Text) = Trim(GetName(frmName_NameEntry.DataSet, I)) Then
        NameExists = True
        Exit For
      End If
    Next I
    frmName_NameEntry.CCValueOn = CByte(spnEffectOn.Value)
    ' With the box unchecked, the off value is stored as SettingCode.None.
    frmName_NameEntry.CCValueOff = CByte(IIf(chkEffectOff.Checked, spnEffectOff.Value, SettingCode.None))
    If NameExists Then
      ' A match with the starting name means the item was renamed to itself, which is treated as a
      ' cancel.
      If frmName_NameEntry.Text = StartName Then
        frmName_NameEntry.Cancelled = True
        Me.Close()
      Else
        MsgBoxError("Sorry, there is already an item named " & frmName_NameEntry.Text & ".", "", Nothing)
      End If
    Else
      frmName_NameEntry.Cancelled = False
      Me.Close()
    End If
  End Sub

  Private Sub butCancel_Click(sender As Object, e As EventArgs) Handles butCancel.Click
    frmName_NameEntry.Cancelled = True
    Me.Close()
  End Sub

  Private Sub Button_MouseEnter(sender As Object, e As EventArgs) Handles butOK.MouseEnter, butCancel.MouseEnter
    Dim B As Button = sender
    ' Buttons look raised while hovered and return to Popup when the mouse leaves.
    B.FlatStyle = FlatStyle.Standard
  End Sub

  Private Sub Button_MouseLeave(sender As Object, e As EventArgs) Handles butOK.MouseLeave, butCancel.MouseLeave
    Dim B As Button = sender
    B.FlatStyle = FlatStyle.Popup
  End Sub

  Private Sub ChkEffectOff_CheckedChanged(sender As Object, e As EventArgs) Handles chkEffectOff.CheckedChanged
    spnEffectOff.Enabled = chkEffectOff.Checked
  End Sub
End Class
