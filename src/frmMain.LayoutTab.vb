' Drives the layout tab of the main form: it owner-draws the message lists, stores page names and
' page banks, assigns controllers to pedals, and builds the tap and hold context menus for
' footswitches and BS-2 pedals. A click handler decodes the clicked label's Tag and reads the
' current layout from DataFsw, DataOverride and PedLayoutNow. It then writes through SetData or
' the override helpers, and calls ShowLayoutTab to redraw. ModelIndexNow, PageIndexNow and
' OvrIndexNow pick which record is touched, and optFswDefault chooses between default layout and
' patch override. The click handlers must set the LastClicked fields before FswMenuA, FswMenuB or
' BS2_MenuA read them.
Option Strict On
Option Explicit On
Imports System.Drawing.Text

Partial Public Class frmMain
    Inherits Form
    Implements IMessageFilter

#Region " Drawing Routines "

    'This sub draws our message box line colours
    Private Sub lstMessages_DrawItem(sender As Object, e As DrawItemEventArgs) Handles _
      lstStartupMessages.DrawItem, lstPatchMessages.DrawItem, lstEffectOn.DrawItem, lstEffectOff.DrawItem, lstStepperMessages.DrawItem

        'Check if list is empty
        Dim lstBox As ListBox = CType(sender, ListBox)
        ' DrawItem can be raised with Index -1, for example on an empty list, so any index outside
        ' the item range exits before anything is drawn or any brush is created.
        If e.Index < 0 Or e.Index >= lstBox.Items.Count Then Exit Sub

        'Declare stuff
        Dim sngBrush As New SolidBrush(BackColorDarker)
        ' The font and rectangle come from the event arguments; only the brush colours differ
        ' between selected and unselected rows.
        Dim sngFont As Font
        Dim sngRect As RectangleF

        'Draw background
        e.DrawBackground()

        'Set text as AntiAlias
        e.Graphics.TextRenderingHint = TextRenderingHint.AntiAlias

        'Set misc stuff
        sngFont = e.Font
        ' Rectangle widens to RectangleF, which is the form DrawString needs to wrap the text
        ' inside the item bounds.
        sngRect = CType(e.Bounds, RectangleF)

        'If selected
        If (e.State And DrawItemState.Selected) = DrawItemState.Selected Then

            're-colour background colour for not selected
            e.Graphics.FillRectangle(sngBrush, e.Bounds)

            'set brushes
            Using sngBrushW As New SolidBrush(Color.White)

                'Draw string
                e.Graphics.DrawString(lstBox.Items(e.Index).ToString(), sngFont, sngBrushW, sngRect, StringFormat.GenericDefault)

            End Using

        Else

            'Set brushes
            Using sngBrushT As New SolidBrush(e.ForeColor)

                'Draw String
                e.Graphics.DrawString(lstBox.Items(e.Index).ToString(), sngFont, sngBrushT, sngRect, StringFormat.GenericDefault)

            End Using

        End If

        'Draw focus box around item
        e.DrawFocusRectangle()
        ' The shared background brush is released by hand here, unlike the text brushes, which are
        ' released by their Using blocks.
        sngBrush.Dispose()

    End Sub

#End Region

#Region " Public Routines "

    ''' <summary>
    ''' All four model labels open the same model menu, anchored 8 pixels in from the label's right
    ''' edge and 8 pixels down.
    ''' </summary>
    Private Sub LabTbModel_Click(sender As Object, e As EventArgs) Handles _
        labFswModelImageCopy.Click,
        labFswModelImage.Click,
        labTbModelCopy.Click,
        labTbModel.Click

        ' The cast assumes only Label controls are wired to this handler.
        Dim lab As Label = CType(sender, Label)
        mnuTbModels.Show(lab, New Point(lab.Width - 8, 8))

    End Sub

    ''' <summary>
    ''' Stores the edited name for the current footswitch page and refreshes the page-name
    ''' comparison display.
    ''' </summary>
    Private Sub txtPageName_TextChanged(sender As Object, e As EventArgs) Handles txtPageName.TextChanged

        ' Writes only while bSetData is True; while it is False, text changes in the box update
        ' nothing in the data.
        If bSetData = False Then Exit Sub

        ' The warning runs before the name is stored, and ShowDiffPageNamesAll runs last so that
        ' it sees the new name.
        WarnInconsistentChar(txtPageName.Text)
        SetName(SettingsType.Footswitches, PageIndexNow, txtPageName.Text, False)
        ShowDiffPageNamesAll()

    End Sub

    ''' <summary>
    ''' Maps the bank combo to a stored byte: item 0 means no bank and is stored as 255, and item n
    ''' is stored as bank n-1. For example, item 3 stores 2.
    ''' </summary>
    Private Sub cmbPageBank_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbPageBank.SelectedIndexChanged

        ' SelectedIndex is -1 while the combo is being cleared or has no selection, so nothing is
        ' written.
        If cmbPageBank.SelectedIndex < 0 Then Exit Sub

        Dim TmpByte As Byte

        If cmbPageBank.SelectedIndex = 0 Then
            TmpByte = 255
        Else
            TmpByte = CByte(cmbPageBank.SelectedIndex - 1)
        End If

        ' Each model has its own block of page-bank bytes, and the bases are 8 apart, one byte per
        ' page. Model 2 with page 3 writes to 1724 + 3 = 1727. A model index outside 0 to 4 writes
        ' nothing.
        Select Case ModelIndexNow

            Case 0
                SetData(SettingsType.Footswitches, 1708 + PageIndexNow, TmpByte) '06AC + x
            Case 1
                SetData(SettingsType.Footswitches, 1716 + PageIndexNow, TmpByte) '06B4 + x
            Case 2
                SetData(SettingsType.Footswitches, 1724 + PageIndexNow, TmpByte) '06BC + x
            Case 3
                SetData(SettingsType.Footswitches, 1732 + PageIndexNow, TmpByte) '06C4 + x
            Case 4
                SetData(SettingsType.Footswitches, 1740 + PageIndexNow, TmpByte) '06CC + x

        End Select

    End Sub

    ''' <summary>
    ''' Changing the page tab changes which page every later layout edit targets, so the tab is
    ''' redrawn right away.
    ''' </summary>
    Private Sub tabFswPages_SelectedIndexChanged(sender As Object, e As EventArgs) Handles tabFswPages.SelectedIndexChanged

        ' A negative index means no page tab is selected, so PageIndexNow keeps its old value.
        If tabFswPages.SelectedIndex < 0 Then Exit Sub
        PageIndexNow = CByte(tabFswPages.SelectedIndex)
        ShowLayoutTab()

    End Sub

    ''' <summary>
    ''' Only the first main tab shows the layout, so other tab changes skip the redraw.
    ''' </summary>
    Private Sub tabMain_SelectedIndexChanged(sender As Object, e As EventArgs) Handles tabMain.SelectedIndexChanged
        If tabMain.SelectedIndex <> 0 Then Exit Sub
        ShowLayoutTab()
    End Sub

    ''' <summary>
    ''' Handles clicks on the pedal labels. A controller pedal gets a controller chosen through the
    ''' picker, and any other pedal opens the BS-2 footswitch menu.
    ''' </summary>
    Private Sub labLayoutPedal_Click(sender As Object, e As EventArgs) Handles _
        labPedal0a.Click, labPedal1a.Click, labPedal2a.Click,
        labPedal0b.Click, labPedal1b.Click, labPedal2b.Click,
        labPedal0.Click, labPedal1.Click, labPedal2.Click

        Dim lab As Label = CType(sender, Label)
        Dim tmpByte As Byte = Nothing

        ' The Tag packs the pedal: the low two bits give the pedal index, and a value of 4 or more
        ' marks pedal A. Tag 5 gives pedal 1 A, and tag 2 gives pedal 2 B. A Tag that is not a
        ' byte ignores the click.
        If Not ObjIsByte(lab.Tag, tmpByte) Then Exit Sub
        Dim PedalIndex As Byte = CByte(tmpByte And &H3)
        Dim PedalA As Boolean = (tmpByte >= 4)

        Dim DualPedal As Byte = 0
        Dim PedalBaseAddress As Integer
        Dim TmpInt As Integer

        ' Pedal types are stored two bytes apart per pedal and six bytes apart per model. Model 1,
        ' pedal 2 reads DataGlobal(48 + 4 + 6) = DataGlobal(58).
        Dim PedalTypeNow As PedalTypeEnum = CType(DataGlobal(48 + PedalIndex * 2 + ModelIndexNow * 6), PedalTypeEnum)

        ' In the default layout, the pedal's record holds pedal B at base + 1 and pedal A at base
        ' + 2.
        PedalBaseAddress = GetPedalBaseAddress(CType(ModelIndexNow, TbModel), PedalIndex)

        'Calc Address to the pedal we need to see/change first.
        Dim AddrAToChange As Integer = PedalBaseAddress + CType(IIf(PedalA, 2, 1), Integer)
        ' PedLayoutNow holds three bytes per pedal and is laid out like the default record, so
        ' slot +1 is pedal B and +2 is pedal A. Pedal 1 A reads slot 5.
        TmpInt = PedalIndex * 3 + CType(IIf(PedalA = True, 2, 1), Integer)

        If PedalTypeNow = PedalTypeEnum.Controller Then

            'Make picklist for the controllers
            Picker.ExcludeName = ""
            ' The picker offers None. A stored value at or above DataCtrl(0) lies past the
            ' controller range and opens as None.
            Picker.ShowNone = True
            If PedLayoutNow(TmpInt) >= DataCtrl(0) Then
                Picker.SelectedName = ""
                Picker.IsNone = True
            Else
                Picker.SelectedName = GetName(SettingsType.Controller, CInt(PedLayoutNow(TmpInt)))
                Picker.IsNone = False
            End If

            'Show the picklist for the controllers
            Picker.ShowPicklist = CType(IIf(PedalA, frmPicker_PickList.PickControllerB, frmPicker_PickList.PickControllerA), frmPicker_PickList)
            ' The dialog is modal. Results are read from Picker after it closes, so the form
            ' reference is cleared right away.
            frmPicker.ShowDialog(Me)
            frmPicker = Nothing

            Dim CtrlNow As Integer = -1
            ' Cancel leaves the data untouched, and choosing None stores 255.
            If Picker.Cancelled = True Then Exit Sub
            If Picker.NoneSelected = True Then
                CtrlNow = 255
            ElseIf Picker.Cancelled = False And Picker.SelectedName <> "" Then
                'get the selected controller index
                TmpInt = GetNameIndex(SettingsType.Controller, Picker.SelectedName)
                ' A name that no longer matches a controller aborts the change without writing.
                If TmpInt < 0 Then Exit Sub
                CtrlNow = TmpInt

                'selected controller index is in CtrlNow now
                If PedalA Then

                    ' For pedal A, pedal B's controller is read from the same pedal's second slot
                    ' (1, 4 or 7) to see whether the two pedals now differ.
                    Dim Ped0Ctrl As Byte = 0
                    Select Case PedalIndex
                        Case 0 : Ped0Ctrl = PedLayoutNow(1)
                        Case 1 : Ped0Ctrl = PedLayoutNow(4)
                        Case 2 : Ped0Ctrl = PedLayoutNow(7)
                    End Select

                    ' The dual-pedal question is asked only when pedal B already has a controller
                    ' and it differs from the one chosen for pedal A.
                    If Ped0Ctrl <> CtrlNow And Ped0Ctrl <> 255 Then

                        'Check for a dual pedal situation
                        frmPedal2_PedalInfo2.PedalFunc1 = GetName(SettingsType.Controller, Ped0Ctrl)
                        frmPedal2_PedalInfo2.PedalFunc2 = GetName(SettingsType.Controller, CtrlNow)
                        ' The answer is preset to Cancelled, so closing the dialog without a
                        ' choice aborts the change.
                        frmPedal2_PedalInfo2.PedalType2 = frmPedal2_PedalType2Enum.Cancelled

                        'Show the Dual Pedal form
                        frmPedal2.ShowDialog(Me)
                        ' Only DualPedal and Cancelled change the flow. Any other answer stores
                        ' the controller without the dual flag.
                        frmPedal2 = Nothing

                        Select Case frmPedal2_PedalInfo2.PedalType2

                            Case frmPedal2_PedalType2Enum.Cancelled
                                Exit Sub

                            Case frmPedal2_PedalType2Enum.DualPedal
                                ' The dual flag is bit 7 of the stored byte, OR-ed onto the
                                ' controller index. Controller 3 as dual is stored as 131.
                                DualPedal = 128

                        End Select

                    End If

                End If
            End If

            ' Default mode writes the layout itself and then tidies overrides that have become
            ' redundant. Override mode writes only an override for the current patch.
            If optFswDefault.Checked Then

                ' 255 OR 128 is still 255, so None never carries the dual flag.
                SetData(SettingsType.Footswitches, AddrAToChange, CByte(CtrlNow) Or DualPedal)

                'Check overrides
                For i As Integer = DataOverride(0) - 1 To 0 Step -1
                    ' A result of -1 means this override has no pedal block for this pedal.
                    TmpInt = GetOvrBlockAddress(CType(ModelIndexNow, TbModel), 8, PedalIndex, i)
                    If TmpInt = -1 Then Continue For
                    'Check if overriden for pedal A/B
                    If (DataOverride(TmpInt + 1) And CByte(IIf(PedalA, &H80, &H40))) <> 0 Then
                        ' An override equal to the new default has no effect. It is dropped only
                        ' in that case; differing overrides are kept.
                        If DataFsw(AddrAToChange) = DataOverride(TmpInt + CByte(IIf(PedalA, 4, 3))) Then
                            If (DataOverride(TmpInt + 1) And CByte(IIf(PedalA, &H40, &H80))) <> 0 Then
                                'Other pedal is the same so just chop off sub bytes
                                SetData(SettingsType.Override, TmpInt + 1, CByte((DataOverride(TmpInt + 1) And &H3F) Or CByte(IIf(PedalA, &H40, &H80))))
                            Else
                                'No other pedal override so delete the block
                                DeleteOverrideBlock(CByte(i), TmpInt, False)
                            End If
                        End If
                    End If
                Next

            Else

                'We are overriding the current patch
                AssignCtrlPedOverride(PedalIndex, CByte(CtrlNow Or DualPedal), Not PedalA)

            End If

            If PedalTypeNow = PedalTypeEnum.Controller Then
                ' After pedal B changes, the code checks whether pedal A is a dual pedal whose
                ' meaning has changed as a result.
                If Not PedalA Then

                    Dim PedalDataNow As Byte

                    'If we are changing Pedal B, check for single pedal with no controller
                    If optFswDefault.Checked Then
                        'We are editing the defaults
                        PedalDataNow = DataFsw(PedalBaseAddress + 2)
                        ' Pedal A's byte at base + 2 is checked: 255 means unassigned, bit 7 is
                        ' the dual flag and the low seven bits are its controller. With A = &H83
                        ' and B set to 3, the same-controller note is shown.
                        If PedalDataNow <> &HFF Then
                            If (PedalDataNow And &H80) <> 0 Then
                                If CtrlNow = 255 Then
                                    MsgBoxInfo("NOTE: This Is now a dual pedal where pedal A does nothing.", "", Nothing)
                                ElseIf CByte(PedalDataNow And &H7F) = CtrlNow Then
                                    MsgBoxInfo("NOTE: This is now a dual pedal where pedals A and B have the same controller.", "", Nothing)
                                End If
                            End If
                        End If
                    Else
                        'We are overriding the current patch
                        TmpInt = GetOvrBlockAddress(CType(ModelIndexNow, TbModel), 8, PedalIndex, OvrIndexNow)
                        ' The same check runs in override mode, but only when this patch has a
                        ' pedal block that overrides pedal A, whose value sits at +4.
                        If TmpInt <> -1 Then
                            If (DataOverride(TmpInt + 1) And &H80) <> 0 Then
                                'Yes we overrode Pedal B
                                PedalDataNow = DataOverride(TmpInt + 4)
                                If PedalDataNow <> &HFF Then
                                    If (PedalDataNow And &H80) <> 0 Then
                                        If CtrlNow = 255 Then
                                            MsgBoxInfo("NOTE: This is now a dual pedal where pedal A does nothing.", "", Nothing)
                                        ElseIf CByte(PedalDataNow And &H7F) = CtrlNow Then
                                            MsgBoxInfo("NOTE: This is now a dual pedal where pedals A and B have the same controller.", "", Nothing)
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If

                End If
            End If

            ' Redraws in every case that reached a write, so the labels show the new assignment.
            ShowLayoutTab()

        Else

            ' For non-controller pedals, the menu works from these fields rather than from the
            ' label. The stored flag is the inverse of PedalA, so in BS2_MenuA a True value means
            ' the label's Tag was below 4.
            LastClickedPedalIndex = PedalIndex
            LastClickedPedalA = Not PedalA
            LastClickedWasFsw = False
            BS2_MenuA(lab)

        End If

    End Sub

    ''' <summary>
    ''' Tap-action labels and the pedal LED label share this handler. The Tag string is turned into
    ''' the footswitch number that the menu code reads.
    ''' </summary>
    Private Sub labFswA_Click(sender As Object, e As EventArgs) Handles _
        labFsw01a.Click, labFsw02a.Click, labFsw03a.Click, labFsw04a.Click, labFsw05a.Click, labFsw06a.Click,
        labFsw07a.Click, labFsw08a.Click, labFsw09a.Click, labFsw10a.Click, labFsw11a.Click, labFsw12a.Click,
        labFsw01.Click, labFsw02.Click, labFsw03.Click, labfsw04.Click, labFsw05.Click, labFsw06.Click,
        labFsw07.Click, labFsw08.Click, labFsw09.Click, labFsw10.Click, labFsw11.Click, labFsw12.Click,
        labPedalLED.Click

        Dim lab As Label = CType(sender, Label)
        Dim tmpStr As String = ""

        ' A Tag that is not a string ignores the click, and LastClickedFswIndex keeps its previous
        ' value.
        If Not ObjIsString(lab.Tag, tmpStr) Then Exit Sub

        LastClickedFswIndex = CalcFswNumber(tmpStr)
        LastClickedWasFsw = True

        FswMenuA(lab)

    End Sub

    ''' <summary>
    ''' Hold-action labels use the same Tag decoding but open the hold menu.
    ''' </summary>
    Private Sub labFswB_Click(sender As Object, e As EventArgs) Handles _
        labFsw01b.Click, labFsw02b.Click, labFsw03b.Click, labFsw04b.Click, labFsw05b.Click, labFsw06b.Click,
        labFsw07b.Click, labFsw08b.Click, labFsw09b.Click, labFsw10b.Click, labFsw11b.Click, labFsw12b.Click

        Dim lab As Label = CType(sender, Label)
        Dim tmpStr As String = ""

        If Not ObjIsString(lab.Tag, tmpStr) Then Exit Sub

        LastClickedFswIndex = CalcFswNumber(tmpStr)
        LastClickedWasFsw = True

        FswMenuB(lab)


    End Sub

    ''' <summary>
    ''' Builds the tap-action menu for LastClickedFswIndex. It enables the items that fit the
    ''' current action, ticks the current one and the page LED choice, and then shows the menu.
    ''' </summary>
    Private Sub FswMenuA(lab As Label)

        ' True selects the tap entries of the layout. FswMenuB reads the hold entries with False.
        Dim FswActionNow As Byte = CByte(GetFswLayoutAction(CByte(LastClickedFswIndex), True))
        Dim FswDataNow As Byte = GetFswLayoutData(CByte(LastClickedFswIndex), True)

        Dim bShowMenuANow As Boolean = True

        ' Starts from the state EnableAllMenuItemsA sets up; the code below then changes only the
        ' items that depend on the current action.
        EnableAllMenuItemsA()

        Dim bDefault As Boolean = optFswDefault.Checked
        Dim FswCount As Byte
        Dim MenuItemNow As ToolStripMenuItem
        Dim FswOvrIndex As Integer

        ' In override mode, Remove override is enabled only when a block exists for this switch
        ' and its flag byte has bit &H40, the tap override bit.
        If bDefault = False Then
            mnuFswPatch.Visible = False
            mnuFswRemoveOverride.Visible = True
            FswOvrIndex = FswOvrAddress(CByte(LastClickedFswIndex))
            If FswOvrIndex = -1 Then
                'No override for this fsw
                mnuFswRemoveOverride.Enabled = False
            ElseIf (DataOverride(FswOvrIndex + 1) And &H40) <> 0 Then
                'This fsw is overriden
                mnuFswRemoveOverride.Enabled = True
            Else
                'Must be toggle down overridden
                mnuFswRemoveOverride.Enabled = False
            End If
            ' Page LEDs belong to the default layout, so the LED submenu is hidden while editing
            ' overrides.
            mnuFswPageLed.Visible = False
        Else
            mnuFswPageLed.Enabled = PageLedOK(CType(FswActionNow, FswAction), FswDataNow, IsPedalFsw(CType(ModelIndexNow, TbModel), CByte(LastClickedFswIndex)))
        End If

        ' Actions 1 to 4 cannot be shown as an override menu, so for them the whole menu is
        ' suppressed in override mode. View is offered only for actions that name something to
        ' look at.
        Select Case FswActionNow

            Case 0
                mnuFswBank.Enabled = True
                mnuFswPage.Enabled = True
                mnuFswEffect.Enabled = True
                mnuFswStepper.Enabled = True
                mnuFswView.Enabled = False

            Case 1, 4
                mnuFswView.Enabled = False
                If bDefault = False Then
                    bShowMenuANow = False
                End If

            Case 2, 3
                mnuFswView.Enabled = True
                If bDefault = False Then
                    bShowMenuANow = False
                End If

            Case 5 'bank actions
                mnuFswBank.Enabled = True
                ' Bank data 0 to 24 are the lettered banks A to Y in GetMenuItem, while 25 to 28
                ' are down, up, now and toggle, which have no bank to view.
                If FswDataNow <= 24 Then
                    mnuFswView.Enabled = True
                Else
                    mnuFswView.Enabled = False
                End If

            Case 6
                mnuFswEffect.Enabled = True

            Case 7, 8
                mnuFswStepper.Enabled = True

            Case 9
                mnuFswPage.Enabled = True
                mnuFswView.Enabled = False

        End Select

        FswCount = GetFswCount(CType(ModelIndexNow, TbModel))

        ' Every switch is looked up, but only the menu item for the clicked switch is ticked. The
        ' loop reuses FswActionNow and FswDataNow, which are not read again afterwards.
        For i As Byte = 1 To FswCount

            FswActionNow = CByte(GetFswLayoutAction(i, True))
            FswDataNow = GetFswLayoutData(i, True)

            MenuItemNow = GetMenuItem(FswActionNow, FswDataNow, True)

            'Display the menu item
            If i = LastClickedFswIndex Then
                MenuItemNow.Checked = True
            End If

        Next

        'Tick correct page led box
        If bDefault = True Then

            'Untick all menu items
            For Each TempObj As Object In mnuFswPageLed.DropDownItems
                ' The dropdown also holds non-menu entries such as separators, so only
                ' ToolStripMenuItem entries are unticked.
                If TypeOf TempObj Is ToolStripMenuItem Then
                    Dim Tempitem As ToolStripMenuItem = CType(TempObj, ToolStripMenuItem)
                    Tempitem.Checked = False
                End If
            Next

            'Disable some colours if not a pedal
            If IsPedalFsw(CType(ModelIndexNow, TbModel), CByte(LastClickedFswIndex)) = False Then
                ' Blue, cyan, magenta and white are hidden for switches that are not pedal
                ' switches, leaving red, green and yellow.
                mnuFswPageLedBlue.Visible = False
                mnuFswPageLedCyan.Visible = False
                mnuFswPageLedMagenta.Visible = False
                mnuFswPageLedWhite.Visible = False
            End If

            ' GetPageLED with True gives the switch that owns the page LED. With False it gives
            ' the LED byte: the low nibble holds colour codes 1 to 7, and bit &H80 is flash.
            If GetPageLED(CType(ModelIndexNow, TbModel), PageIndexNow, True) = LastClickedFswIndex Then
                Select Case GetPageLED(CType(ModelIndexNow, TbModel), PageIndexNow, False) And &HF
                    Case 1 : mnuFswPageLedRed.Checked = True
                    Case 2 : mnuFswPageLedGreen.Checked = True
                    Case 3 : mnuFswPageLedYellow.Checked = True
                    Case 4 : mnuFswPageLedBlue.Checked = True
                    Case 5 : mnuFswPageLedMagenta.Checked = True
                    Case 6 : mnuFswPageLedCyan.Checked = True
                    Case 7 : mnuFswPageLedWhite.Checked = True
                End Select
                If (GetPageLED(CType(ModelIndexNow, TbModel), PageIndexNow, False) And &H80) <> 0 Then mnuFswPageLedFlash.Checked = True
            Else
                ' When another switch owns the LED, this switch shows None and cannot set
                ' flashing.
                mnuFswPageLedFlash.Enabled = False
                mnuFswPageLedNone.Checked = True
            End If

        End If

        If bShowMenuANow = True Then

            'Show the menu
            mnuTitleA.Text = "MAIN FOOTSWITCH #" & LastClickedFswIndex.ToString
            ' The menu opens near the top-right corner of the clicked label, the same anchor the
            ' other menus use.
            mnuFswA.Show(lab, New Point(lab.Width - 8, 8))

        End If

    End Sub

    ''' <summary>
    ''' Builds the tap menu for one half of a BS-2 pedal from the three PedLayoutNow bytes at
    ''' LastClickedPedalIndex * 3.
    ''' </summary>
    Private Sub BS2_MenuA(lab As Label)

        ' The first byte is split into a low and a high nibble. The second and third bytes are
        ' taken whole.
        Dim Fsw1NumNow As Byte = CByte(PedLayoutNow(LastClickedPedalIndex * 3) And &HF)
        Dim Fsw1ModeNow As Byte = CByte(PedLayoutNow(LastClickedPedalIndex * 3) >> 4)
        Dim Fsw2NumNow As Byte = PedLayoutNow(LastClickedPedalIndex * 3 + 1)
        Dim Fsw2ModeNow As Byte = PedLayoutNow(LastClickedPedalIndex * 3 + 2)

        Dim Fsw3NumNow As Byte = CByte(IIf(LastClickedPedalA = True, Fsw1ModeNow, Fsw1NumNow))
        Dim Fsw4NumNow As Byte = CByte(IIf(LastClickedPedalA = True, Fsw2ModeNow, Fsw2NumNow))

        ' With LastClickedPedalA True, the action is the low nibble and the data is the second
        ' byte; otherwise the action is the high nibble and the data is the third byte. For bytes
        ' &H51, 3, 27, True gives action 1 with data 3 (mnuFswPatch3), and False gives action 5
        ' with data 27 (mnuFswBankNow).
        Dim FswActionNow As Byte = CByte(IIf(LastClickedPedalA = True, Fsw1NumNow, Fsw1ModeNow))
        Dim FswDataNow As Byte = CByte(IIf(LastClickedPedalA = True, Fsw2NumNow, Fsw2ModeNow))

        EnableAllMenuItemsA()

        Dim bDefault As Boolean = optFswDefault.Checked
        Dim FswOvrIndex As Integer

        ' Remove override starts disabled. It is enabled only when this patch's pedal block sets
        ' bit &H40 for a True LastClickedPedalA, or &H80 otherwise.
        If bDefault = False Then
            mnuFswRemoveOverride.Visible = True
            mnuFswRemoveOverride.Enabled = False
            FswOvrIndex = GetOvrBlockAddress(CType(ModelIndexNow, TbModel), 8, CByte(LastClickedPedalIndex), OvrIndexNow)
            If FswOvrIndex = -1 Then
                'No override for this fsw
            ElseIf (DataOverride(FswOvrIndex + 1) And CByte(IIf(LastClickedPedalA, &H40, &H80))) <> 0 Then
                'This fsw is overriden
                mnuFswRemoveOverride.Enabled = True
            End If
        End If

        ' BS-2 switches have no page LED entry.
        mnuFswPageLed.Visible = False

        ' Only the View item depends on the action here. As in FswMenuA, bank data above 24 is not
        ' a lettered bank and cannot be viewed.
        Select Case FswActionNow

            Case 0
                mnuFswView.Enabled = False

            Case 1
                mnuFswView.Enabled = False

            Case 2, 3
                mnuFswView.Enabled = True

            Case 4
                mnuFswView.Enabled = False

            Case 5
                mnuFswView.Enabled = False
                If FswDataNow <= 24 Then mnuFswView.Enabled = True

            Case 6
                mnuFswView.Enabled = True

            Case 7, 8
                mnuFswView.Enabled = True

            Case 9
                mnuFswView.Enabled = False

        End Select

        ' An unknown action or data value ticks the null placeholder item instead of failing.
        GetMenuItem(FswActionNow, FswDataNow, True).Checked = True

        If LastClickedPedalA = True Then
            mnuTitleA.Text = "BS-2 UP FOOTSWITCH"
        Else
            mnuTitleA.Text = "BS-2 DOWN FOOTSWITCH"
        End If


        mnuFswA.Show(lab, New Point(lab.Width - 8, 8))

    End Sub

    ''' <summary>
    ''' Builds the hold-action menu for LastClickedFswIndex. It reads both the tap entry and the
    ''' hold entry, because some tap actions limit what the hold action may be.
    ''' </summary>
    Private Sub FswMenuB(lab As Label)

        Dim bDefault As Boolean = optFswDefault.Checked
        Dim bShowMenuBNow As Boolean = True

        EnableAllMenuItemsB()
        Dim ActionOld As Byte
        Dim ActionNow As Byte
        Dim DataOld As Byte
        Dim DataNow As Byte
        Dim MenuItemNow As ToolStripMenuItem
        Dim FswOvrIndex As Integer

        ' In override mode, the hold override is marked by bit &H80 of the block's flag byte,
        ' while FswMenuA tests &H40 for the tap override.
        If bDefault = False Then
            mnuFswPatch2nd.Visible = False
            mnuFswRemoveOverride2nd.Visible = True
            FswOvrIndex = FswOvrAddress(CByte(LastClickedFswIndex))
            If FswOvrIndex = -1 Then
                'No override for this fsw
                mnuFswRemoveOverride2nd.Enabled = False
            ElseIf (DataOverride(FswOvrIndex + 1) And &H80) <> 0 Then
                'This fsw is overriden
                mnuFswRemoveOverride2nd.Enabled = True
            Else
                'Must be toggle down overridden
                mnuFswRemoveOverride2nd.Enabled = False
            End If
        End If

        ' get old action and data
        ActionOld = CByte(GetFswLayoutAction(CByte(LastClickedFswIndex), True))
        DataOld = GetFswLayoutData(CByte(LastClickedFswIndex), True)
        ActionNow = CByte(GetFswLayoutAction(CByte(LastClickedFswIndex), False))
        DataNow = GetFswLayoutData(CByte(LastClickedFswIndex), False)

        ' Bit 7 of hold bank data is masked off before the range test. &H83 is bank D, so View
        ' stays enabled.
        Select Case ActionNow
            Case 2, 3, 6, 7, 8
                mnuFswView2nd.Enabled = True
            Case 5
                mnuFswView2nd.Enabled = (DataNow And &H7F) <= 24
            Case Else
                mnuFswView2nd.Enabled = False
        End Select

        MenuItemNow = GetMenuItem(ActionNow, DataNow, False)
        MenuItemNow.Checked = True

        ' When the tap action is 6, its data selects a 32-byte effect record, and byte 17 of that
        ' record is read. Tap data 2 reads DataEffect(81).
        If ActionOld = 6 Then
            Select Case DataEffect(17 + DataOld * 32)
                Case &H2, &H3 : mnuFswPatch2nd.Enabled = False    'bypass on/off or toggle
            End Select
        End If

        ' As in the tap menu, hold actions 1 to 4 are not offered as a patch override, so the menu
        ' is not shown.
        If bDefault = False Then
            Select Case ActionNow
                Case 1, 2, 3, 4
                    bShowMenuBNow = False
            End Select
        End If

        If bShowMenuBNow = True Then

            mnuTitleB.Text = "HOLD FOOTSWITCH #" & LastClickedFswIndex.ToString
            mnuFswB.Show(lab, New Point(lab.Width - 8, 8))

        End If

    End Sub

    ''' <summary>
    ''' Maps a stored action and data pair to its menu item, in the tap menu when bInMenuA is True
    ''' and in the hold menu otherwise. Data outside an action's list returns that menu's null item,
    ''' and so does an unknown action after the Select. Callers can therefore tick the result
    ''' without a Nothing check.
    ''' </summary>
    Private Function GetMenuItem(Fsw_Action As Byte, Fsw_Data As Byte, bInMenuA As Boolean) As ToolStripMenuItem

        Select Case Fsw_Action

            Case 0
                If bInMenuA = True Then Return mnuFswNone
                Return mnuFswNone2nd

            Case 1  'patch
                If bInMenuA = True Then
                    Select Case Fsw_Data
                        Case 0 : Return mnuFswPatch0
                        Case 1 : Return mnuFswPatch1
                        Case 2 : Return mnuFswPatch2
                        Case 3 : Return mnuFswPatch3
                        Case 4 : Return mnuFswPatch4
                        Case 5 : Return mnuFswPatch5
                        Case 6 : Return mnuFswPatch6
                        Case 7 : Return mnuFswPatch7
                        Case 8 : Return mnuFswPatch8
                        Case 9 : Return mnuFswPatch9
                        Case Else : Return mnuFswNull
                    End Select
                Else
                    Select Case Fsw_Data
                        Case 0 : Return mnuFswPatch2nd0
                        Case 1 : Return mnuFswPatch2nd1
                        Case 2 : Return mnuFswPatch2nd2
                        Case 3 : Return mnuFswPatch2nd3
                        Case 4 : Return mnuFswPatch2nd4
                        Case 5 : Return mnuFswPatch2nd5
                        Case 6 : Return mnuFswPatch2nd6
                        Case 7 : Return mnuFswPatch2nd7
                        Case 8 : Return mnuFswPatch2nd8
                        Case 9 : Return mnuFswPatch2nd9
                        Case Else : Return mnuFswNull2nd
                    End Select
                End If

            Case 2, 3
                If bInMenuA = True Then
                    Return mnuFswPatchBankPatch
                End If
                Return mnuFswPatch2ndBankPatch

            Case 4
                If bInMenuA = True Then
                    Select Case Fsw_Data
                        Case 0 : Return mnuFswPatchDown
                        Case 1 : Return mnuFswPatchUp
                        Case 2 : Return mnuFswPatchBacktrack
                        Case Else : Return mnuFswNull
                    End Select
                Else
                    Select Case Fsw_Data
                        Case 0 : Return mnuFswPatch2ndDown
                        Case 1 : Return mnuFswPatch2ndUp
                        Case 2 : Return mnuFswPatch2ndBacktrack
                        Case Else : Return mnuFswNull2nd
                    End Select
                End If

            Case 5
                If bInMenuA = True Then
                    Select Case Fsw_Data
                        Case 0 : Return mnuFswBankA
                        Case 1 : Return mnuFswBankB
                        Case 2 : Return mnuFswBankC
                        Case 3 : Return mnuFswBankD
                        Case 4 : Return mnuFswBankE
                        Case 5 : Return mnuFswBankF
                        Case 6 : Return mnuFswBankG
                        Case 7 : Return mnuFswBankH
                        Case 8 : Return mnuFswBankI
                        Case 9 : Return mnuFswBankJ
                        Case 10 : Return mnuFswBankK
                        Case 11 : Return mnuFswBankL
                        Case 12 : Return mnuFswBankM
                        Case 13 : Return mnuFswBankN
                        Case 14 : Return mnuFswBankO
                        Case 15 : Return mnuFswBankP
                        Case 16 : Return mnuFswBankQ
                        Case 17 : Return mnuFswBankR
                        Case 18 : Return mnuFswBankS
                        Case 19 : Return mnuFswBankT
                        Case 20 : Return mnuFswBankU
                        Case 21 : Return mnuFswBankV
                        Case 22 : Return mnuFswBankW
                        Case 23 : Return mnuFswBankX
                        Case 24 : Return mnuFswBankY
                        Case 25 : Return mnuFswBankDown
                        Case 26 : Return mnuFswBankUp
                        Case 27 : Return mnuFswBankNow
                        Case 28 : Return mnuFswBankToggle
                        Case Else : Return mnuFswNull
                    End Select
                Else
                    ' Only the hold menu masks bank and page data with &H7F, so a set bit 7 still
                    ' finds its bank or page item. In the tap menu, the same value falls through
                    ' to the null item.
                    Select Case CByte(Fsw_Data And &H7F)
                        Case 0 : Return mnuBank2ndA
                        Case 1 : Return mnuBank2ndB
                        Case 2 : Return mnuBank2ndC
                        Case 3 : Return mnuBank2ndD
                        Case 4 : Return mnuBank2ndE
                        Case 5 : Return mnuBank2ndF
                        Case 6 : Return mnuBank2ndG
                        Case 7 : Return mnuBank2ndH
                        Case 8 : Return mnuBank2ndI
                        Case 9 : Return mnuBank2ndJ
                        Case 10 : Return mnuBank2ndK
                        Case 11 : Return mnuBank2ndL
                        Case 12 : Return mnuBank2ndM
                        Case 13 : Return mnuBank2ndN
                        Case 14 : Return mnuBank2ndO
                        Case 15 : Return mnuBank2ndP
                        Case 16 : Return mnuBank2ndQ
                        Case 17 : Return mnuBank2ndR
                        Case 18 : Return mnuBank2ndS
                        Case 19 : Return mnuBank2ndT
                        Case 20 : Return mnuBank2ndU
                        Case 21 : Return mnuBank2ndV
                        Case 22 : Return mnuBank2ndW
                        Case 23 : Return mnuBank2ndX
                        Case 24 : Return mnuBank2ndY
                        Case 25 : Return mnuBank2ndDown
                        Case 26 : Return mnuBank2ndUp
                        Case 27 : Return mnuBank2ndNow
                        Case 28 : Return mnuBank2ndToggle
                        Case Else : Return mnuFswNull2nd
                    End Select
                End If

            Case 6
                If bInMenuA = True Then
                    Return mnuFswEffect
                End If
                Return mnuFswEffect2nd

            Case 7
                If bInMenuA = True Then
                    Return mnuFswStepperDown
                End If
                Return mnuFswStepper2ndDown

            Case 8
                If bInMenuA = True Then
                    Return mnuFswStepperUp
                End If
                Return mnuFswStepper2ndUp

            Case 9
                If bInMenuA = True Then
                    Select Case Fsw_Data
                        Case 0 : Return mnuFswPage1
                        Case 1 : Return mnuFswPage2
                        Case 2 : Return mnuFswPage3
                        Case 3 : Return mnuFswPage4
                        Case 4 : Return mnuFswPage5
                        Case 5 : Return mnuFswPage6
                        Case 6 : Return mnuFswPage7
                        Case 7 : Return mnuFswPage8
                        Case 8 : Return mnuFswPageDown
                        Case 9 : Return mnuFswPageUp
                        Case 10 : Return mnuFswPagePrevious
                        Case Else : Return mnuFswNull
                    End Select
                Else
                    Select Case CByte(Fsw_Data And &H7F)
                        Case 0 : Return mnuPage2nd1
                        Case 1 : Return mnuPage2nd2
                        Case 2 : Return mnuPage2nd3
                        Case 3 : Return mnuPage2nd4
                        Case 4 : Return mnuPage2nd5
                        Case 5 : Return mnuPage2nd6
                        Case 6 : Return mnuPage2nd7
                        Case 7 : Return mnuPage2nd8
                        Case 8 : Return mnuPage2ndDown
                        Case 9 : Return mnuPage2ndUp
                        Case 10 : Return mnuPage2ndPrev
                        Case Else : Return mnuFswNull2nd
                    End Select
                End If

        End Select

        ' Actions outside 0 to 9 reach this point and return the null item for the requested menu.
        If bInMenuA = True Then
            Return mnuFswNull
        End If
        Return mnuFswNull2nd

    End Function

#End Region

End Class
