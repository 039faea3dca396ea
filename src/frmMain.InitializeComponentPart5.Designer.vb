Partial Class frmMain
    Inherits System.Windows.Forms.Form
    Implements System.Windows.Forms.IMessageFilter

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart5()
        Me.grpStepperType.Controls.Add(Me.optStepTypeMsg)
        Me.grpStepperType.Location = New System.Drawing.Point(220, 29)
        Me.grpStepperType.Name = "grpStepperType"
        Me.grpStepperType.Size = New System.Drawing.Size(342, 75)
        Me.grpStepperType.TabIndex = 1
        Me.grpStepperType.TabStop = False
        Me.grpStepperType.Text = " Step Through "
        '
        'optStepTypeCc
        '
        Me.optStepTypeCc.AutoSize = True
        Me.optStepTypeCc.BackColor = System.Drawing.Color.Transparent
        Me.optStepTypeCc.Checked = True
        Me.optStepTypeCc.Location = New System.Drawing.Point(23, 34)
        Me.optStepTypeCc.Name = "optStepTypeCc"
        Me.optStepTypeCc.Size = New System.Drawing.Size(118, 22)
        Me.optStepTypeCc.TabIndex = 0
        Me.optStepTypeCc.TabStop = True
        Me.optStepTypeCc.Text = "MIDI CC Values"
        Me.optStepTypeCc.UseVisualStyleBackColor = False
        '
        'optStepTypeMsg
        '
        Me.optStepTypeMsg.AutoSize = True
        Me.optStepTypeMsg.BackColor = System.Drawing.Color.Transparent
        Me.optStepTypeMsg.Location = New System.Drawing.Point(164, 34)
        Me.optStepTypeMsg.Name = "optStepTypeMsg"
        Me.optStepTypeMsg.Size = New System.Drawing.Size(136, 22)
        Me.optStepTypeMsg.TabIndex = 1
        Me.optStepTypeMsg.Text = "Custom Messages"
        Me.optStepTypeMsg.UseVisualStyleBackColor = False
        '
        'lstStepperMessages
        '
        Me.lstStepperMessages.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.lstStepperMessages.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lstStepperMessages.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.lstStepperMessages.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstStepperMessages.ForeColor = System.Drawing.Color.Black
        Me.lstStepperMessages.FormattingEnabled = True
        Me.lstStepperMessages.IntegralHeight = False
        Me.lstStepperMessages.ItemHeight = 15
        Me.lstStepperMessages.Location = New System.Drawing.Point(618, 213)
        Me.lstStepperMessages.Name = "lstStepperMessages"
        Me.lstStepperMessages.Size = New System.Drawing.Size(340, 112)
        Me.lstStepperMessages.TabIndex = 23
        '
        'labStepperTitle
        '
        Me.labStepperTitle.BackColor = System.Drawing.Color.Transparent
        Me.labStepperTitle.Font = New System.Drawing.Font("Calibri", 24.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labStepperTitle.Location = New System.Drawing.Point(764, 29)
        Me.labStepperTitle.Name = "labStepperTitle"
        Me.labStepperTitle.Size = New System.Drawing.Size(281, 39)
        Me.labStepperTitle.TabIndex = 17
        Me.labStepperTitle.Text = "Scene"
        Me.labStepperTitle.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'tabPedals
        '
        Me.tabPedals.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(254, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.tabPedals.Controls.Add(Me.labUnusedCtrl)
        Me.tabPedals.Controls.Add(Me.spnPedalChannel)
        Me.tabPedals.Controls.Add(Me.labPedalChannel)
        Me.tabPedals.Controls.Add(Me.spnPedalValueToe)
        Me.tabPedals.Controls.Add(Me.labPedalValueToe)
        Me.tabPedals.Controls.Add(Me.spnPedalValueHeel)
        Me.tabPedals.Controls.Add(Me.labPedalValueHeel)
        Me.tabPedals.Controls.Add(Me.grpPedalAuto)
        Me.tabPedals.Controls.Add(Me.grpPedalPatch)
        Me.tabPedals.Controls.Add(Me.pnlPedals)
        Me.tabPedals.Controls.Add(Me.chkCtrlResetSwitch)
        Me.tabPedals.Controls.Add(Me.chkCtrlDisableReset)
        Me.tabPedals.Controls.Add(Me.labPedalTitle)
        Me.tabPedals.Controls.Add(Me.spnPedalCcNumber)
        Me.tabPedals.Controls.Add(Me.labPedalCcNumberX)
        Me.tabPedals.Controls.Add(Me.spnPedalResetValue)
        Me.tabPedals.Controls.Add(Me.labPedalResetX)
        Me.tabPedals.Controls.Add(Me.labConrtrolAbout)
        Me.tabPedals.Location = New System.Drawing.Point(4, 27)
        Me.tabPedals.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.tabPedals.Name = "tabPedals"
        Me.tabPedals.Size = New System.Drawing.Size(1075, 546)
        Me.tabPedals.TabIndex = 5
        Me.tabPedals.Text = "  Pedals  "
        '
        'labUnusedCtrl
        '
        Me.labUnusedCtrl.AutoSize = True
        Me.labUnusedCtrl.BackColor = System.Drawing.Color.Transparent
        Me.labUnusedCtrl.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labUnusedCtrl.ForeColor = System.Drawing.Color.FromArgb(CType(CType(148, Byte), Integer), CType(CType(132, Byte), Integer), CType(CType(116, Byte), Integer))
        Me.labUnusedCtrl.Location = New System.Drawing.Point(805, 14)
        Me.labUnusedCtrl.Name = "labUnusedCtrl"
        Me.labUnusedCtrl.Size = New System.Drawing.Size(240, 15)
        Me.labUnusedCtrl.TabIndex = 96
        Me.labUnusedCtrl.Text = "This pedal is not assigned on the Layout tab"
        Me.labUnusedCtrl.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.labUnusedCtrl.Visible = False
        '
        'spnPedalChannel
        '
        Me.spnPedalChannel.BackColor = System.Drawing.Color.White
        Me.spnPedalChannel.ForeColor = System.Drawing.Color.Black
        Me.spnPedalChannel.Location = New System.Drawing.Point(375, 64)
        Me.spnPedalChannel.Maximum = New Decimal(New Integer() {16, 0, 0, 0})
        Me.spnPedalChannel.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.spnPedalChannel.Name = "spnPedalChannel"
        Me.spnPedalChannel.Size = New System.Drawing.Size(51, 26)
        Me.spnPedalChannel.TabIndex = 2
        Me.spnPedalChannel.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'labPedalChannel
        '
        Me.labPedalChannel.AutoSize = True
        Me.labPedalChannel.BackColor = System.Drawing.Color.Transparent
        Me.labPedalChannel.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labPedalChannel.Location = New System.Drawing.Point(274, 66)
        Me.labPedalChannel.Name = "labPedalChannel"
        Me.labPedalChannel.Size = New System.Drawing.Size(95, 18)
        Me.labPedalChannel.TabIndex = 1
        Me.labPedalChannel.Text = "MIDI Channel:"
        '
        'spnPedalValueToe
        '
        Me.spnPedalValueToe.BackColor = System.Drawing.Color.White
        Me.spnPedalValueToe.ForeColor = System.Drawing.Color.Black
        Me.spnPedalValueToe.Location = New System.Drawing.Point(557, 32)
        Me.spnPedalValueToe.Maximum = New Decimal(New Integer() {127, 0, 0, 0})
        Me.spnPedalValueToe.Name = "spnPedalValueToe"
        Me.spnPedalValueToe.Size = New System.Drawing.Size(51, 26)
        Me.spnPedalValueToe.TabIndex = 6
        Me.spnPedalValueToe.Value = New Decimal(New Integer() {127, 0, 0, 0})
        Me.spnPedalValueToe.Visible = False
        '
        'labPedalValueToe
        '
        Me.labPedalValueToe.AutoSize = True
        Me.labPedalValueToe.BackColor = System.Drawing.Color.Transparent
        Me.labPedalValueToe.Location = New System.Drawing.Point(438, 34)
        Me.labPedalValueToe.Name = "labPedalValueToe"
        Me.labPedalValueToe.Size = New System.Drawing.Size(113, 18)
        Me.labPedalValueToe.TabIndex = 5
        Me.labPedalValueToe.Text = "Toe-Down Value:"
        Me.labPedalValueToe.Visible = False
        '
        'spnPedalValueHeel
        '
        Me.spnPedalValueHeel.BackColor = System.Drawing.Color.White
        Me.spnPedalValueHeel.ForeColor = System.Drawing.Color.Black
        Me.spnPedalValueHeel.Location = New System.Drawing.Point(557, 64)
        Me.spnPedalValueHeel.Maximum = New Decimal(New Integer() {127, 0, 0, 0})
        Me.spnPedalValueHeel.Name = "spnPedalValueHeel"
        Me.spnPedalValueHeel.Size = New System.Drawing.Size(51, 26)
        Me.spnPedalValueHeel.TabIndex = 8
        Me.spnPedalValueHeel.Visible = False
        '
        'labPedalValueHeel
        '
        Me.labPedalValueHeel.AutoSize = True
        Me.labPedalValueHeel.BackColor = System.Drawing.Color.Transparent
        Me.labPedalValueHeel.Location = New System.Drawing.Point(431, 66)
        Me.labPedalValueHeel.Name = "labPedalValueHeel"
        Me.labPedalValueHeel.Size = New System.Drawing.Size(120, 18)
        Me.labPedalValueHeel.TabIndex = 7
        Me.labPedalValueHeel.Text = "Heel-Down Value:"
        Me.labPedalValueHeel.Visible = False
        '
        'grpPedalAuto
        '
        Me.grpPedalAuto.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.grpPedalAuto.Controls.Add(Me.optCtrlAutoOffHeelDown)
        Me.grpPedalAuto.Controls.Add(Me.optCtrlAutoOffToeDown)
        Me.grpPedalAuto.Controls.Add(Me.labPedalAutoEffect)
        Me.grpPedalAuto.Location = New System.Drawing.Point(282, 407)
        Me.grpPedalAuto.Name = "grpPedalAuto"
        Me.grpPedalAuto.Size = New System.Drawing.Size(379, 104)
        Me.grpPedalAuto.TabIndex = 14
        Me.grpPedalAuto.TabStop = False
        Me.grpPedalAuto.Text = " Auto-Effect "
        '
        'optCtrlAutoOffHeelDown
        '
        Me.optCtrlAutoOffHeelDown.AutoSize = True
        Me.optCtrlAutoOffHeelDown.BackColor = System.Drawing.Color.Transparent
        Me.optCtrlAutoOffHeelDown.Checked = True
        Me.optCtrlAutoOffHeelDown.Location = New System.Drawing.Point(185, 64)
        Me.optCtrlAutoOffHeelDown.Name = "optCtrlAutoOffHeelDown"
        Me.optCtrlAutoOffHeelDown.Size = New System.Drawing.Size(168, 22)
        Me.optCtrlAutoOffHeelDown.TabIndex = 2
        Me.optCtrlAutoOffHeelDown.TabStop = True
        Me.optCtrlAutoOffHeelDown.Text = "Turn OFF at Heel-Down"
        Me.optCtrlAutoOffHeelDown.UseVisualStyleBackColor = False
        '
        'optCtrlAutoOffToeDown
        '
        Me.optCtrlAutoOffToeDown.AutoSize = True
        Me.optCtrlAutoOffToeDown.BackColor = System.Drawing.Color.Transparent
        Me.optCtrlAutoOffToeDown.Location = New System.Drawing.Point(185, 36)
        Me.optCtrlAutoOffToeDown.Name = "optCtrlAutoOffToeDown"
        Me.optCtrlAutoOffToeDown.Size = New System.Drawing.Size(161, 22)
        Me.optCtrlAutoOffToeDown.TabIndex = 1
        Me.optCtrlAutoOffToeDown.Text = "Turn OFF at Toe-Down"
        Me.optCtrlAutoOffToeDown.UseVisualStyleBackColor = False
        '
        'labPedalAutoEffect
        '
        Me.labPedalAutoEffect.AutoEllipsis = True
        Me.labPedalAutoEffect.BackColor = System.Drawing.Color.Transparent
        Me.labPedalAutoEffect.Cursor = System.Windows.Forms.Cursors.Hand
        Me.labPedalAutoEffect.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labPedalAutoEffect.ForeColor = System.Drawing.Color.White
        Me.labPedalAutoEffect.Location = New System.Drawing.Point(35, 42)
        Me.labPedalAutoEffect.Name = "labPedalAutoEffect"
        Me.labPedalAutoEffect.RoundedBackColor = System.Drawing.Color.Green
        Me.labPedalAutoEffect.RoundedBorderColor = System.Drawing.Color.Black
        Me.labPedalAutoEffect.RoundedBorderWidth = RoundedLabel.BorderWidthEnum.None
        Me.labPedalAutoEffect.RoundedOpacity = CType(255, Byte)
        Me.labPedalAutoEffect.RoundedRadius = 6
        Me.labPedalAutoEffect.Size = New System.Drawing.Size(110, 32)
        Me.labPedalAutoEffect.TabIndex = 0
        Me.labPedalAutoEffect.Tag = "3"
        Me.labPedalAutoEffect.Text = "Wah"
        Me.labPedalAutoEffect.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'grpPedalPatch
        '
        Me.grpPedalPatch.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.grpPedalPatch.Controls.Add(Me.optCtrlPcNone)
        Me.grpPedalPatch.Controls.Add(Me.optCtrlPcCurrent)
        Me.grpPedalPatch.Controls.Add(Me.optCtrlPcReset)
        Me.grpPedalPatch.Location = New System.Drawing.Point(282, 180)
        Me.grpPedalPatch.Name = "grpPedalPatch"
        Me.grpPedalPatch.Size = New System.Drawing.Size(379, 115)
        Me.grpPedalPatch.TabIndex = 11
        Me.grpPedalPatch.TabStop = False
        Me.grpPedalPatch.Text = " When Selecting a MFC Patch "
        '
        'optCtrlPcNone
        '
        Me.optCtrlPcNone.AutoSize = True
        Me.optCtrlPcNone.BackColor = System.Drawing.Color.Transparent
        Me.optCtrlPcNone.Location = New System.Drawing.Point(35, 25)
        Me.optCtrlPcNone.Name = "optCtrlPcNone"
        Me.optCtrlPcNone.Size = New System.Drawing.Size(177, 22)
        Me.optCtrlPcNone.TabIndex = 0
        Me.optCtrlPcNone.Tag = "0"
        Me.optCtrlPcNone.Text = "Don't send a pedal value"
        Me.optCtrlPcNone.UseVisualStyleBackColor = False
        '
        'optCtrlPcCurrent
        '
        Me.optCtrlPcCurrent.AutoSize = True
        Me.optCtrlPcCurrent.BackColor = System.Drawing.Color.Transparent
        Me.optCtrlPcCurrent.Location = New System.Drawing.Point(35, 81)
        Me.optCtrlPcCurrent.Name = "optCtrlPcCurrent"
        Me.optCtrlPcCurrent.Size = New System.Drawing.Size(180, 22)
        Me.optCtrlPcCurrent.TabIndex = 2
        Me.optCtrlPcCurrent.Tag = "2"
        Me.optCtrlPcCurrent.Text = "Send current pedal value"
        Me.ToolTip.SetToolTip(Me.optCtrlPcCurrent, "If assigned on the Layout tab")
        Me.optCtrlPcCurrent.UseVisualStyleBackColor = False
        '
        'optCtrlPcReset
        '
        Me.optCtrlPcReset.AutoSize = True
        Me.optCtrlPcReset.BackColor = System.Drawing.Color.Transparent
        Me.optCtrlPcReset.Checked = True
        Me.optCtrlPcReset.Location = New System.Drawing.Point(35, 53)
        Me.optCtrlPcReset.Name = "optCtrlPcReset"
        Me.optCtrlPcReset.Size = New System.Drawing.Size(129, 22)
        Me.optCtrlPcReset.TabIndex = 1
        Me.optCtrlPcReset.TabStop = True
        Me.optCtrlPcReset.Tag = "1"
        Me.optCtrlPcReset.Text = "Send reset value"
        Me.optCtrlPcReset.UseVisualStyleBackColor = False
        '
        'pnlPedals
        '
        Me.pnlPedals.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.pnlPedals.Controls.Add(Me.butCtrlNew)
        Me.pnlPedals.Controls.Add(Me.butCtrlRename)
        Me.pnlPedals.Controls.Add(Me.lstPedals)
        Me.pnlPedals.Controls.Add(Me.labPedalHeader)
        Me.pnlPedals.Controls.Add(Me.butCtrlRemove)
        Me.pnlPedals.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlPedals.Location = New System.Drawing.Point(0, 0)
        Me.pnlPedals.Name = "pnlPedals"
        Me.pnlPedals.Size = New System.Drawing.Size(148, 546)
        Me.pnlPedals.TabIndex = 0
        '
        'butCtrlNew
        '
        Me.butCtrlNew.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.butCtrlNew.FlatAppearance.BorderSize = 0
        Me.butCtrlNew.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.butCtrlNew.ForeColor = System.Drawing.Color.Black
        Me.butCtrlNew.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.butCtrlNew.ImageIndex = 0
        Me.butCtrlNew.ImageList = Me.imgMsg
        Me.butCtrlNew.Location = New System.Drawing.Point(17, 433)
        Me.butCtrlNew.Name = "butCtrlNew"
        Me.butCtrlNew.Size = New System.Drawing.Size(112, 31)
        Me.butCtrlNew.TabIndex = 2
        Me.butCtrlNew.Text = "Add  "
        Me.butCtrlNew.UseVisualStyleBackColor = False
        '
        'butCtrlRename
        '
        Me.butCtrlRename.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.butCtrlRename.FlatAppearance.BorderSize = 0
        Me.butCtrlRename.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.butCtrlRename.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butCtrlRename.ForeColor = System.Drawing.Color.Black
        Me.butCtrlRename.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.butCtrlRename.ImageIndex = 1
        Me.butCtrlRename.ImageList = Me.imgMsg
        Me.butCtrlRename.Location = New System.Drawing.Point(17, 463)
        Me.butCtrlRename.Name = "butCtrlRename"
        Me.butCtrlRename.Size = New System.Drawing.Size(112, 31)
        Me.butCtrlRename.TabIndex = 3
        Me.butCtrlRename.Text = "Rename"
        Me.butCtrlRename.UseVisualStyleBackColor = False
        '
        'lstPedals
        '
        Me.lstPedals.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.lstPedals.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lstPedals.ForeColor = System.Drawing.Color.Black
        Me.lstPedals.FormattingEnabled = True
        Me.lstPedals.ItemHeight = 18
        Me.lstPedals.Location = New System.Drawing.Point(16, 57)
        Me.lstPedals.Name = "lstPedals"
        Me.lstPedals.Size = New System.Drawing.Size(116, 342)
        Me.lstPedals.Sorted = True
        Me.lstPedals.TabIndex = 1
        '
        'labPedalHeader
        '
        Me.labPedalHeader.BackColor = System.Drawing.Color.Transparent
        Me.labPedalHeader.Font = New System.Drawing.Font("Calibri", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labPedalHeader.Location = New System.Drawing.Point(3, 29)
        Me.labPedalHeader.Name = "labPedalHeader"
        Me.labPedalHeader.Size = New System.Drawing.Size(142, 18)
        Me.labPedalHeader.TabIndex = 0
        Me.labPedalHeader.Text = "Control Pedal"
        Me.labPedalHeader.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'butCtrlRemove
        '
        Me.butCtrlRemove.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.butCtrlRemove.Enabled = False
        Me.butCtrlRemove.FlatAppearance.BorderSize = 0
        Me.butCtrlRemove.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.butCtrlRemove.ForeColor = System.Drawing.Color.Black
        Me.butCtrlRemove.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.butCtrlRemove.ImageIndex = 2
        Me.butCtrlRemove.ImageList = Me.imgMsg
        Me.butCtrlRemove.Location = New System.Drawing.Point(17, 493)
        Me.butCtrlRemove.Name = "butCtrlRemove"
        Me.butCtrlRemove.Size = New System.Drawing.Size(112, 31)
        Me.butCtrlRemove.TabIndex = 4
        Me.butCtrlRemove.Text = "Remove"
        Me.butCtrlRemove.UseVisualStyleBackColor = False
        '
        'chkCtrlResetSwitch
        '
        Me.chkCtrlResetSwitch.AutoSize = True
        Me.chkCtrlResetSwitch.Location = New System.Drawing.Point(318, 352)
        Me.chkCtrlResetSwitch.Name = "chkCtrlResetSwitch"
        Me.chkCtrlResetSwitch.Size = New System.Drawing.Size(343, 22)
        Me.chkCtrlResetSwitch.TabIndex = 13
        Me.chkCtrlResetSwitch.Text = "Send reset value if an effect switches this pedal off "
        Me.ToolTip.SetToolTip(Me.chkCtrlResetSwitch, "When an effect switches this pedal type OFF to" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "change the pedal between A and B functions.")
        Me.chkCtrlResetSwitch.UseVisualStyleBackColor = True
        '
        'chkCtrlDisableReset
        '
        Me.chkCtrlDisableReset.AutoSize = True
        Me.chkCtrlDisableReset.Location = New System.Drawing.Point(318, 324)
        Me.chkCtrlDisableReset.Name = "chkCtrlDisableReset"
        Me.chkCtrlDisableReset.Size = New System.Drawing.Size(239, 22)
        Me.chkCtrlDisableReset.TabIndex = 12
        Me.chkCtrlDisableReset.Text = "Send reset value if disabling pedal"
        Me.chkCtrlDisableReset.UseVisualStyleBackColor = True
        '
        'labPedalTitle
        '
        Me.labPedalTitle.BackColor = System.Drawing.Color.Transparent
        Me.labPedalTitle.Font = New System.Drawing.Font("Calibri", 24.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labPedalTitle.Location = New System.Drawing.Point(764, 29)
        Me.labPedalTitle.Name = "labPedalTitle"
        Me.labPedalTitle.Size = New System.Drawing.Size(281, 39)
        Me.labPedalTitle.TabIndex = 15
        Me.labPedalTitle.Text = "Volume"
        Me.labPedalTitle.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'spnPedalCcNumber
        '
        Me.spnPedalCcNumber.BackColor = System.Drawing.Color.White
        Me.spnPedalCcNumber.ForeColor = System.Drawing.Color.Black
        Me.spnPedalCcNumber.Location = New System.Drawing.Point(375, 96)
        Me.spnPedalCcNumber.Maximum = New Decimal(New Integer() {127, 0, 0, 0})
        Me.spnPedalCcNumber.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.spnPedalCcNumber.Name = "spnPedalCcNumber"
        Me.spnPedalCcNumber.Size = New System.Drawing.Size(51, 26)
        Me.spnPedalCcNumber.TabIndex = 4
        Me.spnPedalCcNumber.Value = New Decimal(New Integer() {7, 0, 0, 0})
        '
        'labPedalCcNumberX
        '
        Me.labPedalCcNumberX.AutoSize = True
        Me.labPedalCcNumberX.BackColor = System.Drawing.Color.Transparent
        Me.labPedalCcNumberX.Location = New System.Drawing.Point(287, 98)
        Me.labPedalCcNumberX.Name = "labPedalCcNumberX"
        Me.labPedalCcNumberX.Size = New System.Drawing.Size(82, 18)
        Me.labPedalCcNumberX.TabIndex = 3
        Me.labPedalCcNumberX.Text = "CC Number:"
        '
        'spnPedalResetValue
        '
        Me.spnPedalResetValue.BackColor = System.Drawing.Color.White
        Me.spnPedalResetValue.ForeColor = System.Drawing.Color.Black
        Me.spnPedalResetValue.Location = New System.Drawing.Point(557, 96)
        Me.spnPedalResetValue.Maximum = New Decimal(New Integer() {127, 0, 0, 0})
        Me.spnPedalResetValue.Name = "spnPedalResetValue"
        Me.spnPedalResetValue.Size = New System.Drawing.Size(51, 26)
        Me.spnPedalResetValue.TabIndex = 10
        Me.spnPedalResetValue.Value = New Decimal(New Integer() {127, 0, 0, 0})
        '
        'labPedalResetX
        '
        Me.labPedalResetX.AutoSize = True
        Me.labPedalResetX.BackColor = System.Drawing.Color.Transparent
        Me.labPedalResetX.Location = New System.Drawing.Point(466, 98)
        Me.labPedalResetX.Name = "labPedalResetX"
        Me.labPedalResetX.Size = New System.Drawing.Size(85, 18)
        Me.labPedalResetX.TabIndex = 9
        Me.labPedalResetX.Text = "Reset Value:"
        '
        'labConrtrolAbout
        '
        Me.labConrtrolAbout.BackColor = System.Drawing.Color.Transparent
        Me.labConrtrolAbout.Cursor = System.Windows.Forms.Cursors.Hand
        Me.labConrtrolAbout.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labConrtrolAbout.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.labConrtrolAbout.ImageIndex = 0
        Me.labConrtrolAbout.ImageList = Me.imgInfo
        Me.labConrtrolAbout.Location = New System.Drawing.Point(852, 89)
        Me.labConrtrolAbout.Name = "labConrtrolAbout"
        Me.labConrtrolAbout.Size = New System.Drawing.Size(193, 33)
        Me.labConrtrolAbout.TabIndex = 16
        Me.labConrtrolAbout.Text = "About Control Pedals ..."
        Me.labConrtrolAbout.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tabGlobal
        '
        Me.tabGlobal.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.tabGlobal.Controls.Add(Me.tabGlobalOptions)
        Me.tabGlobal.Location = New System.Drawing.Point(4, 27)
        Me.tabGlobal.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.tabGlobal.Name = "tabGlobal"
        Me.tabGlobal.Size = New System.Drawing.Size(1075, 546)
        Me.tabGlobal.TabIndex = 4
        Me.tabGlobal.Text = "  Global  "
        '
        'tabGlobalOptions
        '
        Me.tabGlobalOptions.Controls.Add(Me.tabDefaultOptions)
        Me.tabGlobalOptions.Controls.Add(Me.tabPedalOptions)
        Me.tabGlobalOptions.Controls.Add(Me.tabDisplayOptions)
        Me.tabGlobalOptions.Location = New System.Drawing.Point(25, 28)
        Me.tabGlobalOptions.Name = "tabGlobalOptions"
        Me.tabGlobalOptions.SelectedIndex = 0
        Me.tabGlobalOptions.Size = New System.Drawing.Size(1027, 502)
        Me.tabGlobalOptions.TabIndex = 0
        '
        'tabDefaultOptions
        '
        Me.tabDefaultOptions.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(254, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.tabDefaultOptions.Controls.Add(Me.labAbout)
        Me.tabDefaultOptions.Controls.Add(Me.grpDefaultOptions)
        Me.tabDefaultOptions.Controls.Add(Me.butStartupMsgDown)
        Me.tabDefaultOptions.Controls.Add(Me.butStartupMsgUp)
        Me.tabDefaultOptions.Controls.Add(Me.butStartupMsgRemove)
        Me.tabDefaultOptions.Controls.Add(Me.butStartupMsgEdit)
        Me.tabDefaultOptions.Controls.Add(Me.butStartupMsgAdd)
        Me.tabDefaultOptions.Controls.Add(Me.labStartupMsg)
        Me.tabDefaultOptions.Controls.Add(Me.grpDefaultBacktacking)
        Me.tabDefaultOptions.Controls.Add(Me.labHelpGlobal)
        Me.tabDefaultOptions.Controls.Add(Me.grpDefaultMidi)
        Me.tabDefaultOptions.Controls.Add(Me.lstStartupMessages)
        Me.tabDefaultOptions.Location = New System.Drawing.Point(4, 27)
        Me.tabDefaultOptions.Name = "tabDefaultOptions"
        Me.tabDefaultOptions.Padding = New System.Windows.Forms.Padding(3)
        Me.tabDefaultOptions.Size = New System.Drawing.Size(1019, 471)
        Me.tabDefaultOptions.TabIndex = 1
        Me.tabDefaultOptions.Text = " Defaults "
        '
        'labAbout
        '
        Me.labAbout.Image = My.Resources.Resources.mfc_edit_96
        Me.labAbout.Location = New System.Drawing.Point(828, 336)
        Me.labAbout.Name = "labAbout"
        Me.labAbout.Size = New System.Drawing.Size(120, 94)
        Me.labAbout.TabIndex = 11
        '
        'grpDefaultOptions
        '
        Me.grpDefaultOptions.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.grpDefaultOptions.Controls.Add(Me.butLimitPatchUpDown)
        Me.grpDefaultOptions.Controls.Add(Me.labHoldSecs)
        Me.grpDefaultOptions.Controls.Add(Me.chkGlobalPatchUpDownChangeBank)
        Me.grpDefaultOptions.Controls.Add(Me.labResetInLayout)
        Me.grpDefaultOptions.Controls.Add(Me.spnHoldSecs)
        Me.grpDefaultOptions.Controls.Add(Me.chkResetInLayout)
        Me.grpDefaultOptions.Controls.Add(Me.labHoldTime)
        Me.grpDefaultOptions.Controls.Add(Me.chkGlobalLimitPatches)
        Me.grpDefaultOptions.Controls.Add(Me.chkGeneralBankPatch)
        Me.grpDefaultOptions.Location = New System.Drawing.Point(409, 23)
        Me.grpDefaultOptions.Name = "grpDefaultOptions"
        Me.grpDefaultOptions.Size = New System.Drawing.Size(340, 274)
        Me.grpDefaultOptions.TabIndex = 1
        Me.grpDefaultOptions.TabStop = False
        Me.grpDefaultOptions.Text = " Options "
        '
        'butLimitPatchUpDown
        '
        Me.butLimitPatchUpDown.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.butLimitPatchUpDown.Enabled = False
        Me.butLimitPatchUpDown.FlatAppearance.BorderSize = 0
        Me.butLimitPatchUpDown.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.butLimitPatchUpDown.ForeColor = System.Drawing.Color.Black
        Me.butLimitPatchUpDown.Location = New System.Drawing.Point(75, 78)
        Me.butLimitPatchUpDown.Name = "butLimitPatchUpDown"
        Me.butLimitPatchUpDown.Size = New System.Drawing.Size(173, 26)
        Me.butLimitPatchUpDown.TabIndex = 2
        Me.butLimitPatchUpDown.Text = "Select Patches ..."
        Me.butLimitPatchUpDown.UseVisualStyleBackColor = False
        '
        'labHoldSecs
        '
        Me.labHoldSecs.AutoSize = True
        Me.labHoldSecs.BackColor = System.Drawing.Color.Transparent
        Me.labHoldSecs.Location = New System.Drawing.Point(240, 240)
        Me.labHoldSecs.Name = "labHoldSecs"
        Me.labHoldSecs.Size = New System.Drawing.Size(52, 18)
        Me.labHoldSecs.TabIndex = 8
        Me.labHoldSecs.Text = "second"
        Me.labHoldSecs.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'chkGlobalPatchUpDownChangeBank
        '
        Me.chkGlobalPatchUpDownChangeBank.AutoSize = True
        Me.chkGlobalPatchUpDownChangeBank.BackColor = System.Drawing.Color.Transparent
        Me.chkGlobalPatchUpDownChangeBank.Location = New System.Drawing.Point(29, 117)
        Me.chkGlobalPatchUpDownChangeBank.Name = "chkGlobalPatchUpDownChangeBank"
        Me.chkGlobalPatchUpDownChangeBank.Size = New System.Drawing.Size(231, 22)
        Me.chkGlobalPatchUpDownChangeBank.TabIndex = 3
        Me.chkGlobalPatchUpDownChangeBank.Text = "Patch Up/Down Can Change Bank"
        Me.chkGlobalPatchUpDownChangeBank.UseVisualStyleBackColor = False
        '
        'labResetInLayout
        '
        Me.labResetInLayout.AutoSize = True
        Me.labResetInLayout.BackColor = System.Drawing.Color.Transparent
        Me.labResetInLayout.Location = New System.Drawing.Point(46, 169)
        Me.labResetInLayout.Name = "labResetInLayout"
        Me.labResetInLayout.Size = New System.Drawing.Size(269, 54)
        Me.labResetInLayout.TabIndex = 5
        Me.labResetInLayout.Text = "and Pedals after a Patch Change ONLY for" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "those that exist in the Lay" &
    "out (on any page" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "for the current TB model)"
        Me.ToolTip.SetToolTip(Me.labResetInLayout, "Reset messages are sent after a patch selection.")
        '
        'spnHoldSecs
        '
        Me.spnHoldSecs.BackColor = System.Drawing.Color.White
        Me.spnHoldSecs.DecimalPlaces = 1
        Me.spnHoldSecs.ForeColor = System.Drawing.Color.Black
        Me.spnHoldSecs.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.spnHoldSecs.Location = New System.Drawing.Point(180, 238)
        Me.spnHoldSecs.Maximum = New Decimal(New Integer() {2, 0, 0, 0})
        Me.spnHoldSecs.Minimum = New Decimal(New Integer() {3, 0, 0, 65536})
        Me.spnHoldSecs.Name = "spnHoldSecs"
        Me.spnHoldSecs.Size = New System.Drawing.Size(54, 26)
        Me.spnHoldSecs.TabIndex = 7
        Me.spnHoldSecs.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'chkResetInLayout
        '
        Me.chkResetInLayout.AutoSize = True
        Me.chkResetInLayout.BackColor = System.Drawing.Color.Transparent
        Me.chkResetInLayout.Location = New System.Drawing.Point(29, 149)
        Me.chkResetInLayout.Name = "chkResetInLayout"
        Me.chkResetInLayout.Size = New System.Drawing.Size(283, 22)
        Me.chkResetInLayout.TabIndex = 4
        Me.chkResetInLayout.Text = "Send reset messages for Effects, Steppers"
        Me.ToolTip.SetToolTip(Me.chkResetInLayout, "Reset messages are sent after a patch selection.")
        Me.chkResetInLayout.UseVisualStyleBackColor = False
        '
        'labHoldTime
        '
        Me.labHoldTime.AutoSize = True
        Me.labHoldTime.BackColor = System.Drawing.Color.Transparent
        Me.labHoldTime.Location = New System.Drawing.Point(26, 240)
        Me.labHoldTime.Name = "labHoldTime"
        Me.labHoldTime.Size = New System.Drawing.Size(146, 18)
        Me.labHoldTime.TabIndex = 6
        Me.labHoldTime.Text = "Footswitch Hold Time:"
        Me.labHoldTime.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'chkGlobalLimitPatches
        '
        Me.chkGlobalLimitPatches.AutoSize = True
        Me.chkGlobalLimitPatches.BackColor = System.Drawing.Color.Transparent
        Me.chkGlobalLimitPatches.Location = New System.Drawing.Point(29, 60)
        Me.chkGlobalLimitPatches.Name = "chkGlobalLimitPatches"
        Me.chkGlobalLimitPatches.Size = New System.Drawing.Size(252, 22)
        Me.chkGlobalLimitPatches.TabIndex = 1
        Me.chkGlobalLimitPatches.Text = "Selected Patches for Patch Up/Down"
        Me.ToolTip.SetToolTip(Me.chkGlobalLimitPatches, "Limit which patches are used by Patch Up & Down")
        Me.chkGlobalLimitPatches.UseVisualStyleBackColor = False
        '
        'chkGeneralBankPatch
        '
        Me.chkGeneralBankPatch.AutoSize = True
        Me.chkGeneralBankPatch.BackColor = System.Drawing.Color.Transparent
        Me.chkGeneralBankPatch.Location = New System.Drawing.Point(29, 28)
        Me.chkGeneralBankPatch.Name = "chkGeneralBankPatch"
        Me.chkGeneralBankPatch.Size = New System.Drawing.Size(291, 22)
        Me.chkGeneralBankPatch.TabIndex = 0
        Me.chkGeneralBankPatch.Text = "Changing Bank Selects a Patch in New Bank"
        Me.chkGeneralBankPatch.UseVisualStyleBackColor = False
        '
        'butStartupMsgDown
        '
        Me.butStartupMsgDown.BackColor = System.Drawing.Color.Transparent
        Me.butStartupMsgDown.Enabled = False
        Me.butStartupMsgDown.FlatAppearance.BorderSize = 0
        Me.butStartupMsgDown.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(172, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.butStartupMsgDown.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.butStartupMsgDown.ImageIndex = 4
        Me.butStartupMsgDown.ImageList = Me.imgMsg
        Me.butStartupMsgDown.Location = New System.Drawing.Point(749, 421)
        Me.butStartupMsgDown.Margin = New System.Windows.Forms.Padding(0)
        Me.butStartupMsgDown.Name = "butStartupMsgDown"
        Me.butStartupMsgDown.Size = New System.Drawing.Size(24, 24)
        Me.butStartupMsgDown.TabIndex = 8
        Me.ToolTip.SetToolTip(Me.butStartupMsgDown, "Move Down")
        Me.butStartupMsgDown.UseVisualStyleBackColor = False
        '
        'butStartupMsgUp
        '
        Me.butStartupMsgUp.BackColor = System.Drawing.Color.Transparent
        Me.butStartupMsgUp.Enabled = False
        Me.butStartupMsgUp.FlatAppearance.BorderSize = 0
        Me.butStartupMsgUp.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(172, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.butStartupMsgUp.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.butStartupMsgUp.ImageIndex = 3
        Me.butStartupMsgUp.ImageList = Me.imgMsg
        Me.butStartupMsgUp.Location = New System.Drawing.Point(749, 399)
        Me.butStartupMsgUp.Margin = New System.Windows.Forms.Padding(0)
        Me.butStartupMsgUp.Name = "butStartupMsgUp"
        Me.butStartupMsgUp.Size = New System.Drawing.Size(24, 24)
        Me.butStartupMsgUp.TabIndex = 7
        Me.ToolTip.SetToolTip(Me.butStartupMsgUp, "Move Up")
        Me.butStartupMsgUp.UseVisualStyleBackColor = False
        '
        'butStartupMsgRemove
        '
        Me.butStartupMsgRemove.BackColor = System.Drawing.Color.Transparent
        Me.butStartupMsgRemove.Enabled = False
        Me.butStartupMsgRemove.FlatAppearance.BorderSize = 0
        Me.butStartupMsgRemove.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(172, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.butStartupMsgRemove.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.butStartupMsgRemove.ImageIndex = 2
        Me.butStartupMsgRemove.ImageList = Me.imgMsg
        Me.butStartupMsgRemove.Location = New System.Drawing.Point(749, 377)
        Me.butStartupMsgRemove.Margin = New System.Windows.Forms.Padding(0)
        Me.butStartupMsgRemove.Name = "butStartupMsgRemove"
        Me.butStartupMsgRemove.Size = New System.Drawing.Size(24, 24)
        Me.butStartupMsgRemove.TabIndex = 6
        Me.ToolTip.SetToolTip(Me.butStartupMsgRemove, "Remove")
        Me.butStartupMsgRemove.UseVisualStyleBackColor = False
        '
        'butStartupMsgEdit
        '
        Me.butStartupMsgEdit.BackColor = System.Drawing.Color.Transparent
        Me.butStartupMsgEdit.Enabled = False
        Me.butStartupMsgEdit.FlatAppearance.BorderSize = 0
        Me.butStartupMsgEdit.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(172, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.butStartupMsgEdit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.butStartupMsgEdit.ImageIndex = 1
        Me.butStartupMsgEdit.ImageList = Me.imgMsg
        Me.butStartupMsgEdit.Location = New System.Drawing.Point(749, 355)
        Me.butStartupMsgEdit.Margin = New System.Windows.Forms.Padding(0)
        Me.butStartupMsgEdit.Name = "butStartupMsgEdit"
        Me.butStartupMsgEdit.Size = New System.Drawing.Size(24, 24)
        Me.butStartupMsgEdit.TabIndex = 5
        Me.ToolTip.SetToolTip(Me.butStartupMsgEdit, "Change")
        Me.butStartupMsgEdit.UseVisualStyleBackColor = False
        '
        'butStartupMsgAdd
        '
        Me.butStartupMsgAdd.BackColor = System.Drawing.Color.Transparent
        Me.butStartupMsgAdd.FlatAppearance.BorderSize = 0
        Me.butStartupMsgAdd.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(172, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.butStartupMsgAdd.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.butStartupMsgAdd.ImageIndex = 0
        Me.butStartupMsgAdd.ImageList = Me.imgMsg
        Me.butStartupMsgAdd.Location = New System.Drawing.Point(749, 333)
        Me.butStartupMsgAdd.Margin = New System.Windows.Forms.Padding(0)
        Me.butStartupMsgAdd.Name = "butStartupMsgAdd"
        Me.butStartupMsgAdd.Size = New System.Drawing.Size(24, 24)
        Me.butStartupMsgAdd.TabIndex = 4
        Me.ToolTip.SetToolTip(Me.butStartupMsgAdd, "Add")
        Me.butStartupMsgAdd.UseVisualStyleBackColor = False
        '
        'labStartupMsg
        '
        Me.labStartupMsg.AutoSize = True
        Me.labStartupMsg.BackColor = System.Drawing.Color.Transparent
        Me.labStartupMsg.Location = New System.Drawing.Point(406, 312)
        Me.labStartupMsg.Name = "labStartupMsg"
        Me.labStartupMsg.Size = New System.Drawing.Size(116, 18)
        Me.labStartupMsg.TabIndex = 2
        Me.labStartupMsg.Text = "Startup Messages"
        Me.labStartupMsg.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'grpDefaultBacktacking
        '
        Me.grpDefaultBacktacking.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.grpDefaultBacktacking.Controls.Add(Me.butBacktracking)
        Me.grpDefaultBacktacking.Controls.Add(Me.pnlSplitter)
        Me.grpDefaultBacktacking.Controls.Add(Me.labBacktrackOr)
        Me.grpDefaultBacktacking.Controls.Add(Me.chkBacktrackCustom)
        Me.grpDefaultBacktacking.Controls.Add(Me.chkBacktrackBanks)
        Me.grpDefaultBacktacking.Controls.Add(Me.chkBacktrackPedals)
        Me.grpDefaultBacktacking.Controls.Add(Me.chkBacktrackEffects)
        Me.grpDefaultBacktacking.Location = New System.Drawing.Point(801, 101)
        Me.grpDefaultBacktacking.Name = "grpDefaultBacktacking"
        Me.grpDefaultBacktacking.Size = New System.Drawing.Size(180, 196)
        Me.grpDefaultBacktacking.TabIndex = 10
        Me.grpDefaultBacktacking.TabStop = False
        Me.grpDefaultBacktacking.Text = " Backtracking "
        '
        'butBacktracking
        '
        Me.butBacktracking.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.butBacktracking.Enabled = False
        Me.butBacktracking.FlatAppearance.BorderSize = 0
        Me.butBacktracking.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.butBacktracking.ForeColor = System.Drawing.Color.Black
        Me.butBacktracking.Location = New System.Drawing.Point(87, 27)
        Me.butBacktracking.Margin = New System.Windows.Forms.Padding(0, 3, 0, 3)
        Me.butBacktracking.Name = "butBacktracking"
        Me.butBacktracking.Size = New System.Drawing.Size(80, 26)
        Me.butBacktracking.TabIndex = 1
        Me.butBacktracking.Text = "Settings ..."
        Me.butBacktracking.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.butBacktracking.UseVisualStyleBackColor = False
        '
        'pnlSplitter
        '
        Me.pnlSplitter.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlSplitter.Location = New System.Drawing.Point(18, 144)
        Me.pnlSplitter.Name = "pnlSplitter"
        Me.pnlSplitter.Size = New System.Drawing.Size(144, 1)
        Me.pnlSplitter.TabIndex = 5
        '
        'labBacktrackOr
        '
        Me.labBacktrackOr.AutoSize = True
        Me.labBacktrackOr.BackColor = System.Drawing.Color.Transparent
        Me.labBacktrackOr.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labBacktrackOr.ForeColor = System.Drawing.Color.Gray
        Me.labBacktrackOr.Location = New System.Drawing.Point(40, 54)
        Me.labBacktrackOr.Name = "labBacktrackOr"
        Me.labBacktrackOr.Size = New System.Drawing.Size(36, 18)
        Me.labBacktrackOr.TabIndex = 2
        Me.labBacktrackOr.Text = "or ..."
        Me.labBacktrackOr.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'chkBacktrackCustom
        '
        Me.chkBacktrackCustom.AutoSize = True
        Me.chkBacktrackCustom.BackColor = System.Drawing.Color.Transparent
        Me.chkBacktrackCustom.Location = New System.Drawing.Point(21, 30)
        Me.chkBacktrackCustom.Margin = New System.Windows.Forms.Padding(3, 3, 0, 3)
        Me.chkBacktrackCustom.Name = "chkBacktrackCustom"
        Me.chkBacktrackCustom.Size = New System.Drawing.Size(74, 22)
        Me.chkBacktrackCustom.TabIndex = 0
        Me.chkBacktrackCustom.Text = "Custom"
        Me.chkBacktrackCustom.UseVisualStyleBackColor = False
        '
        'chkBacktrackBanks
        '
        Me.chkBacktrackBanks.AutoSize = True
        Me.chkBacktrackBanks.BackColor = System.Drawing.Color.Transparent
        Me.chkBacktrackBanks.Location = New System.Drawing.Point(21, 158)
        Me.chkBacktrackBanks.Name = "chkBacktrackBanks"
        Me.chkBacktrackBanks.Size = New System.Drawing.Size(122, 22)
        Me.chkBacktrackBanks.TabIndex = 6
        Me.chkBacktrackBanks.Text = "Between Banks"
        Me.ToolTip.SetToolTip(Me.chkBacktrackBanks, "Allow backtracking between patches in different banks")
        Me.chkBacktrackBanks.UseVisualStyleBackColor = False
        '
        'chkBacktrackPedals
        '
        Me.chkBacktrackPedals.AutoSize = True
        Me.chkBacktrackPedals.BackColor = System.Drawing.Color.Transparent
        Me.chkBacktrackPedals.Location = New System.Drawing.Point(21, 107)
        Me.chkBacktrackPedals.Name = "chkBacktrackPedals"
        Me.chkBacktrackPedals.Size = New System.Drawing.Size(121, 22)
        Me.chkBacktrackPedals.TabIndex = 4
        Me.chkBacktrackPedals.Text = "Pedal Positions"
        Me.ToolTip.SetToolTip(Me.chkBacktrackPedals, "Backtrack Controllers that send a reset when a patch is selected")
        Me.chkBacktrackPedals.UseVisualStyleBackColor = False
        '
        'chkBacktrackEffects
        '
        Me.chkBacktrackEffects.AutoSize = True
        Me.chkBacktrackEffects.BackColor = System.Drawing.Color.Transparent
        Me.chkBacktrackEffects.Checked = True
        Me.chkBacktrackEffects.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkBacktrackEffects.Location = New System.Drawing.Point(21, 79)
        Me.chkBacktrackEffects.Name = "chkBacktrackEffects"
        Me.chkBacktrackEffects.Size = New System.Drawing.Size(103, 22)
        Me.chkBacktrackEffects.TabIndex = 3
        Me.chkBacktrackEffects.Text = "Effect States"
        Me.ToolTip.SetToolTip(Me.chkBacktrackEffects, "Backtrack Effects, Steppers & Relays that set their state when a patch is selected" &
        "")
        Me.chkBacktrackEffects.UseVisualStyleBackColor = False
        '
        'labHelpGlobal
        '
        Me.labHelpGlobal.BackColor = System.Drawing.Color.Transparent
        Me.labHelpGlobal.Cursor = System.Windows.Forms.Cursors.Hand
        Me.labHelpGlobal.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labHelpGlobal.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.labHelpGlobal.ImageIndex = 0
        Me.labHelpGlobal.ImageList = Me.imgInfo
        Me.labHelpGlobal.Location = New System.Drawing.Point(823, 34)
        Me.labHelpGlobal.Name = "labHelpGlobal"
        Me.labHelpGlobal.Size = New System.Drawing.Size(155, 33)
        Me.labHelpGlobal.TabIndex = 9
        Me.labHelpGlobal.Text = "Global Defaults ..."
        Me.labHelpGlobal.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'grpDefaultMidi
        '
        Me.grpDefaultMidi.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.grpDefaultMidi.Controls.Add(Me.cmbPcNumbers)
        Me.grpDefaultMidi.Controls.Add(Me.labGlobalPcNumbers)
        Me.grpDefaultMidi.Controls.Add(Me.labRelay4)
        Me.grpDefaultMidi.Controls.Add(Me.lstRelay4)
        Me.grpDefaultMidi.Controls.Add(Me.labRelay3)
        Me.grpDefaultMidi.Controls.Add(Me.lstRelay3)
        Me.grpDefaultMidi.Controls.Add(Me.labRelay2)
        Me.grpDefaultMidi.Controls.Add(Me.lstRelay2)
        Me.grpDefaultMidi.Controls.Add(Me.labRelay1)
        Me.grpDefaultMidi.Controls.Add(Me.lstRelay1)
        Me.grpDefaultMidi.Controls.Add(Me.labRelays)
        Me.grpDefaultMidi.Controls.Add(Me.spnDefaultChannel)
        Me.grpDefaultMidi.Controls.Add(Me.spnDefaultPcPause)
        Me.grpDefaultMidi.Controls.Add(Me.labGlobalPauseMs)
        Me.grpDefaultMidi.Controls.Add(Me.labGlobalPause)
        Me.grpDefaultMidi.Controls.Add(Me.labGlobalCcOn)
        Me.grpDefaultMidi.Controls.Add(Me.spnDefaultCcOn)
        Me.grpDefaultMidi.Controls.Add(Me.spnDefaultCcOff)
        Me.grpDefaultMidi.Controls.Add(Me.labGlobalCcOff)
        Me.grpDefaultMidi.Controls.Add(Me.labGlobalCc)
        Me.grpDefaultMidi.Controls.Add(Me.labGlobalPc)
        Me.grpDefaultMidi.Controls.Add(Me.spnDefaultLSB)
        Me.grpDefaultMidi.Controls.Add(Me.chkDefaultLSB)
        Me.grpDefaultMidi.Controls.Add(Me.spnDefaultMSB)
        Me.grpDefaultMidi.Controls.Add(Me.chkDefaultMSB)
        Me.grpDefaultMidi.Controls.Add(Me.labGlobalChannel)
        Me.grpDefaultMidi.Location = New System.Drawing.Point(39, 23)
        Me.grpDefaultMidi.Name = "grpDefaultMidi"
        Me.grpDefaultMidi.Size = New System.Drawing.Size(320, 422)
        Me.grpDefaultMidi.TabIndex = 0
        Me.grpDefaultMidi.TabStop = False
        Me.grpDefaultMidi.Text = " MIDI && PC Defaults "
        '
        'cmbPcNumbers
        '
        Me.cmbPcNumbers.BackColor = System.Drawing.Color.White
        Me.cmbPcNumbers.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPcNumbers.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmbPcNumbers.ForeColor = System.Drawing.Color.Black
        Me.cmbPcNumbers.FormattingEnabled = True
        Me.cmbPcNumbers.Items.AddRange(New Object() {"0 to 127", "1 to 128"})
        Me.cmbPcNumbers.Location = New System.Drawing.Point(207, 198)
        Me.cmbPcNumbers.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.cmbPcNumbers.Name = "cmbPcNumbers"
        Me.cmbPcNumbers.Size = New System.Drawing.Size(84, 26)
        Me.cmbPcNumbers.TabIndex = 16
        '
        'labGlobalPcNumbers
        '
        Me.labGlobalPcNumbers.AutoSize = True
        Me.labGlobalPcNumbers.BackColor = System.Drawing.Color.Transparent
        Me.labGlobalPcNumbers.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labGlobalPcNumbers.Location = New System.Drawing.Point(190, 177)
        Me.labGlobalPcNumbers.Name = "labGlobalPcNumbers"
        Me.labGlobalPcNumbers.Size = New System.Drawing.Size(84, 18)
        Me.labGlobalPcNumbers.TabIndex = 15
        Me.labGlobalPcNumbers.Text = "PC Numbers"
        Me.ToolTip.SetToolTip(Me.labGlobalPcNumbers, "This affects how MIDI Program numbers are displayed")
        '
        'labRelay4
        '
        Me.labRelay4.AutoSize = True
        Me.labRelay4.BackColor = System.Drawing.Color.Transparent
        Me.labRelay4.Location = New System.Drawing.Point(35, 381)
        Me.labRelay4.Name = "labRelay4"
        Me.labRelay4.Size = New System.Drawing.Size(59, 18)
        Me.labRelay4.TabIndex = 24
        Me.labRelay4.Text = "Relay #4"
        '
        'lstRelay4
        '
        Me.lstRelay4.BackColor = System.Drawing.Color.White
        Me.lstRelay4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.lstRelay4.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lstRelay4.ForeColor = System.Drawing.Color.Black
        Me.lstRelay4.FormattingEnabled = True
        Me.lstRelay4.Location = New System.Drawing.Point(102, 378)
        Me.lstRelay4.Name = "lstRelay4"
        Me.lstRelay4.Size = New System.Drawing.Size(111, 26)
        Me.lstRelay4.TabIndex = 25
        '
        'labRelay3
        '
        Me.labRelay3.AutoSize = True
        Me.labRelay3.BackColor = System.Drawing.Color.Transparent
        Me.labRelay3.Location = New System.Drawing.Point(35, 347)
        Me.labRelay3.Name = "labRelay3"
        Me.labRelay3.Size = New System.Drawing.Size(59, 18)
        Me.labRelay3.TabIndex = 22
        Me.labRelay3.Text = "Relay #3"
        '
        'lstRelay3
        '
        Me.lstRelay3.BackColor = System.Drawing.Color.White
        Me.lstRelay3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.lstRelay3.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lstRelay3.ForeColor = System.Drawing.Color.Black
        Me.lstRelay3.FormattingEnabled = True
        Me.lstRelay3.Location = New System.Drawing.Point(102, 344)
        Me.lstRelay3.Name = "lstRelay3"
        Me.lstRelay3.Size = New System.Drawing.Size(111, 26)
        Me.lstRelay3.TabIndex = 23
        '
        'labRelay2
        '
        Me.labRelay2.AutoSize = True
        Me.labRelay2.BackColor = System.Drawing.Color.Transparent
        Me.labRelay2.Location = New System.Drawing.Point(35, 313)
        Me.labRelay2.Name = "labRelay2"
        Me.labRelay2.Size = New System.Drawing.Size(59, 18)
        Me.labRelay2.TabIndex = 20
        Me.labRelay2.Text = "Relay #2"
        '
        'lstRelay2
        '
        Me.lstRelay2.BackColor = System.Drawing.Color.White
        Me.lstRelay2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.lstRelay2.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lstRelay2.ForeColor = System.Drawing.Color.Black
        Me.lstRelay2.FormattingEnabled = True
        Me.lstRelay2.Location = New System.Drawing.Point(102, 310)
        Me.lstRelay2.Name = "lstRelay2"
        Me.lstRelay2.Size = New System.Drawing.Size(111, 26)
        Me.lstRelay2.TabIndex = 21
        '
        'labRelay1
        '
        Me.labRelay1.AutoSize = True
        Me.labRelay1.BackColor = System.Drawing.Color.Transparent
        Me.labRelay1.Location = New System.Drawing.Point(35, 279)
        Me.labRelay1.Name = "labRelay1"
        Me.labRelay1.Size = New System.Drawing.Size(59, 18)
        Me.labRelay1.TabIndex = 18
        Me.labRelay1.Text = "Relay #1"
        '
        'lstRelay1
        '
        Me.lstRelay1.BackColor = System.Drawing.Color.White
        Me.lstRelay1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.lstRelay1.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lstRelay1.ForeColor = System.Drawing.Color.Black
        Me.lstRelay1.FormattingEnabled = True
        Me.lstRelay1.Location = New System.Drawing.Point(102, 276)
        Me.lstRelay1.Name = "lstRelay1"
        Me.lstRelay1.Size = New System.Drawing.Size(111, 26)
        Me.lstRelay1.TabIndex = 19
        '
        'labRelays
        '
        Me.labRelays.AutoSize = True
        Me.labRelays.BackColor = System.Drawing.Color.Transparent
        Me.labRelays.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labRelays.Location = New System.Drawing.Point(20, 251)
        Me.labRelays.Name = "labRelays"
        Me.labRelays.Size = New System.Drawing.Size(102, 18)
        Me.labRelays.TabIndex = 17
        Me.labRelays.Text = "Relays After PC"
        '
        'spnDefaultChannel
        '
        Me.spnDefaultChannel.BackColor = System.Drawing.Color.White
        Me.spnDefaultChannel.ForeColor = System.Drawing.Color.Black
        Me.spnDefaultChannel.Location = New System.Drawing.Point(102, 39)
        Me.spnDefaultChannel.Maximum = New Decimal(New Integer() {16, 0, 0, 0})
        Me.spnDefaultChannel.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.spnDefaultChannel.Name = "spnDefaultChannel"
        Me.spnDefaultChannel.Size = New System.Drawing.Size(54, 26)
        Me.spnDefaultChannel.TabIndex = 1
        Me.spnDefaultChannel.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'spnDefaultPcPause
        '
        Me.spnDefaultPcPause.BackColor = System.Drawing.Color.White
        Me.spnDefaultPcPause.ForeColor = System.Drawing.Color.Black
        Me.spnDefaultPcPause.Increment = New Decimal(New Integer() {5, 0, 0, 0})
        Me.spnDefaultPcPause.Location = New System.Drawing.Point(102, 198)
        Me.spnDefaultPcPause.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.spnDefaultPcPause.Name = "spnDefaultPcPause"
        Me.spnDefaultPcPause.Size = New System.Drawing.Size(54, 26)
        Me.spnDefaultPcPause.TabIndex = 14
        '
        'labGlobalPauseMs
        '
        Me.labGlobalPauseMs.AutoSize = True
        Me.labGlobalPauseMs.BackColor = System.Drawing.Color.Transparent
        Me.labGlobalPauseMs.Location = New System.Drawing.Point(51, 200)
        Me.labGlobalPauseMs.Name = "labGlobalPauseMs"
        Me.labGlobalPauseMs.Size = New System.Drawing.Size(45, 18)
        Me.labGlobalPauseMs.TabIndex = 13
        Me.labGlobalPauseMs.Text = "mSec:"
        Me.labGlobalPauseMs.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'labGlobalPause
        '
        Me.labGlobalPause.AutoSize = True
        Me.labGlobalPause.BackColor = System.Drawing.Color.Transparent
        Me.labGlobalPause.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labGlobalPause.Location = New System.Drawing.Point(20, 177)
        Me.labGlobalPause.Name = "labGlobalPause"
        Me.labGlobalPause.Size = New System.Drawing.Size(99, 18)
        Me.labGlobalPause.TabIndex = 12
        Me.labGlobalPause.Text = "Pause After PC"
        '
        'labGlobalCcOn
        '
        Me.labGlobalCcOn.AutoSize = True
        Me.labGlobalCcOn.BackColor = System.Drawing.Color.Transparent
        Me.labGlobalCcOn.Location = New System.Drawing.Point(204, 133)
        Me.labGlobalCcOn.Name = "labGlobalCcOn"
        Me.labGlobalCcOn.Size = New System.Drawing.Size(26, 18)
        Me.labGlobalCcOn.TabIndex = 10
        Me.labGlobalCcOn.Text = "On"
        Me.labGlobalCcOn.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'spnDefaultCcOn
        '
        Me.spnDefaultCcOn.BackColor = System.Drawing.Color.White
        Me.spnDefaultCcOn.ForeColor = System.Drawing.Color.Black
        Me.spnDefaultCcOn.Location = New System.Drawing.Point(237, 131)
        Me.spnDefaultCcOn.Maximum = New Decimal(New Integer() {127, 0, 0, 0})
        Me.spnDefaultCcOn.Name = "spnDefaultCcOn"
        Me.spnDefaultCcOn.Size = New System.Drawing.Size(54, 26)
        Me.spnDefaultCcOn.TabIndex = 11
        Me.spnDefaultCcOn.Value = New Decimal(New Integer() {127, 0, 0, 0})
        '
        'spnDefaultCcOff
        '
        Me.spnDefaultCcOff.BackColor = System.Drawing.Color.White
        Me.spnDefaultCcOff.ForeColor = System.Drawing.Color.Black
        Me.spnDefaultCcOff.Location = New System.Drawing.Point(237, 99)
        Me.spnDefaultCcOff.Maximum = New Decimal(New Integer() {127, 0, 0, 0})
        Me.spnDefaultCcOff.Name = "spnDefaultCcOff"
        Me.spnDefaultCcOff.Size = New System.Drawing.Size(54, 26)
        Me.spnDefaultCcOff.TabIndex = 9
        '
        'labGlobalCcOff
        '
        Me.labGlobalCcOff.AutoSize = True
        Me.labGlobalCcOff.BackColor = System.Drawing.Color.Transparent
        Me.labGlobalCcOff.Location = New System.Drawing.Point(204, 101)
        Me.labGlobalCcOff.Name = "labGlobalCcOff"
        Me.labGlobalCcOff.Size = New System.Drawing.Size(27, 18)
        Me.labGlobalCcOff.TabIndex = 8
        Me.labGlobalCcOff.Text = "Off"
        Me.labGlobalCcOff.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'labGlobalCc
        '
        Me.labGlobalCc.AutoSize = True
        Me.labGlobalCc.BackColor = System.Drawing.Color.Transparent
        Me.labGlobalCc.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labGlobalCc.Location = New System.Drawing.Point(190, 78)
        Me.labGlobalCc.Name = "labGlobalCc"
        Me.labGlobalCc.Size = New System.Drawing.Size(68, 18)
        Me.labGlobalCc.TabIndex = 7
        Me.labGlobalCc.Text = "CC Values"
        Me.ToolTip.SetToolTip(Me.labGlobalCc, "MIDI Control Change")
        '
        'labGlobalPc
        '
        Me.labGlobalPc.AutoSize = True
        Me.labGlobalPc.BackColor = System.Drawing.Color.Transparent
        Me.labGlobalPc.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labGlobalPc.Location = New System.Drawing.Point(20, 78)
        Me.labGlobalPc.Name = "labGlobalPc"
        Me.labGlobalPc.Size = New System.Drawing.Size(138, 18)
        Me.labGlobalPc.TabIndex = 2
        Me.labGlobalPc.Text = "Program Change (PC)"
        '
        'spnDefaultLSB
        '
        Me.spnDefaultLSB.BackColor = System.Drawing.Color.White
        Me.spnDefaultLSB.Enabled = False
        Me.spnDefaultLSB.ForeColor = System.Drawing.Color.Black
        Me.spnDefaultLSB.Location = New System.Drawing.Point(102, 131)
        Me.spnDefaultLSB.Maximum = New Decimal(New Integer() {127, 0, 0, 0})
        Me.spnDefaultLSB.Name = "spnDefaultLSB"
        Me.spnDefaultLSB.Size = New System.Drawing.Size(54, 26)
        Me.spnDefaultLSB.TabIndex = 6
        '
        'chkDefaultLSB
        '
        Me.chkDefaultLSB.AutoSize = True
        Me.chkDefaultLSB.BackColor = System.Drawing.Color.Transparent
        Me.chkDefaultLSB.Location = New System.Drawing.Point(47, 132)
        Me.chkDefaultLSB.Name = "chkDefaultLSB"
        Me.chkDefaultLSB.Size = New System.Drawing.Size(48, 22)
        Me.chkDefaultLSB.TabIndex = 5
        Me.chkDefaultLSB.Text = "LSB"
        Me.chkDefaultLSB.UseVisualStyleBackColor = False
        '
        'spnDefaultMSB
        '
        Me.spnDefaultMSB.BackColor = System.Drawing.Color.White
        Me.spnDefaultMSB.Enabled = False
        Me.spnDefaultMSB.ForeColor = System.Drawing.Color.Black
        Me.spnDefaultMSB.Location = New System.Drawing.Point(102, 99)
        Me.spnDefaultMSB.Maximum = New Decimal(New Integer() {127, 0, 0, 0})
        Me.spnDefaultMSB.Name = "spnDefaultMSB"
        Me.spnDefaultMSB.Size = New System.Drawing.Size(54, 26)
        Me.spnDefaultMSB.TabIndex = 4
        '
        'chkDefaultMSB
        '
        Me.chkDefaultMSB.AutoSize = True
        Me.chkDefaultMSB.BackColor = System.Drawing.Color.Transparent
        Me.chkDefaultMSB.Location = New System.Drawing.Point(47, 100)
        Me.chkDefaultMSB.Name = "chkDefaultMSB"
        Me.chkDefaultMSB.Size = New System.Drawing.Size(54, 22)
        Me.chkDefaultMSB.TabIndex = 3
        Me.chkDefaultMSB.Text = "MSB"
        Me.chkDefaultMSB.UseVisualStyleBackColor = False
        '
        'labGlobalChannel
        '
        Me.labGlobalChannel.AutoSize = True
        Me.labGlobalChannel.BackColor = System.Drawing.Color.Transparent
        Me.labGlobalChannel.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labGlobalChannel.Location = New System.Drawing.Point(20, 41)
        Me.labGlobalChannel.Name = "labGlobalChannel"
        Me.labGlobalChannel.Size = New System.Drawing.Size(63, 18)
        Me.labGlobalChannel.TabIndex = 0
        Me.labGlobalChannel.Text = "Channel:"
        '
        'lstStartupMessages
        '
        Me.lstStartupMessages.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.lstStartupMessages.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lstStartupMessages.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.lstStartupMessages.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstStartupMessages.ForeColor = System.Drawing.Color.Black
    End Sub

End Class
