''' <summary>
''' Browses the settings on five tabs (frmBrowse_TabEnum order). Choosing a row sets
''' frmBrowse_ReturnTab, frmBrowse_ReturnIndex and, for steppers, frmBrowse_MsgGoToStepCustom, and
''' BrowseToMain then takes the main window there. With frmBrowse_AllowMainReturn False the dialog
''' only shows.
''' </summary>
Public Class frmBrowse

    ''' <summary>
    ''' The return values of a row, kept in its Tag. Rows that lead nowhere have no Tag.
    ''' </summary>
    Private Class BrowseTarget
        Public ReturnTab As frmMain_MainTabs
        Public ReturnIndex As Integer
        Public StepCustom As Byte

        Public Sub New(ByVal tab As frmMain_MainTabs, ByVal index As Integer, Optional ByVal stepRow As Byte = 255)
            ReturnTab = tab
            ReturnIndex = index
            StepCustom = stepRow
        End Sub
    End Class

    Private Sub frmBrowse_Load(sender As Object, e As EventArgs) Handles Me.Load

        SetChildForm(Me)
        butGoTo.BackColor = Me.BackColor
        butCancel.BackColor = Me.BackColor

        ShowMessages()
        ShowOverrides()
        ShowAbbrevs()
        ShowGroups()
        ShowMidiCc()

        ' The tab pages are in frmBrowse_TabEnum order.
        tabBrowse.SelectedIndex = frmBrowse_Tab

        If frmBrowse_AllowMainReturn Then
            labInfo.Text = "Double-click a row, or select it and click Go To, to show it in the main window."
        Else
            butGoTo.Visible = False
            labInfo.Text = ""
        End If
        EnableGoTo()

    End Sub

    ''' <summary>
    ''' Every message set that holds bytes, decoded one MIDI message a row.
    ''' </summary>
    Friend Sub ShowMessages()

        lvwMessages.Items.Clear()

        ' ShowMsgList records row offsets in the shared MsgShowing table the main window's message
        ' lists use, and sets the startup flag through SetDataBit: the table is put back and the
        ' flag left alone.
        Dim SavedShowing As Byte(,,) = CType(MsgShowing.Clone(), Byte(,,))
        Dim bTemp As Boolean = bSetData
        bSetData = False
        Try
            If MsgStartupSize > 0 Then
                AddMsgRows(SettingsType.Globals, 0, 0, "Startup", New BrowseTarget(frmMain_MainTabs.Globals, 0))
            End If
            If MsgPatchDefaultSize > 0 Then
                AddMsgRows(SettingsType.Patches, SettingCode.UseDefault, 0, "Default Patch", New BrowseTarget(frmMain_MainTabs.Patches, 255))
            End If
            For p As Integer = 0 To DataBank(dbBankCount) * PATCHES_PER_BANK - 1
                If MsgPatchCustomSize(p) > 0 Then
                    AddMsgRows(SettingsType.Patches, 0, CByte(p), BankID(CByte(p)) & " " & GetName(SettingsType.Patches, p), New BrowseTarget(frmMain_MainTabs.Patches, p))
                End If
            Next
            Dim sName As String
            For fx As Integer = 0 To DataEffect(deFxCount) - 1
                sName = GetName(SettingsType.Effects, fx)
                If MsgEffectSize(1, fx) > 0 Then AddMsgRows(SettingsType.Effects, 1, CByte(fx), sName & " On", New BrowseTarget(frmMain_MainTabs.Effects, fx))
                If MsgEffectSize(0, fx) > 0 Then AddMsgRows(SettingsType.Effects, 0, CByte(fx), sName & " Off", New BrowseTarget(frmMain_MainTabs.Effects, fx))
            Next
            For st As Integer = 0 To DataStepper(dsStepCount) - 1
                sName = GetName(SettingsType.Steppers, st)
                If MsgStepDefaultSize(st) > 0 Then
                    AddMsgRows(SettingsType.Steppers, SettingCode.UseDefault, CByte(st), sName, New BrowseTarget(frmMain_MainTabs.Steppers, st))
                End If
                For stp As Integer = 0 To MAX_CUSTOM_STEP
                    If MsgStepCustomSize(stp, st) > 0 Then
                        ' The main window lists a custom stepper's steps up to its upper limit
                        ' (byte 31); other steps are shown here but not selected there.
                        Dim StepRow As Byte = 255
                        If (DataStepper(dsStepFlagsAll + st * BYTES_PER_STEPPER) And dsStepFlagIsMsg) <> 0 And stp < DataStepper(dsStepLimitUpMsg + st * BYTES_PER_STEPPER) Then StepRow = CByte(stp)
                        AddMsgRows(SettingsType.Steppers, CByte(stp), CByte(st), sName & " Step " & (stp + 1).ToString, New BrowseTarget(frmMain_MainTabs.Steppers, st, StepRow))
                    End If
                Next
            Next
        Finally
            bSetData = bTemp
            Array.Copy(SavedShowing, MsgShowing, SavedShowing.Length)
        End Try

    End Sub

    Private Sub AddMsgRows(SetType As SettingsType, cat As Byte, ind As Byte, sItem As String, target As BrowseTarget)
        ShowMsgList(lstMsgDecode, SetType, cat, ind)
        For i As Integer = 0 To lstMsgDecode.Items.Count - 1
            ' The item is named on its first row only.
            AddRow(lvwMessages, New String() {IIf(i = 0, sItem, "").ToString, lstMsgDecode.Items(i).ToString}, target)
        Next
    End Sub

    ''' <summary>
    ''' The override set of the current patch (or all sets with ShowAll, or when there is none):
    ''' the patches that use it, then its 5-byte blocks.
    ''' </summary>
    Friend Sub ShowOverrides()

        lvwOverrideFsw.Items.Clear()

        Dim GroupCount As Integer = DataOverride(doOvrGroupCount)
        Dim FirstGroup As Integer = 0
        Dim LastGroup As Integer = GroupCount - 1
        If Not frmBrowse_OvrBrowse.ShowAll And frmBrowse_OvrBrowse.IndexNow < GroupCount Then
            FirstGroup = frmBrowse_OvrBrowse.IndexNow
            LastGroup = frmBrowse_OvrBrowse.IndexNow
        End If

        For g As Integer = FirstGroup To LastGroup
            Dim sGroup As String = "Set " & (g + 1).ToString
            Dim nPatches As Integer = 0
            For p As Integer = 0 To DataBank(dbBankCount) * PATCHES_PER_BANK - 1
                If DataPatch(dpOverrideIndex + p * BYTES_PER_PATCH) = g Then
                    AddRow(lvwOverrideFsw, New String() {sGroup, "Patch " & BankID(CByte(p)), GetName(SettingsType.Patches, p)}, New BrowseTarget(frmMain_MainTabs.Patches, p))
                    nPatches += 1
                End If
            Next
            If nPatches = 0 Then AddRow(lvwOverrideFsw, New String() {sGroup, "No patch uses this set", ""}, Nothing)

            Dim iBlock As Integer = GetOvrBlockStartAddress(CByte(g))
            For b As Integer = 1 To DataOverride(doFswCount0 + g)
                Dim ModelPage As Byte = DataOverride(iBlock + doOvrModelPage)
                Dim Model As Integer = ModelPage >> 4
                Dim FswByte As Byte = DataOverride(iBlock + doOvrFswIndex)
                Dim sWhere As String = IIf(Model <= MAX_TB_MODEL, TbModelName(Model), "Model " & Model.ToString).ToString
                If (ModelPage And doOvrPedalNib) <> 0 Then
                    ' Pedal blocks are numbered from 0, switches from 1.
                    sWhere &= " Pedal " & ((FswByte And doOvrIndexMask) + 1).ToString
                Else
                    sWhere &= " Page " & ((ModelPage And doOvrPageMask) + 1).ToString & " Switch " & (FswByte And doOvrIndexMask).ToString
                End If
                Dim sFunc As String = ""
                If (FswByte And doOvrFswA) <> 0 Then
                    sFunc = "A: " & OvrActionDesc(CByte(DataOverride(iBlock + doOvrByte0) And &HF), DataOverride(iBlock + doOvrByte1))
                End If
                If (FswByte And doOvrFswB) <> 0 Then
                    If sFunc <> "" Then sFunc &= "    "
                    sFunc &= "B: " & OvrActionDesc(CByte(DataOverride(iBlock + doOvrByte0) >> 4), DataOverride(iBlock + doOvrByte2))
                End If
                ' Layout returns are (set << 8) Or (model << 4) Or page, and block byte 0 already
                ' holds model and page; a pedal's page nibble (8 and up) shows page 1.
                AddRow(lvwOverrideFsw, New String() {sGroup, sWhere, sFunc}, New BrowseTarget(frmMain_MainTabs.Layout, (g << 8) Or ModelPage))
                iBlock += BYTES_PER_OVERRIDE
            Next
        Next

    End Sub

    Private Function OvrActionDesc(yAction As Byte, yData As Byte) As String
        ' Pedal blocks set a controller (255 none) with the action nibble &HF.
        If yAction = FswAction.CtrlPedal Then
            If yData = 255 Then Return UnassignName
            Return GetName(SettingsType.Controller, yData)
        End If
        Return GetFswDesc(yAction, yData, True)
    End Function

    ''' <summary>
    ''' The 16 LCD abbreviation slots, then every effect's abbreviation letter.
    ''' </summary>
    Friend Sub ShowAbbrevs()

        lvwFxAbbrevs.Items.Clear()

        For i As Integer = 0 To ABBREV_COUNT - 1
            ' Slots fill the right half of each 16-character row: top row 0-7, bottom row 8-15.
            Dim sSlot As String = IIf(i < ABBREV_PER_ROW, "Top", "Bottom").ToString & " row, char " & (i Mod ABBREV_PER_ROW + 9).ToString
            Dim v As Byte = DataGlobal(dgLcdFxAbbrev0 + i)
            If v = 255 Then
                AddRow(lvwFxAbbrevs, New String() {sSlot, "", "(empty)"}, Nothing)
            ElseIf (v And AbbrevIsGroup) <> 0 Then
                ' A group shows its letter: 129 is group 1, "A".
                Dim sLetter As String = Chr((v And 127) + 64)
                AddRow(lvwFxAbbrevs, New String() {sSlot, sLetter, "Group " & sLetter}, Nothing)
            Else
                AddRow(lvwFxAbbrevs, New String() {sSlot, AbbrevLetter(v), GetName(SettingsType.Effects, v)}, New BrowseTarget(frmMain_MainTabs.Effects, v))
            End If
        Next

        For fx As Integer = 0 To DataEffect(deFxCount) - 1
            AddRow(lvwFxAbbrevs, New String() {"Effect", AbbrevLetter(fx), GetName(SettingsType.Effects, fx)}, New BrowseTarget(frmMain_MainTabs.Effects, fx))
        Next

    End Sub

    Private Function AbbrevLetter(fx As Integer) As String
        Dim c As Byte = DataEffect(deFxAbbrev_TS + fx * BYTES_PER_EFFECT)
        If c = 0 Then Return ""
        Return Chr(c)
    End Function

    ''' <summary>
    ''' The effects of group frmBrowse_GroupIndex (1-25), or of every group in use for 255.
    ''' </summary>
    Friend Sub ShowGroups()

        lvwFxGroups.Items.Clear()

        Dim bOneGroup As Boolean = frmBrowse_GroupIndex >= 1 And frmBrowse_GroupIndex <= GROUP_COUNT_MAX
        Dim FirstGroup As Integer = 1
        Dim LastGroup As Integer = GROUP_COUNT_MAX
        If bOneGroup Then
            FirstGroup = frmBrowse_GroupIndex
            LastGroup = frmBrowse_GroupIndex
        End If

        For g As Integer = FirstGroup To LastGroup
            Dim sGroup As String = "Group " & Chr(64 + g)
            Dim sLed As String
            ' As the main window shows it: 1 red, 3 yellow, anything else green.
            Select Case DataGlobal(dgLedColourGroup1 + g - 1)
                Case 1
                    sLed = "Red"
                Case 3
                    sLed = "Yellow"
                Case Else
                    sLed = "Green"
            End Select
            Dim nEffects As Integer = 0
            For fx As Integer = 0 To DataEffect(deFxCount) - 1
                If DataEffect(deFxGroupNumber_TS + fx * BYTES_PER_EFFECT) = g Then
                    AddRow(lvwFxGroups, New String() {sGroup, sLed, GetName(SettingsType.Effects, fx)}, New BrowseTarget(frmMain_MainTabs.Effects, fx))
                    nEffects += 1
                End If
            Next
            If nEffects = 0 And bOneGroup Then AddRow(lvwFxGroups, New String() {sGroup, sLed, "No effects in this group"}, Nothing)
        Next

    End Sub

    ''' <summary>
    ''' Each CC number in use, in number order: CC steppers, pedal controllers and effects whose On
    ''' message is a CC.
    ''' </summary>
    Friend Sub ShowMidiCc()

        lvwMidiCc.Items.Clear()

        For cc As Integer = 0 To 127
            For st As Integer = 0 To DataStepper(dsStepCount) - 1
                Dim iBase As Integer = st * BYTES_PER_STEPPER
                If (DataStepper(dsStepFlagsAll + iBase) And dsStepFlagIsMsg) = 0 And DataStepper(dsStepCcNumberCC + iBase) = cc Then
                    ' Channels are stored one lower than shown.
                    AddRow(lvwMidiCc, New String() {cc.ToString, (DataStepper(dsStepChannel + iBase) + 1).ToString, "Stepper", GetName(SettingsType.Steppers, st)}, New BrowseTarget(frmMain_MainTabs.Steppers, st))
                End If
            Next
            For c As Integer = 0 To DataCtrl(dcCtrlCount) - 1
                Dim iBase As Integer = c * BYTES_PER_CTRL
                If DataCtrl(dcCtrlCcNumber + iBase) = cc Then
                    AddRow(lvwMidiCc, New String() {cc.ToString, (DataCtrl(dcCtrlChannel + iBase) + 1).ToString, "Pedal Controller", GetName(SettingsType.Controller, c)}, New BrowseTarget(frmMain_MainTabs.Pedals, c))
                End If
            Next
            For fx As Integer = 0 To DataEffect(deFxCount) - 1
                If EffectOnIsCc(CByte(fx)) AndAlso MsgEffectData(1, fx, 1) = cc Then
                    AddRow(lvwMidiCc, New String() {cc.ToString, ((MsgEffectData(1, fx, 0) And &HF) + 1).ToString, "Effect", GetName(SettingsType.Effects, fx)}, New BrowseTarget(frmMain_MainTabs.Effects, fx))
                End If
            Next
        Next

    End Sub

    Private Sub AddRow(lvw As ListView, texts() As String, target As BrowseTarget)
        Dim item As New ListViewItem(texts)
        item.Tag = target
        ' Rows that lead nowhere are greyed.
        If target Is Nothing Then item.ForeColor = Color.Gray
        lvw.Items.Add(item)
    End Sub

    ''' <summary>
    ''' Sets the return values of the row and closes. Does nothing for browse-only use or for rows
    ''' that lead nowhere.
    ''' </summary>
    Friend Sub ChooseRow(item As ListViewItem)
        Dim target As BrowseTarget = TryCast(item.Tag, BrowseTarget)
        If target Is Nothing Or Not frmBrowse_AllowMainReturn Then Exit Sub
        frmBrowse_ReturnTab = target.ReturnTab
        frmBrowse_ReturnIndex = target.ReturnIndex
        If target.ReturnTab = frmMain_MainTabs.Steppers Then frmBrowse_MsgGoToStepCustom = target.StepCustom
        Close()
    End Sub

    Private Function SelectedRow() As ListViewItem
        If tabBrowse.SelectedTab Is Nothing Then Return Nothing
        Dim lvw As ListView = DirectCast(tabBrowse.SelectedTab.Controls(0), ListView)
        If lvw.SelectedItems.Count = 0 Then Return Nothing
        Return lvw.SelectedItems(0)
    End Function

    Private Sub EnableGoTo()
        Dim item As ListViewItem = SelectedRow()
        butGoTo.Enabled = frmBrowse_AllowMainReturn AndAlso item IsNot Nothing AndAlso TypeOf item.Tag Is BrowseTarget
    End Sub

    Private Sub lvw_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lvwMessages.SelectedIndexChanged, lvwOverrideFsw.SelectedIndexChanged, lvwFxAbbrevs.SelectedIndexChanged, lvwFxGroups.SelectedIndexChanged, lvwMidiCc.SelectedIndexChanged, tabBrowse.SelectedIndexChanged
        EnableGoTo()
    End Sub

    Private Sub lvw_DoubleClick(sender As Object, e As EventArgs) Handles lvwMessages.DoubleClick, lvwOverrideFsw.DoubleClick, lvwFxAbbrevs.DoubleClick, lvwFxGroups.DoubleClick, lvwMidiCc.DoubleClick
        Dim lvw As ListView = DirectCast(sender, ListView)
        If lvw.SelectedItems.Count > 0 Then ChooseRow(lvw.SelectedItems(0))
    End Sub

    Private Sub butGoTo_Click(sender As Object, e As EventArgs) Handles butGoTo.Click
        Dim item As ListViewItem = SelectedRow()
        If item IsNot Nothing Then ChooseRow(item)
    End Sub

    Private Sub butCancel_Click(sender As Object, e As EventArgs) Handles butCancel.Click
        Close()
    End Sub

    Private Sub butOK_MouseEnter(sender As Object, e As EventArgs) Handles butGoTo.MouseEnter, butCancel.MouseEnter
        CType(sender, Button).FlatStyle = FlatStyle.Standard
    End Sub

    Private Sub butOK_MouseLeave(sender As Object, e As EventArgs) Handles butGoTo.MouseLeave, butCancel.MouseLeave
        CType(sender, Button).FlatStyle = FlatStyle.Popup
    End Sub

End Class
