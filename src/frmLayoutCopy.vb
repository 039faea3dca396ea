''' <summary>
''' Copies chosen footswitch assignments from another footswitch page onto the page selected in
''' frmMain.tabFswPages. On load, InitFswLayout shows and numbers the checkboxes for the current
''' model, and the page combo is filled with every page except the target. Picking a source page
''' relabels and colours each visible checkbox from that page's footswitch data. OK copies three
''' things for each visible, checked box into the target page: the page LED entry, the footswitch
''' bytes and any matching override entries. The checkbox Tag holds the footswitch number that every
''' lookup uses, so tags must be set before the combo index is.
''' </summary>
Public Class frmLayoutCopy

  Private Sub FrmLayoutCopy_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
    SetChildForm(Me)
    butAll.BackColor = BackColor
    butNone.BackColor = BackColor
    butOK.BackColor = BackColor
    butCancel.BackColor = BackColor

    'setup footswitch layout
    InitFswLayout()

    'setup pages combobox
    cmbPageName.Items.Clear()
    Dim sPage As String
    Dim sDefault As String
    ' Lists all eight pages except the target, adding the stored name when it differs from the
    ' plain label, for example "Page 3 - Lead".
    For k = 0 To 7
      If Not frmMain.tabFswPages.SelectedIndex = k Then
        sPage = "Page " & (k + 1).ToString
        sDefault = GetName(SettingsType.Footswitches, k)
        If sPage <> sDefault Then sPage &= " - " & sDefault
        cmbPageName.Items.Add(sPage)
      End If
    Next k
    ' Setting the index fires CmbPageName_SelectedIndexChanged, which reads the checkbox tags, so
    ' InitFswLayout has to run first. Because the target page is skipped, a combo index is not a
    ' page number.
    cmbPageName.SelectedIndex = 0

    labInfo.Text = "Select which footswitches you'd like to copy to Page " & (frmMain.tabFswPages.SelectedIndex + 1).ToString
  End Sub

  Private Sub InitFswLayout()
    'setup footswitch layout
    Select Case ModelIndexNow
      Case 0
        chkFsw01.Visible = False
        chkFsw02.Tag = "1"
        chkFsw03.Tag = "2"
        chkFsw04.Tag = "3"
        chkFsw05.Visible = False
        chkFsw06.Visible = False
        chkFsw07.Visible = False
        chkFsw08.Tag = "4"
        chkFsw09.Visible = False
        chkFsw10.Tag = "5"
        chkFsw11.Visible = False
        chkFsw12.Visible = False
      Case 1
        chkFsw01.Visible = False
        chkFsw02.Tag = "1"
        chkFsw03.Tag = "2"
        chkFsw04.Tag = "3"
        chkFsw05.Visible = False
        chkFsw06.Visible = False
        chkFsw07.Visible = False
        chkFsw08.Tag = "4"
        chkFsw09.Visible = False
        chkFsw10.Tag = "5"
        chkFsw11.Tag = "6"
        chkFsw12.Visible = False
      Case 2
        chkFsw01.Visible = False
        chkFsw02.Tag = "1"
        chkFsw03.Tag = "2"
        chkFsw04.Tag = "3"
        chkFsw05.Tag = "4"
        chkFsw06.Visible = False
        chkFsw07.Visible = False
        chkFsw08.Tag = "5"
        chkFsw09.Tag = "6"
        chkFsw10.Tag = "7"
        chkFsw11.Tag = "8"
        chkFsw12.Visible = False
      Case 3
        chkFsw01.Tag = "1"
        chkFsw02.Tag = "2"
        chkFsw03.Tag = "3"
        chkFsw04.Tag = "4"
        chkFsw05.Tag = "5"
        chkFsw06.Visible = False
        chkFsw07.Tag = "6"
        chkFsw08.Tag = "7"
        chkFsw09.Tag = "8"
        chkFsw10.Tag = "9"
        chkFsw11.Tag = "10"
        chkFsw12.Tag = "11"
      Case Else
        chkFsw01.Tag = "1"
        chkFsw02.Tag = "2"
        chkFsw03.Tag = "3"
        chkFsw04.Tag = "4"
        chkFsw05.Tag = "5"
        chkFsw06.Tag = "6"
        chkFsw07.Tag = "7"
        chkFsw08.Tag = "8"
        chkFsw09.Tag = "9"
        chkFsw10.Tag = "10"
        chkFsw11.Tag = "11"
        chkFsw12.Tag = "12"
    End Select

    ' Each visible box shows its number only until the combo handler replaces the text with a
    ' description.
    If chkFsw01.Visible Then chkFsw01.Text = chkFsw01.Tag.ToString
    If chkFsw02.Visible Then chkFsw02.Text = chkFsw02.Tag.ToString
    If chkFsw03.Visible Then chkFsw03.Text = chkFsw03.Tag.ToString
    If chkFsw04.Visible Then chkFsw04.Text = chkFsw04.Tag.ToString
    If chkFsw05.Visible Then chkFsw05.Text = chkFsw05.Tag.ToString
    If chkFsw06.Visible Then chkFsw06.Text = chkFsw06.Tag.ToString
    If chkFsw07.Visible Then chkFsw07.Text = chkFsw07.Tag.ToString
    If chkFsw08.Visible Then chkFsw08.Text = chkFsw08.Tag.ToString
    If chkFsw09.Visible Then chkFsw09.Text = chkFsw09.Tag.ToString
    If chkFsw10.Visible Then chkFsw10.Text = chkFsw10.Tag.ToString
    If chkFsw11.Visible Then chkFsw11.Text = chkFsw11.Tag.ToString
    If chkFsw12.Visible Then chkFsw12.Text = chkFsw12.Tag.ToString
  End Sub

  ''' <summary>
  ''' OK and Cancel turn Standard while hovered and go back to Popup on leave.
  ''' </summary>
  Private Sub button_MouseEnter(sender As Object, e As EventArgs) Handles butOK.MouseEnter, butCancel.MouseEnter
    Dim button As Button = DirectCast(sender, Button)
    button.FlatStyle = FlatStyle.Standard
  End Sub

  Private Sub button_MouseLeave(sender As Object, e As EventArgs) Handles butOK.MouseLeave, butCancel.MouseLeave
    Dim button As Button = DirectCast(sender, Button)
    button.FlatStyle = FlatStyle.Popup
  End Sub

  Private Sub ButCancel_Click(sender As Object, e As EventArgs) Handles butCancel.Click
    Close()
  End Sub

  Private Sub ButOK_Click(sender As Object, e As EventArgs) Handles butOK.Click
    Dim pageFrom As Byte
    Dim pageTo As Byte
    Dim index As Integer
    Dim indexTo As Integer
    Dim fsw As Byte
    ' The source page comes from the sixth character of the combo text. "Page 3 - Lead" gives "3",
    ' so pageFrom is 2. This relies on the single-digit labels built in Load.
    pageFrom = CByte(CByte(cmbPageName.Text.Substring(5, 1)) - 1)
    pageTo = CByte(frmMain.tabFswPages.SelectedIndex)
    For Each ctl As Control In Controls
      If TypeOf ctl Is CheckBox Then
        Dim chk As CheckBox = DirectCast(ctl, CheckBox)
        ' Hidden boxes are ignored even when ButAll has checked them.
        If chk.Visible And chk.Checked Then
          If ObjIsByte(chk.Tag, fsw) Then
            index = GetPageLedBaseAddress(ModelIndexNow, pageFrom)
            ' The two-byte LED entry is copied only when its first byte names the footswitch being
            ' copied.
            If DataFsw(index) = fsw Then
              indexTo = GetPageLedBaseAddress(ModelIndexNow, pageTo)
              SetData(SettingsType.Footswitches, indexTo, fsw)
              SetData(SettingsType.Footswitches, indexTo + 1, DataFsw(index + 1))
            End If
            ' Each footswitch entry is three bytes at the same position within its page.
            index = GetFswBaseAddress(ModelIndexNow, pageFrom, fsw)
            indexTo = GetFswBaseAddress(ModelIndexNow, pageTo, fsw)
            SetData(SettingsType.Footswitches, indexTo + 0, DataFsw(index + 0))
            SetData(SettingsType.Footswitches, indexTo + 1, DataFsw(index + 1))
            SetData(SettingsType.Footswitches, indexTo + 2, DataFsw(index + 2))

            'remove previous overrides
            Dim next_address As Integer
            Dim overridesCount As Byte
            ' Walks block indices down from the last. GetOvrBlockAddress returns -1 when there is
            ' nothing to delete for that index.
            For k As Integer = DataOverride(0) - 1 To 0 Step -1
              next_address = GetOvrBlockAddress(ModelIndexNow, PageIndexNow, fsw, k)
              If next_address <> -1 Then
                DeleteOverrideBlock(CByte(k), next_address, True)
              End If
            Next k

            'set overrides for the new page
            Dim offset As Integer = 0
            Dim pageChannels As Integer
            ' DataOverride(0) holds the group count, the next bytes hold each group's entry count,
            ' and the 5-byte entries follow in group order.
            overridesCount = DataOverride(0)
            For k = 0 To overridesCount - 1
              pageChannels = DataOverride(k + 1)
              For m = 0 To pageChannels - 1
                ' With 2 groups sized 3 and 1, entry m=0 of group k=1 starts at 1 + 2 + 3*5 = 18.
                index = 1 + overridesCount + (offset * 5) + (m * 5)
                Dim data As Byte = DataOverride(index)
                ' The first byte of an entry packs the model in the high nibble and the page in
                ' the low nibble. The footswitch is in the low six bits of the second byte.
                If CByte(data >> 4) = ModelIndexNow And (data And &HF) = pageFrom Then
                  If (DataOverride(index + 1) And &H3F) = fsw Then
                    ' Group k's count grows by one before the array gets its five extra bytes.
                    SetData(SettingsType.Override, k + 1, CByte(DataOverride(1 + k) + 1))
                    'detected override that matches the copied footswitch on the old page; got to create a new one
                    ReDim Preserve DataOverride(UBound(DataOverride) + 5)
                    Dim blockAddress As Integer = 1 + overridesCount
                    ' The sum includes the enlarged count of group k, so blockAddress ends one
                    ' entry past the new end of group k. With groups [3,1] and a match in group 0,
                    ' it is 3 + 4*5 = 23.
                    For n = 0 To k ' skip to all the target page override blocks
                      blockAddress += DataOverride(n + 1) * 5
                    Next n
                    ' Moves every later byte five places up. The source entry sits before the new
                    ' slot, so it is not moved.
                    For n = UBound(DataOverride) To blockAddress Step -1 'shift everything one override forward
                      SetData(SettingsType.Override, n, DataOverride(n - 5))
                    Next n
                    blockAddress -= 5 ' our new block starts at the end of the previous page
                    ' The new entry gets the target page in its header and copies the other four
                    ' bytes from the matched entry.
                    SetData(SettingsType.Override, blockAddress + 0, CByte((ModelIndexNow << 4) Or pageTo))
                    SetData(SettingsType.Override, blockAddress + 1, DataOverride(index + 1))
                    SetData(SettingsType.Override, blockAddress + 2, DataOverride(index + 2))
                    SetData(SettingsType.Override, blockAddress + 3, DataOverride(index + 3))
                    SetData(SettingsType.Override, blockAddress + 4, DataOverride(index + 4))
                  End If
                End If
              Next m
              ' Offset reads the enlarged count, so later groups are still found correctly. The m
              ' loop was bounded by the count taken earlier, so the new entry is not scanned
              ' again.
              offset += DataOverride(k + 1)
            Next k

          End If
        End If
      End If
    Next
    Close()
  End Sub

  Private Sub CmbPageName_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbPageName.SelectedIndexChanged
    Dim pageFrom As Byte
    Dim chk As CheckBox
    Dim fsw As Byte
    Dim index As Integer
    Dim cc, s0 As Byte
    Dim desc As String
    ' The source page is parsed exactly as in ButOK_Click.
    pageFrom = CByte(CByte(cmbPageName.Text.Substring(5, 1)) - 1)
    For Each ctl As Control In Controls
      If TypeOf ctl Is CheckBox Then
        chk = DirectCast(ctl, CheckBox)
        If chk.Visible Then
          fsw = 0
          If ObjIsByte(chk.Tag, fsw) Then
            index = GetFswBaseAddress(ModelIndexNow, pageFrom, fsw)
            ' The low nibble of the first footswitch byte picks the description and the colour
            ' class; the second byte feeds the description.
            cc = CByte(DataFsw(index + 0) And &HF)
            s0 = DataFsw(index + 1)
            desc = GetFswDesc(cc, s0, False)
            chk.Text = desc
            ' Types 1 to 4 share one colour and 7 and 8 share another. Any unlisted type gets
            ' clrNone.
            Select Case cc
              Case 1, 2, 3, 4
                chk.BackColor = clrPatchOn
              Case 5
                chk.BackColor = clrBankOn
              Case 6
                chk.BackColor = clrEffectOn
              Case 7, 8
                chk.BackColor = clrStepperOn
              Case 9
                chk.BackColor = clrPage
              Case Else
                chk.BackColor = clrNone
            End Select
          End If
        End If
      End If
    Next
  End Sub

  Private Sub ChkFsw_CheckedChanged(sender As Object, e As EventArgs) Handles chkFsw01.CheckedChanged, chkFsw02.CheckedChanged, chkFsw03.CheckedChanged, chkFsw04.CheckedChanged, chkFsw05.CheckedChanged, chkFsw06.CheckedChanged, chkFsw07.CheckedChanged, chkFsw08.CheckedChanged, chkFsw09.CheckedChanged, chkFsw10.CheckedChanged, chkFsw11.CheckedChanged, chkFsw12.CheckedChanged
    butOK.Enabled = False
    ' OK is enabled when any of the twelve boxes is checked, whether or not it is visible.
    If chkFsw01.Checked Or chkFsw02.Checked Or chkFsw03.Checked Or chkFsw04.Checked Or chkFsw05.Checked Or chkFsw06.Checked Then
      butOK.Enabled = True
    ElseIf chkFsw07.Checked Or chkFsw08.Checked Or chkFsw09.Checked Or chkFsw10.Checked Or chkFsw11.Checked Or chkFsw12.Checked Then
      butOK.Enabled = True
    Else
      butOK.Enabled = False
    End If
  End Sub

  ''' <summary>
  ''' All and None go back to Flat on leave, not Popup like OK and Cancel.
  ''' </summary>
  Private Sub butOK_MouseEnter(sender As Object, e As EventArgs) Handles butNone.MouseEnter, butAll.MouseEnter
    Dim button As Button = DirectCast(sender, Button)
    button.FlatStyle = FlatStyle.Standard
  End Sub

  Private Sub butOK_MouseLeave(sender As Object, e As EventArgs) Handles butNone.MouseLeave, butAll.MouseLeave
    Dim button As Button = DirectCast(sender, Button)
    button.FlatStyle = FlatStyle.Flat
  End Sub

  ''' <summary>
  ''' Checks every box, hidden ones included. Each change fires ChkFsw_CheckedChanged, which
  ''' re-evaluates OK.
  ''' </summary>
  Private Sub ButAll_Click(sender As Object, e As EventArgs) Handles butAll.Click
    For Each ctl As Control In Controls
      If TypeOf ctl Is CheckBox Then
        Dim chk As CheckBox = DirectCast(ctl, CheckBox)
        chk.Checked = True
      End If
    Next
  End Sub

  Private Sub ButNone_Click(sender As Object, e As EventArgs) Handles butNone.Click
    For Each ctl As Control In Controls
      If TypeOf ctl Is CheckBox Then
        Dim chk As CheckBox = DirectCast(ctl, CheckBox)
        chk.Checked = False
      End If
    Next
  End Sub

End Class
