Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart4()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.spnEffectPressCount.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.spnEffectPressCount.Name = "spnEffectPressCount"
        Me.spnEffectPressCount.Size = New System.Drawing.Size(33, 26)
        Me.spnEffectPressCount.TabIndex = 1
        Me.spnEffectPressCount.Value = New Decimal(New Integer() {2, 0, 0, 0})
        '
        'cmbEffectPedalAB
        '
        Me.cmbEffectPedalAB.BackColor = System.Drawing.Color.White
        Me.cmbEffectPedalAB.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbEffectPedalAB.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmbEffectPedalAB.ForeColor = System.Drawing.Color.Black
        Me.cmbEffectPedalAB.FormattingEnabled = True
        Me.cmbEffectPedalAB.Items.AddRange(New Object() {"No Change", "Bank A", "Bank B", "Bank C", "Bank D", "Bank E", "Bank F", "Bank G", "Bank H", "Bank I", "Bank J", "Bank K", "Bank L", "Bank M", "Bann N", "Bank O", "Bank P"})
        Me.cmbEffectPedalAB.Location = New System.Drawing.Point(144, 101)
        Me.cmbEffectPedalAB.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.cmbEffectPedalAB.Name = "cmbEffectPedalAB"
        Me.cmbEffectPedalAB.Size = New System.Drawing.Size(128, 26)
        Me.cmbEffectPedalAB.TabIndex = 6
        '
        'labEffectPedalXYb
        '
        Me.labEffectPedalXYb.AutoSize = True
        Me.labEffectPedalXYb.BackColor = System.Drawing.Color.Transparent
        Me.labEffectPedalXYb.Location = New System.Drawing.Point(278, 104)
        Me.labEffectPedalXYb.Name = "labEffectPedalXYb"
        Me.labEffectPedalXYb.Size = New System.Drawing.Size(70, 18)
        Me.labEffectPedalXYb.TabIndex = 7
        Me.labEffectPedalXYb.Text = "to Pedal B"
        '
        'chkEffectPressCount
        '
        Me.chkEffectPressCount.AutoSize = True
        Me.chkEffectPressCount.BackColor = System.Drawing.Color.Transparent
        Me.chkEffectPressCount.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkEffectPressCount.Location = New System.Drawing.Point(39, 32)
        Me.chkEffectPressCount.Name = "chkEffectPressCount"
        Me.chkEffectPressCount.Size = New System.Drawing.Size(180, 22)
        Me.chkEffectPressCount.TabIndex = 0
        Me.chkEffectPressCount.Text = "Turn on a 2nd effect after"
        Me.ToolTip.SetToolTip(Me.chkEffectPressCount, "Turn on another effect after a number of short-presses")
        Me.chkEffectPressCount.UseVisualStyleBackColor = False
        '
        'grpEffectType
        '
        Me.grpEffectType.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.grpEffectType.Controls.Add(Me.labTapInfo)
        Me.grpEffectType.Controls.Add(Me.chkEffectToggleAsMomentary)
        Me.grpEffectType.Controls.Add(Me.labShowGroupEffects)
        Me.grpEffectType.Controls.Add(Me.labEffectAbout)
        Me.grpEffectType.Controls.Add(Me.optEffectToggle)
        Me.grpEffectType.Controls.Add(Me.labEffectGroup)
        Me.grpEffectType.Controls.Add(Me.optEffectMomentary)
        Me.grpEffectType.Controls.Add(Me.cmbEffectGroup)
        Me.grpEffectType.Controls.Add(Me.optEffectSelect)
        Me.grpEffectType.Location = New System.Drawing.Point(202, 29)
        Me.grpEffectType.Name = "grpEffectType"
        Me.grpEffectType.Size = New System.Drawing.Size(384, 135)
        Me.grpEffectType.TabIndex = 1
        Me.grpEffectType.TabStop = False
        Me.grpEffectType.Text = " Effect Type "
        '
        'labTapInfo
        '
        Me.labTapInfo.AutoSize = True
        Me.labTapInfo.BackColor = System.Drawing.Color.Transparent
        Me.labTapInfo.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labTapInfo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(148, Byte), Integer), CType(CType(132, Byte), Integer), CType(CType(116, Byte), Integer))
        Me.labTapInfo.Location = New System.Drawing.Point(141, 65)
        Me.labTapInfo.Name = "labTapInfo"
        Me.labTapInfo.Size = New System.Drawing.Size(199, 15)
        Me.labTapInfo.TabIndex = 4
        Me.labTapInfo.Text = "The Tap effect is fixed as momentary"
        Me.labTapInfo.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.labTapInfo.Visible = False
        '
        'chkEffectToggleAsMomentary
        '
        Me.chkEffectToggleAsMomentary.AutoSize = True
        Me.chkEffectToggleAsMomentary.BackColor = System.Drawing.Color.Transparent
        Me.chkEffectToggleAsMomentary.Location = New System.Drawing.Point(39, 64)
        Me.chkEffectToggleAsMomentary.Name = "chkEffectToggleAsMomentary"
        Me.chkEffectToggleAsMomentary.Size = New System.Drawing.Size(239, 22)
        Me.chkEffectToggleAsMomentary.TabIndex = 3
        Me.chkEffectToggleAsMomentary.Text = "Toggle held ON acts as momentary"
        Me.ToolTip.SetToolTip(Me.chkEffectToggleAsMomentary, "When the footswircth for this effect is" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "held down longer than your hold time." &
        "")
        Me.chkEffectToggleAsMomentary.UseVisualStyleBackColor = False
        '
        'labShowGroupEffects
        '
        Me.labShowGroupEffects.BackColor = System.Drawing.Color.Transparent
        Me.labShowGroupEffects.Cursor = System.Windows.Forms.Cursors.Hand
        Me.labShowGroupEffects.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labShowGroupEffects.Image = CType(resources.GetObject("labShowGroupEffects.Image"), System.Drawing.Image)
        Me.labShowGroupEffects.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.labShowGroupEffects.Location = New System.Drawing.Point(264, 93)
        Me.labShowGroupEffects.Name = "labShowGroupEffects"
        Me.labShowGroupEffects.Size = New System.Drawing.Size(31, 33)
        Me.labShowGroupEffects.TabIndex = 7
        Me.labShowGroupEffects.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.labShowGroupEffects.Visible = False
        '
        'labEffectAbout
        '
        Me.labEffectAbout.BackColor = System.Drawing.Color.Transparent
        Me.labEffectAbout.Cursor = System.Windows.Forms.Cursors.Hand
        Me.labEffectAbout.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labEffectAbout.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.labEffectAbout.ImageIndex = 0
        Me.labEffectAbout.ImageList = Me.imgInfo
        Me.labEffectAbout.Location = New System.Drawing.Point(343, 13)
        Me.labEffectAbout.Name = "labEffectAbout"
        Me.labEffectAbout.Size = New System.Drawing.Size(39, 33)
        Me.labEffectAbout.TabIndex = 8
        Me.labEffectAbout.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'optEffectToggle
        '
        Me.optEffectToggle.AutoSize = True
        Me.optEffectToggle.BackColor = System.Drawing.Color.Transparent
        Me.optEffectToggle.Location = New System.Drawing.Point(39, 33)
        Me.optEffectToggle.Name = "optEffectToggle"
        Me.optEffectToggle.Size = New System.Drawing.Size(66, 22)
        Me.optEffectToggle.TabIndex = 0
        Me.optEffectToggle.Text = "Toggle"
        Me.optEffectToggle.UseVisualStyleBackColor = False
        '
        'labEffectGroup
        '
        Me.labEffectGroup.AutoSize = True
        Me.labEffectGroup.Location = New System.Drawing.Point(60, 100)
        Me.labEffectGroup.Name = "labEffectGroup"
        Me.labEffectGroup.Size = New System.Drawing.Size(88, 18)
        Me.labEffectGroup.TabIndex = 5
        Me.labEffectGroup.Text = "Effect Group:"
        '
        'optEffectMomentary
        '
        Me.optEffectMomentary.AutoSize = True
        Me.optEffectMomentary.BackColor = System.Drawing.Color.Transparent
        Me.optEffectMomentary.Location = New System.Drawing.Point(211, 33)
        Me.optEffectMomentary.Name = "optEffectMomentary"
        Me.optEffectMomentary.Size = New System.Drawing.Size(98, 22)
        Me.optEffectMomentary.TabIndex = 2
        Me.optEffectMomentary.Text = "Momentary"
        Me.optEffectMomentary.UseVisualStyleBackColor = False
        '
        'cmbEffectGroup
        '
        Me.cmbEffectGroup.BackColor = System.Drawing.Color.White
        Me.cmbEffectGroup.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbEffectGroup.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmbEffectGroup.ForeColor = System.Drawing.Color.Black
        Me.cmbEffectGroup.FormattingEnabled = True
        Me.cmbEffectGroup.Items.AddRange(New Object() {"No Change", "Bank A", "Bank B", "Bank C", "Bank D", "Bank E", "Bank F", "Bank G", "Bank H", "Bank I", "Bank J", "Bank K", "Bank L", "Bank M", "Bann N", "Bank O", "Bank P"})
        Me.cmbEffectGroup.Location = New System.Drawing.Point(150, 97)
        Me.cmbEffectGroup.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.cmbEffectGroup.Name = "cmbEffectGroup"
        Me.cmbEffectGroup.Size = New System.Drawing.Size(108, 26)
        Me.cmbEffectGroup.TabIndex = 6
        '
        'optEffectSelect
        '
        Me.optEffectSelect.AutoSize = True
        Me.optEffectSelect.BackColor = System.Drawing.Color.Transparent
        Me.optEffectSelect.Location = New System.Drawing.Point(127, 33)
        Me.optEffectSelect.Name = "optEffectSelect"
        Me.optEffectSelect.Size = New System.Drawing.Size(64, 22)
        Me.optEffectSelect.TabIndex = 1
        Me.optEffectSelect.Text = "Select"
        Me.optEffectSelect.UseVisualStyleBackColor = False
        '
        'labWarrNoFxMsg
        '
        Me.labWarrNoFxMsg.AutoSize = True
        Me.labWarrNoFxMsg.BackColor = System.Drawing.Color.Transparent
        Me.labWarrNoFxMsg.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labWarrNoFxMsg.ForeColor = System.Drawing.Color.FromArgb(CType(CType(148, Byte), Integer), CType(CType(132, Byte), Integer), CType(CType(116, Byte), Integer))
        Me.labWarrNoFxMsg.Location = New System.Drawing.Point(673, 350)
        Me.labWarrNoFxMsg.Name = "labWarrNoFxMsg"
        Me.labWarrNoFxMsg.Size = New System.Drawing.Size(264, 15)
        Me.labWarrNoFxMsg.TabIndex = 19
        Me.labWarrNoFxMsg.Text = "WARNING:  There are no messages for this effect."
        Me.labWarrNoFxMsg.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'grpEffectPatch
        '
        Me.grpEffectPatch.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.grpEffectPatch.Controls.Add(Me.optEffectStartAxeFx)
        Me.grpEffectPatch.Controls.Add(Me.chkEffectSendAfterPC)
        Me.grpEffectPatch.Controls.Add(Me.labEffectAfterPc)
        Me.grpEffectPatch.Controls.Add(Me.optEffectStartPersistent)
        Me.grpEffectPatch.Controls.Add(Me.labEffectStatePc)
        Me.grpEffectPatch.Controls.Add(Me.optEffectStartOff)
        Me.grpEffectPatch.Controls.Add(Me.optEffectStartOn)
        Me.grpEffectPatch.Location = New System.Drawing.Point(202, 196)
        Me.grpEffectPatch.Name = "grpEffectPatch"
        Me.grpEffectPatch.Size = New System.Drawing.Size(384, 139)
        Me.grpEffectPatch.TabIndex = 2
        Me.grpEffectPatch.TabStop = False
        Me.grpEffectPatch.Text = " When Selecting a MFC Patch "
        '
        'optEffectStartAxeFx
        '
        Me.optEffectStartAxeFx.AutoSize = True
        Me.optEffectStartAxeFx.BackColor = System.Drawing.Color.Transparent
        Me.optEffectStartAxeFx.Location = New System.Drawing.Point(39, 107)
        Me.optEffectStartAxeFx.Name = "optEffectStartAxeFx"
        Me.optEffectStartAxeFx.Size = New System.Drawing.Size(126, 22)
        Me.optEffectStartAxeFx.TabIndex = 5
        Me.optEffectStartAxeFx.Text = "Set by Axe-FX ..."
        Me.ToolTip.SetToolTip(Me.optEffectStartAxeFx, "This effect will also synchronise with Axe-FX when used")
        Me.optEffectStartAxeFx.UseVisualStyleBackColor = False
        Me.optEffectStartAxeFx.Visible = False
        '
        'chkEffectSendAfterPC
        '
        Me.chkEffectSendAfterPC.AutoSize = True
        Me.chkEffectSendAfterPC.BackColor = System.Drawing.Color.Transparent
        Me.chkEffectSendAfterPC.Location = New System.Drawing.Point(70, 79)
        Me.chkEffectSendAfterPC.Name = "chkEffectSendAfterPC"
        Me.chkEffectSendAfterPC.Size = New System.Drawing.Size(270, 22)
        Me.chkEffectSendAfterPC.TabIndex = 4
        Me.chkEffectSendAfterPC.Text = "Send OFF message after a Patch Change"
        Me.ToolTip.SetToolTip(Me.chkEffectSendAfterPC, "Unless a Patch Change message includes" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "a different option for this effect.")
        Me.chkEffectSendAfterPC.UseVisualStyleBackColor = False
        '
        'labEffectAfterPc
        '
        Me.labEffectAfterPc.BackColor = System.Drawing.Color.Transparent
        Me.labEffectAfterPc.Cursor = System.Windows.Forms.Cursors.Hand
        Me.labEffectAfterPc.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labEffectAfterPc.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.labEffectAfterPc.ImageIndex = 0
        Me.labEffectAfterPc.ImageList = Me.imgInfo
        Me.labEffectAfterPc.Location = New System.Drawing.Point(343, 14)
        Me.labEffectAfterPc.Name = "labEffectAfterPc"
        Me.labEffectAfterPc.Size = New System.Drawing.Size(39, 33)
        Me.labEffectAfterPc.TabIndex = 6
        Me.labEffectAfterPc.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'optEffectStartPersistent
        '
        Me.optEffectStartPersistent.AutoSize = True
        Me.optEffectStartPersistent.BackColor = System.Drawing.Color.Transparent
        Me.optEffectStartPersistent.Location = New System.Drawing.Point(164, 50)
        Me.optEffectStartPersistent.Name = "optEffectStartPersistent"
        Me.optEffectStartPersistent.Size = New System.Drawing.Size(165, 22)
        Me.optEffectStartPersistent.TabIndex = 3
        Me.optEffectStartPersistent.Text = "Persistent (no change)"
        Me.optEffectStartPersistent.UseVisualStyleBackColor = False
        '
        'labEffectStatePc
        '
        Me.labEffectStatePc.AutoSize = True
        Me.labEffectStatePc.BackColor = System.Drawing.Color.Transparent
        Me.labEffectStatePc.Location = New System.Drawing.Point(11, 25)
        Me.labEffectStatePc.Name = "labEffectStatePc"
        Me.labEffectStatePc.Size = New System.Drawing.Size(60, 18)
        Me.labEffectStatePc.TabIndex = 0
        Me.labEffectStatePc.Text = "Effect is:"
        '
        'optEffectStartOff
        '
        Me.optEffectStartOff.AutoSize = True
        Me.optEffectStartOff.BackColor = System.Drawing.Color.Transparent
        Me.optEffectStartOff.Checked = True
        Me.optEffectStartOff.Location = New System.Drawing.Point(39, 50)
        Me.optEffectStartOff.Name = "optEffectStartOff"
        Me.optEffectStartOff.Size = New System.Drawing.Size(50, 22)
        Me.optEffectStartOff.TabIndex = 1
        Me.optEffectStartOff.TabStop = True
        Me.optEffectStartOff.Text = "OFF"
        Me.optEffectStartOff.UseVisualStyleBackColor = False
        '
        'optEffectStartOn
        '
        Me.optEffectStartOn.AutoSize = True
        Me.optEffectStartOn.BackColor = System.Drawing.Color.Transparent
        Me.optEffectStartOn.Location = New System.Drawing.Point(102, 50)
        Me.optEffectStartOn.Name = "optEffectStartOn"
        Me.optEffectStartOn.Size = New System.Drawing.Size(46, 22)
        Me.optEffectStartOn.TabIndex = 2
        Me.optEffectStartOn.Text = "ON"
        Me.optEffectStartOn.UseVisualStyleBackColor = False
        '
        'labEffectAbbrev
        '
        Me.labEffectAbbrev.AutoSize = True
        Me.labEffectAbbrev.BackColor = System.Drawing.Color.Transparent
        Me.labEffectAbbrev.Location = New System.Drawing.Point(673, 91)
        Me.labEffectAbbrev.Name = "labEffectAbbrev"
        Me.labEffectAbbrev.Size = New System.Drawing.Size(92, 18)
        Me.labEffectAbbrev.TabIndex = 7
        Me.labEffectAbbrev.Text = "Abbreviation:"
        '
        'pnlEffects
        '
        Me.pnlEffects.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.pnlEffects.Controls.Add(Me.butEffectNew)
        Me.pnlEffects.Controls.Add(Me.butEffectRename)
        Me.pnlEffects.Controls.Add(Me.lstEffects)
        Me.pnlEffects.Controls.Add(Me.labEffectHeader)
        Me.pnlEffects.Controls.Add(Me.butEffectRemove)
        Me.pnlEffects.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlEffects.Location = New System.Drawing.Point(0, 0)
        Me.pnlEffects.Name = "pnlEffects"
        Me.pnlEffects.Size = New System.Drawing.Size(148, 546)
        Me.pnlEffects.TabIndex = 0
        '
        'butEffectNew
        '
        Me.butEffectNew.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.butEffectNew.FlatAppearance.BorderSize = 0
        Me.butEffectNew.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.butEffectNew.ForeColor = System.Drawing.Color.Black
        Me.butEffectNew.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.butEffectNew.ImageIndex = 0
        Me.butEffectNew.ImageList = Me.imgMsg
        Me.butEffectNew.Location = New System.Drawing.Point(17, 433)
        Me.butEffectNew.Name = "butEffectNew"
        Me.butEffectNew.Size = New System.Drawing.Size(112, 31)
        Me.butEffectNew.TabIndex = 2
        Me.butEffectNew.Text = "Add  "
        Me.butEffectNew.UseVisualStyleBackColor = False
        '
        'butEffectRename
        '
        Me.butEffectRename.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.butEffectRename.FlatAppearance.BorderSize = 0
        Me.butEffectRename.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.butEffectRename.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butEffectRename.ForeColor = System.Drawing.Color.Black
        Me.butEffectRename.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.butEffectRename.ImageIndex = 1
        Me.butEffectRename.ImageList = Me.imgMsg
        Me.butEffectRename.Location = New System.Drawing.Point(17, 463)
        Me.butEffectRename.Name = "butEffectRename"
        Me.butEffectRename.Size = New System.Drawing.Size(112, 31)
        Me.butEffectRename.TabIndex = 3
        Me.butEffectRename.Text = "Rename"
        Me.butEffectRename.UseVisualStyleBackColor = False
        '
        'lstEffects
        '
        Me.lstEffects.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.lstEffects.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lstEffects.ForeColor = System.Drawing.Color.Black
        Me.lstEffects.FormattingEnabled = True
        Me.lstEffects.ItemHeight = 18
        Me.lstEffects.Location = New System.Drawing.Point(16, 57)
        Me.lstEffects.Name = "lstEffects"
        Me.lstEffects.Size = New System.Drawing.Size(116, 360)
        Me.lstEffects.Sorted = True
        Me.lstEffects.TabIndex = 1
        '
        'labEffectHeader
        '
        Me.labEffectHeader.BackColor = System.Drawing.Color.Transparent
        Me.labEffectHeader.Font = New System.Drawing.Font("Calibri", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labEffectHeader.Location = New System.Drawing.Point(3, 29)
        Me.labEffectHeader.Name = "labEffectHeader"
        Me.labEffectHeader.Size = New System.Drawing.Size(142, 18)
        Me.labEffectHeader.TabIndex = 0
        Me.labEffectHeader.Text = "Effect"
        Me.labEffectHeader.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'butEffectRemove
        '
        Me.butEffectRemove.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.butEffectRemove.Enabled = False
        Me.butEffectRemove.FlatAppearance.BorderSize = 0
        Me.butEffectRemove.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.butEffectRemove.ForeColor = System.Drawing.Color.Black
        Me.butEffectRemove.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.butEffectRemove.ImageIndex = 2
        Me.butEffectRemove.ImageList = Me.imgMsg
        Me.butEffectRemove.Location = New System.Drawing.Point(17, 493)
        Me.butEffectRemove.Name = "butEffectRemove"
        Me.butEffectRemove.Size = New System.Drawing.Size(112, 31)
        Me.butEffectRemove.TabIndex = 4
        Me.butEffectRemove.Text = "Remove"
        Me.butEffectRemove.UseVisualStyleBackColor = False
        '
        'labEffectTitle
        '
        Me.labEffectTitle.BackColor = System.Drawing.Color.Transparent
        Me.labEffectTitle.Font = New System.Drawing.Font("Calibri", 24.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labEffectTitle.Location = New System.Drawing.Point(764, 29)
        Me.labEffectTitle.Name = "labEffectTitle"
        Me.labEffectTitle.Size = New System.Drawing.Size(281, 39)
        Me.labEffectTitle.TabIndex = 6
        Me.labEffectTitle.Text = "Delay"
        Me.labEffectTitle.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'butFxMsgOnDown
        '
        Me.butFxMsgOnDown.BackColor = System.Drawing.Color.Transparent
        Me.butFxMsgOnDown.Enabled = False
        Me.butFxMsgOnDown.FlatAppearance.BorderSize = 0
        Me.butFxMsgOnDown.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(172, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.butFxMsgOnDown.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.butFxMsgOnDown.ImageIndex = 4
        Me.butFxMsgOnDown.ImageList = Me.imgMsg
        Me.butFxMsgOnDown.Location = New System.Drawing.Point(985, 302)
        Me.butFxMsgOnDown.Margin = New System.Windows.Forms.Padding(0)
        Me.butFxMsgOnDown.Name = "butFxMsgOnDown"
        Me.butFxMsgOnDown.Size = New System.Drawing.Size(24, 24)
        Me.butFxMsgOnDown.TabIndex = 18
        Me.ToolTip.SetToolTip(Me.butFxMsgOnDown, "Move Down")
        Me.butFxMsgOnDown.UseVisualStyleBackColor = False
        '
        'butFxMsgOnUp
        '
        Me.butFxMsgOnUp.BackColor = System.Drawing.Color.Transparent
        Me.butFxMsgOnUp.Enabled = False
        Me.butFxMsgOnUp.FlatAppearance.BorderSize = 0
        Me.butFxMsgOnUp.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(172, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.butFxMsgOnUp.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.butFxMsgOnUp.ImageIndex = 3
        Me.butFxMsgOnUp.ImageList = Me.imgMsg
        Me.butFxMsgOnUp.Location = New System.Drawing.Point(985, 280)
        Me.butFxMsgOnUp.Margin = New System.Windows.Forms.Padding(0)
        Me.butFxMsgOnUp.Name = "butFxMsgOnUp"
        Me.butFxMsgOnUp.Size = New System.Drawing.Size(24, 24)
        Me.butFxMsgOnUp.TabIndex = 17
        Me.ToolTip.SetToolTip(Me.butFxMsgOnUp, "Move Up")
        Me.butFxMsgOnUp.UseVisualStyleBackColor = False
        '
        'butFxMsgOnRemove
        '
        Me.butFxMsgOnRemove.BackColor = System.Drawing.Color.Transparent
        Me.butFxMsgOnRemove.Enabled = False
        Me.butFxMsgOnRemove.FlatAppearance.BorderSize = 0
        Me.butFxMsgOnRemove.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(172, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.butFxMsgOnRemove.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.butFxMsgOnRemove.ImageIndex = 2
        Me.butFxMsgOnRemove.ImageList = Me.imgMsg
        Me.butFxMsgOnRemove.Location = New System.Drawing.Point(985, 258)
        Me.butFxMsgOnRemove.Margin = New System.Windows.Forms.Padding(0)
        Me.butFxMsgOnRemove.Name = "butFxMsgOnRemove"
        Me.butFxMsgOnRemove.Size = New System.Drawing.Size(24, 24)
        Me.butFxMsgOnRemove.TabIndex = 16
        Me.ToolTip.SetToolTip(Me.butFxMsgOnRemove, "Remove")
        Me.butFxMsgOnRemove.UseVisualStyleBackColor = False
        '
        'butFxMsgOnEdit
        '
        Me.butFxMsgOnEdit.BackColor = System.Drawing.Color.Transparent
        Me.butFxMsgOnEdit.Enabled = False
        Me.butFxMsgOnEdit.FlatAppearance.BorderSize = 0
        Me.butFxMsgOnEdit.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(172, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.butFxMsgOnEdit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.butFxMsgOnEdit.ImageIndex = 1
        Me.butFxMsgOnEdit.ImageList = Me.imgMsg
        Me.butFxMsgOnEdit.Location = New System.Drawing.Point(985, 236)
        Me.butFxMsgOnEdit.Margin = New System.Windows.Forms.Padding(0)
        Me.butFxMsgOnEdit.Name = "butFxMsgOnEdit"
        Me.butFxMsgOnEdit.Size = New System.Drawing.Size(24, 24)
        Me.butFxMsgOnEdit.TabIndex = 15
        Me.ToolTip.SetToolTip(Me.butFxMsgOnEdit, "Change")
        Me.butFxMsgOnEdit.UseVisualStyleBackColor = False
        '
        'butFxMsgOnAdd
        '
        Me.butFxMsgOnAdd.BackColor = System.Drawing.Color.Transparent
        Me.butFxMsgOnAdd.FlatAppearance.BorderSize = 0
        Me.butFxMsgOnAdd.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(172, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.butFxMsgOnAdd.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.butFxMsgOnAdd.ImageIndex = 0
        Me.butFxMsgOnAdd.ImageList = Me.imgMsg
        Me.butFxMsgOnAdd.Location = New System.Drawing.Point(985, 214)
        Me.butFxMsgOnAdd.Margin = New System.Windows.Forms.Padding(0)
        Me.butFxMsgOnAdd.Name = "butFxMsgOnAdd"
        Me.butFxMsgOnAdd.Size = New System.Drawing.Size(24, 24)
        Me.butFxMsgOnAdd.TabIndex = 14
        Me.ToolTip.SetToolTip(Me.butFxMsgOnAdd, "Add")
        Me.butFxMsgOnAdd.UseVisualStyleBackColor = False
        '
        'lstEffectOn
        '
        Me.lstEffectOn.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.lstEffectOn.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lstEffectOn.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.lstEffectOn.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstEffectOn.ForeColor = System.Drawing.Color.Black
        Me.lstEffectOn.FormattingEnabled = True
        Me.lstEffectOn.IntegralHeight = False
        Me.lstEffectOn.ItemHeight = 15
        Me.lstEffectOn.Location = New System.Drawing.Point(645, 214)
        Me.lstEffectOn.Name = "lstEffectOn"
        Me.lstEffectOn.Size = New System.Drawing.Size(340, 112)
        Me.lstEffectOn.TabIndex = 12
        '
        'pnlOffMessages
        '
        Me.pnlOffMessages.BackColor = System.Drawing.Color.Transparent
        Me.pnlOffMessages.Controls.Add(Me.labEffectMsgOff)
        Me.pnlOffMessages.Controls.Add(Me.butFxMsgOffAdd)
        Me.pnlOffMessages.Controls.Add(Me.butFxMsgOffEdit)
        Me.pnlOffMessages.Controls.Add(Me.butFxMsgOffRemove)
        Me.pnlOffMessages.Controls.Add(Me.butFxMsgOffUp)
        Me.pnlOffMessages.Controls.Add(Me.butFxMsgOffDown)
        Me.pnlOffMessages.Controls.Add(Me.lstEffectOff)
        Me.pnlOffMessages.Location = New System.Drawing.Point(645, 381)
        Me.pnlOffMessages.Name = "pnlOffMessages"
        Me.pnlOffMessages.Size = New System.Drawing.Size(371, 141)
        Me.pnlOffMessages.TabIndex = 94
        '
        'labEffectMsgOff
        '
        Me.labEffectMsgOff.AutoSize = True
        Me.labEffectMsgOff.BackColor = System.Drawing.Color.Transparent
        Me.labEffectMsgOff.Location = New System.Drawing.Point(0, 2)
        Me.labEffectMsgOff.Name = "labEffectMsgOff"
        Me.labEffectMsgOff.Size = New System.Drawing.Size(95, 18)
        Me.labEffectMsgOff.TabIndex = 0
        Me.labEffectMsgOff.Text = "OFF Messages"
        '
        'butFxMsgOffAdd
        '
        Me.butFxMsgOffAdd.BackColor = System.Drawing.Color.Transparent
        Me.butFxMsgOffAdd.FlatAppearance.BorderSize = 0
        Me.butFxMsgOffAdd.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(172, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.butFxMsgOffAdd.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.butFxMsgOffAdd.ImageIndex = 0
        Me.butFxMsgOffAdd.ImageList = Me.imgMsg
        Me.butFxMsgOffAdd.Location = New System.Drawing.Point(340, 23)
        Me.butFxMsgOffAdd.Margin = New System.Windows.Forms.Padding(0)
        Me.butFxMsgOffAdd.Name = "butFxMsgOffAdd"
        Me.butFxMsgOffAdd.Size = New System.Drawing.Size(24, 24)
        Me.butFxMsgOffAdd.TabIndex = 3
        Me.ToolTip.SetToolTip(Me.butFxMsgOffAdd, "Add")
        Me.butFxMsgOffAdd.UseVisualStyleBackColor = False
        '
        'butFxMsgOffEdit
        '
        Me.butFxMsgOffEdit.BackColor = System.Drawing.Color.Transparent
        Me.butFxMsgOffEdit.Enabled = False
        Me.butFxMsgOffEdit.FlatAppearance.BorderSize = 0
        Me.butFxMsgOffEdit.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(172, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.butFxMsgOffEdit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.butFxMsgOffEdit.ImageIndex = 1
        Me.butFxMsgOffEdit.ImageList = Me.imgMsg
        Me.butFxMsgOffEdit.Location = New System.Drawing.Point(340, 45)
        Me.butFxMsgOffEdit.Margin = New System.Windows.Forms.Padding(0)
        Me.butFxMsgOffEdit.Name = "butFxMsgOffEdit"
        Me.butFxMsgOffEdit.Size = New System.Drawing.Size(24, 24)
        Me.butFxMsgOffEdit.TabIndex = 4
        Me.ToolTip.SetToolTip(Me.butFxMsgOffEdit, "Change")
        Me.butFxMsgOffEdit.UseVisualStyleBackColor = False
        '
        'butFxMsgOffRemove
        '
        Me.butFxMsgOffRemove.BackColor = System.Drawing.Color.Transparent
        Me.butFxMsgOffRemove.Enabled = False
        Me.butFxMsgOffRemove.FlatAppearance.BorderSize = 0
        Me.butFxMsgOffRemove.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(172, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.butFxMsgOffRemove.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.butFxMsgOffRemove.ImageIndex = 2
        Me.butFxMsgOffRemove.ImageList = Me.imgMsg
        Me.butFxMsgOffRemove.Location = New System.Drawing.Point(340, 67)
        Me.butFxMsgOffRemove.Margin = New System.Windows.Forms.Padding(0)
        Me.butFxMsgOffRemove.Name = "butFxMsgOffRemove"
        Me.butFxMsgOffRemove.Size = New System.Drawing.Size(24, 24)
        Me.butFxMsgOffRemove.TabIndex = 5
        Me.ToolTip.SetToolTip(Me.butFxMsgOffRemove, "Remove")
        Me.butFxMsgOffRemove.UseVisualStyleBackColor = False
        '
        'butFxMsgOffUp
        '
        Me.butFxMsgOffUp.BackColor = System.Drawing.Color.Transparent
        Me.butFxMsgOffUp.Enabled = False
        Me.butFxMsgOffUp.FlatAppearance.BorderSize = 0
        Me.butFxMsgOffUp.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(172, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.butFxMsgOffUp.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.butFxMsgOffUp.ImageIndex = 3
        Me.butFxMsgOffUp.ImageList = Me.imgMsg
        Me.butFxMsgOffUp.Location = New System.Drawing.Point(340, 89)
        Me.butFxMsgOffUp.Margin = New System.Windows.Forms.Padding(0)
        Me.butFxMsgOffUp.Name = "butFxMsgOffUp"
        Me.butFxMsgOffUp.Size = New System.Drawing.Size(24, 24)
        Me.butFxMsgOffUp.TabIndex = 6
        Me.ToolTip.SetToolTip(Me.butFxMsgOffUp, "Move Up")
        Me.butFxMsgOffUp.UseVisualStyleBackColor = False
        '
        'butFxMsgOffDown
        '
        Me.butFxMsgOffDown.BackColor = System.Drawing.Color.Transparent
        Me.butFxMsgOffDown.Enabled = False
        Me.butFxMsgOffDown.FlatAppearance.BorderSize = 0
        Me.butFxMsgOffDown.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(172, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.butFxMsgOffDown.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.butFxMsgOffDown.ImageIndex = 4
        Me.butFxMsgOffDown.ImageList = Me.imgMsg
        Me.butFxMsgOffDown.Location = New System.Drawing.Point(340, 111)
        Me.butFxMsgOffDown.Margin = New System.Windows.Forms.Padding(0)
        Me.butFxMsgOffDown.Name = "butFxMsgOffDown"
        Me.butFxMsgOffDown.Size = New System.Drawing.Size(24, 24)
        Me.butFxMsgOffDown.TabIndex = 7
        Me.ToolTip.SetToolTip(Me.butFxMsgOffDown, "Move Down")
        Me.butFxMsgOffDown.UseVisualStyleBackColor = False
        '
        'lstEffectOff
        '
        Me.lstEffectOff.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.lstEffectOff.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lstEffectOff.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.lstEffectOff.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstEffectOff.ForeColor = System.Drawing.Color.Black
        Me.lstEffectOff.FormattingEnabled = True
        Me.lstEffectOff.IntegralHeight = False
        Me.lstEffectOff.ItemHeight = 15
        Me.lstEffectOff.Location = New System.Drawing.Point(0, 23)
        Me.lstEffectOff.Name = "lstEffectOff"
        Me.lstEffectOff.Size = New System.Drawing.Size(340, 112)
        Me.lstEffectOff.TabIndex = 1
        '
        'tabSteppers
        '
        Me.tabSteppers.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(254, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.tabSteppers.Controls.Add(Me.labUnusedStepper)
        Me.tabSteppers.Controls.Add(Me.labWarnMinCcZero)
        Me.tabSteppers.Controls.Add(Me.grpStepperAfterPc)
        Me.tabSteppers.Controls.Add(Me.spnStepperChannel)
        Me.tabSteppers.Controls.Add(Me.labStepperChannel)
        Me.tabSteppers.Controls.Add(Me.labStepperMsg)
        Me.tabSteppers.Controls.Add(Me.labStepperMsgIndex)
        Me.tabSteppers.Controls.Add(Me.labWarnMissingStepMsg)
        Me.tabSteppers.Controls.Add(Me.chkStepCcPlus1)
        Me.tabSteppers.Controls.Add(Me.pnlSteppers)
        Me.tabSteppers.Controls.Add(Me.butStepperMsgDown)
        Me.tabSteppers.Controls.Add(Me.butStepperMsgUp)
        Me.tabSteppers.Controls.Add(Me.butStepperMsgRemove)
        Me.tabSteppers.Controls.Add(Me.butStepperMsgEdit)
        Me.tabSteppers.Controls.Add(Me.butStepperMsgAdd)
        Me.tabSteppers.Controls.Add(Me.labStepperAbout)
        Me.tabSteppers.Controls.Add(Me.lstStepperMsgIndex)
        Me.tabSteppers.Controls.Add(Me.chkStepWrap)
        Me.tabSteppers.Controls.Add(Me.spnStepStart)
        Me.tabSteppers.Controls.Add(Me.labStepperStart)
        Me.tabSteppers.Controls.Add(Me.spnStepAmount)
        Me.tabSteppers.Controls.Add(Me.labStepperAmount)
        Me.tabSteppers.Controls.Add(Me.spnStepLimitDown)
        Me.tabSteppers.Controls.Add(Me.labStepperLimitDown)
        Me.tabSteppers.Controls.Add(Me.spnStepLimitUp)
        Me.tabSteppers.Controls.Add(Me.labStepperLimitUp)
        Me.tabSteppers.Controls.Add(Me.spnStepCcNumber)
        Me.tabSteppers.Controls.Add(Me.labStepperCcNumber)
        Me.tabSteppers.Controls.Add(Me.grpStepperType)
        Me.tabSteppers.Controls.Add(Me.lstStepperMessages)
        Me.tabSteppers.Controls.Add(Me.labStepperTitle)
        Me.tabSteppers.Location = New System.Drawing.Point(4, 27)
        Me.tabSteppers.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.tabSteppers.Name = "tabSteppers"
        Me.tabSteppers.Size = New System.Drawing.Size(1075, 546)
        Me.tabSteppers.TabIndex = 3
        Me.tabSteppers.Text = "  Steppers  "
        '
        'labUnusedStepper
        '
        Me.labUnusedStepper.AutoSize = True
        Me.labUnusedStepper.BackColor = System.Drawing.Color.Transparent
        Me.labUnusedStepper.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labUnusedStepper.ForeColor = System.Drawing.Color.FromArgb(CType(CType(148, Byte), Integer), CType(CType(132, Byte), Integer), CType(CType(116, Byte), Integer))
        Me.labUnusedStepper.Location = New System.Drawing.Point(796, 14)
        Me.labUnusedStepper.Name = "labUnusedStepper"
        Me.labUnusedStepper.Size = New System.Drawing.Size(249, 15)
        Me.labUnusedStepper.TabIndex = 96
        Me.labUnusedStepper.Text = "This stepper is not assigned on the Layout tab"
        Me.labUnusedStepper.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.labUnusedStepper.Visible = False
        '
        'labWarnMinCcZero
        '
        Me.labWarnMinCcZero.AutoSize = True
        Me.labWarnMinCcZero.BackColor = System.Drawing.Color.Transparent
        Me.labWarnMinCcZero.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labWarnMinCcZero.ForeColor = System.Drawing.Color.FromArgb(CType(CType(148, Byte), Integer), CType(CType(132, Byte), Integer), CType(CType(116, Byte), Integer))
        Me.labWarnMinCcZero.Location = New System.Drawing.Point(684, 423)
        Me.labWarnMinCcZero.Name = "labWarnMinCcZero"
        Me.labWarnMinCcZero.Size = New System.Drawing.Size(214, 30)
        Me.labWarnMinCcZero.TabIndex = 30
        Me.labWarnMinCcZero.Text = "When setting a CC stepper value from" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "the Axe-FX, the Down Limit should be 0"
        Me.labWarnMinCcZero.Visible = False
        '
        'grpStepperAfterPc
        '
        Me.grpStepperAfterPc.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.grpStepperAfterPc.Controls.Add(Me.optStepperPcCurrent)
        Me.grpStepperAfterPc.Controls.Add(Me.optStepperAxeFX)
        Me.grpStepperAfterPc.Controls.Add(Me.chkStepPcSendStart)
        Me.grpStepperAfterPc.Controls.Add(Me.optStepperPcStart)
        Me.grpStepperAfterPc.Location = New System.Drawing.Point(220, 387)
        Me.grpStepperAfterPc.Name = "grpStepperAfterPc"
        Me.grpStepperAfterPc.Size = New System.Drawing.Size(342, 118)
        Me.grpStepperAfterPc.TabIndex = 16
        Me.grpStepperAfterPc.TabStop = False
        Me.grpStepperAfterPc.Text = " Value When Selecting a MFC Patch: "
        '
        'optStepperPcCurrent
        '
        Me.optStepperPcCurrent.AutoSize = True
        Me.optStepperPcCurrent.BackColor = System.Drawing.Color.Transparent
        Me.optStepperPcCurrent.Location = New System.Drawing.Point(131, 32)
        Me.optStepperPcCurrent.Name = "optStepperPcCurrent"
        Me.optStepperPcCurrent.Size = New System.Drawing.Size(187, 22)
        Me.optStepperPcCurrent.TabIndex = 1
        Me.optStepperPcCurrent.Tag = "1"
        Me.optStepperPcCurrent.Text = "Current Value (Persistent)"
        Me.optStepperPcCurrent.UseVisualStyleBackColor = False
        '
        'optStepperAxeFX
        '
        Me.optStepperAxeFX.AutoSize = True
        Me.optStepperAxeFX.BackColor = System.Drawing.Color.Transparent
        Me.optStepperAxeFX.Location = New System.Drawing.Point(23, 89)
        Me.optStepperAxeFX.Name = "optStepperAxeFX"
        Me.optStepperAxeFX.Size = New System.Drawing.Size(126, 22)
        Me.optStepperAxeFX.TabIndex = 3
        Me.optStepperAxeFX.Text = "Set by Axe-FX ..."
        Me.ToolTip.SetToolTip(Me.optStepperAxeFX, "This stepper will also synchronise with Axe-FX when used")
        Me.optStepperAxeFX.UseVisualStyleBackColor = False
        Me.optStepperAxeFX.Visible = False
        '
        'chkStepPcSendStart
        '
        Me.chkStepPcSendStart.AutoSize = True
        Me.chkStepPcSendStart.BackColor = System.Drawing.Color.Transparent
        Me.chkStepPcSendStart.Checked = True
        Me.chkStepPcSendStart.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkStepPcSendStart.Location = New System.Drawing.Point(44, 61)
        Me.chkStepPcSendStart.Name = "chkStepPcSendStart"
        Me.chkStepPcSendStart.Size = New System.Drawing.Size(256, 22)
        Me.chkStepPcSendStart.TabIndex = 2
        Me.chkStepPcSendStart.Text = "Send Start Value with Patch Selection"
        Me.chkStepPcSendStart.UseVisualStyleBackColor = False
        '
        'optStepperPcStart
        '
        Me.optStepperPcStart.AutoSize = True
        Me.optStepperPcStart.BackColor = System.Drawing.Color.Transparent
        Me.optStepperPcStart.Checked = True
        Me.optStepperPcStart.Location = New System.Drawing.Point(23, 32)
        Me.optStepperPcStart.Name = "optStepperPcStart"
        Me.optStepperPcStart.Size = New System.Drawing.Size(93, 22)
        Me.optStepperPcStart.TabIndex = 0
        Me.optStepperPcStart.TabStop = True
        Me.optStepperPcStart.Tag = "0"
        Me.optStepperPcStart.Text = "Start Value"
        Me.optStepperPcStart.UseVisualStyleBackColor = False
        '
        'spnStepperChannel
        '
        Me.spnStepperChannel.BackColor = System.Drawing.Color.White
        Me.spnStepperChannel.ForeColor = System.Drawing.Color.Black
        Me.spnStepperChannel.Location = New System.Drawing.Point(339, 129)
        Me.spnStepperChannel.Maximum = New Decimal(New Integer() {16, 0, 0, 0})
        Me.spnStepperChannel.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.spnStepperChannel.Name = "spnStepperChannel"
        Me.spnStepperChannel.Size = New System.Drawing.Size(51, 26)
        Me.spnStepperChannel.TabIndex = 3
        Me.spnStepperChannel.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'labStepperChannel
        '
        Me.labStepperChannel.AutoSize = True
        Me.labStepperChannel.BackColor = System.Drawing.Color.Transparent
        Me.labStepperChannel.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labStepperChannel.Location = New System.Drawing.Point(238, 131)
        Me.labStepperChannel.Name = "labStepperChannel"
        Me.labStepperChannel.Size = New System.Drawing.Size(95, 18)
        Me.labStepperChannel.TabIndex = 2
        Me.labStepperChannel.Text = "MIDI Channel:"
        '
        'labStepperMsg
        '
        Me.labStepperMsg.AutoSize = True
        Me.labStepperMsg.BackColor = System.Drawing.Color.Transparent
        Me.labStepperMsg.Location = New System.Drawing.Point(615, 189)
        Me.labStepperMsg.Name = "labStepperMsg"
        Me.labStepperMsg.Size = New System.Drawing.Size(207, 18)
        Me.labStepperMsg.TabIndex = 22
        Me.labStepperMsg.Text = "Messages (sent with every step)"
        '
        'labStepperMsgIndex
        '
        Me.labStepperMsgIndex.AutoSize = True
        Me.labStepperMsgIndex.BackColor = System.Drawing.Color.Transparent
        Me.labStepperMsgIndex.Location = New System.Drawing.Point(615, 141)
        Me.labStepperMsgIndex.Name = "labStepperMsgIndex"
        Me.labStepperMsgIndex.Size = New System.Drawing.Size(90, 18)
        Me.labStepperMsgIndex.TabIndex = 19
        Me.labStepperMsgIndex.Text = "Custom Step:"
        '
        'labWarnMissingStepMsg
        '
        Me.labWarnMissingStepMsg.AutoSize = True
        Me.labWarnMissingStepMsg.BackColor = System.Drawing.Color.Transparent
        Me.labWarnMissingStepMsg.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labWarnMissingStepMsg.ForeColor = System.Drawing.Color.FromArgb(CType(CType(148, Byte), Integer), CType(CType(132, Byte), Integer), CType(CType(116, Byte), Integer))
        Me.labWarnMissingStepMsg.Location = New System.Drawing.Point(720, 144)
        Me.labWarnMissingStepMsg.Name = "labWarnMissingStepMsg"
        Me.labWarnMissingStepMsg.Size = New System.Drawing.Size(291, 15)
        Me.labWarnMissingStepMsg.TabIndex = 20
        Me.labWarnMissingStepMsg.Text = "WARNING:  You need a message for each custom step."
        '
        'chkStepCcPlus1
        '
        Me.chkStepCcPlus1.AutoSize = True
        Me.chkStepCcPlus1.BackColor = System.Drawing.Color.Transparent
        Me.chkStepCcPlus1.Checked = True
        Me.chkStepCcPlus1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkStepCcPlus1.Location = New System.Drawing.Point(413, 319)
        Me.chkStepCcPlus1.Name = "chkStepCcPlus1"
        Me.chkStepCcPlus1.Size = New System.Drawing.Size(91, 40)
        Me.chkStepCcPlus1.TabIndex = 15
        Me.chkStepCcPlus1.Text = "Display CC" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Value + 1"
        Me.chkStepCcPlus1.UseVisualStyleBackColor = False
        '
        'pnlSteppers
        '
        Me.pnlSteppers.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.pnlSteppers.Controls.Add(Me.butStepperNew)
        Me.pnlSteppers.Controls.Add(Me.butStepperRename)
        Me.pnlSteppers.Controls.Add(Me.lstSteppers)
        Me.pnlSteppers.Controls.Add(Me.labStepperHeader)
        Me.pnlSteppers.Controls.Add(Me.butStepperRemove)
        Me.pnlSteppers.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlSteppers.Location = New System.Drawing.Point(0, 0)
        Me.pnlSteppers.Name = "pnlSteppers"
        Me.pnlSteppers.Size = New System.Drawing.Size(148, 546)
        Me.pnlSteppers.TabIndex = 0
        '
        'butStepperNew
        '
        Me.butStepperNew.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.butStepperNew.FlatAppearance.BorderSize = 0
        Me.butStepperNew.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.butStepperNew.ForeColor = System.Drawing.Color.Black
        Me.butStepperNew.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.butStepperNew.ImageIndex = 0
        Me.butStepperNew.ImageList = Me.imgMsg
        Me.butStepperNew.Location = New System.Drawing.Point(17, 433)
        Me.butStepperNew.Name = "butStepperNew"
        Me.butStepperNew.Size = New System.Drawing.Size(112, 31)
        Me.butStepperNew.TabIndex = 2
        Me.butStepperNew.Text = "Add  "
        Me.butStepperNew.UseVisualStyleBackColor = False
        '
        'butStepperRename
        '
        Me.butStepperRename.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.butStepperRename.FlatAppearance.BorderSize = 0
        Me.butStepperRename.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.butStepperRename.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butStepperRename.ForeColor = System.Drawing.Color.Black
        Me.butStepperRename.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.butStepperRename.ImageIndex = 1
        Me.butStepperRename.ImageList = Me.imgMsg
        Me.butStepperRename.Location = New System.Drawing.Point(17, 463)
        Me.butStepperRename.Name = "butStepperRename"
        Me.butStepperRename.Size = New System.Drawing.Size(112, 31)
        Me.butStepperRename.TabIndex = 3
        Me.butStepperRename.Text = "Rename"
        Me.butStepperRename.UseVisualStyleBackColor = False
        '
        'lstSteppers
        '
        Me.lstSteppers.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.lstSteppers.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lstSteppers.ForeColor = System.Drawing.Color.Black
        Me.lstSteppers.FormattingEnabled = True
        Me.lstSteppers.ItemHeight = 18
        Me.lstSteppers.Location = New System.Drawing.Point(16, 57)
        Me.lstSteppers.Name = "lstSteppers"
        Me.lstSteppers.Size = New System.Drawing.Size(116, 342)
        Me.lstSteppers.Sorted = True
        Me.lstSteppers.TabIndex = 1
        '
        'labStepperHeader
        '
        Me.labStepperHeader.BackColor = System.Drawing.Color.Transparent
        Me.labStepperHeader.Font = New System.Drawing.Font("Calibri", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labStepperHeader.Location = New System.Drawing.Point(3, 29)
        Me.labStepperHeader.Name = "labStepperHeader"
        Me.labStepperHeader.Size = New System.Drawing.Size(142, 18)
        Me.labStepperHeader.TabIndex = 0
        Me.labStepperHeader.Text = "Stepper"
        Me.labStepperHeader.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'butStepperRemove
        '
        Me.butStepperRemove.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.butStepperRemove.Enabled = False
        Me.butStepperRemove.FlatAppearance.BorderSize = 0
        Me.butStepperRemove.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.butStepperRemove.ForeColor = System.Drawing.Color.Black
        Me.butStepperRemove.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.butStepperRemove.ImageIndex = 2
        Me.butStepperRemove.ImageList = Me.imgMsg
        Me.butStepperRemove.Location = New System.Drawing.Point(17, 493)
        Me.butStepperRemove.Name = "butStepperRemove"
        Me.butStepperRemove.Size = New System.Drawing.Size(112, 31)
        Me.butStepperRemove.TabIndex = 4
        Me.butStepperRemove.Text = "Remove"
        Me.butStepperRemove.UseVisualStyleBackColor = False
        '
        'butStepperMsgDown
        '
        Me.butStepperMsgDown.BackColor = System.Drawing.Color.Transparent
        Me.butStepperMsgDown.Enabled = False
        Me.butStepperMsgDown.FlatAppearance.BorderSize = 0
        Me.butStepperMsgDown.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(172, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.butStepperMsgDown.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.butStepperMsgDown.ImageIndex = 4
        Me.butStepperMsgDown.ImageList = Me.imgMsg
        Me.butStepperMsgDown.Location = New System.Drawing.Point(958, 301)
        Me.butStepperMsgDown.Margin = New System.Windows.Forms.Padding(0)
        Me.butStepperMsgDown.Name = "butStepperMsgDown"
        Me.butStepperMsgDown.Size = New System.Drawing.Size(24, 24)
        Me.butStepperMsgDown.TabIndex = 29
        Me.ToolTip.SetToolTip(Me.butStepperMsgDown, "Move Down")
        Me.butStepperMsgDown.UseVisualStyleBackColor = False
        '
        'butStepperMsgUp
        '
        Me.butStepperMsgUp.BackColor = System.Drawing.Color.Transparent
        Me.butStepperMsgUp.Enabled = False
        Me.butStepperMsgUp.FlatAppearance.BorderSize = 0
        Me.butStepperMsgUp.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(172, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.butStepperMsgUp.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.butStepperMsgUp.ImageIndex = 3
        Me.butStepperMsgUp.ImageList = Me.imgMsg
        Me.butStepperMsgUp.Location = New System.Drawing.Point(958, 279)
        Me.butStepperMsgUp.Margin = New System.Windows.Forms.Padding(0)
        Me.butStepperMsgUp.Name = "butStepperMsgUp"
        Me.butStepperMsgUp.Size = New System.Drawing.Size(24, 24)
        Me.butStepperMsgUp.TabIndex = 28
        Me.ToolTip.SetToolTip(Me.butStepperMsgUp, "Move Up")
        Me.butStepperMsgUp.UseVisualStyleBackColor = False
        '
        'butStepperMsgRemove
        '
        Me.butStepperMsgRemove.BackColor = System.Drawing.Color.Transparent
        Me.butStepperMsgRemove.Enabled = False
        Me.butStepperMsgRemove.FlatAppearance.BorderSize = 0
        Me.butStepperMsgRemove.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(172, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.butStepperMsgRemove.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.butStepperMsgRemove.ImageIndex = 2
        Me.butStepperMsgRemove.ImageList = Me.imgMsg
        Me.butStepperMsgRemove.Location = New System.Drawing.Point(958, 257)
        Me.butStepperMsgRemove.Margin = New System.Windows.Forms.Padding(0)
        Me.butStepperMsgRemove.Name = "butStepperMsgRemove"
        Me.butStepperMsgRemove.Size = New System.Drawing.Size(24, 24)
        Me.butStepperMsgRemove.TabIndex = 27
        Me.ToolTip.SetToolTip(Me.butStepperMsgRemove, "Remove")
        Me.butStepperMsgRemove.UseVisualStyleBackColor = False
        '
        'butStepperMsgEdit
        '
        Me.butStepperMsgEdit.BackColor = System.Drawing.Color.Transparent
        Me.butStepperMsgEdit.Enabled = False
        Me.butStepperMsgEdit.FlatAppearance.BorderSize = 0
        Me.butStepperMsgEdit.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(172, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.butStepperMsgEdit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.butStepperMsgEdit.ImageIndex = 1
        Me.butStepperMsgEdit.ImageList = Me.imgMsg
        Me.butStepperMsgEdit.Location = New System.Drawing.Point(958, 235)
        Me.butStepperMsgEdit.Margin = New System.Windows.Forms.Padding(0)
        Me.butStepperMsgEdit.Name = "butStepperMsgEdit"
        Me.butStepperMsgEdit.Size = New System.Drawing.Size(24, 24)
        Me.butStepperMsgEdit.TabIndex = 26
        Me.ToolTip.SetToolTip(Me.butStepperMsgEdit, "Change")
        Me.butStepperMsgEdit.UseVisualStyleBackColor = False
        '
        'butStepperMsgAdd
        '
        Me.butStepperMsgAdd.BackColor = System.Drawing.Color.Transparent
        Me.butStepperMsgAdd.FlatAppearance.BorderSize = 0
        Me.butStepperMsgAdd.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(172, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.butStepperMsgAdd.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.butStepperMsgAdd.ImageIndex = 0
        Me.butStepperMsgAdd.ImageList = Me.imgMsg
        Me.butStepperMsgAdd.Location = New System.Drawing.Point(958, 213)
        Me.butStepperMsgAdd.Margin = New System.Windows.Forms.Padding(0)
        Me.butStepperMsgAdd.Name = "butStepperMsgAdd"
        Me.butStepperMsgAdd.Size = New System.Drawing.Size(24, 24)
        Me.butStepperMsgAdd.TabIndex = 25
        Me.ToolTip.SetToolTip(Me.butStepperMsgAdd, "Add")
        Me.butStepperMsgAdd.UseVisualStyleBackColor = False
        '
        'labStepperAbout
        '
        Me.labStepperAbout.BackColor = System.Drawing.Color.Transparent
        Me.labStepperAbout.Cursor = System.Windows.Forms.Cursors.Hand
        Me.labStepperAbout.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labStepperAbout.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.labStepperAbout.ImageIndex = 0
        Me.labStepperAbout.ImageList = Me.imgInfo
        Me.labStepperAbout.Location = New System.Drawing.Point(852, 89)
        Me.labStepperAbout.Name = "labStepperAbout"
        Me.labStepperAbout.Size = New System.Drawing.Size(158, 33)
        Me.labStepperAbout.TabIndex = 18
        Me.labStepperAbout.Text = "About Steppers ..."
        Me.labStepperAbout.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lstStepperMsgIndex
        '
        Me.lstStepperMsgIndex.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(254, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.lstStepperMsgIndex.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lstStepperMsgIndex.ColumnWidth = 27
        Me.lstStepperMsgIndex.ForeColor = System.Drawing.Color.Black
        Me.lstStepperMsgIndex.FormattingEnabled = True
        Me.lstStepperMsgIndex.ItemHeight = 18
        Me.lstStepperMsgIndex.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "14", "15"})
        Me.lstStepperMsgIndex.Location = New System.Drawing.Point(618, 162)
        Me.lstStepperMsgIndex.MultiColumn = True
        Me.lstStepperMsgIndex.Name = "lstStepperMsgIndex"
        Me.lstStepperMsgIndex.Size = New System.Drawing.Size(446, 18)
        Me.lstStepperMsgIndex.TabIndex = 21
        '
        'chkStepWrap
        '
        Me.chkStepWrap.AutoSize = True
        Me.chkStepWrap.BackColor = System.Drawing.Color.Transparent
        Me.chkStepWrap.Checked = True
        Me.chkStepWrap.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkStepWrap.Location = New System.Drawing.Point(413, 212)
        Me.chkStepWrap.Name = "chkStepWrap"
        Me.chkStepWrap.Size = New System.Drawing.Size(129, 58)
        Me.chkStepWrap.TabIndex = 10
        Me.chkStepWrap.Text = "Wrap Around" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Between Up" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "and Down Limits"
        Me.chkStepWrap.UseVisualStyleBackColor = False
        '
        'spnStepStart
        '
        Me.spnStepStart.BackColor = System.Drawing.Color.White
        Me.spnStepStart.ForeColor = System.Drawing.Color.Black
        Me.spnStepStart.Location = New System.Drawing.Point(339, 327)
        Me.spnStepStart.Maximum = New Decimal(New Integer() {127, 0, 0, 0})
        Me.spnStepStart.Name = "spnStepStart"
        Me.spnStepStart.Size = New System.Drawing.Size(51, 26)
        Me.spnStepStart.TabIndex = 14
        '
        'labStepperStart
        '
        Me.labStepperStart.AutoSize = True
        Me.labStepperStart.BackColor = System.Drawing.Color.Transparent
        Me.labStepperStart.Location = New System.Drawing.Point(254, 329)
        Me.labStepperStart.Name = "labStepperStart"
        Me.labStepperStart.Size = New System.Drawing.Size(79, 18)
        Me.labStepperStart.TabIndex = 13
        Me.labStepperStart.Text = "Start Value:"
        '
        'spnStepAmount
        '
        Me.spnStepAmount.BackColor = System.Drawing.Color.White
        Me.spnStepAmount.ForeColor = System.Drawing.Color.Black
        Me.spnStepAmount.Location = New System.Drawing.Point(339, 295)
        Me.spnStepAmount.Maximum = New Decimal(New Integer() {127, 0, 0, 0})
        Me.spnStepAmount.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.spnStepAmount.Name = "spnStepAmount"
        Me.spnStepAmount.Size = New System.Drawing.Size(51, 26)
        Me.spnStepAmount.TabIndex = 12
        Me.spnStepAmount.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'labStepperAmount
        '
        Me.labStepperAmount.AutoSize = True
        Me.labStepperAmount.BackColor = System.Drawing.Color.Transparent
        Me.labStepperAmount.Location = New System.Drawing.Point(240, 297)
        Me.labStepperAmount.Name = "labStepperAmount"
        Me.labStepperAmount.Size = New System.Drawing.Size(93, 18)
        Me.labStepperAmount.TabIndex = 11
        Me.labStepperAmount.Text = "Step Amount:"
        '
        'spnStepLimitDown
        '
        Me.spnStepLimitDown.BackColor = System.Drawing.Color.White
        Me.spnStepLimitDown.ForeColor = System.Drawing.Color.Black
        Me.spnStepLimitDown.Location = New System.Drawing.Point(339, 243)
        Me.spnStepLimitDown.Maximum = New Decimal(New Integer() {127, 0, 0, 0})
        Me.spnStepLimitDown.Name = "spnStepLimitDown"
        Me.spnStepLimitDown.Size = New System.Drawing.Size(51, 26)
        Me.spnStepLimitDown.TabIndex = 9
        '
        'labStepperLimitDown
        '
        Me.labStepperLimitDown.AutoSize = True
        Me.labStepperLimitDown.BackColor = System.Drawing.Color.Transparent
        Me.labStepperLimitDown.Location = New System.Drawing.Point(251, 245)
        Me.labStepperLimitDown.Name = "labStepperLimitDown"
        Me.labStepperLimitDown.Size = New System.Drawing.Size(82, 18)
        Me.labStepperLimitDown.TabIndex = 8
        Me.labStepperLimitDown.Text = "Down Limit:"
        '
        'spnStepLimitUp
        '
        Me.spnStepLimitUp.BackColor = System.Drawing.Color.White
        Me.spnStepLimitUp.ForeColor = System.Drawing.Color.Black
        Me.spnStepLimitUp.Location = New System.Drawing.Point(339, 211)
        Me.spnStepLimitUp.Maximum = New Decimal(New Integer() {127, 0, 0, 0})
        Me.spnStepLimitUp.Name = "spnStepLimitUp"
        Me.spnStepLimitUp.Size = New System.Drawing.Size(51, 26)
        Me.spnStepLimitUp.TabIndex = 7
        Me.spnStepLimitUp.Value = New Decimal(New Integer() {7, 0, 0, 0})
        '
        'labStepperLimitUp
        '
        Me.labStepperLimitUp.AutoSize = True
        Me.labStepperLimitUp.BackColor = System.Drawing.Color.Transparent
        Me.labStepperLimitUp.Location = New System.Drawing.Point(270, 213)
        Me.labStepperLimitUp.Name = "labStepperLimitUp"
        Me.labStepperLimitUp.Size = New System.Drawing.Size(63, 18)
        Me.labStepperLimitUp.TabIndex = 6
        Me.labStepperLimitUp.Text = "Up Limit:"
        '
        'spnStepCcNumber
        '
        Me.spnStepCcNumber.BackColor = System.Drawing.Color.White
        Me.spnStepCcNumber.ForeColor = System.Drawing.Color.Black
        Me.spnStepCcNumber.Location = New System.Drawing.Point(339, 161)
        Me.spnStepCcNumber.Maximum = New Decimal(New Integer() {127, 0, 0, 0})
        Me.spnStepCcNumber.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.spnStepCcNumber.Name = "spnStepCcNumber"
        Me.spnStepCcNumber.Size = New System.Drawing.Size(51, 26)
        Me.spnStepCcNumber.TabIndex = 5
        Me.spnStepCcNumber.Value = New Decimal(New Integer() {34, 0, 0, 0})
        '
        'labStepperCcNumber
        '
        Me.labStepperCcNumber.AutoSize = True
        Me.labStepperCcNumber.BackColor = System.Drawing.Color.Transparent
        Me.labStepperCcNumber.Location = New System.Drawing.Point(251, 163)
        Me.labStepperCcNumber.Name = "labStepperCcNumber"
        Me.labStepperCcNumber.Size = New System.Drawing.Size(82, 18)
        Me.labStepperCcNumber.TabIndex = 4
        Me.labStepperCcNumber.Text = "CC Number:"
        '
        'grpStepperType
        '
        Me.grpStepperType.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.grpStepperType.Controls.Add(Me.optStepTypeCc)
    End Sub
End Class
