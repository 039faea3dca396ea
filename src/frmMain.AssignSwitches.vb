Partial Public Class frmMain
    Inherits Form
    Implements IMessageFilter

    ''' <summary>
    ''' Resets mnuFswA: all items visible, enabled and unchecked. The null and remove-override
    ''' entries are then hidden, and bank and footswitch names are refreshed.
    ''' </summary>
    Private Sub EnableAllMenuItemsA()
        Dim FswIndex As Byte

        ' enable and uncheck all menu items
        For Each obj As Object In Me.mnuFswA.Items
            ' Separators and other non-menu items are skipped.
            If TypeOf obj Is ToolStripMenuItem Then
                Dim itm As ToolStripMenuItem = CType(obj, ToolStripMenuItem)
                itm.Visible = True
                itm.Enabled = True
                itm.Checked = False
            End If
        Next obj
        Me.mnuFswNull.Visible = False
        Me.mnuFswRemoveOverride.Visible = False
        For Each obj As Object In Me.mnuFswPatch.DropDownItems
            If TypeOf obj Is ToolStripMenuItem Then
                Dim itm As ToolStripMenuItem = CType(obj, ToolStripMenuItem)
                itm.Visible = True
                itm.Enabled = True
                itm.Checked = False
            End If
        Next obj
        For Each obj As Object In Me.mnuFswStepper.DropDownItems
            If TypeOf obj Is ToolStripMenuItem Then
                Dim itm As ToolStripMenuItem = CType(obj, ToolStripMenuItem)
                itm.Visible = True
                itm.Enabled = True
                itm.Checked = False
            End If
        Next obj
        ' get currently used banks
        For Each obj As Object In Me.mnuFswBank.DropDownItems
            If TypeOf obj Is ToolStripMenuItem Then
                Dim itm As ToolStripMenuItem = CType(obj, ToolStripMenuItem)
                itm.Checked = False
                FswIndex = CByte(itm.Tag)
                ' Tags below DataBank(0) are user banks and get their current names. Tags up to 24
                ' are hidden. Higher tags are enabled, but their visibility is left as it was.
                If FswIndex < modSettingsData.DataBank(0) Then
                    ' entries for User Banks
                    itm.Text = GetName(SettingsType.Banks, FswIndex)
                    itm.Enabled = True
                    itm.Visible = True
                ElseIf FswIndex <= 24 Then
                    ' entries for rackunit Bank Up and Down footswitches
                    itm.Visible = False
                Else
                    ' entries for performance pedal functions
                    itm.Enabled = True
                End If
            End If
        Next obj
        For Each obj As Object In Me.mnuFswPage.DropDownItems
            If TypeOf obj Is ToolStripMenuItem Then
                Dim itm As ToolStripMenuItem = CType(obj, ToolStripMenuItem)
                FswIndex = CByte(itm.Tag)
                ' Only tags 0-7 are renamed after footswitches; other entries keep their text.
                If FswIndex < 8 Then itm.Text = GetName(SettingsType.Footswitches, FswIndex)
                itm.Visible = True
                itm.Enabled = True
                itm.Checked = False
            End If
        Next obj
        ' page footswitch LED
        For Each obj As Object In Me.mnuFswPageLed.DropDownItems
            If TypeOf obj Is ToolStripMenuItem Then
                Dim itm As ToolStripMenuItem = CType(obj, ToolStripMenuItem)
                itm.Visible = True
                itm.Enabled = True
                itm.Checked = False
            End If
        Next obj

    End Sub

    ''' <summary>
    ''' The same reset for mnuFswB, without a page LED submenu. Here the pedal-function bank entries
    ''' are also made visible.
    ''' </summary>
    Public Sub EnableAllMenuItemsB()
        Dim ctlIndex As Byte
        ' enable and uncheck all menu items
        For Each obj As Object In Me.mnuFswB.Items
            If TypeOf obj Is ToolStripMenuItem Then
                Dim itm As ToolStripMenuItem = CType(obj, ToolStripMenuItem)
                itm.Visible = True
                itm.Enabled = True
                itm.Checked = False
            End If
        Next obj
        Me.mnuFswNull2nd.Visible = False
        Me.mnuFswRemoveOverride2nd.Visible = False
        For Each obj As Object In Me.mnuFswPatch2nd.DropDownItems
            If TypeOf obj Is ToolStripMenuItem Then
                Dim itm As ToolStripMenuItem = CType(obj, ToolStripMenuItem)
                itm.Visible = True
                itm.Enabled = True
                itm.Checked = False
            End If
        Next obj
        For Each obj As Object In Me.mnuFswStepper2nd.DropDownItems
            If TypeOf obj Is ToolStripMenuItem Then
                Dim itm As ToolStripMenuItem = CType(obj, ToolStripMenuItem)
                itm.Visible = True
                itm.Enabled = True
                itm.Checked = False
            End If
        Next obj
        ' get currently used banks
        For Each obj As Object In Me.mnuFswBank2nd.DropDownItems
            If TypeOf obj Is ToolStripMenuItem Then
                Dim itm As ToolStripMenuItem = CType(obj, ToolStripMenuItem)
                itm.Checked = False
                ctlIndex = CByte(itm.Tag)
                If ctlIndex < modSettingsData.DataBank(0) Then
                    ' entries for User Banks
                    itm.Text = GetName(SettingsType.Banks, ctlIndex)
                    itm.Enabled = True
                    itm.Visible = True
                ElseIf ctlIndex <= 24 Then
                    ' entries for rackunit Bank Up and Down footswitches
                    itm.Visible = False
                Else
                    ' entries for performance pedal functions
                    itm.Visible = True
                    itm.Enabled = True
                End If
            End If
        Next obj
        For Each obj As Object In Me.mnuFswPage2nd.DropDownItems
            If TypeOf obj Is ToolStripMenuItem Then
                Dim itm As ToolStripMenuItem = CType(obj, ToolStripMenuItem)
                ctlIndex = CByte(itm.Tag)
                If ctlIndex < 8 Then
                    itm.Text = GetName(SettingsType.Footswitches, ctlIndex)
                End If
                itm.Visible = True
                itm.Enabled = True
                itm.Checked = False
            End If
        Next obj

    End Sub

    Private Sub MnuMainLayout_Click(sender As Object, e As EventArgs) Handles mnuMainLayout.Click

        EnableFswClear()

    End Sub

    Private Sub EnableFswClear()
        ' checks if there are FSW that can be cleared and enables the button/manu item

        Dim bolEnabled As Boolean = False

        ' Only the action byte of each footswitch is tested. A non-zero nibble for A or B is
        ' enough to allow clearing.
        For ctlIndex As Byte = 1 To GetFswCount(CType(ModelIndexNow, TbModel))
            If DataFsw(GetFswBaseAddress(CType(ModelIndexNow, TbModel), PageIndexNow, ctlIndex)) <> 0 Then
                bolEnabled = True
                Exit For
            End If
        Next ctlIndex
        Me.mnuLayoutClear.Enabled = bolEnabled
        Me.butLayoutClear.Enabled = bolEnabled

    End Sub

    Private Sub LayoutClear_Click(sender As Object, e As EventArgs) Handles mnuLayoutClear.Click, butLayoutClear.Click

        Dim PageName As String

        'ask user to confirm
        PageName = TbModelName(ModelIndexNow)
        If MsgBoxYesNo("Clear all " & PageName & " default and override footswitch assignments on this page?", "", Nothing) = DialogResult.Yes Then

            Dim FswIndex As Byte
            Dim baseAddress As Integer
            Dim tempIndex As Integer

            ' reset default value
            For FswIndex = 1 To GetFswCount(CType(ModelIndexNow, TbModel))
                ' False skips the redraw; the tab is redrawn once at the end.
                AssignFsw(FswIndex, 0, 0, False, False)
                AssignFsw(FswIndex, 0, 0, True, False)

            Next FswIndex
            ' delete override blocks
            For fswNumber As Integer = 1 To GetFswCount(CType(ModelIndexNow, TbModel))
                ' Sets are visited last to first, and each address is fetched again after any
                ' deletion.
                For index As Integer = DataOverride(0) - 1 To 0 Step -1
                    tempIndex = GetOvrBlockAddress(CType(ModelIndexNow, TbModel), PageIndexNow, CByte(fswNumber), index)
                    If tempIndex <> -1 Then
                        ' Any block flagged for A or B (bits 6 and 7) on this page is removed.
                        If (DataOverride(tempIndex + 1) And 192) <> 0 Then
                            ' there is an override for fsw action A or B on the current page
                            DeleteOverrideBlock(CByte(index), tempIndex, True)
                        End If
                    End If
                Next index
            Next fswNumber
            ' The page LED assignment is two bytes, and both are zeroed.
            baseAddress = GetPageLedBaseAddress(CType(ModelIndexNow, TbModel), PageIndexNow)
            SetData(SettingsType.Footswitches, baseAddress, 0)
            SetData(SettingsType.Footswitches, baseAddress + 1, 0)

        End If
        ' The tab is redrawn even when the user answers No.
        ShowLayoutTab()

    End Sub

    Private Sub LayoutCopy_Click(sender As Object, e As EventArgs) Handles mnuLayoutCopy.Click, butLayoutCopy.Click

        frmLayoutCopy.ShowDialog(Me)
        ' ShowDialog is modal, so the reference is dropped only after the dialog closes. The tab
        ' is then redrawn with any copied layout.
        frmLayoutCopy = Nothing
        ShowLayoutTab()

    End Sub

    Private Sub MnuLayoutPageOrder_Click(sender As Object, e As EventArgs) Handles mnuLayoutPageOrder.Click

        If Me.optFswDefault.Checked = True Then

            ' item order only applies to the default
            frmItemOrder.ShowDialog(Me)
            frmItemOrder = Nothing
            ShowAllSettings()

        End If

    End Sub

    Private Sub AssignFsw(ByVal FswIndex As Byte, _
                          ByVal ActionID As Byte, ByVal DataByte As Byte, ByVal bIsFswA As Boolean, _
                          ByVal bRefreshTab As Boolean)
        Dim ovrAddress As Integer

        If Me.optFswOverrides.Checked Then
            ' create/change the current override
            AssignFswOverride(FswIndex, ActionID, DataByte, bIsFswA)

        Else
            ' change the default setting
            Dim baseAddress As Integer
            Dim newFsw() As Byte
            Dim ovrFsw() As Byte
            Dim ctlIndex As Byte
            Dim index As Integer

            baseAddress = GetFswBaseAddress(CType(ModelIndexNow, TbModel), PageIndexNow, FswIndex)

            ReDim newFsw(2)
            If bIsFswA Then

                ' changing data for Pedal A
                newFsw(0) = CByte(ActionID Or (DataFsw(0 + baseAddress) And 240))
                newFsw(1) = DataByte
                newFsw(2) = DataFsw(2 + baseAddress)
                ' When no B action is set, data B is stored as 255.
                If newFsw(0) >> 4 = 0 Then
                    ' pedal not used -> clear optional info
                    newFsw(2) = 255
                End If
            Else

                ' changing data for Pedal B
                newFsw(0) = CByte(ActionID << 4 Or DataFsw(0 + baseAddress) And 15)
                newFsw(1) = DataFsw(1 + baseAddress)
                newFsw(2) = DataByte

            End If

            SetData(SettingsType.Footswitches, 0 + baseAddress, newFsw(0))
            SetData(SettingsType.Footswitches, 1 + baseAddress, newFsw(1))
            SetData(SettingsType.Footswitches, 2 + baseAddress, newFsw(2))

            ' For A action nibble 6, data A is an effect number. Only the Momentary and AlwaysOn
            ' effect types trigger validation.
            If (newFsw(0) And 15) = 6 Then
                Select Case DataEffect(17 + (newFsw(1) * 32))
                    Case CByte(EffectFswType.MomentaryFsw)
                        ValidateMomentaryEffect(newFsw(1), False, False, True)
                    Case CByte(EffectFswType.ToggleMomentaryFsw)
                        ValidateMomentaryEffect(newFsw(1), True, False, True)
                End Select
            End If

            ' update overrides
            ReDim ovrFsw(2)
            ' loop through all footswitches
            For ctlIndex = 1 To GetFswCount(CType(ModelIndexNow, TbModel))
                ' get base address for the footswitch data
                baseAddress = GetFswBaseAddress(CType(ModelIndexNow, TbModel), PageIndexNow, ctlIndex)

                ' loop through all override for the footswitch
                For index = DataOverride(0) - 1 To 0 Step -1

                    ' die Anfangsadresse des Override, sofern existent
                    ovrAddress = GetOvrBlockAddress(CType(ModelIndexNow, TbModel), PageIndexNow, ctlIndex, index)
                    If ovrAddress = -1 Then Continue For

                    ' read current default data
                    ovrFsw(0) = DataFsw(0 + baseAddress)
                    ovrFsw(1) = DataFsw(1 + baseAddress)
                    ovrFsw(2) = DataFsw(2 + baseAddress)

                    ' An A override replaces the low nibble and data A. A B override replaces the
                    ' high nibble and data B.
                    If (DataOverride(ovrAddress + 1) And 64) <> 0 Then
                        ' there is an override for fsw action A on the current page
                        ovrFsw(0) = CType(ovrFsw(0) And 240 Or DataOverride(2 + ovrAddress) And 15, Byte)
                        ovrFsw(1) = DataOverride(3 + ovrAddress)
                    End If

                    If (DataOverride(ovrAddress + 1) And 128) <> 0 Then
                        ' there is an override for fsw action B on the current page
                        ovrFsw(0) = CType(ovrFsw(0) And 15 Or DataOverride(2 + ovrAddress) And 240, Byte)
                        ovrFsw(2) = DataOverride(4 + ovrAddress)
                    End If
                    ' Equal bytes mean the merged override changes nothing relative to the
                    ' default.
                    If DataFsw(baseAddress) = ovrFsw(0) And DataFsw(1 + baseAddress) = ovrFsw(1) And DataFsw(2 + baseAddress) = ovrFsw(2) Then
                        ' the updated default assignment is the same as the override -> delete override
                        DeleteOverrideBlock(CByte(index), ovrAddress, False)

                    ElseIf bIsFswA Then
                        ' check if the override can be updated or has to be deleted
                        Dim bolDeleted As Boolean = False
                        ' Only the footswitch last clicked has its override reshaped. The others
                        ' are only checked for equality above.
                        If LastClickedFswIndex = ctlIndex Then
                            ' update a/b override
                            If (DataOverride(ovrAddress + 1) And 64) Then
                                ' there is an A override

                                Select Case CType(ActionID, FswAction)
                                    ' None leaves the override untouched.
                                    Case FswAction.None
                                        ' the override would get the same as the default -> do nothing

                                    Case FswAction.PatchNumber, FswAction.PageFunction, FswAction.BankFunction, FswAction.StepperDown, FswAction.StepperUp
                                        If (DataOverride(ovrAddress + 1) And 128) Then
                                            ' there is a B override -> the A override can be updated
                                            SetData(SettingsType.Override, ovrAddress + 1, CType(DataOverride(ovrAddress + 1) And 63 Or 128, Byte))
                                            SetData(SettingsType.Override, 2 + ovrAddress, CType(DataOverride(2 + ovrAddress) And 240, Byte))
                                            SetData(SettingsType.Override, 3 + ovrAddress, 255)
                                        Else
                                            ' there is no B override -> the block can be deleted
                                            DeleteOverrideBlock(CByte(index), ovrAddress, False)
                                            bolDeleted = True
                                        End If

                                End Select
                            End If
                            If Not bolDeleted Then
                                ' update a/b override
                                If (DataOverride(ovrAddress + 1) And 192) = 128 Then
                                    ' there is only a B override
                                    If ActionID = 0 Then
                                        DeleteOverrideBlock(CByte(index), ovrAddress, False)
                                    Else
                                        ' When the new A action and the B override's action form a
                                        ' force or hold, bit 7 of data B is cleared.
                                        If ForceOrHold(CType(ActionID, FswAction), CType(DataOverride(2 + ovrAddress) >> 4, FswAction)) = True Then
                                            ' force or hold with action A -> delete B force or hold
                                            SetData(SettingsType.Override, 4 + ovrAddress, CType(DataOverride(4 + ovrAddress) And 127, Byte))
                                        End If

                                    End If

                                End If
                            End If

                        End If

                    End If

                Next index

            Next ctlIndex

            ' Only pedal A changes can invalidate the page LED. Its two bytes are zeroed when
            ' PageLedOK rejects the new action.
            If GetPageLED(CType(ModelIndexNow, TbModel), PageIndexNow, True) = FswIndex Then

                ' page LED assigned to pedal A --> delete assignment if no longer valid
                If bIsFswA Then
                    If PageLedOK(CType(ActionID, FswAction), DataByte, IsPedalFsw(CType(ModelIndexNow, TbModel), FswIndex)) = False Then

                        ' page footswitch action is not a page function
                        baseAddress = GetPageLedBaseAddress(CType(ModelIndexNow, TbModel), PageIndexNow)
                        SetData(SettingsType.Footswitches, baseAddress, 0)
                        SetData(SettingsType.Footswitches, baseAddress + 1, 0)

                    End If

                End If

            End If

        End If
        ' Callers assigning many footswitches pass False and redraw once afterwards. The clear
        ' button and memory display are still updated on every call.
        If bRefreshTab Then
            ShowLayoutTab()
        Else
            EnableFswClear()
            ShowMemoryUsed()
        End If

    End Sub

    ''' <summary>
    ''' True when action B's value is 1 to 4, or when both actions are BankFunction or both are
    ''' PageFunction. Argument order matters: A first, then B.
    ''' </summary>
    Private Function ForceOrHold(ActionA As FswAction, ActionB As FswAction) As Boolean
        ' checks if there is a force or hold for two actions

        If CByte(ActionB) >= 1 And CByte(ActionB) <= 4 Then
            Return True
        ElseIf ActionA = FswAction.BankFunction And ActionB = FswAction.BankFunction Then
            Return True
        ElseIf ActionA = FswAction.PageFunction And ActionB = FswAction.PageFunction Then
            Return True
        Else
            Return False
        End If

    End Function

    Private Sub AssignFswOverride(ByVal FswIndex As Byte, _
                                  ByVal ActionID As Byte, ByVal DataByte As Byte, ByVal bIsFswA As Boolean)
        ' create/update walkaround/override data

        Dim baseAddress As Integer
        Dim ovrAddressOfBlock As Integer
        Dim ovrNewData() As Byte
        Dim ovrBase As Integer

        baseAddress = GetFswBaseAddress(CType(ModelIndexNow, TbModel), PageIndexNow, FswIndex)
        ovrAddressOfBlock = GetOvrBlockAddress(CType(ModelIndexNow, TbModel), PageIndexNow, FswIndex, OvrIndexNow)
        ReDim ovrNewData(2)

        If bIsFswA Then
            ' changing data for Pedal A
            If ovrAddressOfBlock = -1 Then
                ' there is no override for the current fsw
                ovrNewData(0) = ActionID
                ovrNewData(1) = DataByte
                ovrNewData(2) = 0
            Else
                ' there is an override for the current fsw
                SetData(SettingsType.Override, 1 + ovrAddressOfBlock, CType(DataOverride(1 + ovrAddressOfBlock) Or 64, Byte))
                If (DataOverride(1 + ovrAddressOfBlock) And 128) Then
                    ' there is an override for fsw action Pedal on the current page
                    ovrNewData(0) = CType(ActionID Or DataOverride(2 + ovrAddressOfBlock) And 240, Byte)
                    ovrNewData(1) = DataByte
                    ovrNewData(2) = DataOverride(4 + ovrAddressOfBlock)
                Else
                    ovrNewData(0) = ActionID
                    ovrNewData(1) = DataByte
                    ovrNewData(2) = 0
                End If

                ' Clearing A also drops the B part: both action nibbles and data B become 0.
                If ActionID = 0 Then
                    ' the action for a/b is not assigned -> remove action B override
                    ovrNewData(0) = ActionID
                    ovrNewData(2) = 0
                ElseIf ActionID = CType(ovrNewData(0) >> 4, Byte) And ovrNewData(1) = CType(ovrNewData(2) And 127, Byte) Then
                    ' the action for a/b is the same as for b -> remove action B override
                    ovrNewData(0) = ActionID
                    ovrNewData(2) = 0
                ElseIf ActionID = FswAction.Effect And (DataEffect(17 + (DataByte * 32)) And CByte(EffectModeFlag.Momentary)) <> 0 Then
                    ' stomp override with momentary effect
                    If ovrNewData(0) >> 4 Then
                        ' fsw a action is Pedal B stomp -> word force
                        ovrNewData(2) = ovrNewData(2) Or &H80
                    End If
                ElseIf ForceOrHold(CType(ActionID, FswAction), CType((ovrNewData(0) >> 4), FswAction)) Then
                    ' check if force or hold overrides the A pedal
                    ' clear a/b override force or hold
                    ovrNewData(2) = CType(ovrNewData(2) And 127, Byte)

                End If

            End If


            If GetPageLED(CType(ModelIndexNow, TbModel), PageIndexNow, True) = FswIndex Then

                ' page LED assigned to pedal A --> delete assignment if no longer valid
                If bIsFswA Then
                    If PageLedOK(CType(ActionID, FswAction), DataByte, IsPedalFsw(CType(ModelIndexNow, TbModel), FswIndex)) = False Then

                        ' page footswitch action is not a page function
                        Dim ledAddress As Integer = GetPageLedBaseAddress(CType(ModelIndexNow, TbModel), PageIndexNow)
                        SetData(SettingsType.Footswitches, ledAddress, 0)
                        SetData(SettingsType.Footswitches, ledAddress + 1, 0)

                    End If

                End If

            End If

        Else

            ' changing data for Pedal B
            If ovrAddressOfBlock = -1 Then
                ' there is no override for the current fsw
                ovrNewData(0) = CByte(ActionID << 4)
                ovrNewData(1) = 0
                ovrNewData(2) = DataByte
            Else
                ' there is an override for the current fsw
                SetData(SettingsType.Override, 1 + ovrAddressOfBlock, CType(DataOverride(1 + ovrAddressOfBlock) Or 128, Byte))

                If (DataOverride(1 + ovrAddressOfBlock) And 64) Then
                    ' there is an override for fsw action pedalA on the current page
                    ovrNewData(0) = CType(ActionID << 4 Or DataOverride(2 + ovrAddressOfBlock) And 15, Byte)
                    ovrNewData(1) = DataOverride(3 + ovrAddressOfBlock)
                    ovrNewData(2) = DataByte
                Else
                    ovrNewData(0) = CByte(ActionID << 4)
                    ovrNewData(1) = 0
                    ovrNewData(2) = DataByte
                End If

            End If

        End If

        ' Override data layout: byte 0 is the number of override sets, bytes 1 up to that count
        ' hold each set's block count, and the 5-byte blocks follow set by set. So set 0's blocks
        ' start at 1 + DataOverride(0).
        ovrBase = 1 + DataOverride(0)
        If ovrAddressOfBlock = -1 Then

            ' The count is raised before the end of the set is summed, so the sum below already
            ' includes the new block.
            SetData(SettingsType.Override, 1 + OvrIndexNow, CType(DataOverride(1 + OvrIndexNow) + 1, Byte))

            ReDim Preserve DataOverride(UBound(DataOverride) + 5)
            ' Example: two sets holding 1 and 2 blocks, inserting into set 0. The count becomes 2,
            ' and ovrBase = 3 + 2 * 5 = 13.
            For index As Integer = 0 To OvrIndexNow
                ovrBase += (DataOverride(index + 1) * 5)
            Next index

            ' Copying from the end downwards moves every byte at or after ovrBase up by 5 without
            ' overwriting bytes not yet copied. In the example, set 1 moves from 8..17 to 13..22.
            For index As Integer = UBound(DataOverride) To ovrBase Step -1
                SetData(SettingsType.Override, index, DataOverride(index - 5))
            Next index

            ' Step back to the 5 freed bytes, 8..12 in the example.
            ovrBase -= 5
            ' The model goes in the high nibble and the page in the low nibble: model 2, page 5
            ' gives &H25.
            SetData(SettingsType.Override, 0 + ovrBase, CType((ModelIndexNow << 4) Or PageIndexNow, Byte))
            ' Bits 0-5 hold the footswitch number, bit 6 flags an A override and bit 7 a B
            ' override. A footswitch number above 63 would run into the flag bits.
            SetData(SettingsType.Override, 1 + ovrBase, CType(FswIndex Or CByte(IIf(bIsFswA, CByte(64), CByte(128))), Byte))
            SetData(SettingsType.Override, 2 + ovrBase, ovrNewData(0))
            SetData(SettingsType.Override, 3 + ovrBase, ovrNewData(1))
            SetData(SettingsType.Override, 4 + ovrBase, ovrNewData(2))

        Else

            Dim bolChanged As Boolean
            bolChanged = True
            ' Only the halves this block overrides are compared with the default. If they match,
            ' the block adds nothing and is deleted instead of stored.
            If (DataOverride(1 + ovrAddressOfBlock) And 64) Then
                ' there is an override for fsw action A on the current page
                If DataOverride(1 + ovrAddressOfBlock) And 128 Then
                    ' there is an override for fsw action B on the current page
                    If ovrNewData(0) = DataFsw(baseAddress) And ovrNewData(1) = DataFsw(baseAddress + 1) And ovrNewData(2) = DataFsw(baseAddress + 2) Then
                        bolChanged = False
                    End If
                Else
                    If (ovrNewData(0) And 15) = (DataFsw(baseAddress) And 15) And ovrNewData(1) = DataFsw(1 + baseAddress) Then
                        bolChanged = False
                    End If
                End If
            Else
                If (ovrNewData(0) >> 4) = (DataFsw(baseAddress) >> 4) And ovrNewData(2) = DataFsw(baseAddress + 2) Then
                    bolChanged = False
                End If
            End If

            If bolChanged Then
                ' the override is not the same as the default setting -> update override
                SetData(SettingsType.Override, 2 + ovrAddressOfBlock, ovrNewData(0))
                SetData(SettingsType.Override, 3 + ovrAddressOfBlock, ovrNewData(1))
                SetData(SettingsType.Override, 4 + ovrAddressOfBlock, ovrNewData(2))

            Else
                ' the override is the same as the default setting -> delete override
                DeleteOverrideBlock(CByte(OvrIndexNow), ovrAddressOfBlock, False)
            End If

        End If

        ' This runs on the composed bytes even when the block was just deleted, so an effect
        ' referenced by action A is revalidated whenever A is PedalBStomp.
        If (ovrNewData(0) And 15) = FswAction.Effect Then
            ' the action is stomp -> check momentary settings
            Select Case CType(DataEffect(17 + (ovrNewData(1) * 32)), EffectFswType)
                Case EffectFswType.MomentaryFsw
                    ValidateMomentaryEffect(ovrNewData(1), False, False, False)
                Case EffectFswType.ToggleMomentaryFsw
                    ValidateMomentaryEffect(ovrNewData(1), True, False, False)

            End Select
        End If

    End Sub

    Private Sub AssignPedalBS2(ByVal PedalIndex As Byte, ByVal ActionID As Byte, ByVal DataByte As Byte, ByVal bIsPedalA As Boolean)
        Dim baseAddress As Integer
        Dim FswCurrent As Byte
        Dim DataAddress As Integer
        Dim ovrIndex As Integer

        baseAddress = GetPedalBaseAddress(CType(ModelIndexNow, TbModel), PedalIndex)
        ' The current action is the low nibble for A and the high nibble for B. Data sits at
        ' base+1 for A and base+2 for B.
        FswCurrent = CByte(IIf(bIsPedalA, DataFsw(baseAddress) And 15, DataFsw(baseAddress) >> 4))
        DataAddress = baseAddress + CInt(IIf(bIsPedalA, 1, 2))

        If Me.optFswDefault.Checked Then

            ' assign fsw in default
            If bIsPedalA Then
                ' Default writes touch only this pedal's bytes; overrides are not rechecked here.
                SetData(SettingsType.Footswitches, baseAddress, CType(ActionID Or DataFsw(baseAddress) And 240, Byte))
            Else
                SetData(SettingsType.Footswitches, baseAddress, CType(ActionID << 4 Or DataFsw(baseAddress) And 15, Byte))
            End If
            SetData(SettingsType.Footswitches, DataAddress, CType(DataByte, Byte))

        Else
            ' assign fsw in override
            ' check if there is an override
            ovrIndex = GetOvrBlockAddress(CType(ModelIndexNow, TbModel), 8, PedalIndex, OvrIndexNow)

            If ovrIndex = -1 Then
                ' there is no override -> create it
                CreateOverride(8, PedalIndex, ActionID, DataByte, bIsPedalA)

            Else

                ' Matching the default removes only that half of the override; the whole block is
                ' deleted only when the other half is not overridden.
                If ActionID = FswCurrent And DataByte = DataFsw(DataAddress) Then
                    ' new setting is the same as default -> delete override
                    If bIsPedalA Then

                        If DataOverride(ovrIndex + 1) And &H80 Then
                            ' there is a B override
                            ' clear a override on the current page
                            SetData(SettingsType.Override, 1 + ovrIndex, CType(DataOverride(1 + ovrIndex) And 63 Or 128, Byte))
                            SetData(SettingsType.Override, 2 + ovrIndex, CType(DataOverride(2 + ovrIndex) And 240, Byte))
                            SetData(SettingsType.Override, 3 + ovrIndex, 255)
                        Else
                            DeleteOverrideBlock(CByte(OvrIndexNow), ovrIndex, False)
                        End If

                    Else
                        If DataOverride(ovrIndex + 1) And &H40 Then
                            ' there is an A override
                            ' clear B override on the current page
                            SetData(SettingsType.Override, 1 + ovrIndex, CType(DataOverride(1 + ovrIndex) And 63 Or 64, Byte))
                            SetData(SettingsType.Override, 2 + ovrIndex, CType(DataOverride(2 + ovrIndex) And 15, Byte))
                            SetData(SettingsType.Override, 4 + ovrIndex, 255)
                        Else
                            DeleteOverrideBlock(CByte(OvrIndexNow), ovrIndex, False)
                        End If

                    End If

                Else
                    ' new setting has to be changed
                    If bIsPedalA Then
                        ' Otherwise this half's flag is set and its nibble and data are written,
                        ' leaving the other half as it was.
                        SetData(SettingsType.Override, 1 + ovrIndex, CType(DataOverride(1 + ovrIndex) Or 64, Byte))
                        SetData(SettingsType.Override, 2 + ovrIndex, CType(ActionID Or DataOverride(2 + ovrIndex) And 240, Byte))
                        SetData(SettingsType.Override, 3 + ovrIndex, DataByte)
                    Else
                        SetData(SettingsType.Override, 1 + ovrIndex, CType(DataOverride(1 + ovrIndex) Or 128, Byte))
                        SetData(SettingsType.Override, 2 + ovrIndex, CType(ActionID << 4 Or DataOverride(2 + ovrIndex) And 15, Byte))
                        SetData(SettingsType.Override, 4 + ovrIndex, DataByte)
                    End If

                End If

            End If

        End If
        ShowLayoutTab()

    End Sub

End Class
